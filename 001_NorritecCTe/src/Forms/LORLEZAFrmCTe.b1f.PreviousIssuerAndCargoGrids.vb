' Builds and refreshes four read-only SAP Business One UI grids on the CTe form, each bound to a
' form DataTable that holds detail rows of the current document. For three of them a public
' LoadGrid method runs the matching SetDataSource step first, which fills the DataTable from a
' stored query keyed by the document's DocEntry and object code, and then the CreateGrid step,
' which binds the grid to that table. The emitter grid is only bound here, so its DataTable must
' already be populated elsewhere. Menu and item-event handlers check that the event belongs to
' this form or grid before constructing the related detail object. A button handler asks for
' confirmation before running the cargo import.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Controllers

Namespace Forms
    Partial Public Class LORLEZAFrmCTe
        Inherits B1.Forms.Adapters.FormAdapter

#Region " Forms "

#Region " LD Emissores de Documento Anterior "
#End Region

#Region " Informações dos Periodos de Viagem "
#End Region

#Region " LD Informações de Carga "
#End Region

#Region " LD Documentos de Transporte Anterior "
#End Region

#End Region
#Region " LD Emissores de Documento Anterior "
        ''' <summary>
        ''' Expects _DtEmiDocAnt to already hold the named columns used below; looking up a column
        ''' name the table lacks raises an error.
        ''' </summary>
        Private Sub CreateGridEmiDocAnt()
            Dim Static_TextItem As SAPbouiCOM.Item

            ' The grid item is created only on the first call; later calls reuse it instead of
            ' adding a second item with the same UID "_GridEDA".
            If _ItemGridEmiDocAnt Is Nothing Then
                Static_TextItem = Me.lblOEDA.SBOItem
                _ItemGridEmiDocAnt = Me.SBOForm.Items.Add("_GridEDA", BoFormItemTypes.it_GRID)
                _ItemGridEmiDocAnt.Visible = True
                ' Placed 20 points below the label and aligned to its left edge. Copying the
                ' label's FromPane and ToPane makes the grid show on the same folder panes as the
                ' label.
                _ItemGridEmiDocAnt.Top = Static_TextItem.Top + 20
                _ItemGridEmiDocAnt.Left = Static_TextItem.Left
                _ItemGridEmiDocAnt.Height = 320
                ' Width follows the form, for example a form 800 wide gives a grid 710 wide.
                _ItemGridEmiDocAnt.Width = Me.Width - 90
                _ItemGridEmiDocAnt.FromPane = Static_TextItem.FromPane
                _ItemGridEmiDocAnt.ToPane = Static_TextItem.ToPane
                _GridEmiDocAnt = DirectCast(_ItemGridEmiDocAnt.Specific, SAPbouiCOM.Grid)
                _GridEmiDocAnt.DataTable = _DtEmiDocAnt
            End If

            'Define Titulo 
            _GridEmiDocAnt.Columns.Item("U_CNPJ").TitleObject.Caption = "CNPJ"
            ' Captions are set again on every call, because the bound DataTable can be refilled
            ' between calls.
            _GridEmiDocAnt.Columns.Item("U_CPF").TitleObject.Caption = "CPF"
            _GridEmiDocAnt.Columns.Item("U_IE").TitleObject.Caption = "Inscrição Estadual"
            _GridEmiDocAnt.Columns.Item("U_UF").TitleObject.Caption = "Sigla da UF"
            _GridEmiDocAnt.Columns.Item("U_xNome").TitleObject.Caption = "Razão Social ou Nome"
            ' Code stays in the DataTable while hidden, so the row's key can still be read by row
            ' index in LoadFrmEmiDocAnt.
            _GridEmiDocAnt.Columns.Item("Code").Visible = False

            ' Every column, including the hidden Code, is made read-only, so the grid only
            ' displays and selects rows.
            For i = 0 To _GridEmiDocAnt.Columns.Count - 1
                _GridEmiDocAnt.Columns.Item(i).Editable = False
            Next
            _GridEmiDocAnt.SelectionMode = BoMatrixSelect.ms_Auto
            _GridEmiDocAnt.AutoResizeColumns()
        End Sub

        ''' <summary>
        ''' Reacts only to the menu whose UID is this form's UniqueID plus "_RcAddEmiDocAnt"; a form
        ''' "F_5" matches only "F_5_RcAddEmiDocAnt".
        ''' </summary>
        Private Sub CreateFrmEmiDocAnt(MenuUID As String)
            Try
                Dim NewFormID As String
                NewFormID = Me.SBOForm.UniqueID & "_RcAddEmiDocAnt"

                If MenuUID = NewFormID Then
                    Dim objLORLEZADocumentos As New AGLCTeDAnt()
                End If
            Catch ex As Exception
                ' Failures are reported on the status bar at medium duration rather than thrown to
                ' the event loop.
                SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
            End Try
        End Sub

        ''' <summary>
        ''' Assumes CreateGridEmiDocAnt has already run so that _ItemGridEmiDocAnt exists; events
        ''' from other items are ignored.
        ''' </summary>
        Private Sub LoadFrmEmiDocAnt(ByRef pVal As ItemEvent)
            If pVal.ItemUID = _ItemGridEmiDocAnt.UniqueID Then
                Dim CodeDet As String
                ' pVal.Row indexes the DataTable directly, so the row used is the one clicked in
                ' the grid.
                CodeDet = _DtEmiDocAnt.GetValue("Code", pVal.Row).ToString.Trim()
                Dim objLORLEZADocumentos As New AGLCTeDAnt()
            End If
        End Sub
