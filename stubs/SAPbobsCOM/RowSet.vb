' Stand-in for the SAP Business One DI API: the rows of one SAP table that a business object (or one
' of its line collections) reads with GetByKey and writes back with Add, Update and Remove.
Imports Npgsql

''' <summary>
''' Holds the rows of one table read by column-value pairs, with a current row (Index) that
''' GetValue, SetValue and Delete act on; Clear loads with WHERE 1 = 0 to keep just the columns.
''' Load makes every column writable and nullable and accepts changes, so rows start unchanged. Save
''' then reads each row's state: added rows are inserted with their non-null columns, and modified
''' rows update just their changed columns, matched on the key values as read. Callers run
''' AcceptChanges after a commit so a later Save does not write the same rows again.
''' </summary>
Friend Class RowSet
    Implements IRowSource

    Friend ReadOnly TableName As String
    Friend ReadOnly KeyColumns As String()
    Private _table As System.Data.DataTable
    Friend Index As Integer

    Friend Sub New(tableName As String, ParamArray keyColumns As String())
        Me.TableName = tableName
        Me.KeyColumns = keyColumns
    End Sub

    Friend Shared Function QuoteName(name As String) As String
        Return """" & name.Replace("""", """""") & """"
    End Function

    Public ReadOnly Property Table As System.Data.DataTable Implements IRowSource.Table
        Get
            If _table Is Nothing Then Clear()
            Return _table
        End Get
    End Property

    Public ReadOnly Property RowIndex As Integer Implements IRowSource.RowIndex
        Get
            Return Index
        End Get
    End Property

    Friend ReadOnly Property Count As Integer
        Get
            Return Table.Rows.Count
        End Get
    End Property

    ''' <summary>No rows: the table's columns only.</summary>
    Friend Sub Clear()
        Load(Nothing)
    End Sub

    ''' <summary>Reads the rows whose columns equal the values given (column, value, column, value...).</summary>
    Friend Function Load(where As Object()) As Boolean
        Dim sql As New Text.StringBuilder("SELECT * FROM " & QuoteName(TableName))
        Dim args As New List(Of Object)
        If where Is Nothing Then
            sql.Append(" WHERE 1 = 0")
        Else
            For i = 0 To where.Length - 1 Step 2
                sql.Append(If(i = 0, " WHERE ", " AND ")).Append(QuoteName(CStr(where(i)))).Append(" = @p" & args.Count)
                args.Add(where(i + 1))
            Next
        End If
        If KeyColumns.Length > 0 Then sql.Append(" ORDER BY " & String.Join(", ", KeyColumns.Select(AddressOf QuoteName)))
        _table = CompanyDatabase.Query(sql.ToString(), args.ToArray())
        For Each c As System.Data.DataColumn In _table.Columns
            c.ReadOnly = False
            c.AllowDBNull = True
            c.MaxLength = -1
        Next
        _table.AcceptChanges()
        Index = 0
        Return _table.Rows.Count > 0
    End Function

    ''' <summary>A blank row, made current.</summary>
    Friend Sub AddRow()
        _table = Table
        _table.Rows.Add(_table.NewRow())
        Index = _table.Rows.Count - 1
    End Sub

    Friend Sub SetCurrentLine(i As Integer)
        If i < 0 OrElse i >= Count Then Throw New ArgumentOutOfRangeException(NameOf(i), "Line " & i & " of " & TableName & " does not exist.")
        Index = i
    End Sub

    Private Function Column(name As String) As System.Data.DataColumn
        Dim c = Table.Columns(name)
        If c Is Nothing Then Throw New InvalidOperationException(String.Format("Column ""{0}"" of table ""{1}"" is missing from the company database.", name, TableName))
        Return c
    End Function

    ''' <summary>The current row's value of a column, with the DI API's empty value for NULL.</summary>
    Friend Function GetValue(name As String) As Object
        Dim c = Column(name)
        If Index >= Count Then Return Field.EmptyValue(c.DataType)
        Dim v = Table.Rows(Index)(c)
        If v Is DBNull.Value Then Return Field.EmptyValue(c.DataType)
        Return Field.Normalize(v)
    End Function

    Friend Sub SetValue(name As String, value As Object)
        Dim c = Column(name)
        If Count = 0 Then AddRow()
        Table.Rows(Index)(c) = Field.ToColumn(value, c.DataType)
    End Sub

    Friend Function YesNo(name As String) As BoYesNoEnum
        Return If(CStr(GetValue(name)) = "Y", BoYesNoEnum.tYES, BoYesNoEnum.tNO)
    End Function

    Friend Sub SetYesNo(name As String, value As BoYesNoEnum)
        SetValue(name, If(value = BoYesNoEnum.tYES, "Y", "N"))
    End Sub

    ''' <summary>Writes the rows back: new rows are inserted, changed rows updated by their key as read.</summary>
    Friend Sub Save(conn As NpgsqlConnection, tx As NpgsqlTransaction)
        For Each r As System.Data.DataRow In Table.Rows
            Dim cols As New List(Of String)
            Dim args As New List(Of Object)
            Dim sql As String
            If r.RowState = System.Data.DataRowState.Added Then
                For Each c As System.Data.DataColumn In Table.Columns
                    If r(c) Is DBNull.Value Then Continue For
                    cols.Add(QuoteName(c.ColumnName))
                    args.Add(r(c))
                Next
                If cols.Count = 0 Then Continue For
                sql = String.Format("INSERT INTO {0} ({1}) VALUES ({2})", QuoteName(TableName), String.Join(", ", cols),
                                    String.Join(", ", Enumerable.Range(0, args.Count).Select(Function(i) "@p" & i)))
            ElseIf r.RowState = System.Data.DataRowState.Modified Then
                For Each c As System.Data.DataColumn In Table.Columns
                    If Equals(r(c, System.Data.DataRowVersion.Original), r(c, System.Data.DataRowVersion.Current)) Then Continue For
                    cols.Add(QuoteName(c.ColumnName) & " = @p" & args.Count)
                    args.Add(r(c))
                Next
                If cols.Count = 0 Then Continue For
                Dim keys As New List(Of String)
                For Each k In KeyColumns
                    keys.Add(QuoteName(k) & " = @p" & args.Count)
                    args.Add(r(k, System.Data.DataRowVersion.Original))
                Next
                sql = String.Format("UPDATE {0} SET {1} WHERE {2}", QuoteName(TableName), String.Join(", ", cols), String.Join(" AND ", keys))
            Else
                Continue For
            End If
            Using cmd As New NpgsqlCommand(sql, conn, tx)
                For i = 0 To args.Count - 1
                    cmd.Parameters.AddWithValue("p" & i, args(i))
                Next
                cmd.ExecuteNonQuery()
            End Using
        Next
    End Sub

    Friend Sub Delete(conn As NpgsqlConnection, tx As NpgsqlTransaction)
        If Count = 0 Then Return
        Dim r = Table.Rows(Index)
        Dim keys As New List(Of String)
        Using cmd As New NpgsqlCommand() With {.Connection = conn, .Transaction = tx}
            For Each k In KeyColumns
                keys.Add(QuoteName(k) & " = @p" & keys.Count)
                cmd.Parameters.AddWithValue("p" & (keys.Count - 1), r(k, If(r.RowState = System.Data.DataRowState.Added, System.Data.DataRowVersion.Current, System.Data.DataRowVersion.Original)))
            Next
            cmd.CommandText = String.Format("DELETE FROM {0} WHERE {1}", QuoteName(TableName), String.Join(" AND ", keys))
            If cmd.ExecuteNonQuery() = 0 Then Throw New InvalidOperationException("No matching record found in " & TableName & ".")
        End Using
    End Sub

    Friend Sub AcceptChanges()
        Table.AcceptChanges()
    End Sub
End Class
