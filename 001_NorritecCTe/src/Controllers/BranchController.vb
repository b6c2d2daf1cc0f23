' Runs the queries that list companies or branches for the current user, and finds a branch id
' from a CNPJ. GetCompaniesInfo only wraps GetCompaniesInfoQuery, so the choice of query stays in
' one place. That choice follows CompanyController.UsesMultiBranch, while GetBPLId follows
' SubMain.IsMultiBranch.
Namespace Controllers

    Public Class BranchController
        Private Sub New()
        End Sub

        Public Shared Function GetCompaniesInfoQuery(Optional OnlyMainCompany As Boolean = False) As String
            Dim CurrentUserName As String = B1.Forms.Adapters.ApplicationAdapter.GetCompany.UserName
            Dim Query As String = String.Empty
            ' In branch mode the current user name is passed to GetQuery. The single-company query
            ' takes no argument.
            If CompanyController.UsesMultiBranch Then
                If OnlyMainCompany Then
                    Query = QueryController.GetQuery("Controllers.BranchController.GetCompaniesInfo.R", CurrentUserName)
                Else
                    Query = QueryController.GetQuery("Controllers.BranchController.GetCompaniesInfo.R2", CurrentUserName)
                End If
            Else
                Query = QueryController.GetQuery("Controllers.BranchController.GetCompaniesInfo.R3")
            End If
            Return Query
        End Function

        ''' <summary>
        ''' The result depends on the same OnlyMainCompany flag as GetCompaniesInfoQuery;
        ''' DirectAccessController runs the text as built.
        ''' </summary>
        Public Shared Function GetCompaniesInfo(Optional OnlyMainCompany As Boolean = False) As DataTable
            Dim Query As String = BranchController.GetCompaniesInfoQuery(OnlyMainCompany)
            Return DirectAccessController.GetDataTable(Query)
        End Function

        Public Shared Function GetBPLId(CNPJ As String, Optional IgnoreDV As Boolean = False) As Integer
            If SubMain.IsMultiBranch Then
                Dim Query As String
                ' Single quotes are doubled because String.Format inserts the CNPJ straight into
                ' the query text. Nothing becomes an empty string, so Replace has a value to work
                ' on.
                Dim SafeCNPJ As String = If(CNPJ, String.Empty).Replace("'", "''")
                If IgnoreDV Then
                    Query = String.Format(QueryController.GetQuery("Controllers.BranchController.GetBPLId.R"), SafeCNPJ)
                Else
                    Query = String.Format(QueryController.GetQuery("Controllers.BranchController.GetBPLId.R2"), SafeCNPJ)
                End If
                Dim Value As Object = DirectAccessController.GetValue(Query)
                If Value IsNot Nothing AndAlso Value IsNot DBNull.Value Then
                    Return CInt(Value)
                End If
            End If
            ' Returns 1 when branches are off, and also when the lookup gives no row or NULL, so
            ' callers always get an integer id.
            Return 1
        End Function

    End Class

End Namespace
