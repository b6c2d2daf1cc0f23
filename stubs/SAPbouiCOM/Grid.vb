' Stand-in for the SAP Business One UI API (SAPbouiCOM): the grid item, which shows a form DataTable; its columns, rows and selected rows.

Partial Public Class Grid
    Friend ReadOnly Owner As Item
    Private _dt As DataTable
    Friend ReadOnly ColumnsByName As New Dictionary(Of String, GridColumn)

    Public ReadOnly Property Columns As GridColumns
    Public ReadOnly Property Rows As GridRows
    Public Property SelectionMode As BoMatrixSelect = BoMatrixSelect.ms_None

    Friend Sub New(it As Item)
        Owner = it
        Columns = New GridColumns(Me)
        Rows = New GridRows(Me)
    End Sub

    Public ReadOnly Property Item As Item
        Get
            Return Owner
        End Get
    End Property

    Public Property DataTable As DataTable
        Get
            Return _dt
        End Get
        Set(v As DataTable)
            _dt = v
            Rows.SelectedRows.Clear()
            If v IsNot Nothing Then v.Grids.Add(Me)
        End Set
    End Property

    Friend ReadOnly Property Table As System.Data.DataTable
        Get
            Return If(_dt Is Nothing, New System.Data.DataTable(), _dt.Table)
        End Get
    End Property

    Public Sub AutoResizeColumns()
    End Sub

    ''' <summary>The DataTable row shown at a grid row (the grid neither sorts nor groups here).</summary>
    Public Function GetDataTableRowIndex(RowIndex As Integer) As Integer
        If RowIndex < 0 OrElse RowIndex >= Rows.Count Then Return -1
        Return RowIndex
    End Function
End Class

Partial Public Class GridColumns
    Private ReadOnly _grid As Grid

    Friend Sub New(g As Grid)
        _grid = g
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return _grid.Table.Columns.Count
        End Get
    End Property

    ''' <summary>By UID (the DataTable column's name) or position; a column keeps its settings while the grid shows a column of that name.</summary>
    Public Function Item(Index As Object) As GridColumn
        Dim col = If(TypeOf Index Is String, _grid.Table.Columns(CStr(Index)), _grid.Table.Columns(CInt(Index)))
        If col Is Nothing Then Throw New ArgumentException("Grid column not found: " & CStr(Index))
        Dim c As GridColumn = Nothing
        If Not _grid.ColumnsByName.TryGetValue(col.ColumnName, c) Then
            c = New GridColumn(_grid, col.ColumnName)
            _grid.ColumnsByName(col.ColumnName) = c
        End If
        Return c
    End Function
End Class

Partial Public Class GridColumn
    Friend ReadOnly Grid As Grid
    Public ReadOnly Property UniqueID As String
    Public ReadOnly Property TitleObject As New ColumnTitle()
    Public Property Visible As Boolean = True
    Public Property Editable As Boolean = True
    Public Property Type As BoGridColumnType = BoGridColumnType.gct_EditText
    Public Property Width As Integer = 80

    Friend Sub New(g As Grid, uid As String)
        Grid = g
        UniqueID = uid
        TitleObject.Caption = uid
    End Sub

    ''' <summary>A user's click on a cell: the focus moves to the grid, et_CLICK before/after selects the row as the selection mode allows (Ctrl adds in ms_Auto); a double click follows with et_DOUBLE_CLICK.</summary>
    Public Sub Click(RowIndex As Integer, Optional DoubleClick As Boolean = False, Optional Modifiers As BoModifiersEnum = BoModifiersEnum.mt_None)
        If RowIndex < 0 OrElse RowIndex >= Grid.Rows.Count Then Throw New ArgumentOutOfRangeException(NameOf(RowIndex))
        Dim f = Grid.Owner.Form
        Dim uid = Grid.Owner.UniqueID
        f.MoveFocus(uid)
        If Not f.Act(BoEventTypes.et_CLICK, uid,
                     Sub()
                         Dim sel = Grid.Rows.SelectedRows
                         Select Case Grid.SelectionMode
                             Case BoMatrixSelect.ms_None
                             Case BoMatrixSelect.ms_Auto
                                 If (Modifiers And BoModifiersEnum.mt_CTRL) <> 0 Then
                                     If sel.IsSelected(RowIndex) Then sel.Remove(RowIndex) Else sel.Add(RowIndex)
                                 Else
                                     sel.Clear()
                                     sel.Add(RowIndex)
                                 End If
                             Case Else
                                 sel.Clear()
                                 sel.Add(RowIndex)
                         End Select
                     End Sub, UniqueID, RowIndex, modifiers:=Modifiers) Then Return
        If DoubleClick Then f.Act(BoEventTypes.et_DOUBLE_CLICK, uid, Nothing, UniqueID, RowIndex, modifiers:=Modifiers)
    End Sub
End Class

Partial Public Class ColumnTitle
    Public Property Caption As String = ""
End Class

Partial Public Class GridRows
    Private ReadOnly _grid As Grid
    Public ReadOnly Property SelectedRows As New SelectedRows()

    Friend Sub New(g As Grid)
        _grid = g
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return _grid.Table.Rows.Count
        End Get
    End Property
End Class

Partial Public Class SelectedRows
    Private ReadOnly _list As New List(Of Integer)

    Public ReadOnly Property Count As Integer
        Get
            Return _list.Count
        End Get
    End Property

    ''' <summary>The row index of the selected row at this position, in row order or in the order the rows were selected.</summary>
    Public Function Item(Index As Integer, Optional OrderType As BoOrderType = BoOrderType.ot_SelectionOrder) As Integer
        If OrderType = BoOrderType.ot_RowOrder Then Return _list.OrderBy(Function(r) r).ElementAt(Index)
        Return _list(Index)
    End Function

    Public Sub Add(RowIndex As Integer)
        If Not _list.Contains(RowIndex) Then _list.Add(RowIndex)
    End Sub

    Friend Sub Remove(RowIndex As Integer)
        _list.Remove(RowIndex)
    End Sub

    Public Sub Clear()
        _list.Clear()
    End Sub

    Friend Function IsSelected(RowIndex As Integer) As Boolean
        Return _list.Contains(RowIndex)
    End Function
End Class
