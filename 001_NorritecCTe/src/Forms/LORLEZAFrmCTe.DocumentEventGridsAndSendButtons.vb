' Loads four read-only SAP Business One grids on the CT-e form and handles its send, duplicate,
' DACT-e, XML and e-mail buttons. Each grid follows one two-step pattern. A SetDataSource method
' reuses or adds a form DataTable, clears it and fills it from a named query, with the current
' document's DocEntry and DocObjectCodeEx filled into the query. A Create method adds the grid
' item once under its label, binds that table, then sets captions, hides Code and locks every
' column. The data source must run first, because the grid binds the table when it is created and
' the captions look up the query's columns.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports ToSleepFramework.Base
Imports ToSleepFramework.Utils

Namespace Forms
    Partial Public Class LORLEZAFrmCTe
        Inherits B1.Forms.Adapters.FormAdapter

#Region "Nota Fiscal"

#Region "Data Source"


#End Region

#Region "Load Matrix"


        ''' <summary>
        ''' Query key "LORLEZAFrmCTe.SetDataSourceGridInfNf.R" is read from QueryController, and
        ''' String.Format puts DocEntry into {0} and DocObjectCodeEx into {1}; for DocEntry 15 every
        ''' {0} becomes 15.
        ''' </summary>
        Private Sub SetDataSourceGridInfNf()
            ' The table is added to the form only on the first call, so later reloads reuse
            ' "_DtInfNf" instead of adding another table under the same ID.
            If _DtInfNf Is Nothing Then
                _DtInfNf = SBOForm.DataSources.DataTables.Add("_DtInfNf")
            End If
            ' Clearing before the size check means rows from an earlier load are gone even when
            ' the method returns early because _DsIde has no rows.
            _DtInfNf.Clear()
            If _DsIde.Size = 0 Then Return

            Dim query As String = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridInfNf.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)

            _DtInfNf.ExecuteQuery(query)
        End Sub

        ''' <summary>
        ''' The grid item is built only once and placed relative to lblONF: 20 pixels lower, same
        ''' left, height 80 and form width minus 90. For a label at Top 100 the grid sits at Top
        ''' 120. Copying FromPane and ToPane makes it appear on the same folder panes as the label.
        ''' </summary>
        Private Sub CreateGridInfNf()
            If _ItemGridInfNf Is Nothing Then
                Dim item = lblONF.SBOItem
                _ItemGridInfNf = SBOForm.Items.Add("_GridNf", SAPbouiCOM.BoFormItemTypes.it_GRID)
                _ItemGridInfNf.Visible = True
                _ItemGridInfNf.Top = item.Top + 20
                _ItemGridInfNf.Left = item.Left
                _ItemGridInfNf.Height = 80
                _ItemGridInfNf.Width = Width - 90
                _ItemGridInfNf.FromPane = item.FromPane
                _ItemGridInfNf.ToPane = item.ToPane

                ' The DataTable is bound only at creation. Later calls refill the same bound
                ' table, so the grid shows the new rows without rebinding.
                _GridInfNf = _ItemGridInfNf.Specific
                _GridInfNf.DataTable = _DtInfNf
            End If


            ' Each caption lookup needs that column name to exist in the result of
            ' SetDataSourceGridInfNf's query, so this block depends on the query having run.
            _GridInfNf.Columns.Item("U_nRoma").TitleObject.Caption = "Número do Romaneio da NF"
            _GridInfNf.Columns.Item("U_nPed").TitleObject.Caption = "Número do Pedido da NF"
            _GridInfNf.Columns.Item("U_mod").TitleObject.Caption = "Modelo da Nota Fiscal"
            _GridInfNf.Columns.Item("U_serie").TitleObject.Caption = "Série"
            _GridInfNf.Columns.Item("U_nDoc").TitleObject.Caption = "Número "
            _GridInfNf.Columns.Item("U_dEmi").TitleObject.Caption = "Data de Emissão"
            _GridInfNf.Columns.Item("U_vBC").TitleObject.Caption = "Valor da BC do ICMS"
            _GridInfNf.Columns.Item("U_vICMS").TitleObject.Caption = "Valor Total do ICMS"
            _GridInfNf.Columns.Item("U_vBCST").TitleObject.Caption = "Valor da BC do ICMS ST"
            _GridInfNf.Columns.Item("U_vST").TitleObject.Caption = "Valor Total do ICMS ST"
            _GridInfNf.Columns.Item("U_vProd").TitleObject.Caption = "Valor Total dos Produtos"
            _GridInfNf.Columns.Item("U_vNF").TitleObject.Caption = "Valor Total da NF"
            _GridInfNf.Columns.Item("U_nCFOP").TitleObject.Caption = "CFOP Predominante"
            _GridInfNf.Columns.Item("U_nPeso").TitleObject.Caption = "Peso total em Kg"
            _GridInfNf.Columns.Item("U_PIN").TitleObject.Caption = "PIN SUFRAMA"
            _GridInfNf.Columns.Item("U_dPrev").TitleObject.Caption = "Data prevista de entrega"


            ' Code stays in the table because LoadFrmInfNf reads it by row, but users do not see
            ' it.
            _GridInfNf.Columns.Item("Code").Visible = False

            ' Every column, including the hidden Code, is made read-only, so the grid only
            ' displays rows.
            For index = 0 To _GridInfNf.Columns.Count - 1
                _GridInfNf.Columns.Item(index).Editable = False
            Next

            ' Single selection keeps one row current. Auto-resizing comes after the captions so
            ' the widths fit the new titles.
            _GridInfNf.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Single
            _GridInfNf.AutoResizeColumns()


        End Sub

