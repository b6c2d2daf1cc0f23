' Wraps access to SAP Business One user-defined tables and their metadata. Lookups come in pairs.
' One path runs SQL text from QueryController through a DI API Recordset; the other goes through
' DirectAccessController for a DataTable or a single value. Query templates are filled with
' String.Format, and table names often have a leading '@' stripped first. Field access adds the
' 'U_' prefix automatically. Empty results fall back to 0, -1 or False, while CanAdd falls back to
' True.
Imports B1.Forms.Adapters
Namespace Controllers
Public Class UserTableController
    ''' <summary>
    ''' Private constructor, so the class is used only through its shared members.
    ''' </summary>
    Private Sub New()
    End Sub
    Public Shared Function GetUserTable(ByVal TableName As String, Optional ByRef Company As SAPbobsCOM.Company = Nothing) As SAPbobsCOM.UserTable
        Dim TN As String = TableName
        If Mid(TN, 1, 1) = "@" Then
            TN = Mid(TN, 2)
        End If
        If (Company Is Nothing) Then
            Company = ApplicationAdapter.GetCompany()
        End If
        Dim tb As SAPbobsCOM.UserTable = Company.UserTables.Item(TN)
        If Not (tb Is Nothing) Then
            tb.GetByKey("#$NULL$#")
            Return tb
        Else
            Throw New Exception(String.Format("Tabela de usuário {0} não encontrada.", TN))
        End If
    End Function
    ''' <summary>
    ''' Turns 'Name' into 'U_Name', keeping names that already start with 'U_'. Returns the field of
    ''' the table's current record as an Object.
    ''' </summary>
    Public Shared Function GetValueField(ByVal Name As String, ByRef tb As SAPbobsCOM.UserTable)
        Dim FN As String = Name
        If Mid(FN, 1, 2) <> "U_" Then
            FN = "U_" + FN
        End If
        Return tb.UserFields.Fields.Item(FN).Value
    End Function
    ''' <summary>
    ''' Uses the same prefix rule as GetValueField. The value changes only the in-memory record; the
    ''' caller must still Add or Update the UserTable.
    ''' </summary>
    Public Shared Sub SetValueField(ByVal Name As String, ByVal Value As Object, ByRef tb As SAPbobsCOM.UserTable)
        Dim FN As String = Name
        If Mid(FN, 1, 2) <> "U_" Then
            FN = "U_" + FN
        End If
        tb.UserFields.Fields.Item(FN).Value = Value
    End Sub
    ''' <summary>
    ''' Runs the GetMaxCode query with '@' removed from the name. Returns the first column of the
    ''' first row as Integer, or 0 when no row comes back. The Finally block releases the recordset
    ''' even on the early return.
    ''' </summary>
    Public Shared Function GetMaxCode(ByVal TableName As String) As Integer
        Dim sQuery As String = String.Format(QueryController.GetQuery("Controllers.UserTableController.GetMaxCode.R"), TableName.Replace("@", ""))
        Dim oCompany As SAPbobsCOM.Company = ApplicationAdapter.GetCompany()
        Dim rs As SAPbobsCOM.Recordset = oCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        Try
            rs.DoQuery(sQuery)
            If Not (rs.EoF) Then
                Return rs.Fields.Item(0).Value
            End If
        Finally
            Helpers.ComObjectHelper.Release(rs)
        End Try
        Return 0
    End Function
    ''' <summary>
    ''' Same query as GetMaxCode but through direct access. Using disposes the DataTable even on the
    ''' early return.
    ''' </summary>
    Public Shared Function GetMaxCodeByDirectAccess(ByVal TableName As String) As Integer
        Dim sQuery As String = String.Format(QueryController.GetQuery("Controllers.UserTableController.GetMaxCode.R"), TableName.Replace("@", ""))
        Using dt As DataTable = DirectAccessController.GetDataTable(sQuery)
            If dt.Rows.Count > 0 Then
                Return dt.Rows(0).Item(0)
            End If
        End Using
        Return 0
    End Function
    ''' <summary>
    ''' Creates the table only when GetByKey finds no existing definition. Returns True after a
    ''' successful Add and False when the table already exists. Throws with the company's last error
    ''' text when Add returns non-zero. The Finally block releases the metadata object and forces
    ''' garbage collection, so the COM object is freed before another metadata object is created.
    ''' </summary>
    Public Shared Function AddUserTableMD(ByRef c As SAPbobsCOM.Company, ByVal TableName As String, ByVal TableDescription As String, Optional ByVal TableType As SAPbobsCOM.BoUTBTableType = SAPbobsCOM.BoUTBTableType.bott_NoObject) As Boolean
        Dim UserTables As SAPbobsCOM.UserTablesMD = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oUserTables)
        Try
            If Not (UserTables.GetByKey(TableName)) Then
                UserTables.TableType = TableType
                UserTables.TableName = TableName
                UserTables.TableDescription = TableDescription
                If UserTables.Add() = 0 Then
                    Return True
                Else
                    Throw New Exception(c.GetLastErrorDescription)
                End If
            End If
            Return False
        Catch e As Exception
            Throw e
        Finally
            Helpers.ComObjectHelper.Release(UserTables)
            UserTables = Nothing
            GC.Collect()
            GC.WaitForPendingFinalizers()
        End Try
    End Function
    ''' <summary>
    ''' Returns the first column of the first row, or -1 when nothing matches. Query errors are
    ''' swallowed and also give -1, so callers cannot tell a missing field from a failed query.
    ''' </summary>
    Public Shared Function GetFieldID(ByRef c As SAPbobsCOM.Company, ByVal TableName As String, ByVal AliasID As String) As Integer
        Dim rs As SAPbobsCOM.Recordset = Nothing
        Try
            rs = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            Dim sSQL As String = String.Format(QueryController.GetQuery("Controllers.UserTableController.GetFieldID.R"), TableName, AliasID)
            rs.DoQuery(sSQL)
            If (Not rs.EoF) Then
                Return rs.Fields.Item(0).Value
            End If
        Catch

        Finally
            Helpers.ComObjectHelper.Release(rs)
        End Try
        Return -1
    End Function
    ''' <summary>
    ''' Returns the direct-access DataTable as is; disposing it is left to the caller.
    ''' </summary>
    Public Shared Function GetDataColumns(ByVal TableName As String) As DataTable
        Dim sQuery As String = String.Format(QueryController.GetQuery("Controllers.UserTableController.GetDataColumns.R"), TableName)
        Dim dt As DataTable = DirectAccessController.GetDataTable(sQuery)
        Return dt
    End Function
    ''' <summary>
    ''' Type-filtered variant. The type name is first mapped to the database server's naming by
    ''' GetCorrectDataType.
    ''' </summary>
    Public Shared Function GetDataColumns(ByVal TableName As String, ByVal Type As String) As DataTable
        Dim sQuery As String = String.Format(QueryController.GetQuery("Controllers.UserTableController.GetDataColumns.R2"), TableName, GetCorrectDataType(Type))
        Dim dt As DataTable = DirectAccessController.GetDataTable(sQuery)
        Return dt
    End Function
    ''' <summary>
    ''' On HANA, SQL Server style names are translated, for example 'numeric' becomes 'DECIMAL' and
    ''' 'date' or 'datetime' becomes 'TIMESTAMP'. Other names are only upper-cased, so 'nvarchar'
    ''' becomes 'NVARCHAR'. On other servers the type is returned unchanged, case included.
    ''' </summary>
    Private Shared Function GetCorrectDataType(ByVal Type As String) As String
        Dim oCompany As SAPbobsCOM.Company = ApplicationAdapter.GetCompany()
        If (oCompany.DbServerType = SAPbobsCOM.BoDataServerTypes.dst_HANADB) Then
            Select Case Type.ToUpper()
                Case "NUMERIC"
                    Return "DECIMAL"
                Case "FLOAT"
                    Return "DOUBLE"
                Case "BIT"
                    Return "BOOLEAN"
                Case "DATE", "DATETIME"
                    Return "TIMESTAMP"
                Case "INT"
                    Return "INTEGER"
                Case Else
                    Return Type.ToUpper()
            End Select
        Else
            Return Type
        End If
    End Function
    ''' <summary>
    ''' Only builds the SQL text and runs nothing. The company database name is the third format
    ''' argument.
    ''' </summary>
    Public Shared Function ColumnExistsByQuery(ByVal TableName As String, ByVal ColumnName As String, Optional ByVal c As SAPbobsCOM.Company = Nothing) As String
        If c Is Nothing Then c = ApplicationAdapter.GetCompany
        Return String.Format(QueryController.GetQuery("Controllers.UserTableController.ColumnExists.R"), TableName, ColumnName, c.CompanyDB)
    End Function
    ''' <summary>
    ''' A Nothing or DBNull scalar gives False. Otherwise the value is compared with 0 through late
    ''' binding, so a count of 1 or more gives True.
    ''' </summary>
    Public Shared Function ColumnExists(ByVal TableName As String, ByVal ColumnName As String) As Boolean
        Dim sQuery As String = ColumnExistsByQuery(TableName, ColumnName)
        Dim i As Object = DirectAccessController.GetValue(sQuery)
        If (Not i Is Nothing) AndAlso (Not i Is DBNull.Value) AndAlso i > 0 Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Reads the column aliased 'Qty' from the first row; no row gives False.
    ''' </summary>
    Public Shared Function ColumnExistsByRS(ByVal TableName As String, ByVal ColumnName As String) As Boolean
        Dim c As SAPbobsCOM.Company = ApplicationAdapter.GetCompany()
        Dim sQuery As String = ColumnExistsByQuery(TableName, ColumnName, c)
        Dim rs As SAPbobsCOM.Recordset = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rs.DoQuery(sQuery)
        If Not (rs.EoF) Then
            Dim i As Integer = rs.Fields.Item("Qty").Value
            Return (i > 0)
        End If
        Return False
    End Function
    ''' <summary>
    ''' Only builds the SQL text. The company database name is the second format argument.
    ''' </summary>
    Public Shared Function GetTableExistsQuery(ByVal TableName As String, Optional ByVal c As SAPbobsCOM.Company = Nothing) As String
        If c Is Nothing Then c = ApplicationAdapter.GetCompany
        Return String.Format(QueryController.GetQuery("Controllers.UserTableController.TableExists.R"), TableName, c.CompanyDB)
    End Function
    ''' <summary>
    ''' Only builds the SQL text, using the name alone and no company database.
    ''' </summary>
    Public Shared Function GetDBExistsQuery(ByVal TableName As String) As String
        Return String.Format(QueryController.GetQuery("UserTableController.DBExists.R"), TableName)
    End Function
    ''' <summary>
    ''' Same Nothing, DBNull and greater-than-0 rule as ColumnExists.
    ''' </summary>
    Public Shared Function TableExists(ByVal TableName As String) As Boolean
        Dim sQuery As String = GetTableExistsQuery(TableName)
        Dim i As Object = DirectAccessController.GetValue(sQuery)
        If (Not i Is Nothing) AndAlso (Not i Is DBNull.Value) AndAlso i > 0 Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Unlike ColumnExistsByRS, a DBNull 'Qty' is checked before the Integer conversion and gives
    ''' False.
    ''' </summary>
    Public Shared Function TableExistsByRS(ByVal TableName As String) As Boolean
        Dim c As SAPbobsCOM.Company = ApplicationAdapter.GetCompany()
        Dim sQuery As String = GetTableExistsQuery(TableName, c)
        Dim rs As SAPbobsCOM.Recordset = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rs.DoQuery(sQuery)
        If Not (rs.EoF) Then
            If Not (rs.Fields.Item("Qty").Value Is DBNull.Value) Then
                Dim i As Integer = rs.Fields.Item("Qty").Value
                If i > 0 Then
                    Return True
                End If
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Same pattern as TableExistsByRS, but it runs the DBExists query.
    ''' </summary>
    Public Shared Function DBExistsByRS(ByVal TableName As String) As Boolean
        Dim c As SAPbobsCOM.Company = ApplicationAdapter.GetCompany()
        Dim sQuery As String = GetDBExistsQuery(TableName)
        Dim rs As SAPbobsCOM.Recordset = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rs.DoQuery(sQuery)
        If Not (rs.EoF) Then
            If Not (rs.Fields.Item("Qty").Value Is DBNull.Value) Then
                Dim i As Integer = rs.Fields.Item("Qty").Value
                If i > 0 Then
                    Return True
                End If
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Returns True when there is no row, when the count is 0, or when the count is below
    ''' MinimumRegQty. With the default of -1, any positive count gives False. With MinimumRegQty 3,
    ''' a table holding 2 rows gives True and one holding 3 rows gives False. Any exception ends in
    ''' False.
    ''' </summary>
    Public Shared Function CanAdd(ByVal UserTableName As String, Optional ByVal MinimumRegQty As Integer = -1) As Boolean
        Dim rs As SAPbobsCOM.Recordset = Nothing
        Try
            Dim tn As String = UserTableName
            If Mid(tn, 1, 1) = "@" Then
                tn = Mid(tn, 2)
            End If
            Dim sQuery As String = String.Format(QueryController.GetQuery("Controllers.UserTableController.CanAdd.R"), tn)
            rs = ApplicationAdapter.GetCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(sQuery)
            ' OrElse skips reading the field when EoF is already True.
            If rs.EoF OrElse rs.Fields.Item(0).Value = 0 Then
                Return True
            End If
            Dim i As Integer = rs.Fields.Item(0).Value
            If i < MinimumRegQty Then
                Return True
            End If
        Catch e As Exception

        Finally
            Helpers.ComObjectHelper.Release(rs)
        End Try
        Return False
    End Function
    ''' <summary>
    ''' Returns the first column of the first row for the given user name, or 0 when no row matches.
    ''' </summary>
    Public Shared Function GetUserId(ByRef c As SAPbobsCOM.Company, ByVal UserName As String) As Integer
        Dim rs As SAPbobsCOM.Recordset = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        Dim sQuery As String = String.Format(QueryController.GetQuery("UserTablesController.GetUserId.R"), UserName)
        rs.DoQuery(sQuery)
        If Not (rs.EoF) Then
            Return rs.Fields.Item(0).Value
        Else
            Return 0
        End If
    End Function
End Class
End Namespace
