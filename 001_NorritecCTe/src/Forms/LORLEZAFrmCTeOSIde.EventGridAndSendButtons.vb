' Builds the values of a service transport document (CT-e OS) from the SAP Business One document
' held in _Doc, and wires the form's events grid and action buttons. The value helpers walk the
' document's lines, per-line expenses and header expenses through their SetCurrentLine cursors, so
' each call leaves those cursors on the last row visited. The events grid is filled by a stored
' query keyed by DocEntry and object code and is placed under a label; the send button reloads it
' after EnviarCte so the SEFAZ reply appears. Each action handler reads the layout version from
' U_verCte, using "1" when blank, and reports failures in the status bar and a message box.
Imports System.Xml.Serialization
Imports System.Xml
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.SEFAZInterfaces
Imports Norritec.CTe.Models

Namespace Forms
Partial Public Class LORLEZAFrmCTeOSIde
    Inherits B1.Forms.Adapters.FormAdapter

    ''' <summary>
    ''' Holds one entry of the service value breakdown: a description and its amount.
    ''' </summary>
    Private Class ComponenteServico
        Public Descricao As String
        Public Valor As Double
    End Class

#Region "GridEventos"
#End Region

    ''' <summary>
    ''' Lists item lines first, then each line's expenses, then header expenses, then one tax entry.
    ''' Example: a line of 500 with TaxTotal 30 and a line expense of 20, plus a header expense of
    ''' 10, gives 500, 20, 10 and "Outros impostos" 30.
    ''' </summary>
    Private Function GetServiceComponents() As List(Of ComponenteServico)
        Dim l As New List(Of ComponenteServico)
        Dim taxTotal As Double = 0
        For i = 0 To _Doc.Lines().Count - 1
            _Doc.Lines.SetCurrentLine(i)
            ' Tax is added for every line, tax-only ones included, before the TaxOnly check.
            taxTotal += _Doc.Lines().TaxTotal
            If _Doc.Lines().TaxOnly = SAPbobsCOM.BoYesNoEnum.tNO Then
                ' Lines with a zero or negative total give no entry, and the same holds for
                ' expenses below.
                If _Doc.Lines().LineTotal > 0 Then
                    Dim srv As New ComponenteServico
                    srv.Descricao = _Doc.Lines().ItemDescription
                    srv.Valor = _Doc.Lines().LineTotal
                    l.Add(srv)
                End If
            End If

            For j = 0 To _Doc.Lines().Expenses.Count - 1
                _Doc.Lines.Expenses.SetCurrentLine(j)
                If (_Doc.Lines().Expenses().LineTotal > 0) Then
                    Dim srv As New ComponenteServico
                    srv.Descricao = DocumentController.GetExpnsName(_Doc.Lines().Expenses().ExpenseCode)
                    srv.Valor = _Doc.Lines().Expenses().LineTotal
                    l.Add(srv)
                End If
            Next

        Next

        ' Header-level expenses are read after all lines, so they follow the line entries in the
        ' list.
        For i = 0 To _Doc.Expenses().Count - 1
            _Doc.Expenses.SetCurrentLine(i)
            If (_Doc.Expenses().LineTotal > 0) Then
                Dim srv As New ComponenteServico
                srv.Descricao = DocumentController.GetExpnsName(_Doc.Expenses().ExpenseCode)
                srv.Valor = _Doc.Expenses().LineTotal
                l.Add(srv)
            End If
        Next

        ' All line taxes appear as one summed entry, and only when the sum is positive.
        If (taxTotal > 0) Then
            Dim srv As New ComponenteServico
            srv.Descricao = "Outros impostos"
            srv.Valor = taxTotal
            l.Add(srv)
        End If

        Return l
    End Function

    ''' <summary>
    ''' Returns the first column of the first row from the stored query for this document.
    ''' </summary>
    Private Function GetvTPrest() As Double
        Dim query As String

        query = String.Format(
                QueryController.GetQuery("LORLEZAFrmCTe.GetvTPrest.R"),
                _Doc.DocEntry,
                _Doc.DocObjectCodeEx
                )

        Dim rs As SAPbobsCOM.Recordset = CType(SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
        rs.DoQuery(query)

        If Not rs.EoF Then

            Return rs.Fields().Item(0).Value


        End If
        ' Nothing converts to 0 for a Double, so an empty result gives 0.
        Return Nothing
    End Function

    ''' <summary>
    ''' Example: DocTotal 800 and DownPayment 200 give 1000.
    ''' </summary>
    Private Function GetVlrTotal() As Double
        Return _Doc.DocTotal + _Doc.DownPayment
    End Function

    ''' <summary>
    ''' Sums per-line tax estimates from GetIBPTValue, using the document's CountryB, each item code
    ''' and line total, and the issuer's state; tax-only lines are skipped.
    ''' </summary>
    Private Function GetvTotTrib() As Double
        Dim vTotTrib As Double = 0

        For i = 0 To _Doc.Lines().Count - 1
            _Doc.Lines.SetCurrentLine(i)
            If _Doc.Lines().TaxOnly = SAPbobsCOM.BoYesNoEnum.tNO Then
                vTotTrib += DocumentController.GetIBPTValue(_Doc.TaxExtension().CountryB, _Doc.Lines().ItemCode, _Doc.Lines().LineTotal, _Config.Issuer.StateSAP)
            End If
        Next
        Return vTotTrib
    End Function

