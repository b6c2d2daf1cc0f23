''' <summary>The VB6 key code that the forms compare ItemEvent.CharPressed with.</summary>
Public Module KeyCodes
    Public Const vbKeyTab As Integer = 9
End Module
