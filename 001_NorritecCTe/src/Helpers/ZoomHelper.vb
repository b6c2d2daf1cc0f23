' Shows a searchable grid over a caller-supplied DataTable in an SAP Business One form and reports
' which row was picked. Show stores the table, fills the column combo and copies the rows into the
' form's SAP data table, which the grid is bound to. Key presses in the search box and combo
' changes filter the caller's table with a DataView and refill that same SAP table. A double-click
' or the select button records the grid row and raises SelectedItem. The GetSelectedItem functions
' and GetRowIndex read that row afterwards, and GetRowIndex maps it back to the caller's table
' while a search is active.
Imports SAPbouiCOM

Namespace Helpers
Public Class ZoomHelper
    Inherits B1.Forms.Adapters.FormAdapter

    ''' <summary>
    ''' Raised with the trimmed value, from the picked row, of the column given to Show.
    ''' </summary>
    Public Event SelectedItem(ByVal SelectedItem As String)

    Private _DtSAP As SAPbouiCOM.DataTable
    Private _Dt As System.Data.DataTable
    Private _DisableOk As Boolean
    ''' <summary>
    ''' _RowIndex is the picked row in the grid's data and stays -1 until a row is picked;
    ''' _ColIndexSelectedItem is the column whose value SelectedItem carries.
    ''' </summary>
    Private _ColIndexSelectedItem, _RowIndex As Integer
    ''' <summary>
    ''' Column of the last double-click, read by the parameterless GetSelectedItem and by
    ''' GetSelectedItemName.
    ''' </summary>
    Private _ColUID As String
    ' The rows of _Dt that a search shows, in their order; Nothing while every row is shown.
    Private _FilteredRows As System.Data.DataView

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property DisableOk As Boolean
        Get
            Return _DisableOk
        End Get
        Set(ByVal value As Boolean)
            _DisableOk = value
        End Set
    End Property
    ''' <summary>
    ''' The form is shown before its items are used, and assigning _Application here is what starts
    ''' the event handler below.
    ''' </summary>
    Public Sub Show(ByRef dt As System.Data.DataTable, Optional ByVal ColIndexSelectedItem As Integer = 0)
        MyBase.Show()
        _Application = SBOApplication
        _Dt = dt
        _ColIndexSelectedItem = ColIndexSelectedItem
        _RowIndex = -1
        InitializeZoom()
        btnSel.Enabled = Not DisableOk
    End Sub
    Private Sub InitializeZoom()
        LoadDDLCols()
        LoadGrid()
        ddlCols.SBOComboBox.Select(0, BoSearchKey.psk_Index)
        txtPesq.Focus()

    End Sub
    Private Sub LoadDDLCols()
        ' Combo value i stands for column i-1 of _Dt, so value 0 means no column is chosen and
        ' searching stays off.
        ddlCols.ValidValues.Add(0, "Selecione")
        If Not _Dt Is Nothing Then
            Dim colsCnt As Integer = _Dt.Columns.Count
            For i = 1 To colsCnt
                ddlCols.ValidValues.Add(i, _Dt.Columns(i - 1).ColumnName)
            Next
        End If
        ddlCols.SBOComboBox.Select("Selecione", BoSearchKey.psk_ByDescription)

    End Sub

#Region "Application"
    Private WithEvents _Application As SAPbouiCOM.Application
    ''' <summary>
    ''' The application raises item events for every open form, so only events of this form instance
    ''' are handled.
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If Not SBOForm Is Nothing Then
            If FormUID = SBOForm.UniqueID Then

                If pVal.BeforeAction Then
                    If pVal.EventType = BoEventTypes.et_DOUBLE_CLICK Then
                        If pVal.ItemUID = "_Grid" Then
                            ' Row -1 is the column header, so only data rows count.
                            If pVal.Row > -1 Then
                                _ColUID = pVal.ColUID
                                SelectItem(pVal.Row)

                            End If
                        End If
                    ElseIf pVal.EventType = BoEventTypes.et_FORM_UNLOAD Then
                        ' Releasing _Application unhooks this handler, so a closed form stops
                        ' receiving events.
                        DisposeFRM()
                    End If

                Else

                    ' Runs on every key press, refreshing the grid as the user types.
                    If pVal.EventType = BoEventTypes.et_KEY_DOWN Then
                        If pVal.ItemUID = "txtPesq" Then
                            SearchKey()
                        End If
                    ElseIf pVal.EventType = BoEventTypes.et_COMBO_SELECT Then
                        If pVal.ItemUID = "ddlCols" Then
                            SearchKey()
                        End If
                    End If


                End If


            End If
        End If
    End Sub
    Private Sub DisposeFRM()
        _DtSAP = Nothing
        _Application = Nothing

    End Sub
