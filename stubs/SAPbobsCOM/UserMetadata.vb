' Stand-in for the SAP Business One DI API: the metadata objects that create user tables ("@NAME",
' recorded in OUTB) and user fields (columns "U_Name", recorded in CUFD with their valid values in
' UFD1) in the company database, as the add-on's version steps call them.
Imports Npgsql

Friend Module Metadata
    Friend Const AlreadyExists As Integer = -2035

    Friend Function TableExists(name As String) As Boolean
        Return CompanyDatabase.Query("SELECT 1 FROM information_schema.tables WHERE table_schema = current_schema() AND table_name = @p0", name).Rows.Count > 0
    End Function

    Friend Function ColumnExists(table As String, column As String) As Boolean
        Return CompanyDatabase.Query("SELECT 1 FROM information_schema.columns WHERE table_schema = current_schema() AND table_name = @p0 AND column_name = @p1", table, column).Rows.Count > 0
    End Function

    ''' <summary>A user table's name is given without its "@"; a name of OUTB gets it back, an SAP table keeps its own.</summary>
    Friend Function TableId(name As String) As String
        If String.IsNullOrEmpty(name) OrElse name.StartsWith("@") Then Return name
        If CompanyDatabase.Query("SELECT 1 FROM ""OUTB"" WHERE ""TableName"" = @p0", name).Rows.Count > 0 Then Return "@" & name
        Return name
    End Function

    Friend Function Run(company As Company, work As Action(Of NpgsqlConnection, NpgsqlTransaction)) As Integer
        Try
            Using conn = CompanyDatabase.Open(), tx = conn.BeginTransaction()
                work(conn, tx)
                tx.Commit()
            End Using
            company.SetError(0, "")
            Return 0
        Catch ex As MetadataException
            company.SetError(ex.Code, ex.Message)
            Return ex.Code
        Catch ex As Exception
            company.SetError(-1, ex.Message)
            Return -1
        End Try
    End Function

    Friend Sub Exec(conn As NpgsqlConnection, tx As NpgsqlTransaction, sql As String, ParamArray args() As Object)
        Using cmd As New NpgsqlCommand(sql, conn, tx)
            For i = 0 To args.Length - 1
                cmd.Parameters.AddWithValue("p" & i, If(args(i), DBNull.Value))
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Module

Friend Class MetadataException
    Inherits Exception
    Friend ReadOnly Code As Integer
    Friend Sub New(code As Integer, message As String)
        MyBase.New(message)
        Me.Code = code
    End Sub
End Class

Public Class UserTablesMD
    Private ReadOnly _company As Company
    Private _loaded As String

    Friend Sub New(company As Company)
        _company = company
    End Sub

    Public Property TableName As String
    Public Property TableDescription As String
    Public Property TableType As BoUTBTableType = BoUTBTableType.bott_NoObject

    Public Function GetByKey(TableName As String) As Boolean
        Dim dt = CompanyDatabase.Query("SELECT ""TableName"", ""Descr"" FROM ""OUTB"" WHERE ""TableName"" = @p0", TableName)
        If dt.Rows.Count = 0 Then Return False
        Me.TableName = CStr(dt.Rows(0)(0))
        TableDescription = If(TypeOf dt.Rows(0)(1) Is String, CStr(dt.Rows(0)(1)), "")
        TableType = BoUTBTableType.bott_NoObject
        _loaded = Me.TableName
        Return True
    End Function

    ''' <summary>Creates the table "@NAME" with its Code and Name columns and records it in OUTB.</summary>
    Public Function Add() As Integer
        Return Metadata.Run(_company,
            Sub(conn, tx)
                If String.IsNullOrEmpty(TableName) Then Throw New MetadataException(-1, "The user table name is missing.")
                If TableName.StartsWith("@") Then Throw New MetadataException(-1, "A user table name is given without ""@"": " & TableName)
                If CompanyDatabase.Query("SELECT 1 FROM ""OUTB"" WHERE ""TableName"" = @p0", TableName).Rows.Count > 0 OrElse TableExists("@" & TableName) Then
                    Throw New MetadataException(AlreadyExists, "User table " & TableName & " already exists.")
                End If
                Exec(conn, tx, String.Format("CREATE TABLE {0} (""Code"" varchar(50) NOT NULL PRIMARY KEY, ""Name"" varchar(100))", RowSet.QuoteName("@" & TableName)))
                Exec(conn, tx, "INSERT INTO ""OUTB"" (""TableName"", ""Descr"", ""TblNum"", ""ObjectType"") SELECT @p0, @p1, COALESCE(MAX(""TblNum""), 0) + 1, @p2 FROM ""OUTB""", TableName, TableDescription, CStr(CInt(TableType)))
            End Sub)
    End Function

    Public Function Update() As Integer
        Return Metadata.Run(_company,
            Sub(conn, tx)
                If _loaded Is Nothing OrElse _loaded <> TableName Then Throw New MetadataException(-1, "No user table was read with GetByKey.")
                Exec(conn, tx, "UPDATE ""OUTB"" SET ""Descr"" = @p1 WHERE ""TableName"" = @p0", TableName, TableDescription)
            End Sub)
    End Function

    ''' <summary>Drops the table with its fields' records.</summary>
    Public Function Remove() As Integer
        Return Metadata.Run(_company,
            Sub(conn, tx)
                If _loaded Is Nothing Then Throw New MetadataException(-1, "No user table was read with GetByKey.")
                Exec(conn, tx, "DELETE FROM ""UFD1"" WHERE ""TableID"" = @p0", "@" & _loaded)
                Exec(conn, tx, "DELETE FROM ""CUFD"" WHERE ""TableID"" = @p0", "@" & _loaded)
                Exec(conn, tx, "DELETE FROM ""OUTB"" WHERE ""TableName"" = @p0", _loaded)
                Exec(conn, tx, "DROP TABLE IF EXISTS " & RowSet.QuoteName("@" & _loaded))
                _loaded = Nothing
            End Sub)
    End Function
End Class

''' <summary>The members of UserFieldsMD that the add-on sets through its interface.</summary>
Public Interface IUserFieldsMD
    Property TableName As String
    Property Name As String
    Property Description As String
    Property Type As BoFieldTypes
    Property SubType As BoFldSubTypes
    Property EditSize As Integer
    Property Size As Integer
    Property Mandatory As BoYesNoEnum
    Property DefaultValue As String
    ReadOnly Property ValidValues As ValidValuesMD
    Function Add() As Integer
    Function Update() As Integer
    Function Remove() As Integer
    Function GetByKey(TableName As String, FieldID As Integer) As Boolean