#End Region

#Region "Load Form Produto"

        ''' <summary>
        ''' Acts only when the menu ID is this form's UniqueID followed by "_RcAddInfNf"; for form
        ''' "F_42" that is "F_42_RcAddInfNf". Any exception during construction goes to the status
        ''' bar as an error instead of propagating.
        ''' </summary>
        Private Sub CreateFrmInfNf(MenuUID As String)
            Try
                Dim UniqueID As String = $"{SBOForm.UniqueID}_RcAddInfNf"
                If (MenuUID = UniqueID) Then
                    Dim oForm As New AGLCTeNF()
                End If
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End Sub
        ''' <summary>
        ''' Reacts only to events on this grid's item. pVal.Row is used directly as the DataTable
        ''' row index when reading Code.
        ''' </summary>
        Private Sub LoadFrmInfNf(ByRef pVal As ItemEvent)

            If pVal.ItemUID = _ItemGridInfNf.UniqueID Then
                Dim idInfNf As String = _DtInfNf.GetValue("Code", pVal.Row).ToString().Trim()
                Dim oForm As New AGLCTeNF()
            End If

        End Sub
#End Region

#End Region

#Region "InfOutros"


        ''' <summary>
        ''' Fills the table before building the grid, so that a newly created grid binds a loaded
        ''' table and its captions find their columns.
        ''' </summary>
        Public Sub LoadGridInfOutros()
            SetDataSourceGridInfOutros()
            CreateGridInfOutros()
        End Sub

        ''' <summary>
        ''' Follows the same pattern as SetDataSourceGridInfNf, using table "_DtInfOut" and query
        ''' key "LORLEZAFrmCTe.SetDataSourceGridInfOutros.R".
        ''' </summary>
        Private Sub SetDataSourceGridInfOutros()
            If _DtInfOutros Is Nothing Then
                _DtInfOutros = SBOForm.DataSources.DataTables.Add("_DtInfOut")
            End If
            _DtInfOutros.Clear()
            If _DsIde.Size = 0 Then Return

            Dim query As String = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridInfOutros.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)

            _DtInfOutros.ExecuteQuery(query)
        End Sub

        ''' <summary>
        ''' Placed 20 pixels under lblODoc on its panes, 80 high and form width minus 90 wide.
        ''' </summary>
        Private Sub CreateGridInfOutros()
            If _ItemGridInfOutros Is Nothing Then
                Dim item = lblODoc.SBOItem
                _ItemGridInfOutros = SBOForm.Items.Add("_GridOut", SAPbouiCOM.BoFormItemTypes.it_GRID)
                _ItemGridInfOutros.Visible = True
                _ItemGridInfOutros.Top = item.Top + 20
                _ItemGridInfOutros.Left = item.Left
                _ItemGridInfOutros.Height = 80
                _ItemGridInfOutros.Width = Width - 90
                _ItemGridInfOutros.FromPane = item.FromPane
                _ItemGridInfOutros.ToPane = item.ToPane

                _GridInfOutros = _ItemGridInfOutros.Specific
                _GridInfOutros.DataTable = _DtInfOutros
            End If
            ' Returns before any caption or Code lookup when the table has no columns, for example
            ' when no query has run yet.
            If _DtInfOutros.Columns.Count = 0 Then Return


            _GridInfOutros.Columns.Item("U_tpDoc").TitleObject.Caption = "Tipo de documento originário"
            _GridInfOutros.Columns.Item("U_descOutros").TitleObject.Caption = "Descrição quando 99-Outros"
            _GridInfOutros.Columns.Item("U_nDoc").TitleObject.Caption = "Número do documento"
            _GridInfOutros.Columns.Item("U_dEmi").TitleObject.Caption = "Data de Emissão"
            _GridInfOutros.Columns.Item("U_vDocFisc").TitleObject.Caption = "Valor do documento"
            _GridInfOutros.Columns.Item("U_dPrev").TitleObject.Caption = "Data prevista de entrega"


            _GridInfOutros.Columns.Item("Code").Visible = False

            For index = 0 To _GridInfOutros.Columns.Count - 1
                _GridInfOutros.Columns.Item(index).Editable = False
            Next

            _GridInfOutros.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Single
            _GridInfOutros.AutoResizeColumns()

        End Sub

