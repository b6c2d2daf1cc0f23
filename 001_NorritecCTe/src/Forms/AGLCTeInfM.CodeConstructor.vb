Namespace Forms
Partial Public Class AGLCTeInfM

    ''' <summary>Creates the form for the handling-information row with this Code.</summary>
    Public Sub New(Code As String)
        Me.New()
        Me._Code = Code
    End Sub

End Class
End Namespace
