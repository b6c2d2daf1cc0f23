' Creates a user-defined field only when a lookup finds no field with that name on the target
' table. AddIfNotExists returns the Add result when it creates the field and 0 when the field
' already exists.
Imports System.Windows.Forms
Imports B1.Forms.Adapters
Imports Norritec.CTe.Controllers

Namespace Helpers
Public Module UserFieldsMDHelper
    Public Function AddIfNotExists(ByVal UMD As SAPbobsCOM.UserFieldsMD) As Integer
        Dim Table As String = UMD.TableName

        ' Names starting with LORLEZA get an "@" prefix before the lookup. Other table names are
        ' looked up as given.
        If Left(Table, 7) = "LORLEZA" Then
            Table = String.Format("@{0}", Table)
        End If

        Dim ID = GetFieldID(ApplicationAdapter.GetCompany(), Table, UMD.Name)

        If ID = -1 Then
            Return UMD.Add()
        End If

        Return 0
    End Function

    ''' <summary>
    ''' Runs the stored query text with the table and alias filled in and returns the first column
    ''' of the first row. No row, or any exception, gives -1, so a failed query also leads to Add.
    ''' </summary>
    Private Function GetFieldID(ByRef c As SAPbobsCOM.Company, ByVal TableName As String, ByVal AliasID As String) As Integer
        Try
            Dim rs As SAPbobsCOM.Recordset
            rs = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)

            Dim Query As String = String.Format(QueryController.GetQuery("Controllers.UserFieldsMDHelper.GetFieldID.R"), TableName, AliasID)

            rs.DoQuery(Query)

            If Not rs.EoF Then
                Return rs.Fields.Item(0).Value
            End If
        Catch

        End Try

        Return -1
    End Function
End Module
End Namespace
