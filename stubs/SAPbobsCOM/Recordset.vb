' Stand-in for the SAP Business One DI API: Recordset runs SQL on the company database and walks
' its rows; Fields/Field read (and for business objects write) the current row.

Public Enum BoFieldTypes
    db_Alpha = 0
    db_Memo = 1
    db_Numeric = 2
    db_Date = 3
    db_Float = 4
End Enum

Public Enum BoFldSubTypes
    st_None = 0
    st_Percentage = 37
    st_Measurement = 77
    st_Price = 80
    st_Quantity = 81
    st_Rate = 82
    st_Sum = 83
    st_Time = 84
    st_Address = 63
    st_Phone = 35
    st_Image = 73
    st_Link = 66
End Enum

''' <summary>Rows with a current position, as Fields reads them.</summary>
Friend Interface IRowSource
    ReadOnly Property Table As System.Data.DataTable
    ReadOnly Property RowIndex As Integer
End Interface

Public Interface IRecordset
    Sub DoQuery(QueryStr As String)
    ReadOnly Property EoF As Boolean
    ReadOnly Property BoF As Boolean
    ReadOnly Property RecordCount As Integer
    ReadOnly Property Fields As Fields
    Sub MoveNext()
    Sub MoveFirst()
End Interface

Public Class Recordset
    Implements IRecordset, IRowSource

    Private _table As New System.Data.DataTable()
    Private _row As Integer

    Public Sub DoQuery(QueryStr As String) Implements IRecordset.DoQuery
        Dim sql = QueryStr.Trim()
        _row = 0
        _table = CompanyDatabase.Query(sql)
    End Sub

    Public ReadOnly Property EoF As Boolean Implements IRecordset.EoF
        Get
            Return _row >= _table.Rows.Count
        End Get
    End Property

    Public ReadOnly Property BoF As Boolean Implements IRecordset.BoF
        Get
            Return _row = 0
        End Get
    End Property

    Public ReadOnly Property RecordCount As Integer Implements IRecordset.RecordCount
        Get
            Return _table.Rows.Count
        End Get
    End Property

    Public ReadOnly Property Fields As Fields Implements IRecordset.Fields
        Get
            Return New Fields(Me)
        End Get
    End Property

    Public Sub MoveNext() Implements IRecordset.MoveNext
        If _row < _table.Rows.Count Then _row += 1
    End Sub

    Public Sub MoveFirst() Implements IRecordset.MoveFirst
        _row = 0
    End Sub

    Friend ReadOnly Property Table As System.Data.DataTable Implements IRowSource.Table
        Get
            Return _table
        End Get
    End Property

    Friend ReadOnly Property RowIndex As Integer Implements IRowSource.RowIndex
        Get
            Return _row
        End Get
    End Property

End Class

Public Class Fields
    Private ReadOnly _rs As IRowSource
    Private ReadOnly _prefix As String

    ''' <summary>With a prefix ("U_" for UserFields) only the columns whose names start with it are seen.</summary>
    Friend Sub New(rs As IRowSource, Optional prefix As String = Nothing)
        _rs = rs
        _prefix = prefix
    End Sub

    Private Function Columns() As List(Of System.Data.DataColumn)
        Return _rs.Table.Columns.Cast(Of System.Data.DataColumn)().
            Where(Function(c) _prefix Is Nothing OrElse c.ColumnName.StartsWith(_prefix, StringComparison.Ordinal)).ToList()
    End Function

    Public ReadOnly Property Count As Integer
        Get
            Return Columns().Count
        End Get
    End Property

    ''' <summary>A field by its column index or by its name (names compared without case, as SAP does).</summary>
    Public Function Item(Index As Object) As Field
        Dim col As System.Data.DataColumn
        If TypeOf Index Is String Then
            col = _rs.Table.Columns(CStr(Index))
            If col Is Nothing OrElse (_prefix IsNot Nothing AndAlso Not col.ColumnName.StartsWith(_prefix, StringComparison.OrdinalIgnoreCase)) Then
                Throw New ArgumentException("Field not found: " & CStr(Index))
            End If
        Else
            col = Columns()(CInt(Index))
        End If
        Return New Field(_rs, col)
    End Function
End Class

Public Class Field
    Private ReadOnly _rs As IRowSource
    Private ReadOnly _col As System.Data.DataColumn

    Friend Sub New(rs As IRowSource, col As System.Data.DataColumn)
        _rs = rs
        _col = col
    End Sub

    Public ReadOnly Property Name As String
        Get
            Return _col.ColumnName
        End Get
    End Property

    ''' <summary>
    ''' The current row's value. As the DI API does, a NULL comes back as the type's empty value
    ''' (an empty string, 0, or 1899-12-30 for a date), never as DBNull. Setting it changes the
    ''' business object's row, written by its Add or Update.
    ''' </summary>
    Public Property Value As Object
        Get
            Dim v As Object = Nothing
            If _rs.RowIndex < _rs.Table.Rows.Count Then v = _rs.Table.Rows(_rs.RowIndex)(_col)
            If v Is Nothing OrElse v Is DBNull.Value Then Return EmptyValue(_col.DataType)
            Return Normalize(v)
        End Get
        Set(value As Object)
            ' A business object that holds no row yet gets its new one.
            If _rs.Table.Rows.Count = 0 AndAlso TypeOf _rs Is RowSet Then DirectCast(_rs, RowSet).AddRow()
            If _rs.RowIndex >= _rs.Table.Rows.Count Then Throw New InvalidOperationException("No current row.")
            _rs.Table.Rows(_rs.RowIndex)(_col) = ToColumn(value, _col.DataType)
        End Set
    End Property

    Friend Shared Function ToColumn(value As Object, t As Type) As Object
        If value Is Nothing OrElse value Is DBNull.Value Then Return DBNull.Value
        If TypeOf value Is String AndAlso t IsNot GetType(String) AndAlso CStr(value).Trim() = "" Then Return DBNull.Value
        If t Is GetType(String) Then Return CStr(value)
        ' A date of 1899-12-30 is the DI API's empty date: stored empty, as EmptyValue hands it out.
        If t Is GetType(DateTime) Then Return If(CDate(value).Date = New DateTime(1899, 12, 30), DBNull.Value, CObj(CDate(value)))
        ' A time field (an integer column) set with a date and time keeps its HHMM, as the DI API does.
        If TypeOf value Is DateTime Then Return Convert.ChangeType(CDate(value).Hour * 100 + CDate(value).Minute, t)
        Return Convert.ChangeType(value, t, Globalization.CultureInfo.InvariantCulture)
    End Function

    Friend Shared Function EmptyValue(t As Type) As Object
        If t Is GetType(String) Then Return ""
        If t Is GetType(DateTime) Then Return New DateTime(1899, 12, 30)
        If t Is GetType(Integer) OrElse t Is GetType(Short) OrElse t Is GetType(Long) Then Return 0
        If t Is GetType(Decimal) OrElse t Is GetType(Double) OrElse t Is GetType(Single) Then Return 0.0R
        Return ""
    End Function

    ''' <summary>Integer columns come back as Integer and decimals as Double, as the DI API hands them.</summary>
    Friend Shared Function Normalize(v As Object) As Object
        If TypeOf v Is Long Then
            Dim l = CLng(v)
            If l >= Integer.MinValue AndAlso l <= Integer.MaxValue Then Return CInt(l)
            Return l
        End If
        If TypeOf v Is Short Then Return CInt(v)
        If TypeOf v Is Decimal OrElse TypeOf v Is Single Then Return CDbl(v)
        Return v
    End Function
End Class