#End Region

#Region " Informações dos Periodos de Viagem "
        ''' <summary>
        ''' Order matters: the DataTable must exist and be filled before CreateGridPeriAereo binds
        ''' to it and looks up its columns.
        ''' </summary>
        Public Sub LoadGridPeriAereo()
            SetDataSourceGridPeriAereo()
            CreateGridPeriAereo()
        End Sub

        Private Sub SetDataSourceGridPeriAereo()
            ' The DataTable is added to the form once and refilled on later loads.
            If _DtPeriAereo Is Nothing Then
                _DtPeriAereo = SBOForm.DataSources.DataTables.Add("_DtPeriAereo")
            End If

            _DtPeriAereo.Clear()
            ' When the _DsIde source has no rows no query runs, so the grid shows no database
            ' rows.
            If _DsIde.Size = 0 Then Exit Sub
            ' The stored query template is fetched by key and filled by String.Format with {0} as
            ' DocEntry and {1} as DocObjectCodeEx.
            Dim SQL As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridPeriAereo.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
            _DtPeriAereo.ExecuteQuery(SQL)
        End Sub

        Private Sub CreateGridPeriAereo()
            Dim Static_TextItem As SAPbouiCOM.Item
            If _ItemGridPeriAereo Is Nothing Then
                Static_TextItem = Me.lblPeriAe.SBOItem
                _ItemGridPeriAereo = Me.SBOForm.Items.Add("_GridPAe", BoFormItemTypes.it_GRID)
                _ItemGridPeriAereo.Visible = True
                _ItemGridPeriAereo.Top = Static_TextItem.Top + 20
                _ItemGridPeriAereo.Left = Static_TextItem.Left
                _ItemGridPeriAereo.Height = 250
                ' Unlike the other grids, this width matches the label's width instead of the
                ' form's.
                _ItemGridPeriAereo.Width = Me.lblPeriAe.Width
                _ItemGridPeriAereo.FromPane = Static_TextItem.FromPane
                _ItemGridPeriAereo.ToPane = Static_TextItem.ToPane
                _GridPeriAereo = DirectCast(_ItemGridPeriAereo.Specific, SAPbouiCOM.Grid)
                _GridPeriAereo.DataTable = _DtPeriAereo
            End If

            'Define Titulo 
            _GridPeriAereo.Columns.Item("U_nONU").TitleObject.Caption = "Número ONU/UN"
            _GridPeriAereo.Columns.Item("U_qTotEmb").TitleObject.Caption = "Qtd. total volumes"
            _GridPeriAereo.Columns.Item("U_qTotProd").TitleObject.Caption = "Qtd. total artigos perigosos"
            _GridPeriAereo.Columns.Item("U_uniAP").TitleObject.Caption = "Unidade de medida"
            ' Hidden but kept in the DataTable so that LoadFrmPeriAereo can read each row's Code.
            _GridPeriAereo.Columns.Item("Code").Visible = False

            For i = 0 To _GridPeriAereo.Columns.Count - 1
                _GridPeriAereo.Columns.Item(i).Editable = False
            Next
            _GridPeriAereo.SelectionMode = BoMatrixSelect.ms_Auto
            _GridPeriAereo.AutoResizeColumns()
        End Sub

        Private Sub CreateFrmPeriAereo(MenuUID As String)
            Try
                Dim NewFormID As String
                ' The menu UID must equal this form's UniqueID plus "_RcAddPeriAereo" for anything
                ' to happen.
                NewFormID = Me.SBOForm.UniqueID & "_RcAddPeriAereo"

                If MenuUID = NewFormID Then
                    Dim objLORLEZADocumentos As New AGLCTePeriAereo()
                End If
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
            End Try
        End Sub

        ''' <summary>
        ''' Acts only on events from the grid created in CreateGridPeriAereo; errors go to the
        ''' status bar.
        ''' </summary>
        Private Sub LoadFrmPeriAereo(ByRef pVal As ItemEvent)
            If pVal.ItemUID = _ItemGridPeriAereo.UniqueID Then
                Try
                    Dim CodeDet As String
                    ' Reads the Code of the event's row from the DataTable behind the grid.
                    CodeDet = _DtPeriAereo.GetValue("Code", pVal.Row).ToString.Trim()
                    Dim objLORLEZADocumentos As New AGLCTePeriAereo()
                Catch ex As Exception
                    SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
                End Try
            End If
        End Sub
