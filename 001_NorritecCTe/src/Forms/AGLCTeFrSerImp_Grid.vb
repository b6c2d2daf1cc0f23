' Shows the components of the form's document in a read-only grid. The grid is filled by a stored
' query on DocEntry and object code and created once beside lblOPS; a double click or the context
' menu opens the component editor. Loading the grid also writes the sum returned by a second
' stored query into the U_vTPrest total of the identification row.
Imports SAPbouiCOM

Namespace Forms
Partial Public Class AGLCTeFrSerImp

    ''' <summary>
    ''' Form data table behind the grid; it is cleared and refilled on every load.
    ''' </summary>
    Private _DtComp As DataTable
    Private _ItemGridComp As Item
    Private _GridComp As Grid

    ''' <summary>
    ''' Public entry point for reloading the list. The grid and the total are touched only when an
    ''' identification row exists; True also marks the form pending, since the total may have
    ''' changed. For example, 1234.5 formatted with "n" under "." grouping and "," decimals gives
    ''' "1.234,50" and is stored as "1234.50".
    ''' </summary>
    Public Sub LoadGridComp(Optional MudaEstadoFrm As Boolean = False)
        SetDataSourceGridComp()
        If _DsIde.Size > 0 Then
            CreateGridComp()
            _DsIde.SetValue("U_vTPrest", 0, GetvTPrest.ToString("n").Replace(".", "").Replace(",", "."))
        End If

        If MudaEstadoFrm Then
            btnUP.SBOButton.Caption = "Atualizar"
        End If
    End Sub

    Private Sub SetDataSourceGridComp()

        If _DtComp Is Nothing Then
            _DtComp = SBOForm.DataSources.DataTables.Add("_DtComp")
        End If

        ' Cleared first, so a document without an identification row shows no rows left over from
        ' a previous document.
        _DtComp.Clear()

        If _DsIde.Size = 0 Then
            Return
        End If

        Dim sql As String = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridComp.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)

        _DtComp.ExecuteQuery(sql)


    End Sub

    Private Sub CreateGridComp()
        ' Created once per form and placed 20 units below lblOPS on the same panes; later loads
        ' reuse it with the refilled table.
        If _ItemGridComp Is Nothing Then
            Dim ItemG As Item = lblOPS.SBOItem
            _ItemGridComp = SBOForm.Items.Add("_GridComp", BoFormItemTypes.it_GRID)
            _ItemGridComp.Visible = True
            _ItemGridComp.Top = ItemG.Top + 20
            _ItemGridComp.Left = ItemG.Left
            _ItemGridComp.Height = 170
            _ItemGridComp.Width = lblOPS.Width + 20
            _ItemGridComp.FromPane = ItemG.FromPane
            _ItemGridComp.ToPane = ItemG.ToPane
            _GridComp = _ItemGridComp.Specific
            _GridComp.DataTable = _DtComp
        End If

        _GridComp.Columns.Item("U_nComp").TitleObject.Caption = "Número"
        _GridComp.Columns.Item("U_xNome").TitleObject.Caption = "Nome"
        _GridComp.Columns.Item("U_vComp").TitleObject.Caption = "Valor"

        _GridComp.Columns.Item("Code").Visible = False

        ' The grid is read-only. Components are edited in AGLCTeComp, opened by a double click or
        ' the context menu.
        For i = 0 To _GridComp.Columns.Count - 1
            _GridComp.Columns.Item(i).Editable = False
        Next

        _GridComp.SelectionMode = BoMatrixSelect.ms_Auto
        _GridComp.AutoResizeColumns()
    End Sub

    Private Sub CreateFrmComp(MenuUID As String)

        Try
            ' Matches the UID built by AddRightClick; "-1" asks the editor for a new component.
            Dim NewMenuUID As String = String.Format("{0}_RcAddComp", SBOForm.UniqueID)

            If MenuUID = NewMenuUID Then
                Dim AGLCTeComp As New AGLCTeComp
                AGLCTeComp.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, "-1")
            End If
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the component of the double-clicked row, using the hidden Code column for that row.
    ''' </summary>
    Private Sub LoadFrmComp(ByRef pVal As SAPbouiCOM.ItemEvent)
        Dim Code As String

        If pVal.ItemUID = _ItemGridComp.UniqueID Then
            Code = _DtComp.GetValue("Code", _GridComp.GetDataTableRowIndex(pVal.Row)).ToString.Trim


            Dim AGLCTeComp As New AGLCTeComp
            AGLCTeComp.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, Code)
        End If
    End Sub

    Private Function GetvTPrest() As Double

        ' Returns the first column of the first row, or 0 when the query returns no row; the
        ' recordset is released in the Finally even after Return.
        Dim sql As String = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.GetvTPrest.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
        Dim Rs As SAPbobsCOM.Recordset = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        Try
            Rs.DoQuery(sql)
            If Not Rs.EoF Then
                Return Rs.Fields.Item(0).Value
            Else
                Return 0.0
            End If
        Finally
            Helpers.ComObjectHelper.Release(Rs)
        End Try

    End Function

End Class
End Namespace
