' Reads and edits SAP Business One user tables and their user-defined fields through the DI API
' Company object. It also answers metadata questions (highest code, field ID, user ID, whether a
' field or table exists) by running SQL text fetched from QueryController by key and filled in
' with String.Format. Most methods get the Company from ApplicationAdapter.GetCompany;
' AddUserTableMD, GetFieldID and GetUserId take it as an argument instead. String arguments that
' go into queries pass through EscapeSql first, while CompanyDB is inserted unescaped. Lookups
' that find nothing return 0, -1, False or Nothing, except GetUserTable, which throws.
Imports System.Data
Imports SAPbobsCOM
Imports Norritec.CTe.Helpers

Namespace Controllers
	Public Class UserTableControllerx
		''' <summary>
		''' The private constructor leaves the shared members as the only way to use the class.
		''' </summary>
		Private Sub New()
		End Sub
		Public Shared Function GetUserTable(ByVal TableName As String, Optional ByRef Company As Company = Nothing) As UserTable
            Dim processedTableName As String = TableName

            ' Only the first character is checked, so "@@X" becomes "@X".
            If (Mid(processedTableName, 1, 1) = "@") Then
				processedTableName = Mid(processedTableName, 2)
			End If
			If (Company Is Nothing) Then
				Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany()
			End If
            Dim tables As UserTables = Company.UserTables
            ' This is a linear scan of the company's tables, and the first match is returned.
            For i As Integer = 0 To (tables.Count - 1)
				If (tables.Item(i).TableName.ToUpper() = processedTableName.ToUpper()) Then
					Return tables.Item(i)
				End If
			Next
			Throw New Exception(String.Format("Tabela de usuário {0} não encontrada.", processedTableName))
		End Function

		''' <summary>
		''' Name must be given without the "U_" prefix; "U_X" would search for "U_U_X" and return
		''' Nothing. Matching is case-sensitive, and Nothing is also returned when no field matches.
		''' </summary>
		Public Shared Function GetValueField(ByVal Name As String, ByRef tb As UserTable) As Object
            For i As Integer = 0 To (tb.UserFields.Fields.Count - 1)
                Dim fd As Field = tb.UserFields.Fields.Item(i)
                If (fd.Name = ("U_" & Name)) Then
                    Return fd.Value
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Accepts names with or without the prefix, so "Status" and "U_Status" both target field
        ''' "U_Status". An unmatched name is ignored without error. Only the field value is set;
        ''' this method calls neither Add nor Update.
        ''' </summary>
        Public Shared Sub SetValueField(ByVal Name As String, ByVal value As Object, ByRef tb As UserTable)
            Dim processedName As String = Name
            If (Mid(processedName, 1, 2) = "U_") Then
                processedName = Mid(processedName, 3)
            End If

            For i As Integer = 0 To (tb.UserFields.Fields.Count - 1)
                Dim fd As Field = tb.UserFields.Fields.Item(i)
                If (fd.Name = ("U_" & processedName)) Then
                    fd.Value = value
                End If
            Next
        End Sub

        ''' <summary>
        ''' Every "@" is removed, not just a leading one. The first column of the first row is
        ''' converted with CInt, and 0 is returned when the query yields no rows.
        ''' </summary>
        Public Shared Function GetMaxCode(ByVal TableName As String) As Integer
            Dim company As Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany()
            Dim rs As Recordset = company.GetBusinessObject(BoObjectTypes.BoRecordset)
            rs.DoQuery(String.Format(QueryController.GetQuery("UserTablesController.GetMaxCode.R"), EscapeSql(TableName.Replace("@", ""))))
            If (rs.EoF = False) Then
                Return CInt(rs.Fields.Item(0).Value)
            End If

            Return 0

        End Function

        ''' <summary>
        ''' The first query resolves the alias to a numeric field ID, and GetByKey then loads the
        ''' metadata object with that ID. On success the caller receives the loaded COM object. When
        ''' GetByKey fails, the object is released here before Nothing is returned.
        ''' </summary>
        Public Shared Function GetUserFieldsMD(ByVal TableID As String, ByVal AliasID As String) As UserFieldsMD
            Dim FieldID As Integer = 0
            Dim company As Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany()

            Dim rs As Recordset = company.GetBusinessObject(BoObjectTypes.BoRecordset)

            ' TableID is expected without "@" because GetByKey below prepends it. No row returns
            ' Nothing.
            Dim query As String = String.Format(QueryController.GetQuery("UserTablescontroller.GetUserFieldsMD.R"), EscapeSql(TableID), EscapeSql(AliasID))
            rs.DoQuery(query)
            If (rs.EoF = False) Then
                FieldID = CInt(rs.Fields.Item(0).Value)
            Else
                Return Nothing
            End If

            Dim udf As UserFieldsMD = Nothing
            udf = company.GetBusinessObject(BoObjectTypes.oUserFields)

            ' The key is "@" plus TableID together with the field number found above.
            If (udf.GetByKey("@" & TableID, FieldID)) Then
                Return udf
            Else
                Helpers.ComObjectHelper.Release(udf)
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Returns True only when GetByKey finds no existing table and Add returns 0. Returns False
        ''' when the table already exists. Throws the DI API's last error description when Add
        ''' fails. New tables are created as bott_NoObject.
        ''' </summary>
        Public Shared Function AddUserTableMD(ByRef conn As Company, ByVal TableName As String, ByVal TableDescription As String) As Boolean
            Dim UserTablesMD As UserTablesMD
            Dim ret As Boolean
            UserTablesMD = conn.GetBusinessObject(BoObjectTypes.oUserTables)

            Try
                ret = UserTablesMD.GetByKey(TableName)

                If Not ret Then
                    UserTablesMD.TableType = BoUTBTableType.bott_NoObject
                    UserTablesMD.TableName = TableName
                    UserTablesMD.TableDescription = TableDescription

                    ret = UserTablesMD.Add() = 0
                    If ret Then Return True
                    Throw New Exception(conn.GetLastErrorDescription)
                Else
                    ret = False
                End If
            Catch ex As Exception
                Throw ex
            Finally
                ' Finally runs on every exit, including the early Return True. It releases the
                ' metadata COM object and forces a collection and a finalizer pass.
                Helpers.ComObjectHelper.Release(UserTablesMD)
                UserTablesMD = Nothing
                GC.Collect()
                GC.WaitForPendingFinalizers()
            End Try
            Return False
        End Function

        ''' <summary>
        ''' Any exception, as well as an empty result, becomes -1, so callers cannot tell a missing
        ''' field from a failed query.
        ''' </summary>
        Public Shared Function GetFieldID(ByRef c As Company, TableName As String, AliasID As String) As Integer
            Try
                Dim rs As Recordset = c.GetBusinessObject(BoObjectTypes.BoRecordset)
                Dim query As String = String.Format(QueryController.GetQuery("UserTablesController.GetFieldID.R"), EscapeSql(TableName), EscapeSql(AliasID))
                rs.DoQuery(query)
                If (rs.EoF) Then
                    Return -1
                End If
                Return CInt(rs.Fields.Item(0).Value)
            Catch ex As Exception
                Return -1
            End Try
        End Function

        ''' <summary>
        ''' The query text is built with c.CompanyDB, but it runs on SubMain.SBOCompany. Rows come
        ''' back as a DataTable through RecordsetConverterHelper.
        ''' </summary>
        Public Shared Function GetFields(Table As String) As DataTable
            Try
                Dim c As Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany()
                Dim Query As String = String.Format(QueryController.GetQuery("UserTablesController.GetFields.R"), EscapeSql(Table), c.CompanyDB)
                Dim oRecordSet As SAPbobsCOM.Recordset = SubMain.SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
                oRecordSet.DoQuery(Query)
                Return (New RecordsetConverterHelper(oRecordSet)).GetDataTable()
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        Public Shared Function GetFields(Table As String, TypeStr As String) As DataTable
            Try
                Dim c As Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany()
                ' On HANA the type name is translated before it fills the {1} placeholder of the
                ' GetFields2 query.
                If (c.DbServerType = BoDataServerTypes.dst_HANADB) Then
                    TypeStr = GetHanaTypeStr(TypeStr)
                End If

                Dim Query As String = String.Format(QueryController.GetQuery("UserTablesController.GetFields2.R"), EscapeSql(Table), EscapeSql(TypeStr), c.CompanyDB)
                Dim oRecordSet As SAPbobsCOM.Recordset = SubMain.SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
                oRecordSet.DoQuery(Query)
                Return (New RecordsetConverterHelper(oRecordSet)).GetDataTable()
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Case-insensitive: "Numeric" becomes "DECIMAL", and any other input, such as "nvarchar",
        ''' becomes an empty string.
        ''' </summary>
        Private Shared Function GetHanaTypeStr(TypeStr As String) As String
            Select Case TypeStr.ToLower()
                Case "numeric"
                    Return "DECIMAL"
                Case Else
                    Return String.Empty
            End Select
        End Function

        ''' <summary>
        ''' Returns the first column of the first row, or 0 when no row is returned.
        ''' </summary>
        Public Shared Function GetUserId(ByRef c As Company, UserName As String) As Integer
            Dim rs As Recordset = c.GetBusinessObject(BoObjectTypes.BoRecordset)
            Dim query As String = String.Format(QueryController.GetQuery("UserTablesController.GetUserId.R"), EscapeSql(UserName))
            rs.DoQuery(query)
            If (rs.EoF = False) Then
                Return CInt(rs.Fields.Item(0).Value)
            End If

            Return 0
        End Function

        ''' <summary>
        ''' True only when the first value of the first row is neither Nothing nor DBNull and
        ''' compares greater than 0 through late binding; an empty result gives False. Exceptions
        ''' are rethrown.
        ''' </summary>
        Public Shared Function FieldExists(Table As String, Name As String) As Boolean
            Try
                Dim c As Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany()
                Dim Query As String = String.Format(QueryController.GetQuery("UserTablesController.FieldExists.R"), EscapeSql(Table), EscapeSql(Name), c.CompanyDB)

                Dim oRecordSet As SAPbobsCOM.Recordset = c.GetBusinessObject(BoObjectTypes.BoRecordset)
                oRecordSet.DoQuery(Query)
                If Not (oRecordSet.EoF) Then
                    Dim value As Object = oRecordSet.Fields.Item(0).Value
                    If (Object.ReferenceEquals(value, Nothing) = False) AndAlso (Object.ReferenceEquals(value, DBNull.Value) = False) AndAlso (value > 0) Then
                        Return True
                    End If
                End If

                Return False
            Catch ex As Exception
                Throw ex
            End Try
        End Function

        ''' <summary>
        ''' Uses the same first-value test as FieldExists, but without a Try block, so errors
        ''' propagate directly.
        ''' </summary>
        Public Shared Function TableExists(TableName As String) As Boolean
            Dim c As Company = B1.Forms.Adapters.ApplicationAdapter.GetCompany()
            Dim rs As Recordset = c.GetBusinessObject(BoObjectTypes.BoRecordset)
            Dim Query As String = String.Format(QueryController.GetQuery("UserTableController.TableExists.R"), EscapeSql(TableName), c.CompanyDB)
            rs.DoQuery(Query)
            If Not (rs.EoF) Then
                Dim value As Object = rs.Fields.Item(0).Value
                If (Object.ReferenceEquals(value, Nothing) = False) AndAlso (Object.ReferenceEquals(value, DBNull.Value) = False) AndAlso (value > 0) Then
                    Return True
                End If
            End If

            Return False
        End Function

        ''' <summary>
        ''' Doubles each single quote, so "it's" becomes "it''s". A Nothing input comes back as
        ''' Nothing.
        ''' </summary>
        Private Shared Function EscapeSql(value As String) As String
            If value Is Nothing Then
                Return Nothing
            End If
            Return value.Replace("'", "''")
        End Function

    End Class
End Namespace