#End Region
#Region "Componentes"

    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnSel.et_CLICK
        If pVal.ActionSuccess Then
            Try
                Dim Grid As SAPbouiCOM.Grid = _Grid
                ' An empty grid makes the button do nothing; a grid with rows but no selection
                ' shows the message below instead.
                If Grid.Rows.Count > 0 Then
                    If Grid.Rows.SelectedRows.Count = 0 Then
                        Throw New Exception("Selecionar uma linha")

                    End If

                    ' With several rows selected, the first one in selection order is used.
                    Dim selRow As Integer = Grid.Rows.SelectedRows.Item(0, BoOrderType.ot_SelectionOrder)
                    SelectItem(selRow)

                End If
            Catch ex As Exception
                SBOApplication.MessageBox(ex.Message, 1, "Ok", "", "")
            End Try

        End If
    End Sub
    Private Sub SelectItem(ByVal RowIndex As Integer)
        Try
            If RowIndex > -1 Then
                _RowIndex = RowIndex
                ' Reads from _DtSAP, which holds the rows the grid currently shows, so RowIndex is
                ' a grid row and not necessarily a row of the caller's table.
                Dim sel As String = _DtSAP.GetValue(_ColIndexSelectedItem, RowIndex).ToString().Trim()
                RaiseEvent SelectedItem(sel)
            End If
        Catch ex As Exception
            SBOApplication.MessageBox(ex.Message, 1, "Ok", "", "")
        End Try

    End Sub
    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            SBOForm.Close()
        End If
    End Sub
    Private Sub SearchKey()
        If Not _Dt Is Nothing Then
            Try
                SBOForm.Freeze(True)
                ' Nothing happens while the combo is on Selecione, which has value 0.
                If Not ddlCols.SBOComboBox.Selected Is Nothing AndAlso ddlCols.SBOComboBox.Selected.Value > 0 Then
                    Dim Filter As String = String.Empty

                    ' The column name is bracketed so names with spaces work, and single quotes
                    ' are doubled so the text stays inside the literal; typing ab on column Nome
                    ' gives [Nome] like '%ab%'.
                    If Not String.IsNullOrEmpty(txtPesq.Text) Then Filter = String.Format("[{0}] like '%{1}%'", ddlCols.SBOComboBox.Selected.Description, txtPesq.Text.Replace("'", "''"))

                    If Not String.IsNullOrEmpty(Filter) Then
                        Dim dv As New System.Data.DataView(_Dt, Filter, "", System.Data.DataViewRowState.CurrentRows)
                        Dim tb As System.Data.DataTable = dv.ToTable
                        tb.AcceptChanges()
                        ' When no row matches, _FilteredRows keeps its earlier value and
                        ' SetDataSource leaves the grid unchanged, so the last shown rows stay
                        ' visible.
                        If tb.Rows.Count > 0 Then _FilteredRows = dv
                        SetDataSource(tb)

                    Else
                        ' Clearing the text restores the full table and drops the row mapping.
                        SetDataSource()
                    End If
                End If

            Catch ex As Exception
                ' Any filter error, such as a bad expression, falls back to the full table.
                SetDataSource()
            Finally
                SBOForm.Freeze(False)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Returns an empty string while no row has been picked.
    ''' </summary>
    Public Function GetSelectedItem(ByVal Index As Integer) As String
        If _RowIndex > -1 Then
            If Not _DtSAP Is Nothing AndAlso _DtSAP.Rows.Count > -1 Then
                Return _DtSAP.GetValue(Index, _RowIndex)
            Else
                Return String.Empty
            End If
        Else
            Return String.Empty
        End If

    End Function
    Public Function GetSelectedItem(ByVal ColumnName As String) As String
        If _RowIndex > -1 Then
            If Not _DtSAP Is Nothing AndAlso _DtSAP.Rows.Count > -1 Then
                Return _DtSAP.GetValue(ColumnName, _RowIndex)
            Else
                Return String.Empty
            End If
        Else
            Return String.Empty
        End If
    End Function
    ''' <summary>
    ''' Reads the column that was last double-clicked.
    ''' </summary>
    Public Function GetSelectedItem() As String
        If _RowIndex > -1 Then
            If Not _DtSAP Is Nothing AndAlso _DtSAP.Rows.Count > -1 Then
                Return _DtSAP.GetValue(_ColUID, _RowIndex)
            Else
                Return String.Empty
            End If
        Else
            Return String.Empty
        End If

    End Function
    Public Function GetSelectedItemName() As String
        If _RowIndex > -1 Then
            If Not _DtSAP Is Nothing AndAlso _DtSAP.Rows.Count > -1 Then
                Return _DtSAP.Columns.Item(_ColUID).Name
            Else
                Return String.Empty
            End If
        Else
            Return String.Empty
        End If
    End Function
    ''' <summary>
    ''' The picked row's index in the caller's table, also after a search has filtered the grid.
    ''' </summary>
    Public Function GetRowIndex() As String
        ' Example: _Dt holds A, B and C and the search matched B and C; picking grid row 1 (C)
        ' returns 2. Without an active search, the grid row is already the table row.
        If _FilteredRows IsNot Nothing AndAlso _RowIndex > -1 Then Return _Dt.Rows.IndexOf(_FilteredRows(_RowIndex).Row)
        Return _RowIndex

    End Function

#End Region

#Region "Grid"
    Public Sub LoadGrid()
        Try
            SBOForm.Freeze(True)
            ' SetDataSource comes first so that _DtSAP exists and is filled when CreateGrid binds
            ' the grid to it.
            SetDataSource()
            CreateGrid()

        Catch ex As Exception
            SBOApplication.MessageBox(ex.Message, 1, "Ok", "", "")
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

    Private Sub SetDataSource(Optional ByVal dtAux As System.Data.DataTable = Nothing)
        Dim tb As System.Data.DataTable = dtAux
        If tb Is Nothing Then tb = _Dt
        ' Only a call without a filtered table returns to showing every row, so only then is the
        ' row mapping dropped.
        If dtAux Is Nothing Then _FilteredRows = Nothing
        ' An empty table leaves _DtSAP and the grid as they were.
        If Not tb Is Nothing AndAlso tb.Rows.Count > 0 Then
            ' The SAP data table is added to the form once and reused; the grid stays bound to it,
            ' so clearing and refilling it updates the grid.
            If _DtSAP Is Nothing Then _DtSAP = SBOForm.DataSources.DataTables.Add("_DtSAP")
            _DtSAP.Clear()
            DTToSAPDTConverterHelper.Convert(tb, _DtSAP)
        End If


    End Sub
    Public SelectedRow As SAPbouiCOM.GridRows
    Private _ItemGrid As SAPbouiCOM.Item
    Private _Grid As SAPbouiCOM.Grid
    Private Sub CreateGrid()
        Dim ItemReference As SAPbouiCOM.Item
        ' The grid item is created once per form; later calls only reapply the column settings.
        If _ItemGrid Is Nothing Then
            ItemReference = lblPesq.SBOItem
            _ItemGrid = SBOForm.Items.Add("_Grid", BoFormItemTypes.it_GRID)
            _ItemGrid.Visible = True
            ' Placed 20 units below the search label, on the same panes, filling the form width
            ' minus 40.
            _ItemGrid.Top = ItemReference.Top + 20
            _ItemGrid.Left = ItemReference.Left
            _ItemGrid.Height = 250
            _ItemGrid.Width = Width - 40
            _ItemGrid.FromPane = ItemReference.FromPane
            _ItemGrid.ToPane = ItemReference.ToPane
            _Grid = _ItemGrid.Specific
            ' If _Dt had no rows, _DtSAP does not exist yet and the grid stays unbound.
            If Not _DtSAP Is Nothing Then
                _Grid.DataTable = _DtSAP
            End If

        End If
        Dim c As Integer = _Grid.Columns.Count - 1
        For i = 0 To c
            ' Columns are made read-only so the grid is only used for picking.
            _Grid.Columns.Item(i).Editable = False
        Next
        _Grid.SelectionMode = BoMatrixSelect.ms_Auto
        If Not _DtSAP Is Nothing Then _Grid.AutoResizeColumns()
    End Sub

#End Region

End Class
End Namespace
