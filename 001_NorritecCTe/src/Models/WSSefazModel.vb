' Describes one web service endpoint by type, initials, environment and URL.
Namespace Models

    Public Class WSSefazModel
        Public Property TypeStr As String
        Public Property Initials As String
        Public Property Environment As String
        Public Property URL As String
    End Class

End Namespace
