' Finds a versioned XSD file for a schema name in a folder. If the folder is missing or nothing
' matches, the model comes back unfilled.
Namespace Controllers
Public Class InfoSchemaController

    Private Sub New()

    End Sub

    Public Shared Function GetInfoSchema(SchemaName As String, PathSearch As String) As Models.InfoSchemaModel
        Dim lModel As New Models.InfoSchemaModel

        If My.Computer.FileSystem.DirectoryExists(PathSearch) Then
            Dim lFiles = My.Computer.FileSystem.GetFiles(PathSearch, FileIO.SearchOption.SearchTopLevelOnly, $"{SchemaName}_v*.xsd")

            If lFiles.Count > 0 Then
                lModel.Path = lFiles(0)
                ' Takes the four characters before ".xsd", so "cte_v3.00.xsd" gives "3.00".
                lModel.Version = Mid(Right(lModel.Path, 8), 1, 4)
            End If
        End If
        Return lModel
    End Function
End Class
End Namespace
