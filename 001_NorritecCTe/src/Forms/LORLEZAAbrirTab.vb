' Shows an SAP Business One form that lists table names in a grid, filtered by the text typed into
' txtNomeTab, and opens the table picked by double-click. Show stores the application object so
' the WithEvents handler starts receiving item events, then LoadGrid runs a query into a form data
' table and builds the grid on first use. A key press in the filter box reloads the grid. A
' double-click on a row passes that row's NmTbl value to ShowUserTable. Closing the form drops the
' cached data table and application reference.
Namespace Forms
Public Class LORLEZAAbrirTab
    Inherits B1.Forms.Adapters.FormAdapter

    Public Sub New()
        MyBase.New
        Me.InitializeComponent()

    End Sub


    Public Sub Show()
        Try
            MyBase.Show()
            ' Assigning _Application hooks the application-wide ItemEvent handler below. That
            ' handler receives events from every form, so it filters on this form's UniqueID.
            _Application = MyBase.SBOApplication

            LoadGrid()

        Catch ex As Exception
            MyBase.SBOApplication.MessageBox(ex.Message)
        End Try

    End Sub


    Private Sub DisposeFRM()
        _Dt = Nothing
        _Application = Nothing
    End Sub

    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        If (pVal.Action_Success) Then
            Me.SBOForm.Close()
        End If
    End Sub

    Private Sub txtNomeTab_et_KEY_DOWN(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles txtNomeTab.et_KEY_DOWN
        If (pVal.Action_Success) Then
            LoadGrid()
        End If
    End Sub

#Region "Events Form"
    Private WithEvents _Application As SAPbouiCOM.Application
#End Region


    Private _Dt As SAPbouiCOM.DataTable
    Private _ItemGrid As SAPbouiCOM.Item
    Private _Grid As SAPbouiCOM.Grid

    Public Sub LoadGrid()
        Try
            ' Freezing stops the form from redrawing while the table refills and the columns are
            ' reset. Finally unfreezes it even when the query or a column lookup throws.
            Me.SBOForm.Freeze(True)
            Call SetDataSourceGrid()
            Call CreateGrid()
        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            Me.SBOForm.Freeze(False)
        End Try
    End Sub

    Private Sub SetDataSourceGrid()
        ' The data table is added once under the id "_Dt". Later loads reuse and clear it rather
        ' than add another with the same id.
        If _Dt Is Nothing Then
            _Dt = Me.SBOForm.DataSources.DataTables.Add("_Dt")
        End If

        _Dt.Clear()

        Dim sSql As String = ""
        Dim tableName As String
        ' Quotes are removed and spaces trimmed before the name is formatted into the query's
        ' placeholder. If nothing is left, the unfiltered R2 query runs instead.
        tableName = txtNomeTab.SBOEditText.String.ToString().Replace("'", "").Trim()
        If (Not String.IsNullOrEmpty(tableName)) Then
            sSql = String.Format(Controllers.QueryController.GetQuery("LORLEZAAbrirTab.SetDataSourceGrid.R"), tableName)
        Else
            sSql = Controllers.QueryController.GetQuery("LORLEZAAbrirTab.SetDataSourceGrid.R2")
        End If

        _Dt.ExecuteQuery(sSql)
    End Sub

    Private Sub CreateGrid()
        ' The grid item is created and bound to _Dt only on the first load. It sits 20 pixels
        ' below lblMsg, on the same panes. Later calls only reset the columns.
        If _ItemGrid Is Nothing Then
            Dim itemAbove As SAPbouiCOM.Item = lblMsg.SBOItem
            _ItemGrid = Me.SBOForm.Items.Add("_Grid", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGrid.Visible = True
            _ItemGrid.Top = itemAbove.Top + 20
            _ItemGrid.Left = itemAbove.Left
            _ItemGrid.Height = 250
            _ItemGrid.Width = Me.Width - 40
            _ItemGrid.FromPane = itemAbove.FromPane
            _ItemGrid.ToPane = itemAbove.ToPane

            _Grid = _ItemGrid.Specific
            _Grid.DataTable = _Dt
        End If

        ' Both queries must return a column named NmTbl, or this throws and LoadGrid reports the
        ' error in the status bar.
        _Grid.Columns.Item("NmTbl").TitleObject.Caption = "Nome da Tabela"

        ' Column 0 is narrowed to 5 pixels, whatever the query puts there.
        _Grid.Columns.Item(0).Width = 5

        For i As Integer = 0 To _Grid.Columns.Count - 1
            _Grid.Columns.Item(i).Editable = False
        Next

        _Grid.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto
        _Grid.AutoResizeColumns()
    End Sub

    Private Sub LoadTable(ByRef pVal As SAPbouiCOM.ItemEvent)
        Try
            If pVal.ItemUID = _ItemGrid.UniqueID Then
                ' pVal.Row is used directly as the data table row index of the clicked grid row.
                Dim NmTbl As String = _Dt.GetValue("NmTbl", pVal.Row).ToString.Trim
                ShowUserTable(NmTbl, Me.SBOApplication)
            End If
        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If (Not Me.SBOForm Is Nothing) Then
            If (FormUID = Me.SBOForm.UniqueID) Then
                ' Only the before-action phase is handled, so the double-click and the close are
                ' each acted on once, before the form processes them.
                If pVal.BeforeAction Then
                    If pVal.EventType = SAPbouiCOM.BoEventTypes.et_DOUBLE_CLICK Then
                        Call LoadTable(pVal)
                    ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_CLOSE Then
                        Me.DisposeFRM()
                    End If
                End If
            End If
        End If
    End Sub

End Class
End Namespace