#Region "GridEventos"
    ''' <summary>
    ''' The data table is filled before the grid is built, so the grid binds to a table whose
    ''' columns already exist.
    ''' </summary>
    Public Sub LoadGridEventos()
        SetDataSourceGridEventos()
        CreateGridEventos()
    End Sub

    Private Sub SetDataSourceGridEventos()
        ' The data table is added to the form only once; later calls reuse it.
        If _DtEventos Is Nothing Then
            _DtEventos = SBOForm.DataSources.DataTables.Add("_DtEventos")
        End If

        ' Cleared first so a document with no identification row shows an empty grid rather than
        ' stale events.
        _DtEventos.Clear()

        ' With no identification row in _DsIde the query is not run.
        If _DsIde.Size = 0 Then
            Exit Sub
        End If

        Dim sql As String = String.Format(
                QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridEventos.R"),
                _Doc.DocEntry,
                _Doc.DocObjectCodeEx
                )


        _DtEventos.ExecuteQuery(sql)
    End Sub

    Private Sub CreateGridEventos()
        ' The grid item is created only on the first call; later calls only reapply the column
        ' settings below.
        If _ItemGridEventos Is Nothing Then
            Dim lblBase = CType(Me.lblOSZ.SBOItem, SAPbouiCOM.Item)

            _ItemGridEventos = SBOForm.Items.Add("_GridEvent", SAPbouiCOM.BoFormItemTypes.it_GRID)
            With _ItemGridEventos
                .Visible = True
                ' Placed 20 units under the lblOSZ label, on the same panes, so it shows and hides
                ' with that label's tab.
                .Top = lblBase.Top + 20
                .Left = lblBase.Left
                .Height = 120
                .Width = Width - 180
                .FromPane = lblBase.FromPane
                .ToPane = lblBase.ToPane
            End With
            _GridEventos = CType(_ItemGridEventos.Specific, SAPbouiCOM.Grid)
            _GridEventos.DataTable = _DtEventos
        End If

        ' Code is hidden but still read from the data table by the XML button to identify the
        ' selected event.
        _GridEventos.Columns.Item("Code").Visible = False

        For i = 0 To _GridEventos.Columns.Count - 1
            _GridEventos.Columns.Item(i).Editable = False
        Next

        _GridEventos.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto

        _GridEventos.AutoResizeColumns()
    End Sub