#End Region

#Region " LD Informações de Carga "
        ''' <summary>
        ''' Fills the DataTable first, then creates or refreshes the grid bound to it.
        ''' </summary>
        Public Sub LoadGridVeicNovos()
            SetDataSourceGridVeicNovos()
            CreateGridVeicNovos()
        End Sub

        ''' <summary>
        ''' The same DataTable, with UID "_DtVeicN", is reused across loads.
        ''' </summary>
        Private Sub SetDataSourceGridVeicNovos()
            If _DtVeicNovos Is Nothing Then
                _DtVeicNovos = SBOForm.DataSources.DataTables.Add("_DtVeicN")
            End If

            _DtVeicNovos.Clear()
            ' An empty _DsIde leaves the table cleared and skips the query built from the current
            ' document's DocEntry and object code.
            If _DsIde.Size = 0 Then Exit Sub
            Dim SQL As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridVeicNovos.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
            _DtVeicNovos.ExecuteQuery(SQL)
        End Sub

        Private Sub CreateGridVeicNovos()
            Dim Static_TextItem As SAPbouiCOM.Item

            If _ItemGridVeicNovos Is Nothing Then
                Static_TextItem = Me.lblOVec.SBOItem
                _ItemGridVeicNovos = Me.SBOForm.Items.Add("_GridVeicN", BoFormItemTypes.it_GRID)
                _ItemGridVeicNovos.Visible = True
                _ItemGridVeicNovos.Top = Static_TextItem.Top + 20
                _ItemGridVeicNovos.Left = Static_TextItem.Left
                _ItemGridVeicNovos.Height = 320
                ' Same layout rule as the emitter grid, 90 points narrower than the form and 320
                ' high.
                _ItemGridVeicNovos.Width = Me.Width - 90
                _ItemGridVeicNovos.FromPane = Static_TextItem.FromPane
                _ItemGridVeicNovos.ToPane = Static_TextItem.ToPane
                _GridVeicNovos = DirectCast(_ItemGridVeicNovos.Specific, SAPbouiCOM.Grid)
                _GridVeicNovos.DataTable = _DtVeicNovos
            End If

            'Define Titulo 
            _GridVeicNovos.Columns.Item("U_chassi").TitleObject.Caption = "Chassi do veículo"
            _GridVeicNovos.Columns.Item("U_cCor").TitleObject.Caption = "Cor do veículo"
            _GridVeicNovos.Columns.Item("U_xCor").TitleObject.Caption = "Descrição da cor"
            _GridVeicNovos.Columns.Item("U_cMod").TitleObject.Caption = "Código Marca Modelo"
            _GridVeicNovos.Columns.Item("U_vUnit").TitleObject.Caption = "Valor Unitário do Veículo"
            _GridVeicNovos.Columns.Item("U_vFrete").TitleObject.Caption = "Frete Unitário"
            ' Hidden key column, still readable from the DataTable by row.
            _GridVeicNovos.Columns.Item("Code").Visible = False

            For i = 0 To _GridVeicNovos.Columns.Count - 1
                _GridVeicNovos.Columns.Item(i).Editable = False
            Next
            _GridVeicNovos.SelectionMode = BoMatrixSelect.ms_Auto
            _GridVeicNovos.AutoResizeColumns()
        End Sub

        ''' <summary>
        ''' Only the menu UID formed as UniqueID plus "_RcAddVeicNovos" constructs the AGLCTeVec
        ''' object.
        ''' </summary>
        Private Sub CreateFrmVeicNovos(MenuUID As String)
            Try
                Dim NewFormID As String
                NewFormID = Me.SBOForm.UniqueID & "_RcAddVeicNovos"

                If MenuUID = NewFormID Then
                    Dim objLORLEZADocumentos As New AGLCTeVec()
                End If
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
            End Try
        End Sub

        ''' <summary>
        ''' Ignores item events from any control other than this grid; reads the clicked row's Code
        ''' from _DtVeicNovos.
        ''' </summary>
        Private Sub LoadFrmVeicNovos(ByRef pVal As ItemEvent)
            If pVal.ItemUID = _ItemGridVeicNovos.UniqueID Then
                Try
                    Dim CodeDet As String
                    CodeDet = _DtVeicNovos.GetValue("Code", pVal.Row).ToString.Trim()
                    Dim objLORLEZADocumentos As New AGLCTeVec()
                Catch ex As Exception
                    SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
                End Try
            End If
        End Sub
