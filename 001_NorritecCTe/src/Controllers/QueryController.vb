Imports System.Reflection
Imports System.IO

Namespace Controllers
    Public Class QueryController

        Private Sub New()

        End Sub

        ''' <summary>
        ''' Loads embedded SQL named "Norritec.CTe.&lt;Name&gt;.&lt;sql|hana&gt;", reading it as
        ''' ISO-8859-1. On HANA it falls back to the ".sql" resource when no ".hana" one exists, and
        ''' it throws if neither is found. For example,
        ''' "Controllers.ProxyController.GetProxyModel.R" on HANA tries the ".R.hana" resource
        ''' first, then ".R.sql".
        ''' </summary>
        Public Shared Function GetQuery(Name As String) As String
            Dim [nameSpace] = "Norritec.CTe"

            Dim dataBaseName = "sql"
            Dim Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany()
            If Company.DbServerType = SAPbobsCOM.BoDataServerTypes.dst_HANADB Then dataBaseName = "hana"

            Dim resourceName = $"{[nameSpace]}.{Name}.{dataBaseName}"

            Dim assembly = Reflection.Assembly.GetExecutingAssembly()
            Dim stream = assembly.GetManifestResourceStream(resourceName)

            If stream Is Nothing AndAlso dataBaseName = "hana" Then
                resourceName = $"{[nameSpace]}.{Name}.{"sql"}"
                stream = assembly.GetManifestResourceStream(resourceName)
            End If

            If stream Is Nothing Then
                Throw New Exception($"Não foi possível encontrar o arquivo {resourceName}.")
            End If

            Using reader = New StreamReader(stream, System.Text.Encoding.GetEncoding("ISO-8859-1"))
                Dim query As String = reader.ReadToEnd()

                ' On HANA, the text passes through ConvertQueryForHana even when it came from a
                ' hana-specific resource.
                If Company.DbServerType = SAPbobsCOM.BoDataServerTypes.dst_HANADB Then
                    ToSleepFramework.ADOSupport.HanaSessionAccess.ConvertQueryForHana(query)
                End If

                Return query
            End Using
        End Function

        ''' <summary>
        ''' Fills {0}, {1}… placeholders through String.Format, so any literal brace in the SQL must
        ''' be doubled. The args are inserted as they are; callers must escape quotes themselves.
        ''' </summary>
        Public Shared Function GetQuery(Name As String, ParamArray args As String()) As String
            Return String.Format(GetQuery(Name), args)
        End Function

    End Class
End Namespace