#End Region

    ''' <summary>
    ''' Sends the CT-e OS to SEFAZ after checking its last status and asking the user to confirm.
    ''' </summary>
    Private Sub btnEnv_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEnv.et_CLICK


        ' Acts only on the completed click, not on the earlier phase of the same event.
        If pVal.ActionSuccess = False Then
            Exit Sub
        End If

        If Not btnEnv.Enabled Then
            Exit Sub
        End If

        Try
            ' Disabled during the send so a second click is ignored by the Enabled check above;
            ' Finally re-enables it even when the user declines the prompt.
            btnEnv.Enabled = False
            Dim versaoCte As String

            versaoCte = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim())

            Dim lastStatusCTe = LastStatusController.GetLastStatusOS(_Doc.DocEntry, CType(_Doc.DocObjectCodeEx, Integer), SBOCompany, versaoCte)


            ' Any of these six last-status codes stops the send with an error message.
            If lastStatusCTe = 100 Or lastStatusCTe = 101 Or
                lastStatusCTe = 102 Or lastStatusCTe = 134 Or
                lastStatusCTe = 135 Or lastStatusCTe = 136 Then

                Throw New Exception("Status não permite atualização do CT-e OS.")
            End If

            ' Only the first button, "Sim", goes on; any other answer leaves without sending.
            If SBOApplication.MessageBox("Confirma o envio para SEFAZ para solicitação de autorização de uso do CT-e OS?.", 2, "Sim", "Não") <> 1 Then
                Exit Sub
            End If

            SBOApplication.SetStatusBarMessage("Enviando CT-e OS para SEFAZ. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, False)
            EnviarCte()

            ' Reloaded so the events grid shows the reply just stored by the send.
            LoadGridEventos()

            SBOApplication.SetStatusBarMessage("Envio realizado, veja a resposta na lista de Eventos e Mensagens da SEFAZ.", SAPbouiCOM.BoMessageTime.bmt_Medium, False)
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
            SBOApplication.MessageBox(ex.Message)
        Finally
            btnEnv.Enabled = True
        End Try

    End Sub

    ''' <summary>
    ''' Runs the same status check as sending, then opens the duplicate form for this document.
    ''' </summary>
    Private Sub btnDup_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDup.et_CLICK
        If pVal.ActionSuccess = False Then
            Exit Sub
        End If

        Try

            Dim versaoCte As String

            versaoCte = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim())

            Dim lastStatusCTe = LastStatusController.GetLastStatusOS(_Doc.DocEntry, _Doc.DocObjectCodeEx, SBOCompany, versaoCte)


            If lastStatusCTe = 100 Or lastStatusCTe = 101 Or
                lastStatusCTe = 102 Or lastStatusCTe = 134 Or
                lastStatusCTe = 135 Or lastStatusCTe = 136 Then

                Throw New Exception("Status não permite atualização do CT-e OS.")
            End If

            Dim form As New AGLCTeOSDup
            ' The current form, document keys, configuration and version are passed to the new
            ' form.
            form.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, _Config, versaoCte)

        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
            SBOApplication.MessageBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Generates the DACT-e OS printout for this document and branch with the chosen version.
    ''' </summary>
    Private Sub btnDACTe_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDACTe.et_CLICK

        If Not btnDACTe.Enabled Then
            Exit Sub
        End If

        If pVal.ActionSuccess = False Then
            Exit Sub
        End If

        Try
            SBOApplication.SetStatusBarMessage("Gerando DACT-e OS. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, False)

            Dim versaoCte As String

            versaoCte = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim())


            Dim daCTeMaker As New Norritec.CTe.Controllers.DACTeCreatorBySa(
                    _Doc.DocEntry,
                    _Doc.DocObjectCodeEx,
                    _Doc.BPL_IDAssignedToInvoice,
                    "67",
                     versaoCte,
                    _Config
                )

            ' Using disposes the generator once Generate returns or throws.
            Using daCTeMaker
                daCTeMaker.Generate(True)
            End Using

            ' Clears the progress message on success; on failure the error text replaces it.
            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium)
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
            SBOApplication.MessageBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Saves the sent or returned XML of the event row selected in the grid.
    ''' </summary>
    Private Sub btnXml_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnXml.et_CLICK
        If Not btnXml.Enabled Then
            Exit Sub
        End If

        If pVal.ActionSuccess = False Then
            Exit Sub
        End If

        Try
            btnXml.Enabled = False

            If _GridEventos.Rows.SelectedRows.Count = 0 Then
                Throw New Exception("Selecionar uma linha.")
            End If

            SBOApplication.SetStatusBarMessage("Gerando XML. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, False)
            ' The selected visual row is mapped to its data table row, as the two can differ once
            ' the grid is sorted.
            Dim row As Integer = _GridEventos.GetDataTableRowIndex(_GridEventos.Rows.SelectedRows.Item(0, SAPbouiCOM.BoOrderType.ot_RowOrder))

            Dim id = _DtEventos.GetValue("Code", row).ToString.Trim
            Dim ret As String


            ' Button 1 picks the return XML ("R") and button 2 the sent XML ("E"); Cancelar leaves
            ' ret unset, so nothing is saved.
            Select Case SBOApplication.MessageBox("Visualizar XML de?", 1, "Retorno", "Envio", "Cancelar")
                Case 1
                    ret = "R"
                Case 2
                    ret = "E"
            End Select

            Dim versaoCte As String

            versaoCte = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim())


            If Not String.IsNullOrEmpty(ret) Then
                ' Version "2" uses the v400 sender; any other version uses the v300 sender.
                If versaoCte = 2 Then
                    enviadorCTeOSv400.SaveXml(id, _Config.DirDacte, ret, SBOCompany, True, Nothing)
                Else
                    enviadorCTeOSv300.SaveXml(id, _Config.DirDacte, ret, SBOCompany, True, Nothing)
                End If
            End If

            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium)

        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
            SBOApplication.MessageBox(ex.Message)
        Finally
            btnXml.Enabled = True
        End Try
    End Sub

    ''' <summary>
    ''' Sends the CT-e OS by e-mail once a grid row is selected and the user confirms.
    ''' </summary>
    Private Sub btnEnvPN_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEnvPN.et_CLICK
        If Not btnEnvPN.Enabled Then
            Exit Sub
        End If

        If pVal.ActionSuccess = False Then
            Exit Sub
        End If


        Try
            btnEnvPN.Enabled = False
            If _GridEventos.Rows.SelectedRows.Count = 0 Then
                Throw New Exception("Selecionar uma linha.")
            End If

            ' Leaving here still runs Finally, so the button is enabled again.
            If SBOApplication.MessageBox("Confirma o envio?", 1, "Sim", "Não") <> 1 Then
                Exit Sub
            End If

            SBOApplication.SetStatusBarMessage("Gerando e-mail. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, False)
            Me.EnviarCteEmail()
            SBOApplication.StatusBar.SetText("Envio realizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
        Catch ex As Exception
            ' The message box adds the inner exception's full text, while the status bar shows
            ' only the outer message.
            Dim msg As String = ex.Message
            If Not ex.InnerException Is Nothing Then
                msg += " - " & ex.InnerException.ToString
            End If
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
            SBOApplication.MessageBox(msg)
        Finally
            btnEnvPN.Enabled = True
        End Try
    End Sub

End Class
End Namespace
