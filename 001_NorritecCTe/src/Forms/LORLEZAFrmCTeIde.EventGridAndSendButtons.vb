' Builds the charge components and value totals of a CT-e from the loaded business document
' `_Doc`, and fills and lays out the grid of SEFAZ events and messages. It also handles the
' buttons that send the CT-e to SEFAZ, open the duplicate form, print the DACT-e, export an
' event's XML and send the CT-e by e-mail. The calculation methods walk `_Doc.Lines` and the
' expense collections with SetCurrentLine, so each call leaves those cursors on the last row
' visited. The send and duplicate handlers share a check that blocks them for a fixed set of last
' SEFAZ status codes. The XML and e-mail handlers need a selected row in `_GridEventos`, so
' LoadGridEventos must have created the grid first.
Imports B1Tax.Utils.Abstractions
Imports B1.Forms.Adapters
Imports CrystalDecisions.CrystalReports.Engine
Imports RestSharp
Imports System.ComponentModel.DataAnnotations
Imports System.IO.Compression
Imports Norritec.CTe.SEFAZInterfaces
Imports Norritec.CTe.SEFAZInterfaces.enviadorCTev400
Imports FrameworkForm = B1.Forms.Adapters.FormAdapter

Namespace Forms
    Partial Public Class LORLEZAFrmCTeIde
        Inherits FrameworkForm

        ''' <summary>
        ''' One charge of the CT-e: a description and its amount.
        ''' </summary>
        Private Class ComponenteServico
            Public Descricao As String
            Public Valor As Double
        End Class

        ''' <summary>
        ''' Adds components in this order: each line with a positive total that is not tax-only,
        ''' then that line's positive line expenses, then the document's positive expenses, and
        ''' finally one "Outros impostos" entry. For example, a 100 line taxed 10 plus a tax-only
        ''' line taxed 5 gives [item 100, Outros impostos 15].
        ''' </summary>
        Private Function GetServiceComponents() As List(Of ComponenteServico)
            GetServiceComponents = New List(Of ComponenteServico)
            Dim outrosImpostos As Double = 0
            For i As Integer = 0 To _Doc.Lines.Count - 1
                _Doc.Lines.SetCurrentLine(i)
                ' Tax is summed before the TaxOnly test, so tax-only lines still add to the final
                ' taxes entry.
                outrosImpostos += _Doc.Lines.TaxTotal
                If _Doc.Lines.TaxOnly = SAPbobsCOM.BoYesNoEnum.tNO Then
                    ' Zero and negative totals give no component. The same rule applies to the
                    ' expenses below.
                    If _Doc.Lines.LineTotal > 0 Then
                        Dim cs As New ComponenteServico With {.Descricao = _Doc.Lines.ItemDescription, .Valor = _Doc.Lines.LineTotal}
                        GetServiceComponents.Add(cs)
                    End If
                End If
                For j = 0 To _Doc.Lines.Expenses.Count - 1
                    _Doc.Lines.Expenses.SetCurrentLine(j)
                    If _Doc.Lines.Expenses.LineTotal > 0 Then
                        Dim cs As New ComponenteServico With {.Descricao = Controllers.DocumentController.GetExpnsName(_Doc.Lines.Expenses.ExpenseCode), .Valor = _Doc.Lines.Expenses.LineTotal}
                        GetServiceComponents.Add(cs)
                    End If
                Next
            Next
            For i As Integer = 0 To _Doc.Expenses.Count - 1
                _Doc.Expenses.SetCurrentLine(i)
                If _Doc.Expenses.LineTotal > 0 Then
                    Dim cs As New ComponenteServico With {.Descricao = Controllers.DocumentController.GetExpnsName(_Doc.Expenses.ExpenseCode), .Valor = _Doc.Expenses.LineTotal}
                    GetServiceComponents.Add(cs)
                End If
            Next
            If outrosImpostos > 0 Then
                Dim cs As New ComponenteServico With {.Descricao = "Outros impostos", .Valor = outrosImpostos}
                GetServiceComponents.Add(cs)
            End If
        End Function

        ''' <summary>
        ''' The stored query gets DocEntry as {0} and the object code as {1}. The first column of
        ''' its first row is the result, and 0 is returned when the query yields no rows.
        ''' </summary>
        Private Function GetvTPrest() As Double
            'adições
            Dim QueryADD As String = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.GetvTPrest.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
            Dim RsADD As SAPbobsCOM.Recordset = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            RsADD.DoQuery(QueryADD)
            If Not RsADD.EoF Then
                Return RsADD.Fields.Item(0).Value
            End If
            Return 0
        End Function

        Private Function GetVlrTotal() As Double
            ' Sums DocTotal and DownPayment, so DocTotal 900 and DownPayment 100 give 1000.
            Dim vlrItens As Double = _Doc.DocTotal + _Doc.DownPayment
            Return vlrItens
        End Function

        ''' <summary>
        ''' Sums GetIBPTValue over every line that is not tax-only, passing the document's CountryB,
        ''' the item, the line total and the issuer's state.
        ''' </summary>
        Private Function GetvTotTrib() As Double
            Dim vlrItens As Double = 0
            For i As Integer = 0 To _Doc.Lines.Count - 1
                _Doc.Lines.SetCurrentLine(i)
                If _Doc.Lines.TaxOnly = SAPbobsCOM.BoYesNoEnum.tNO Then
                    vlrItens += Controllers.DocumentController.GetIBPTValue(_Doc.TaxExtension.CountryB, _Doc.Lines.ItemCode, _Doc.Lines.LineTotal, _Config.Issuer.StateSAP)
                End If
            Next
            Return vlrItens
        End Function

        ''' <summary>
        ''' Data comes first because CreateGridEventos binds `_DtEventos` and reads its "Code"
        ''' column.
        ''' </summary>
        Public Sub LoadGridEventos()
            SetDataSourceGridEventos()
            CreateGridEventos()
        End Sub
        Private Sub SetDataSourceGridEventos()
            ' The DataTable is added to the form only once and is emptied on every reload.
            If _DtEventos Is Nothing Then _DtEventos = MyBase.SBOForm.DataSources.DataTables.Add("_DtEventos")
            _DtEventos.Clear()
            ' With no identification row, the table stays empty and no query runs.
            If _DsIde.Size = 0 Then Exit Sub
            Dim Query As String = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridEventos.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
            _DtEventos.ExecuteQuery(Query)
        End Sub

        Private Sub CreateGridEventos()
            Dim ItemAtt As SAPbouiCOM.Item
            ' The grid item is created on the first call only and reused after that. It sits 20
            ' below lblOSZ and uses the same panes, so it shows on the same tab.
            If _ItemGridEventos Is Nothing Then
                ItemAtt = lblOSZ.SBOItem
                _ItemGridEventos = MyBase.SBOForm.Items.Add("_GridEvent", SAPbouiCOM.BoFormItemTypes.it_GRID)
                _ItemGridEventos.Visible = True
                _ItemGridEventos.Top = ItemAtt.Top + 20
                _ItemGridEventos.Left = ItemAtt.Left
                _ItemGridEventos.Height = 120
                ' The width follows the form's Width, minus 180.
                _ItemGridEventos.Width = Width - 180
                _ItemGridEventos.FromPane = ItemAtt.FromPane
                _ItemGridEventos.ToPane = ItemAtt.ToPane

                _GridEventos = _ItemGridEventos.Specific
                _GridEventos.DataTable = _DtEventos
            End If
            ' "Code" is hidden but still read by the XML export as the event key.
            _GridEventos.Columns.Item("Code").Visible = False
            ' Makes every column read-only.
            For i = 0 To _GridEventos.Columns.Count - 1
                _GridEventos.Columns.Item(i).Editable = False
            Next
            _GridEventos.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto
            _GridEventos.AutoResizeColumns()
        End Sub

        Private Sub btnEnv_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEnv.et_CLICK
            ' ActionSuccess limits this to the completed click. The Enabled test ignores clicks
            ' while the button is disabled during a send.
            If pVal.ActionSuccess AndAlso btnEnv.Enabled Then
                Try
                    btnEnv.Enabled = False
                    ' An empty U_verCte defaults the version to "1"; other values are trimmed.
                    Dim vCte As String = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim())
                    Dim StatusSefaz As Integer
                    StatusSefaz = Controllers.LastStatusController.GetLastStatus(_Doc.DocEntry, _Doc.DocObjectCodeEx, SBOCompany, vCte)

                    ' Any of these six last statuses stops the send; any other value continues.
                    If StatusSefaz = 100 Or StatusSefaz = 101 Or StatusSefaz = 102 Or StatusSefaz = 134 Or StatusSefaz = 135 Or StatusSefaz = 136 Then
                        Throw New Exception("Status não permite atualização do CT-e.")
                    End If
                    ' MessageBox returns 1 for the first button, "Sim".
                    If SBOApplication.MessageBox("Confirma o envio para SEFAZ para solicitação de autorização de uso do CT-e?.", 2, "Sim", "Não") = 1 Then
                        SBOApplication.SetStatusBarMessage("Enviando CT-e para SEFAZ. Aguarde...", 20, False)
                        EnviarCte()
                        ' The grid is reloaded so the new SEFAZ response shows up in the event
                        ' list.
                        LoadGridEventos()
                        SBOApplication.SetStatusBarMessage("Envio realizado, veja a resposta na lista de Eventos e Mensagens da SEFAZ.", 20, False)
                    End If
                Catch ex As Exception
                    SBOApplication.SetStatusBarMessage(ex.Message, 20, True)
                    SBOApplication.MessageBox(ex.Message)
                Finally
                    ' Runs after success, refusal or error, so the button never stays disabled.
                    btnEnv.Enabled = True
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Runs the same version default and status block as the send button, then opens AGLCTeDup
        ''' with the document keys, config and version. This handler does not disable its button.
        ''' </summary>
        Private Sub btnDup_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDup.et_CLICK
            If pVal.ActionSuccess = True Then
                Try
                    Dim vCte As String = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim())
                    Dim StatusSefaz As Integer
                    StatusSefaz = Controllers.LastStatusController.GetLastStatus(_Doc.DocEntry, _Doc.DocObjectCodeEx, SBOCompany, vCte)
                    If StatusSefaz = 100 Or StatusSefaz = 101 Or StatusSefaz = 102 Or StatusSefaz = 134 Or StatusSefaz = 135 Or StatusSefaz = 136 Then
                        Throw New Exception("Status não permite atualização do CT-e.")
                    End If
                    Dim cteDup As New AGLCTeDup
                    cteDup.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, _Config, vCte)
                Catch ex As Exception
                    SBOApplication.SetStatusBarMessage(ex.Message, 20, True)
                    SBOApplication.MessageBox(ex.Message)
                End Try
            End If
        End Sub

        ''' <summary>
        ''' The Enabled test comes before the ActionSuccess check.
        ''' </summary>
        Private Sub btnDACTe_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDACTe.et_CLICK
            If Not btnDACTe.Enabled Then
                Exit Sub
            End If
            If pVal.ActionSuccess Then
                Try
                    SBOApplication.SetStatusBarMessage("Gerando DACT-e. Aguarde...", 20, False)
                    Dim vCte As String = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim())
                    ' Passes "57" as the model together with the document keys, branch and
                    ' version. The Using block disposes the creator even when Generate throws.
                    Using dacte As New Controllers.DACTeCreatorBySa(_Doc.DocEntry, _Doc.DocObjectCodeEx, _Doc.BPL_IDAssignedToInvoice, "57", vCte, _Config)
                        dacte.Generate(True)
                    End Using
                    ' Clears the progress message, but only on success; errors show their own
                    ' message instead.
                    SBOApplication.StatusBar.SetText("", 20)
                Catch ex As Exception
                    SBOApplication.SetStatusBarMessage(ex.Message, 20, True)
                    SBOApplication.MessageBox(ex.Message)
                End Try
            End If
        End Sub

        Private Sub btnXml_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnXml.et_CLICK
            If btnXml.Enabled AndAlso pVal.ActionSuccess Then
                Try
                    btnXml.Enabled = False
                    ' An event row must be selected before any XML is produced.
                    If _GridEventos.Rows.SelectedRows.Count = 0 Then
                        Throw New Exception("Selecionar uma linha.")
                    End If
                    SBOApplication.SetStatusBarMessage("Gerando XML. Aguarde...", 20, False)
                    ' The first selected row in row order is mapped to its DataTable row index.
                    Dim Row As Integer = _GridEventos.GetDataTableRowIndex(_GridEventos.Rows.SelectedRows.Item(0, SAPbouiCOM.BoOrderType.ot_RowOrder))
                    ' Reads the hidden key of the selected event.
                    Dim code As String = _DtEventos.GetValue("Code", Row).ToString.Trim
                    Dim tipo As String
                    ' Button 1 picks the returned XML ("R") and button 2 the sent XML ("E").
                    ' "Cancelar" leaves tipo unset, so nothing is saved.
                    Dim ret As Integer = SBOApplication.MessageBox("Visualizar XML de?", 1, "Retorno", "Envio", "Cancelar")
                    If ret = 1 Then
                        tipo = "R"
                    ElseIf ret = 2 Then
                        tipo = "E"
                    End If
                    Dim vCte As String = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim())

                    If Not String.IsNullOrEmpty(tipo) Then
                        If vCte = 2 Then

                            ' Writes the chosen XML for that event code under _Config.DirDacte.
                            enviadorCTev400.SaveXml(code, _Config.DirDacte, tipo, SBOCompany, True, Nothing)
                        Else
                            enviadorCTev400.SaveXml(code, _Config.DirDacte, tipo, SBOCompany, True, Nothing)
                        End If

                    End If
                    SBOApplication.StatusBar.SetText("", 20)
                Catch ex As Exception
                    SBOApplication.SetStatusBarMessage(ex.Message, 20, True)
                    SBOApplication.MessageBox(ex.Message)
                Finally
                    btnXml.Enabled = True
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Like the send button, it is disabled while it runs and re-enabled in Finally. It
        ''' requires a selected event row before asking for confirmation.
        ''' </summary>
        Private Sub btnEnvPN_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEnvPN.et_CLICK
            If Not btnEnvPN.Enabled Then
                Exit Sub
            End If
            If pVal.ActionSuccess Then
                Try
                    btnEnvPN.Enabled = False
                    If _GridEventos.Rows.SelectedRows.Count = 0 Then
                        Throw New Exception("Selecionar uma linha.")
                    End If
                    If SBOApplication.MessageBox("Confirma o envio?", 1, "Sim", "Não") = 1 Then
                        SBOApplication.SetStatusBarMessage("Gerando e-mail. Aguarde...", 20, False)
                        EnviarCteEmail()
                        SBOApplication.StatusBar.SetText("Envio realizado com sucesso.", 20, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    End If
                Catch ex As Exception
                    Dim Msg As String = ex.Message
                    ' The inner exception's full text goes only to the message box; the status bar
                    ' shows just the outer message.
                    If Not ex.InnerException Is Nothing Then Msg = Msg & " - " & ex.InnerException.ToString
                    SBOApplication.SetStatusBarMessage(ex.Message, 20, True)
                    SBOApplication.MessageBox(Msg)
                Finally
                    btnEnvPN.Enabled = True
                End Try
            End If
        End Sub

    End Class
End Namespace
