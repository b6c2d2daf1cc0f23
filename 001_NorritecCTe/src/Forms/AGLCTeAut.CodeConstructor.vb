Namespace Forms
Partial Public Class AGLCTeAut

    ''' <summary>Creates the form for the authorised-download row with this Code.</summary>
    Public Sub New(Code As String)
        Me.New()
        Me._Code = Code
    End Sub

End Class
End Namespace
