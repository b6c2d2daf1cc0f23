''' <summary>
''' Base of the report DataSets' tables (DACTe, CCe): a table named after the add-on's user table,
''' with the typed columns given as name/type pairs.
''' </summary>
Public MustInherit Class TypedTable(Of TRow As DataRow)
    Inherits TypedTableBase(Of TRow)

    Protected Sub New(tableName As String, ParamArray columns() As Object)
        MyBase.New()
        Me.TableName = tableName
        For i = 0 To columns.Length - 1 Step 2
            Me.Columns.Add(CStr(columns(i)), CType(columns(i + 1), Type))
        Next
    End Sub

    Default Public ReadOnly Property Item(index As Integer) As TRow
        Get
            Return CType(Rows(index), TRow)
        End Get
    End Property

    Protected Overrides Function GetRowType() As Type
        Return GetType(TRow)
    End Function
End Class

''' <summary>Base of the report DataSets' rows: a NULL column reads as the type's empty value.</summary>
Public MustInherit Class TypedRow
    Inherits DataRow

    Protected Sub New(builder As DataRowBuilder)
        MyBase.New(builder)
    End Sub

    Protected Function GetField(Of T)(column As String) As T
        If IsNull(column) Then Return Nothing
        Return CType(Convert.ChangeType(Me(column), GetType(T)), T)
    End Function

    Protected Sub SetField(column As String, value As Object)
        Me(column) = If(value, DBNull.Value)
    End Sub
End Class
