Namespace Controllers
    Public Class RestXMLController

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Concatenates one query per document type, each filled with its table name, the From/To
        ''' dates at midnight, and the optional branch and business-partner filters. The combined
        ''' text runs as a single list query.
        ''' </summary>
        Public Shared Function GetDocs(p As Models.RestXMLParametersModel) As List(Of Models.RestXMLModel)
            Dim sSubWhere As String = String.Empty
            If SubMain.IsMultiBranch Then
                sSubWhere = QueryController.GetQuery("RestXMLController.GetDocs.R2", CStr(p.BPLId))
            End If

            Dim BpCodeWhere As String = String.Empty
            If Not String.IsNullOrEmpty(p.CardCode) Then
                ' Single quotes in the CardCode are doubled so the value cannot end the SQL string
                ' literal.
                BpCodeWhere = QueryController.GetQuery("RestXMLController.GetDocs.R3", p.CardCode.Replace("'", "''"))
            End If

            Dim sqlUnion = String.Empty

            For Each doc In p.DocTypes
                Dim tableName = DocumentController.GetTableName(doc)
                Dim sQuery = QueryController.GetQuery("RestXMLController.GetDocs.R", tableName, p.From.ToString("yyyy-MM-ddT00:00:00"), p.To.ToString("yyyy-MM-ddT00:00:00"), sSubWhere, BpCodeWhere)
                ' The piece for the last document type has "UNION ALL" removed so the combined
                ' text does not end with a dangling UNION. The comparison is by value, so a
                ' repeated type equal to the last one is stripped at each occurrence.
                If doc = p.DocTypes.Last Then
                    sQuery = sQuery.Replace("UNION ALL", "")
                End If

                sqlUnion &= sQuery
            Next

            Return DirectAccessController.GetList(Of Models.RestXMLModel)(sqlUnion)
        End Function

    End Class
End Namespace