#Region "Load Form Produto"

        ''' <summary>
        ''' Matches only the menu ID made of this form's UniqueID plus "_RcAddInfOutros". Errors go
        ''' to the status bar.
        ''' </summary>
        Private Sub CreateFrmInfOutros(MenuUID As String)
            Try
                Dim UniqueID As String = $"{SBOForm.UniqueID}_RcAddInfOutros"
                If (MenuUID = UniqueID) Then
                    Dim oForm As New AGLCTeOut()
                End If
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End Sub
        ''' <summary>
        ''' Handles only events from the other-documents grid and reads that row's trimmed Code.
        ''' </summary>
        Private Sub LoadFrmInfOutros(ByRef pVal As ItemEvent)

            If pVal.ItemUID = _ItemGridInfOutros.UniqueID Then
                Dim idInfOutros As String = _DtInfOutros.GetValue("Code", pVal.Row).ToString().Trim()
                Dim oForm As New AGLCTeOut()
            End If

        End Sub
#End Region

#End Region

#Region "Eventos"


        ''' <summary>
        ''' Also called by the send button handler, which refreshes this grid after the user
        ''' confirms.
        ''' </summary>
        Public Sub LoadGridEventos()
            SetDataSourceGridEventos()
            CreateGridEventos()
        End Sub

        ''' <summary>
        ''' Uses table "_DtEventos" and query key "LORLEZAFrmCTe.SetDataSourceGridEventos.R", with
        ''' the same clear-then-check rule.
        ''' </summary>
        Private Sub SetDataSourceGridEventos()
            If _DtEventos Is Nothing Then
                _DtEventos = SBOForm.DataSources.DataTables.Add("_DtEventos")
            End If
            _DtEventos.Clear()
            If _DsIde.Size = 0 Then Return

            Dim query As String = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridEventos.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)

            _DtEventos.ExecuteQuery(query)
        End Sub

        ''' <summary>
        ''' Sits under lblOSZ, 120 high and form width minus 180 wide. No captions are set here, so
        ''' the column titles are whatever the query returns.
        ''' </summary>
        Private Sub CreateGridEventos()
            If _ItemGridEventos Is Nothing Then
                Dim item = lblOSZ.SBOItem
                _ItemGridEventos = SBOForm.Items.Add("_GridEvent", SAPbouiCOM.BoFormItemTypes.it_GRID)
                _ItemGridEventos.Visible = True
                _ItemGridEventos.Top = item.Top + 20
                _ItemGridEventos.Left = item.Left
                _ItemGridEventos.Height = 120
                _ItemGridEventos.Width = Width - 180
                _ItemGridEventos.FromPane = item.FromPane
                _ItemGridEventos.ToPane = item.ToPane

                _GridEventos = _ItemGridEventos.Specific
                _GridEventos.DataTable = _DtEventos
            End If
            If _DtEventos.Columns.Count = 0 Then Return


            _GridEventos.Columns.Item("Code").Visible = False

            For index = 0 To _GridEventos.Columns.Count - 1
                _GridEventos.Columns.Item(index).Editable = False
            Next

            ' ms_Auto selection is used here. The XML and e-mail handlers read only the first
            ' entry of SelectedRows.
            _GridEventos.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto
            _GridEventos.AutoResizeColumns()

        End Sub

#Region "Events"
        ''' <summary>
        ''' Runs only after a successful click and while the button is enabled. The button is
        ''' disabled during the work to block repeated clicks, and Finally turns it back on even
        ''' after an error.
        ''' </summary>
        Private Sub btnEnv_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEnv.et_CLICK
            If pVal.ActionSuccess Then
                If btnEnv.Enabled Then
                    Try
                        btnEnv.Enabled = False
                        ' MessageBox returns the number of the button pressed, so only "Sim" (1)
                        ' continues. The events grid is reloaded between the two status messages.
                        If SBOApplication.MessageBox("Confirma o envio para SEFAZ para solicitação de autorização de uso do CT-e?.", 2, "Sim", "Não") = 1 Then
                            SBOApplication.SetStatusBarMessage("Enviando CT-e para SEFAZ. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, False)
                            LoadGridEventos()
                            SBOApplication.SetStatusBarMessage("Envio realizado, veja a resposta na lista de Eventos e Mensagens da SEFAZ.", SAPbouiCOM.BoMessageTime.bmt_Medium, False)
                        End If
                    Catch ex As Exception
                        ' The error is shown twice: in the status bar, where True marks it as an
                        ' error, and in a modal box.
                        SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
                        SBOApplication.MessageBox(ex.Message, 1, "Ok", "", "")
                    Finally
                        btnEnv.Enabled = True
                    End Try
                End If
            End If
        End Sub

        ''' <summary>
        ''' Unlike the other handlers, there is no Enabled check. After a successful click it only
        ''' constructs AGLCTeDup, with errors reported to the user.
        ''' </summary>
        Private Sub btnDup_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDup.et_CLICK
            If pVal.ActionSuccess Then
                Try

                    Dim oForm As New AGLCTeDup

                Catch ex As Exception
                    SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
                    SBOApplication.MessageBox(ex.Message, 1, "Ok", "", "")
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Checks Enabled before ActionSuccess. It shows a progress message and then clears the
        ''' status bar with empty text.
        ''' </summary>
        Private Sub btnDACTe_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDACTe.et_CLICK
            If btnDACTe.Enabled Then
                If pVal.ActionSuccess Then
                    Try

                        SBOApplication.SetStatusBarMessage("Gerando DACT-e. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, False)

                        SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)

                    Catch ex As Exception
                        SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
                        SBOApplication.MessageBox(ex.Message, 1, "Ok", "", "")
                    End Try
                End If
            End If

        End Sub

        ''' <summary>
        ''' Needs one selected events row. With none, the thrown message reaches the Catch and is
        ''' shown to the user, and Finally still re-enables the button.
        ''' </summary>
        Private Sub btnXml_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnXml.et_CLICK
            If btnXml.Enabled Then
                If pVal.ActionSuccess Then
                    Try
                        btnXml.Enabled = False
                        If (_GridEventos.Rows.SelectedRows.Count = 0) Then
                            Throw New Exception("Selecionar uma linha.")
                        End If
                        SBOApplication.SetStatusBarMessage("Gerando XML. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, False)
                        ' Item(0, ot_RowOrder) gives the first selected row in row order; with
                        ' rows 4 and 2 selected it returns 2.
                        Dim _row As Integer = _GridEventos.Rows.SelectedRows.Item(0, BoOrderType.ot_RowOrder)

                        Dim Id As String = _DtEventos.GetValue("Code", _row).ToString().Trim()

                        Dim tipoXml As String
                        ' The first button "Retorno" maps to "R" and the second, "Envio", to "E".
                        ' Choosing "Cancelar" (3) matches neither case.
                        Select Case SBOApplication.MessageBox("Visualizar XML de?", 1, "Retorno", "Envio", "Cancelar")
                            Case 1
                                tipoXml = "R"
                            Case 2
                                tipoXml = "E"
                        End Select


                        SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)

                    Catch ex As Exception
                        SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
                        SBOApplication.MessageBox(ex.Message, 1, "Ok", "", "")
                    Finally
                        btnXml.Enabled = True
                    End Try
                End If
            End If

        End Sub


        ''' <summary>
        ''' Like the XML handler, it needs a selected events row and disables the button until
        ''' Finally. It also asks for confirmation, where only the first button, "Sim", proceeds.
        ''' </summary>
        Private Sub btnEnvPN_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEnvPN.et_CLICK
            If btnEnvPN.Enabled Then
                If pVal.ActionSuccess Then
                    Try
                        btnEnvPN.Enabled = False
                        If (_GridEventos.Rows.SelectedRows.Count = 0) Then
                            Throw New Exception("Selecionar uma linha.")
                        End If
                        If SBOApplication.MessageBox("Confirma o envio?", 1, "Sim", "Não") = 1 Then
                            SBOApplication.SetStatusBarMessage("Gerando e-mail. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, False)
                            Dim _row As Integer = _GridEventos.Rows.SelectedRows.Item(0, BoOrderType.ot_RowOrder)

                            Dim Id As String = _DtEventos.GetValue("Code", _row).ToString().Trim()

                            SBOApplication.StatusBar.SetText("Envio realizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                        End If
                    Catch ex As Exception
                        ' The modal box adds the inner exception's full ToString after " - ",
                        ' while the status bar shows only the outer message.
                        Dim Msg As String = ex.Message
                        If ex.InnerException IsNot Nothing Then
                            Msg = Msg & " - " & ex.InnerException.ToString
                        End If
                        SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
                        SBOApplication.MessageBox(Msg, 1, "Ok", "", "")
                    Finally
                        btnEnvPN.Enabled = True
                    End Try
                End If
            End If
        End Sub


#End Region

#End Region

#Region "EventoCCeCTe"


        ''' <summary>
        ''' Same order as the other loaders: fill "_DtEvCCeCTe" first, then create or refresh the
        ''' grid.
        ''' </summary>
        Public Sub LoadGridEvCCeCTe()
            SetDataSourceGridEvCCeCTe()
            CreateGridEvCCeCTe()
        End Sub

        ''' <summary>
        ''' Uses table "_DtEvCCeCTe" and query key "LORLEZAFrmCTe.SetDataSourceGridEvCCeCTe.R",
        ''' formatted with DocEntry and DocObjectCodeEx.
        ''' </summary>
        Private Sub SetDataSourceGridEvCCeCTe()
            If _DtEvCCeCTe Is Nothing Then
                _DtEvCCeCTe = SBOForm.DataSources.DataTables.Add("_DtEvCCeCTe")
            End If
            _DtEvCCeCTe.Clear()
            If _DsIde.Size = 0 Then Return

            Dim query As String = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridEvCCeCTe.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)

            _DtEvCCeCTe.ExecuteQuery(query)
        End Sub

        ''' <summary>
        ''' Placed 20 pixels under lblOCCe on the same panes, 110 high and form width minus 70 wide.
        ''' </summary>
        Private Sub CreateGridEvCCeCTe()
            If _ItemGridEvCCeCTe Is Nothing Then
                Dim item = lblOCCe.SBOItem
                _ItemGridEvCCeCTe = SBOForm.Items.Add("_GridCCe", SAPbouiCOM.BoFormItemTypes.it_GRID)
                _ItemGridEvCCeCTe.Visible = True
                _ItemGridEvCCeCTe.Top = item.Top + 20
                _ItemGridEvCCeCTe.Left = item.Left
                _ItemGridEvCCeCTe.Height = 110
                _ItemGridEvCCeCTe.Width = Width - 70
                _ItemGridEvCCeCTe.FromPane = item.FromPane
                _ItemGridEvCCeCTe.ToPane = item.ToPane

                _GridEvCCeCTe = _ItemGridEvCCeCTe.Specific
                _GridEvCCeCTe.DataTable = _DtEvCCeCTe
            End If
            ' Skips the captions when the table has no columns. Otherwise it names three columns,
            ' hides Code and locks every column.
            If _DtEvCCeCTe.Columns.Count = 0 Then Return

            _GridEvCCeCTe.Columns.Item("U_tpAmb").TitleObject.Caption = "Ambiente"
            _GridEvCCeCTe.Columns.Item("U_chCTe").TitleObject.Caption = "Chave Acesso CT-e"
            _GridEvCCeCTe.Columns.Item("U_nSeqEvento").TitleObject.Caption = "Nº do evento"


            _GridEvCCeCTe.Columns.Item("Code").Visible = False

            For index = 0 To _GridEvCCeCTe.Columns.Count - 1
                _GridEvCCeCTe.Columns.Item(index).Editable = False
            Next

            _GridEvCCeCTe.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto
            _GridEvCCeCTe.AutoResizeColumns()
        End Sub

#End Region

#Region "Controls"


#End Region


    End Class
End Namespace
