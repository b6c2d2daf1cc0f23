' Stand-in for the SAP Business One UI API (SAPbouiCOM): a form's data sources (DBDataSource, UserDataSource, DataTable) and Conditions, read from the company database.
Imports System.Globalization

Partial Public Class DataSources
    Public ReadOnly Property DBDataSources As New DBDataSources()
    Public ReadOnly Property UserDataSources As New UserDataSources()
    Public ReadOnly Property DataTables As New DataTables()
End Class

Partial Public Class DBDataSources
    Implements IEnumerable

    Private ReadOnly _list As New List(Of DBDataSource)

    ''' <summary>Adds the data source of a table of the company database (SAP's own name, e.g. "OINV" or "@LORLEZA_CTE_IDE").</summary>
    Public Function Add(TableName As String) As DBDataSource
        Dim ds As New DBDataSource(TableName)
        _list.Add(ds)
        Return ds
    End Function

    Public ReadOnly Property Count As Integer
        Get
            Return _list.Count
        End Get
    End Property

    Public Function Item(Index As Object) As DBDataSource
        If TypeOf Index Is String Then
            Dim ds = _list.FirstOrDefault(Function(x) String.Equals(x.TableName, CStr(Index), StringComparison.OrdinalIgnoreCase))
            If ds Is Nothing Then Throw New ArgumentException("Data source not found: " & CStr(Index))
            Return ds
        End If
        Return _list(CInt(Index))
    End Function

    Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
        Return _list.GetEnumerator()
    End Function
End Class

''' <summary>The rows of one table of the company database; every value is kept as SAP hands it out (text, dates as yyyyMMdd).</summary>
Partial Public Class DBDataSource
    Private ReadOnly _columns As New List(Of System.Data.DataColumn)
    Private ReadOnly _rows As New List(Of String())
    ''' <summary>The most characters of each text field, and the user fields' default values, as the company database has them.</summary>
    Private ReadOnly _sizes As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly _defaults As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Public ReadOnly Property TableName As String
    Public Property Offset As Integer
    Public ReadOnly Property Fields As Fields

    Friend Sub New(table As String)
        TableName = table
        Dim schema = SAPbobsCOM.CompanyDatabase.Query("SELECT * FROM """ & table.Replace("""", """""") & """ WHERE 1 = 0")
        For Each c As System.Data.DataColumn In schema.Columns
            _columns.Add(c)
        Next
        Fields = New Fields(_columns.Select(Function(c) c.ColumnName).ToList())
        For Each r As System.Data.DataRow In SAPbobsCOM.CompanyDatabase.Query("SELECT c.column_name, c.character_maximum_length, f.""Dflt"" FROM information_schema.columns c " &
                "LEFT JOIN ""CUFD"" f ON f.""TableID"" = c.table_name AND 'U_' || f.""AliasID"" = c.column_name WHERE c.table_schema = current_schema() AND c.table_name = @p0", table).Rows
            If Not IsDBNull(r(1)) Then _sizes(CStr(r(0))) = CInt(r(1))
            If Not IsDBNull(r(2)) AndAlso CStr(r(2)) <> "" Then _defaults(CStr(r(0))) = CStr(r(2))
        Next
    End Sub

    ''' <summary>The most characters the field takes (0 when it has no such limit).</summary>
    Friend Function FieldSize(Index As Object) As Integer
        Dim size As Integer
        _sizes.TryGetValue(_columns(ColumnIndex(Index)).ColumnName, size)
        Return size
    End Function

    Public ReadOnly Property Size As Integer
        Get
            Return _rows.Count
        End Get
    End Property

    Private Function ColumnIndex(Index As Object) As Integer
        If TypeOf Index Is String Then
            Dim i = _columns.FindIndex(Function(c) String.Equals(c.ColumnName, CStr(Index), StringComparison.OrdinalIgnoreCase))
            If i < 0 Then Throw New ArgumentException("Field not found in " & TableName & ": " & CStr(Index))
            Return i
        End If
        Return CInt(Index)
    End Function

    Public Function GetValue(Index As Object, RecordNumber As Integer) As String
        Return _rows(RecordNumber)(ColumnIndex(Index))
    End Function

    ''' <summary>An empty value of a number field is stored as 0, as in the client.</summary>
    Public Sub SetValue(Index As Object, RecordNumber As Integer, NewVal As String)
        _rows(RecordNumber)(ColumnIndex(Index)) = If(String.IsNullOrEmpty(NewVal), BlankValue(Index), NewVal)
    End Sub

    ''' <summary>Inserts a new record before the given position (at the end when it is the size): each user field its default value,
    ''' as in the client; the other fields are blank (numbers 0, the rest empty).</summary>
    Public Sub InsertRecord(RecordNumber As Integer)
        InsertRecord(RecordNumber, True)
    End Sub

    ''' <summary>A new record, without the default values when defaults is False (a record to find by).</summary>
    Friend Sub InsertRecord(RecordNumber As Integer, defaults As Boolean)
        Dim row(_columns.Count - 1) As String
        For i = 0 To row.Length - 1
            Dim d As String = Nothing
            row(i) = If(defaults AndAlso _defaults.TryGetValue(_columns(i).ColumnName, d), ToSapText(ToDbValue(d, _columns(i).DataType)), BlankValue(i))
        Next
        _rows.Insert(Math.Min(Math.Max(RecordNumber, 0), _rows.Count), row)
    End Sub

    ''' <summary>The field's value in a blank record.</summary>
    Friend Function BlankValue(Index As Object) As String
        Dim t = _columns(ColumnIndex(Index)).DataType
        Return If({GetType(Short), GetType(Integer), GetType(Long), GetType(Decimal), GetType(Double), GetType(Single)}.Contains(t), ToSapText(Convert.ChangeType(0, t)), "")
    End Function

    Public Sub Clear()
        _rows.Clear()
        Offset = 0
    End Sub

    ''' <summary>Replaces the records with the table's rows that meet the conditions, in the order of the table's key (first column).</summary>
    Public Sub Query(Optional pConditions As Conditions = Nothing)
        Dim args As New List(Of Object)
        Dim where As New Text.StringBuilder()
        If pConditions IsNot Nothing AndAlso pConditions.Count > 0 Then
            For i = 0 To pConditions.Count - 1
                Dim c = pConditions.Item(i)
                Dim col = _columns(ColumnIndex(c.Alias))
                ' Each condition becomes an equality test here whatever its Operation says, unlike
                ' the SAP Business One UI API, whose Conditions also apply the other comparison
                ' operations.
                where.Append("""" & col.ColumnName & """ = @p" & args.Count)
                args.Add(ToDbValue(c.CondVal, col.DataType))
                If i < pConditions.Count - 1 Then where.Append(If(c.Relationship = BoConditionRelationship.cr_OR, " OR ", " AND "))
            Next
        End If
        Dim sql = "SELECT * FROM """ & TableName.Replace("""", """""") & """"
        If where.Length > 0 Then sql &= " WHERE " & where.ToString()
        If _columns.Count > 0 Then sql &= " ORDER BY """ & _columns(0).ColumnName & """"
        Dim t = SAPbobsCOM.CompanyDatabase.Query(sql, args.ToArray())
        _rows.Clear()
        Offset = 0
        For Each r As System.Data.DataRow In t.Rows
            _rows.Add(_columns.Select(Function(c) ToSapText(r(c.ColumnName))).ToArray())
        Next
    End Sub

    ''' <summary>SAP's text form of a database value: dates yyyyMMdd, decimals with six places and a point.</summary>
    Friend Shared Function ToSapText(v As Object) As String
        If v Is Nothing OrElse IsDBNull(v) Then Return ""
        If TypeOf v Is Date Then Return CDate(v).ToString("yyyyMMdd", CultureInfo.InvariantCulture)
        If TypeOf v Is Decimal OrElse TypeOf v Is Double OrElse TypeOf v Is Single Then
            Return Convert.ToDecimal(v).ToString("0.000000", CultureInfo.InvariantCulture)
        End If
        Return Convert.ToString(v, CultureInfo.InvariantCulture)
    End Function

    Friend Shared Function ToDbValue(text As String, type As Type) As Object
        If type Is GetType(String) Then Return If(text, "")
        If String.IsNullOrEmpty(text) Then Return DBNull.Value
        If type Is GetType(Date) Then Return Date.ParseExact(text, "yyyyMMdd", CultureInfo.InvariantCulture)
        Return Convert.ChangeType(text, type, CultureInfo.InvariantCulture)
    End Function
End Class

Partial Public Class Fields
    Private ReadOnly _names As List(Of String)

    Friend Sub New(names As List(Of String))
        _names = names
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return _names.Count
        End Get
    End Property

    Public Function Item(Index As Object) As Field
        If TypeOf Index Is String Then
            Dim i = _names.FindIndex(Function(n) String.Equals(n, CStr(Index), StringComparison.OrdinalIgnoreCase))
            If i < 0 Then Throw New ArgumentException("Field not found: " & CStr(Index))
            Return New Field(_names(i))
        End If
        Return New Field(_names(CInt(Index)))
    End Function
End Class

Partial Public Class Field
    Public ReadOnly Property Name As String

    Friend Sub New(n As String)
        Name = n
    End Sub
End Class

Partial Public Class UserDataSources
    Private ReadOnly _list As New List(Of UserDataSource)

    Public Function Add(UID As String, DataType As BoDataType, Optional Length As Integer = 0) As UserDataSource
        Dim ds As New UserDataSource(UID, DataType, Length)
        _list.Add(ds)
        Return ds
    End Function

    Public ReadOnly Property Count As Integer
        Get
            Return _list.Count
        End Get
    End Property

    Public Function Item(Index As Object) As UserDataSource
        If TypeOf Index Is String Then
            Dim ds = _list.FirstOrDefault(Function(x) x.UID = CStr(Index))
            If ds Is Nothing Then Throw New ArgumentException("User data source not found: " & CStr(Index))
            Return ds
        End If
        Return _list(CInt(Index))
    End Function
End Class

Partial Public Class UserDataSource
    Public ReadOnly Property UID As String
    Public ReadOnly Property DataType As BoDataType
    Public ReadOnly Property Length As Integer
    Public Property Value As String = ""

    Friend Sub New(id As String, type As BoDataType, len As Integer)
        UID = id
        DataType = type
        Length = len
    End Sub

    ''' <summary>The value in the user's form (dates as the client shows them are given as yyyyMMdd here).</summary>
    Public Property ValueEx As String
        Get
            Return Value
        End Get
        Set(v As String)
            Value = If(v, "")
        End Set
    End Property
End Class

Partial Public Class DataTables
    Private ReadOnly _list As New List(Of DataTable)

    Public Function Add(UID As String) As DataTable
        If _list.Any(Function(x) x.UniqueID = UID) Then Throw New ArgumentException("Data table already exists: " & UID)
        Dim t As New DataTable(UID)
        _list.Add(t)
        Return t
    End Function

    Public ReadOnly Property Count As Integer
        Get
            Return _list.Count
        End Get
    End Property

    Public Function Item(Index As Object) As DataTable
        If TypeOf Index Is String Then
            Dim t = _list.FirstOrDefault(Function(x) x.UniqueID = CStr(Index))
            If t Is Nothing Then Throw New ArgumentException("Data table not found: " & CStr(Index))
            Return t
        End If
        Return _list(CInt(Index))
    End Function
End Class

''' <summary>A form's table of values; ExecuteQuery fills it from the company database.</summary>
Partial Public Class DataTable
    Friend Table As New System.Data.DataTable()

    Public ReadOnly Property UniqueID As String
    Public ReadOnly Property Rows As DataRows
    Public ReadOnly Property Columns As DataColumns

    Friend Sub New(uid As String)
        UniqueID = uid
        Rows = New DataRows(Me)
        Columns = New DataColumns(Me)
    End Sub

    ''' <summary>The grids that were given the table.</summary>
    Friend ReadOnly Grids As New List(Of Grid)

    ''' <summary>As in the client, a query without rows leaves one empty row, and the grids that show the table lose their selected rows.</summary>
    Public Sub ExecuteQuery(QueryStr As String)
        Table = SAPbobsCOM.CompanyDatabase.Query(QueryStr)
        If Table.Rows.Count = 0 Then Table.Rows.Add(Table.NewRow())
        For Each g In Grids.Where(Function(x) x.DataTable Is Me)
            g.Rows.SelectedRows.Clear()
        Next
    End Sub

    Public Sub Clear()
        Table = New System.Data.DataTable()
    End Sub

    ''' <summary>The cell's value; an empty cell gives the column type's empty value as SAP does.</summary>
    Public Function GetValue(Column As Object, rowIndex As Integer) As Object
        Dim col = If(TypeOf Column Is String, Table.Columns(CStr(Column)), Table.Columns(CInt(Column)))
        If col Is Nothing Then Throw New ArgumentException("Column not found: " & CStr(Column))
        Dim v = Table.Rows(rowIndex)(col)
        If Not IsDBNull(v) Then Return v
        If col.DataType Is GetType(String) Then Return ""
        If col.DataType Is GetType(Date) Then Return New Date(1899, 12, 30)
        Return Convert.ChangeType(0, col.DataType)
    End Function

    Public Sub SetValue(Column As Object, rowIndex As Integer, Value As Object)
        Dim col = If(TypeOf Column Is String, Table.Columns(CStr(Column)), Table.Columns(CInt(Column)))
        If col Is Nothing Then Throw New ArgumentException("Column not found: " & CStr(Column))
        Table.Rows(rowIndex)(col) = If(Value Is Nothing, DBNull.Value, Convert.ChangeType(Value, col.DataType, CultureInfo.InvariantCulture))
    End Sub

    ''' <summary>Loads columns and rows from SAP's DataTable XML (DataTable/Columns/Column Uid Type MaxLength, Rows/Row/Cells/Cell ColumnUid Value).</summary>
    Public Sub LoadFromXML(XmlString As String)
        Dim doc = XDocument.Parse(XmlString)
        Dim t As New System.Data.DataTable()
        For Each c In doc.Descendants().Where(Function(e) e.Name.LocalName = "Column")
            t.Columns.Add(CStr(c.Attribute("Uid")), DataColumns.ClrType(CType(CInt(If(CStr(c.Attribute("Type")), "1")), BoFieldsType)))
        Next
        For Each r In doc.Descendants().Where(Function(e) e.Name.LocalName = "Row")
            Dim row = t.NewRow()
            For Each cell In r.Descendants().Where(Function(e) e.Name.LocalName = "Cell")
                Dim uid = cell.Elements().First(Function(e) e.Name.LocalName = "ColumnUid").Value
                Dim v = cell.Elements().FirstOrDefault(Function(e) e.Name.LocalName = "Value")?.Value
                If Not String.IsNullOrEmpty(v) Then row(uid) = Convert.ChangeType(v, t.Columns(uid).DataType, CultureInfo.InvariantCulture)
            Next
            t.Rows.Add(row)
        Next
        Table = t
    End Sub
End Class

Partial Public Class DataRows
    Private ReadOnly _owner As DataTable

    Friend Sub New(owner As DataTable)
        _owner = owner
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return _owner.Table.Rows.Count
        End Get
    End Property

    Public Sub Add(Optional Count As Integer = 1)
        For i = 1 To Count
            _owner.Table.Rows.Add(_owner.Table.NewRow())
        Next
    End Sub

    Public Sub Remove(rowIndex As Integer)
        _owner.Table.Rows.RemoveAt(rowIndex)
    End Sub
End Class

Partial Public Class DataColumns
    Private ReadOnly _owner As DataTable

    Friend Sub New(owner As DataTable)
        _owner = owner
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return _owner.Table.Columns.Count
        End Get
    End Property

    Public Function Add(UID As String, ColFieldType As BoFieldsType, Optional MaxLength As Integer = 0) As DataColumn
        ' MaxLength is ignored here, so a text column takes values of any length, unlike the SAP
        ' Business One UI API, where it sets the most characters of an alphanumeric column.
        _owner.Table.Columns.Add(UID, ClrType(ColFieldType))
        Return New DataColumn(_owner.Table.Columns(UID))
    End Function

    Public Function Item(Index As Object) As DataColumn
        Dim col = If(TypeOf Index Is String, _owner.Table.Columns(CStr(Index)), _owner.Table.Columns(CInt(Index)))
        If col Is Nothing Then Throw New ArgumentException("Column not found: " & CStr(Index))
        Return New DataColumn(col)
    End Function

    Friend Shared Function ClrType(t As BoFieldsType) As Type
        Select Case t
            Case BoFieldsType.ft_Integer : Return GetType(Integer)
            Case BoFieldsType.ft_Float : Return GetType(Double)
            Case BoFieldsType.ft_Date : Return GetType(Date)
            Case Else : Return GetType(String)
        End Select
    End Function
End Class

Partial Public Class DataColumn
    Private ReadOnly _col As System.Data.DataColumn

    Friend Sub New(c As System.Data.DataColumn)
        _col = c
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return _col.ColumnName
        End Get
    End Property

    Public ReadOnly Property UniqueID As String
        Get
            Return _col.ColumnName
        End Get
    End Property
End Class

Partial Public Class Conditions
    Private ReadOnly _list As New List(Of Condition)

    Public Function Add() As Condition
        Dim c As New Condition()
        _list.Add(c)
        Return c
    End Function

    Public ReadOnly Property Count As Integer
        Get
            Return _list.Count
        End Get
    End Property

    Public Function Item(Index As Integer) As Condition
        Return _list(Index)
    End Function
End Class

Partial Public Class ConditionsClass
    Inherits Conditions
End Class

Partial Public Class Condition
    Public Property [Alias] As String = ""
    Public Property Operation As BoConditionOperation = BoConditionOperation.co_EQUAL
    Public Property CondVal As String = ""
    Public Property Relationship As BoConditionRelationship = BoConditionRelationship.cr_NONE
End Class