#End Region

#Region " LD Documentos de Transporte Anterior "
        ''' <summary>
        ''' Same two-step load as the other grids: the query fills _DtInfq, then the grid binds to
        ''' it.
        ''' </summary>
        Public Sub LoadGridInfq()
            SetDataSourceGridInfq()
            CreateGridInfq()
        End Sub

        Private Sub SetDataSourceGridInfq()
            If _DtInfq Is Nothing Then
                _DtInfq = SBOForm.DataSources.DataTables.Add("_DtInfq")
            End If

            _DtInfq.Clear()
            ' With no rows in _DsIde the document keys are not used, and the table stays cleared.
            If _DsIde.Size = 0 Then Exit Sub
            Dim SQL As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridInfq.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
            _DtInfq.ExecuteQuery(SQL)
        End Sub

        Private Sub CreateGridInfq()
            Dim Static_TextItem As SAPbouiCOM.Item

            If _ItemGridInfq Is Nothing Then
                Static_TextItem = Me.lblOInfQ.SBOItem
                _ItemGridInfq = Me.SBOForm.Items.Add("_GridInfq", BoFormItemTypes.it_GRID)
                _ItemGridInfq.Visible = True
                _ItemGridInfq.Top = Static_TextItem.Top + 20
                _ItemGridInfq.Left = Static_TextItem.Left
                ' Height is 280, between the 250 of the grid under lblPeriAe and the 320 of the
                ' emitter and vehicle grids.
                _ItemGridInfq.Height = 280
                _ItemGridInfq.Width = Me.Width - 90
                _ItemGridInfq.FromPane = Static_TextItem.FromPane
                _ItemGridInfq.ToPane = Static_TextItem.ToPane
                _GridInfq = DirectCast(_ItemGridInfq.Specific, SAPbouiCOM.Grid)
                _GridInfq.DataTable = _DtInfq
            End If

            'Define Titulo 
            _GridInfq.Columns.Item("U_cUnid").TitleObject.Caption = "Código da Unidade de Medida "
            _GridInfq.Columns.Item("U_tpMed").TitleObject.Caption = "Tipo da Medida"
            _GridInfq.Columns.Item("U_qCarga").TitleObject.Caption = "Quantidade"
            ' Kept in the data but hidden, so LoadFrmInfq can still read it by row.
            _GridInfq.Columns.Item("Code").Visible = False

            For i = 0 To _GridInfq.Columns.Count - 1
                _GridInfq.Columns.Item(i).Editable = False
            Next
            _GridInfq.SelectionMode = BoMatrixSelect.ms_Auto
            _GridInfq.AutoResizeColumns()
        End Sub

        ''' <summary>
        ''' Matches only UniqueID plus "_RcAddInfq"; exceptions are shown on the status bar.
        ''' </summary>
        Private Sub CreateFrmInfq(MenuUID As String)
            Try
                Dim NewFormID As String
                NewFormID = Me.SBOForm.UniqueID & "_RcAddInfq"
                If MenuUID = NewFormID Then
                    Dim objLORLEZADocumentos As New AGLCTeInfq()
                End If
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
            End Try
        End Sub

        ''' <summary>
        ''' Only events raised by _ItemGridInfq are handled; the Code of row pVal.Row is read from
        ''' _DtInfq.
        ''' </summary>
        Private Sub LoadFrmInfq(ByRef pVal As ItemEvent)
            If pVal.ItemUID = _ItemGridInfq.UniqueID Then
                Try
                    Dim CodeDet As String
                    CodeDet = _DtInfq.GetValue("Code", pVal.Row).ToString.Trim()
                    Dim objLORLEZADocumentos As New AGLCTeInfq()
                Catch ex As Exception
                    SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
                End Try
            End If
        End Sub
#End Region

        ''' <summary>
        ''' Handles the click of btnICarga through the Handles clause.
        ''' </summary>
        Private Sub btnICarga_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnICarga.et_CLICK
            ' Runs only in the after phase of the click, once the action has succeeded.
            If pVal.ActionSuccess Then
                Try
                    ' Button 2 ("Não") is the default, so pressing Enter does not start the
                    ' import.
                    Dim msg = SBOApplication.MessageBox("Confirma importação?", 2, "Sim", "Não", "")
                    ' MessageBox returns the 1-based index of the pressed button, so 1 means
                    ' "Sim".
                    If msg = 1 Then
                        FillCarga()
                    End If
                Catch ex As Exception
                    ' Errors from the import are shown in a modal message box rather than on the
                    ' status bar.
                    SBOApplication.MessageBox(ex.Message)
                End Try
            End If
        End Sub
    End Class
End Namespace
