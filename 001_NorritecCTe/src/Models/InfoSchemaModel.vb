' Pairs a schema version string with a path for that schema.
Namespace Models
    Public Class InfoSchemaModel
        Public Property Version As String
        Public Property Path As String
    End Class
End Namespace