End Interface

Public Class UserFieldsMD
    Implements IUserFieldsMD

    Private ReadOnly _company As Company
    Private _loadedTable As String
    Private _loadedId As Integer = -1
    Private _loadedSize As Integer

    Friend Sub New(company As Company)
        _company = company
    End Sub

    Public Property TableName As String Implements IUserFieldsMD.TableName
    Public Property Name As String Implements IUserFieldsMD.Name
    Public Property Description As String Implements IUserFieldsMD.Description
    Public Property Type As BoFieldTypes = BoFieldTypes.db_Alpha Implements IUserFieldsMD.Type
    Public Property SubType As BoFldSubTypes = BoFldSubTypes.st_None Implements IUserFieldsMD.SubType
    Public Property EditSize As Integer Implements IUserFieldsMD.EditSize
    ''' <summary>The field's size; set after GetByKey, Update resizes the column to it.</summary>
    Public Property Size As Integer Implements IUserFieldsMD.Size
        Get
            Return EditSize
        End Get
        Set(value As Integer)
            EditSize = value
        End Set
    End Property
    Public Property Mandatory As BoYesNoEnum = BoYesNoEnum.tNO Implements IUserFieldsMD.Mandatory
    Public Property DefaultValue As String Implements IUserFieldsMD.DefaultValue
    Public ReadOnly Property ValidValues As New ValidValuesMD() Implements IUserFieldsMD.ValidValues

    Private Shared ReadOnly TypeIds As String = "AMNDB"

    Private Function ColumnType() As String
        Select Case Type
            Case BoFieldTypes.db_Alpha : Return "varchar(" & If(EditSize > 0, EditSize, 10) & ")"
            Case BoFieldTypes.db_Memo : Return "text"
            Case BoFieldTypes.db_Numeric : Return "integer"
            Case BoFieldTypes.db_Date : Return If(SubType = BoFldSubTypes.st_Time, "integer", "timestamp")
            Case Else : Return "numeric(19,6)"
        End Select
    End Function

    ''' <summary>Adds the column "U_Name" to the table and records the field in CUFD (and its valid values in UFD1).</summary>
    Public Function Add() As Integer Implements IUserFieldsMD.Add
        Return Metadata.Run(_company,
            Sub(conn, tx)
                If String.IsNullOrEmpty(TableName) OrElse String.IsNullOrEmpty(Name) Then Throw New MetadataException(-1, "The field's table or name is missing.")
                Dim table = TableId(TableName)
                If Not TableExists(table) Then Throw New MetadataException(-1, "Table " & TableName & " does not exist.")
                If Mandatory = BoYesNoEnum.tYES AndAlso String.IsNullOrEmpty(DefaultValue) Then Throw New MetadataException(-1, "The mandatory field " & Name & " needs a default value.")
                Dim column = "U_" & Name
                If ColumnExists(table, column) OrElse CompanyDatabase.Query("SELECT 1 FROM ""CUFD"" WHERE ""TableID"" = @p0 AND ""AliasID"" = @p1", table, Name).Rows.Count > 0 Then
                    Throw New MetadataException(AlreadyExists, "Field " & Name & " already exists in table " & table & ".")
                End If
                Dim def = ""
                If Not String.IsNullOrEmpty(DefaultValue) Then def = " DEFAULT '" & DefaultValue.Replace("'", "''") & "'"
                Exec(conn, tx, String.Format("ALTER TABLE {0} ADD COLUMN {1} {2}{3}", RowSet.QuoteName(table), RowSet.QuoteName(column), ColumnType(), def))
                Dim id = CInt(CompanyDatabase.Query("SELECT COALESCE(MAX(""FieldID""), -1) + 1 FROM ""CUFD"" WHERE ""TableID"" = @p0", table).Rows(0)(0))
                Exec(conn, tx, "INSERT INTO ""CUFD"" (""TableID"", ""FieldID"", ""AliasID"", ""Descr"", ""TypeID"", ""EditType"", ""SizeID"", ""EditSize"", ""Dflt"", ""NotNull"") " &
                               "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9)",
                     table, id, Name, Description, TypeIds(CInt(Type)).ToString(), If(SubType = BoFldSubTypes.st_None, " ", ChrW(SubType).ToString()),
                     If(EditSize > 0, EditSize, 10), If(EditSize > 0, EditSize, 10), DefaultValue, If(Mandatory = BoYesNoEnum.tYES, "Y", "N"))
                SaveValidValues(conn, tx, table, id)
            End Sub)
    End Function

    Private Sub SaveValidValues(conn As NpgsqlConnection, tx As NpgsqlTransaction, table As String, id As Integer)
        Exec(conn, tx, "DELETE FROM ""UFD1"" WHERE ""TableID"" = @p0 AND ""FieldID"" = @p1", table, id)
        Dim i = 0
        For Each v In ValidValues.Entries()
            Exec(conn, tx, "INSERT INTO ""UFD1"" (""TableID"", ""FieldID"", ""IndexID"", ""FldValue"", ""Descr"") VALUES (@p0, @p1, @p2, @p3, @p4)", table, id, i, v.Key, v.Value)
            i += 1
        Next
    End Sub

    ''' <summary>Reads a field by its table ("@NAME" for a user table) and its number in CUFD.</summary>
    Public Function GetByKey(TableName As String, FieldID As Integer) As Boolean Implements IUserFieldsMD.GetByKey
        Dim dt = CompanyDatabase.Query("SELECT * FROM ""CUFD"" WHERE ""TableID"" = @p0 AND ""FieldID"" = @p1", TableName, FieldID)
        If dt.Rows.Count = 0 Then Return False
        Dim r = dt.Rows(0)
        Me.TableName = TableName
        Name = CStr(r("AliasID"))
        Description = If(TypeOf r("Descr") Is String, CStr(r("Descr")), "")
        Type = CType(Math.Max(0, TypeIds.IndexOf(CStr(r("TypeID")))), BoFieldTypes)
        Dim editType = If(TypeOf r("EditType") Is String, CStr(r("EditType")).Trim(), "")
        SubType = If(editType = "", BoFldSubTypes.st_None, CType(AscW(editType(0)), BoFldSubTypes))
        EditSize = If(r("EditSize") Is DBNull.Value, 0, CInt(r("EditSize")))
        DefaultValue = If(TypeOf r("Dflt") Is String, CStr(r("Dflt")), Nothing)
        Mandatory = If(CStr(If(TypeOf r("NotNull") Is String, r("NotNull"), "N")) = "Y", BoYesNoEnum.tYES, BoYesNoEnum.tNO)
        ValidValues.Clear()
        For Each v As DataRow In CompanyDatabase.Query("SELECT ""FldValue"", ""Descr"" FROM ""UFD1"" WHERE ""TableID"" = @p0 AND ""FieldID"" = @p1 ORDER BY ""IndexID""", TableName, FieldID).Rows
            ValidValues.Value = CStr(v(0))
            ValidValues.Description = If(TypeOf v(1) Is String, CStr(v(1)), "")
            ValidValues.Add()
        Next
        _loadedTable = TableName
        _loadedId = FieldID
        _loadedSize = EditSize
        Return True
    End Function

    ''' <summary>Writes the read field back; an alphanumeric field may grow, never shrink.</summary>
    Public Function Update() As Integer Implements IUserFieldsMD.Update
        Return Metadata.Run(_company,
            Sub(conn, tx)
                If _loadedTable Is Nothing Then Throw New MetadataException(-1, "No field was read with GetByKey.")
                If Type = BoFieldTypes.db_Alpha AndAlso EditSize <> _loadedSize Then
                    If EditSize < _loadedSize Then Throw New MetadataException(-1, "The size of field " & Name & " cannot be reduced.")
                    Exec(conn, tx, String.Format("ALTER TABLE {0} ALTER COLUMN {1} TYPE {2}", RowSet.QuoteName(_loadedTable), RowSet.QuoteName("U_" & Name), ColumnType()))
                End If
                Exec(conn, tx, "UPDATE ""CUFD"" SET ""Descr"" = @p2, ""SizeID"" = @p3, ""EditSize"" = @p3, ""Dflt"" = @p4, ""NotNull"" = @p5 WHERE ""TableID"" = @p0 AND ""FieldID"" = @p1",
                     _loadedTable, _loadedId, Description, EditSize, DefaultValue, If(Mandatory = BoYesNoEnum.tYES, "Y", "N"))
                SaveValidValues(conn, tx, _loadedTable, _loadedId)
                _loadedSize = EditSize
            End Sub)
    End Function

    ''' <summary>Drops the read field's column and its records.</summary>
    Public Function Remove() As Integer Implements IUserFieldsMD.Remove
        Return Metadata.Run(_company,
            Sub(conn, tx)
                If _loadedTable Is Nothing Then Throw New MetadataException(-1, "No field was read with GetByKey.")
                Exec(conn, tx, "DELETE FROM ""UFD1"" WHERE ""TableID"" = @p0 AND ""FieldID"" = @p1", _loadedTable, _loadedId)
                Exec(conn, tx, "DELETE FROM ""CUFD"" WHERE ""TableID"" = @p0 AND ""FieldID"" = @p1", _loadedTable, _loadedId)
                Exec(conn, tx, String.Format("ALTER TABLE {0} DROP COLUMN IF EXISTS {1}", RowSet.QuoteName(_loadedTable), RowSet.QuoteName("U_" & Name)))
                _loadedTable = Nothing
            End Sub)
    End Function
End Class

''' <summary>
''' A field's valid values: Value and Description fill the current entry; Add keeps it and opens a
''' new blank one. An entry left with a value is kept too.
''' </summary>
Public Class ValidValuesMD
    ''' <summary>
    ''' This stub offers only Value, Description and Add to the add-on, without the Count,
    ''' SetCurrentLine and Delete members of the DI API's ValidValuesMD.
    ''' </summary>
    Private ReadOnly _done As New List(Of KeyValuePair(Of String, String))

    Public Property Value As String
    Public Property Description As String

    Public Sub Add()
        _done.Add(New KeyValuePair(Of String, String)(Value, Description))
        Value = Nothing
        Description = Nothing
    End Sub

    Friend Sub Clear()
        _done.Clear()
        Value = Nothing
        Description = Nothing
    End Sub

    Friend Function Entries() As List(Of KeyValuePair(Of String, String))
        Dim l = _done.Where(Function(e) Not String.IsNullOrEmpty(e.Key)).ToList()
        If Not String.IsNullOrEmpty(Value) Then l.Add(New KeyValuePair(Of String, String)(Value, Description))
        Return l
    End Function
End Class
