' Custom exception type that adds nothing beyond an optional message.
Namespace Models
Public Class CRExceptionModel
    Inherits Exception

    Public Sub New()
    End Sub

    Public Sub New(Message As String)
        MyBase.New(Message)
    End Sub
End Class
End Namespace
