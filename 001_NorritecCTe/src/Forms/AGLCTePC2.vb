' Lists the CT-e documents of one branch that are in a chosen status and runs a batch action on
' the rows the user selects. Show loads the branch configuration, and InitializeFRM picks the
' title, the query and the button set for CTeStatus, then fills the grid. A button click copies
' the selected rows into the shared SubMain._LiveDataCte.RowsCte list and processes them on a
' thread-pool thread. ExecuteAction chooses the work for each row, such as sending, checking
' status, mailing or making a PDF. SubMain._LiveDataCte holds the busy flag, the errors and the
' rows, and is shared with the worker and the log handler. BPLId, CTeStatus and NfmCode must be
' set before Show, because Show and InitializeFRM read them.
Imports System.Threading
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Models
Imports Norritec.CTe.SEFAZInterfaces
Imports B1.Forms
Imports Norritec.CTe.MyForms

Namespace Forms
Public Class AGLCTePC2
    Inherits B1.Forms.Adapters.FormAdapter
#Region "VAR DE CONTROLE GERENCIAL"
    ''' <summary>
    ''' Branch id. It is used for the configuration lookup, the window title and the DACTe creator.
    ''' </summary>
    Private _BPLId As Integer
    Private _BPLName As String
    ''' <summary>
    ''' Drives both InitializeFRM (title, query, buttons) and ExecuteAction (the batch action).
    ''' Nothing in this class changes it after Show.
    ''' </summary>
    Private _CTeStatus As enCTeStatus
    ''' <summary>
    ''' When this is CreatePdf it overrides CTeStatus in ExecuteAction. It is reset to 0 after every
    ''' lot and on a synchronous lot failure, so the next btnExec click falls back to the status
    ''' action.
    ''' </summary>
    Private _CTeStatusInternal As enCTeStatusInternal
    Private _NfmCode As String
    ''' <summary>
    ''' Kept so its statistics can be refreshed once a lot ends.
    ''' </summary>
    Private _Parent As AGLCTePC
    ''' <summary>
    ''' Passed to every query builder and sender. DisposeFRM does not release it.
    ''' </summary>
    Private _Config As ConfigCTeModel
#End Region
#Region "VAR Funcionamento"
    ''' <summary>
    ''' The grid item, grid and DataTable are created only on the first InitializeFRM call.
    ''' Refreshes after a lot reuse these references.
    ''' </summary>
    Private _ItemGrid As SAPbouiCOM.Item
    Private _Grid As SAPbouiCOM.Grid
    Private _DataTable As SAPbouiCOM.DataTable
#End Region
#Region "VARS DE CONTROLE DE EVENTOS"
    ''' <summary>
    ''' WithEvents lets _Application_ItemEvent receive application events. DisposeFRM sets it to
    ''' Nothing.
    ''' </summary>
    Private WithEvents _Application As SAPbouiCOM.Application
#End Region
#Region "HANDLERS DE EVENTOS"
    ''' <summary>
    ''' Subscribed to NewException by SetHandler. It rewrites txtLog with the current errors and no
    ''' extra message. DisposeFRM sets it to Nothing, and the worker reads that as a sign that the
    ''' form is closed.
    ''' </summary>
    Private handlerLogs As LiveDataCte.NewExceptionEventHandler = Sub() Me.SetLog()
#End Region

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property BPLId() As Integer
        Get
            Return Me._BPLId
        End Get
        Set(ByVal value As Integer)
            Me._BPLId = value
        End Set
    End Property
    Public Property BPLName() As String
        Get
            Return Me._BPLName
        End Get
        Set(ByVal value As String)
            Me._BPLName = value
        End Set
    End Property
    Public Property CTeStatus() As enCTeStatus
        Get
            Return Me._CTeStatus
        End Get
        Set(ByVal value As enCTeStatus)
            Me._CTeStatus = value
        End Set
    End Property

    Public Property NfmCode() As String
        Get
            Return _NfmCode
        End Get
        Set(value As String)
            _NfmCode = value
        End Set
    End Property
#Region "FUNÇÕES DE INICIALIZAÇÃO DO FORMULÁRIO"
    ''' <summary>
    ''' Step order matters: config must be loaded before NfmCode is applied, and both before
    ''' InitializeFRM builds the query. Any failure, including an unhandled CTeStatus, is shown on
    ''' the status bar instead of being raised.
    ''' </summary>
    Public Sub Show(ByRef Parent As AGLCTePC)
        Try
            'chamando a função show da classe base
            MyBase.Show()

            'Setando os objetos de trabalho
            Me._Application = MyBase.SBOApplication

            ' Freezing stops repainting while items are added. Finally always unfreezes, even when
            ' InitializeFRM throws.
            MyBase.SBOForm.Freeze(True)

            'definindo handlers dos eventos
            Me.SetHandler()

            'definindo parents para encerramento
            Me._Parent = Parent

            'obtendo configurações 
            Me._Config = Controllers.ConfigCTeController.GetConfigCTe(Me.BPLId)
            ' Must run after GetConfigCTe, since that call replaces _Config; the form's NfmCode
            ' then overrides the loaded value.
            Me._Config.NfmCode = Me._NfmCode

            'chamando inicialização do formulário
            Me.InitializeFRM()
        Catch ex As Exception
            'tratando erros
            MyBase.SBOApplication.StatusBar.SetText(
                ex.Message,
                SAPbouiCOM.BoMessageTime.bmt_Medium,
                SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            MyBase.SBOForm.Freeze(False)
        End Try
    End Sub
    ''' <summary>
    ''' InShow True is the first build: title, DataTable and grid. The worker calls this with False
    ''' to rerun the query into the existing objects. Button captions and visibility are reapplied
    ''' on every call.
    ''' </summary>
    Private Sub InitializeFRM(Optional InShow As Boolean = True)
        'definindo título
        Dim strTitle As String = String.Format("Filial {0}", Me.BPLId)
        ' Example: BPLId 3 with PendingSefaz gives "Filial 3 - RETORNOS DA SEFAZ PENDENTES".
        ' Unlisted statuses keep only "Filial 3", but the next Select then throws.
        Select Case Me.CTeStatus
            Case enCTeStatus.WaitingSendingSefaz
                strTitle += " - CT-e's AGUARDANDO ENVIO PARA A SEFAZ"
            Case enCTeStatus.PendingSefaz
                strTitle += " - RETORNOS DA SEFAZ PENDENTES"
            Case enCTeStatus.ContingencyWithPrintedDACTe
                strTitle += " - CT-e's EM CONTIGÊNCIA COM DACT-E IMPRESSO"
            Case enCTeStatus.ContingencyWithoutPrintedDACT
                strTitle += " - CT-e's EM CONTIGÊNCIA SEM DACT-E IMPRESSO"
            Case enCTeStatus.AuthorizedWithoutPrintedDACTe
                strTitle += " - CT-e's AUTORIZADOS SEM DACT-E IMPRESSO"
            Case enCTeStatus.AuthorizedEventsNotSentToBP
                strTitle += " - EVENTOS DE CT-e's AUTORIZADOS NÃO ENVIADOS PARA OS PNs"
            Case enCTeStatus.CanceledQtyNotSentSefaz
                strTitle += " - CT-e's CANCELADOS NO SAP QUE DEVEM SER CANCELADOS OU INUTILIZADOS NA SEFAZ"
            Case enCTeStatus.RejectedOrDenied
                strTitle += " - CT-e's REJEITADOS OU DENEGADOS"
            Case enCTeStatus.ExternalWithoutAccessKey
                strTitle += " - CT-e's EMITIDOS POR TERCEIROS SEM CHAVE DE ACESSO PARA OS SPEDs"
        End Select
        'definindo Query
        Dim strQuery As String = ""

        ' Each status gets its own query from _Config, always with False as the second argument.
        ' btnExec is hidden for AuthorizedWithoutPrintedDACTe, CanceledQtyNotSentSefaz and
        ' ExternalWithoutAccessKey, exactly the statuses ExecuteAction has no case for. btnExpPDF
        ' stays visible only for the two contingency statuses and AuthorizedWithoutPrintedDACTe.
        Select Case Me.CTeStatus
            Case enCTeStatus.WaitingSendingSefaz
                'Alterando texto do botão
                strQuery = DocumentController.GetQueryCTesWaitingSendingSefaz(Me._Config, False)

                Me.btnExec.SBOButton.Caption = "Enviar CT-e's selecionados para a SEFAZ"

                Me.btnExpPDF.SBOItem.Visible = False

            Case enCTeStatus.PendingSefaz
                strQuery = DocumentController.GetQueryCTesPendingSefaz(Me._Config, False)

                'Alterando texto do botão
                Me.btnExec.SBOButton.Caption = "Consultar Status CT-e's selecionados na SEFAZ"

                Me.btnExpPDF.SBOItem.Visible = False
            Case enCTeStatus.ContingencyWithPrintedDACTe
                strQuery = DocumentController.GetQueryCTesInContingencyWithPrintedDACTe(Me._Config, False)

                'Alterando texto do botão
                Me.btnExec.SBOButton.Caption = "Enviar CT-e's selecionados para a SEFAZ"
            Case enCTeStatus.ContingencyWithoutPrintedDACT
                strQuery = DocumentController.GetQueryCTesInContingencyWithoutPrintedDACTe(Me._Config, False)

                'Alterando texto do botão
                Me.btnExec.SBOButton.Caption = "Enviar CT-e's selecionados para a SEFAZ"
            Case enCTeStatus.AuthorizedWithoutPrintedDACTe
                strQuery = DocumentController.GetQueryAuthorizedCTEsWithoutPrintedDACTe(Me._Config, False)

                Me.btnExec.SBOItem.Visible = False
            Case enCTeStatus.AuthorizedEventsNotSentToBP
                strQuery = DocumentController.GetQueryCTeAuthorizedEventsNotSentToBP(Me._Config, False)

                'Alterando texto do botão
                Me.btnExec.SBOButton.Caption = "Enviar eventos selecionados para os PNs"

                Me.btnExpPDF.Visible = False
            Case enCTeStatus.CanceledQtyNotSentSefaz
                strQuery = DocumentController.GetCTesCanceledQtyNotSentSefaz(Me._Config, False)

                Me.btnExec.Visible = False
                Me.btnExpPDF.Visible = False
            Case enCTeStatus.RejectedOrDenied
                strQuery = DocumentController.GetQueryCTesRejectedOrDenied(Me._Config, False)

                'Alterando texto do botão
                Me.btnExec.SBOButton.Caption = "Reenviar CT-e's selecionados para a SEFAZ"

                Me.btnExpPDF.Visible = False
            Case enCTeStatus.ExternalWithoutAccessKey
                strQuery = DocumentController.GetQueryCTeExternalWithoutAccessKey(Me._Config, False)

                Me.btnExec.Visible = False
                Me.btnExpPDF.Visible = False

            ' From Show this is caught and shown on the status bar. From the worker's refresh it
            ' is swallowed by the empty Catch.
            Case Else
                Throw New Exception("Item não desenvolvido.")
        End Select

        ' The DataTable "MyDtAvisos" and the item "GridAvisos" are added only here. Later
        ' refreshes must pass False and reuse the stored references.
        If InShow Then
            'atribuindo título
            Me.lblTitulo.SBOStaticText.Caption = strTitle

            'criando objetos
            Me._DataTable = Me.SBOForm.DataSources.DataTables.Add("MyDtAvisos")

            'Criando Grid
            Me._ItemGrid = Me.SBOForm.Items.Add("GridAvisos", SAPbouiCOM.BoFormItemTypes.it_GRID)
            Me._ItemGrid.Visible = True
            Me._ItemGrid.Left = 5
            Me._ItemGrid.Top = 30
            ' The grid tracks the form size at build time. A form of 800 by 600 gives a 770 by 420
            ' grid at left 5, top 30. Resizing later only re-fits the columns.
            Me._ItemGrid.Width = Me.Width - 30
            Me._ItemGrid.Height = Me.Height - 180
            Me._Grid = Me._ItemGrid.Specific
        End If
        'Populando DataTable
        Me._DataTable.Clear()
        Me._DataTable.ExecuteQuery(strQuery)

        'Populando Grid
        Me._Grid.DataTable = Me._DataTable
        Me._Grid.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto
        ' Every status query must return these columns by name. They are hidden rather than left
        ' out because PopulateSelectedRows and btnOpenDoc read them from the DataTable.
        Me._Grid.Columns.Item("ObjType").Visible = False
        Me._Grid.Columns.Item("isIns").Visible = False
        Me._Grid.Columns.Item("Code").Visible = False
        Me._Grid.Columns.Item("BPLId").Visible = False
        Me._Grid.Columns.Item("U_verCte").Visible = False

        Me._Grid.AutoResizeColumns()

        ' Every column is made read-only, so the grid only serves to select rows.
        For i As Integer = 0 To Me._Grid.Columns.Count - 1
            Me._Grid.Columns.Item(i).Editable = False
        Next
    End Sub
#End Region

#Region "VARIS"
    ''' <summary>
    ''' Runs once per Show. DisposeFRM removes the same delegate when the form unloads.
    ''' </summary>
    Private Sub SetHandler()
        AddHandler SubMain._LiveDataCte.NewException, handlerLogs
    End Sub

    ''' <summary>
    ''' Only synchronous failures reach the Catch: a row without Numerador, or no selection. Errors
    ''' raised on the worker thread are recorded per row instead.
    ''' </summary>
    Private Sub StartActions()
        Try
            Me.PopulateSelectedRows()

            Me.ExecuteActionLot()
        Catch exErr As Exception
            Me.SBOApplication.StatusBar.SetText(exErr.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' Builds one ControlPanelRow per selected grid row. If a row has Numerador 0, the exception
    ''' stops the loop and StartActions never calls ExecuteActionLot. Rows already added stay in
    ''' RowsCte until the next call clears it.
    ''' </summary>
    Private Sub PopulateSelectedRows()
        Dim objSelRows As SAPbouiCOM.SelectedRows = Me._Grid.Rows.SelectedRows
        Dim intSelIndex As Integer

        ' The errors and rows of the previous lot are cleared first, so with no row selected there
        ' is nothing to run.
        SubMain._LiveDataCte.CleanErrors()
        SubMain._LiveDataCte.RowsCte.Clear()
        If objSelRows.Count > 0 Then
            For index As Integer = 0 To objSelRows.Count - 1
                ' ot_RowOrder returns selections from top to bottom, so the lot runs in grid
                ' order, not click order.
                intSelIndex = objSelRows.Item(index, SAPbouiCOM.BoOrderType.ot_RowOrder)
                Dim intNumerator As Integer = Me._DataTable.GetValue("Numerador", intSelIndex)

                If intNumerator = 0 Then Throw New Exception("Documento não encontrado.")

                Dim strAccessKeyCte As String = Me._DataTable.GetValue("Chave de acesso", intSelIndex)
                Dim intDocNumber As Integer = Me._DataTable.GetValue("Nº doc", intSelIndex)
                Dim intOBjType As Integer = Me._DataTable.GetValue("ObjType", intSelIndex)
                Dim strTpDoc As String = Me._DataTable.GetValue("Tipo doc", intSelIndex)
                Dim strDocEntry As String = Me._DataTable.GetValue("Code", intSelIndex)
                Dim strModelCTE As String = Me._DataTable.GetValue("Modelo", intSelIndex)
                Dim strVerCte As String = Me._DataTable.GetValue("U_verCte", intSelIndex)

                ' An empty version becomes "1". ExecuteAction and DefaultSendCte treat any version
                ' other than 2 as the v300 senders.
                If String.IsNullOrEmpty(strVerCte) Then
                    strVerCte = "1"
                End If

                Dim crlRowGrid As New ControlPanelRow(strDocEntry, intNumerator, intDocNumber, intOBjType, strAccessKeyCte, strTpDoc, strModelCTE, strVerCte)

                SubMain._LiveDataCte.RowsCte.Add(crlRowGrid)
            Next
        End If
    End Sub
    ''' <summary>
    ''' The lot runs on a thread-pool thread so the click handler returns at once. The busy flag is
    ''' set inside the worker, and Finally clears it and refreshes the form even when rows fail.
    ''' </summary>
    Private Sub ExecuteActionLot()
        Try
            If SubMain._LiveDataCte.RowsCte.Count > 0 Then
                ThreadPool.QueueUserWorkItem(Sub(o)
                                                 Try
                                                     SubMain._LiveDataCte.ModifyStatusToBusy()
                                                     Me.ExecuteActionLotRow()
                                                 Finally
                                                     SubMain._LiveDataCte.ModifyStatusToFree()
                                                     ' handlerLogs is Nothing once the form has been
                                                     ' closed. The summary is then shown in a new LORLEZAHelp
                                                     ' window, because txtLog no longer exists.
                                                     If Me.handlerLogs Is Nothing Then
                                                         Dim Modal As New LORLEZAHelp
                                                         Modal.Show(Me.GetDocumentsMessage("Processamento dos documentos finalizado."), "", "Processamento de documentos")
                                                     Else
                                                         Me.SetLog("Processamento dos documentos finalizado.")
                                                     End If
                                                     ' Resets the action so a PDF lot doesn't make the
                                                     ' next btnExec click generate PDFs.
                                                     Me._CTeStatusInternal = 0
                                                     Try
                                                         ' Reruns the query without rebuilding the grid, then
                                                         ' updates the parent's counts. After the form has
                                                         ' closed these calls can fail, and the empty Catch
                                                         ' ignores that.
                                                         Me.InitializeFRM(InShow:=False)
                                                         Me._Parent.ShowUpdatedStatistics()
                                                     Catch : End Try
                                                 End Try
                                             End Sub)
            Else
                ' The grid takes several rows with Ctrl+Click; btnAllSel adds every row.
                Throw New Exception($"Nenhum documento foi selecionado.{vbCrLf}Use Ctrl+Clique para selecionar uma ou mais linhas.")
            End If
        Catch ex As Exception
            ' Only the empty-selection path reaches here. State is reset, and the exception is
            ' rethrown for StartActions to show.
            Me._CTeStatusInternal = 0
            SubMain._LiveDataCte.ModifyStatusToFree()
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Locks the shared list for the whole lot. Each row's exception is stored on the row and on
    ''' the shared data, so one failing document doesn't stop the rest. cont is the 1-based position
    ''' used in progress texts such as "3 de 10".
    ''' </summary>
    Private Sub ExecuteActionLotRow()
        SyncLock SubMain._LiveDataCte.RowsCte
            Dim cont As Integer = 0

            For Each sr In SubMain._LiveDataCte.RowsCte
                Try
                    Try
                        cont += 1

                        Me.ExecuteAction(sr, cont)
                    Catch ex As Exception
                        sr.AddException(ex)
                        SubMain._LiveDataCte.AddException()
                    End Try
                Finally
                    ' Runs after every row, whether it succeeded or failed, to let pending UI
                    ' messages be processed between documents.
                    Application.DoEvents()
                End Try
            Next
        End SyncLock
    End Sub
    ''' <summary>
    ''' Joins the shared errors one per line. With errors "A" and "B" and msg "Fim", the result is
    ''' "A", "B", then " " and a new line before "Fim". With no errors, only the leading space and
    ''' new line come before msg.
    ''' </summary>
    Private Function GetDocumentsMessage(Optional msg As String = "") As String
        If String.IsNullOrEmpty(msg) Then
            Return $"{String.Join(vbNewLine, SubMain._LiveDataCte.GetErrors())}"
        Else
            Return $"{String.Join(vbNewLine, SubMain._LiveDataCte.GetErrors())} {vbNewLine}{msg}"
        End If
    End Function
    ''' <summary>
    ''' Called by handlerLogs with no message, so only errors are shown. After a lot the final text
    ''' is appended below the errors, or shown alone when there are none.
    ''' </summary>
    Private Sub SetLog(Optional msg As String = "")
        Dim strMsg As String = GetDocumentsMessage()
        If String.IsNullOrEmpty(strMsg) Then
            Me.txtLog.SBOEditText.Value = msg
        Else
            Me.txtLog.SBOEditText.Value = $"{strMsg} {vbNewLine}{msg}"
        End If
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' For a PDF lot the text names the folder built from DirDacte plus "\DANFe". Other lots get
    ''' only the closing sentence.
    ''' </summary>
    Private Function FinalMessage() As String
        If Me._CTeStatusInternal = enCTeStatusInternal.CreatePdf Then
            Return $"Arquivos gerados com sucesso no diretório {Me._Config.DirDacte}\DANFe{vbNewLine}{vbNewLine}Processamento dos documentos finalizado."
        Else
            Return "Processamento dos documentos finalizado."
        End If
    End Function
    ''' <summary>
    ''' The internal PDF action takes precedence over the list's status. Otherwise the status picks
    ''' the action, and for each status a VerCte of 2 selects the v400 classes, any other value the
    ''' v300 ones.
    ''' </summary>
    Private Sub ExecuteAction(sr As ControlPanelRow, cont As Integer)
        Select Case Me._CTeStatusInternal
            Case enCTeStatusInternal.CreatePdf
                Me.CreatePdf(sr, cont)
            Case Else
                Select Case Me.CTeStatus
                    Case enCTeStatus.WaitingSendingSefaz
                        'Envio de CT-e
                        Me.DefaultSendCte(sr, cont)
                    Case enCTeStatus.PendingSefaz
                        ' Progress text example: row 2 of 5 shows "... 2 de 5".
                        Me.SBOApplication.SetStatusBarMessage($"Consultando status dos CT-e's na SEFAZ... {cont} de {SubMain._LiveDataCte.RowsCte.Count}", SAPbouiCOM.BoMessageTime.bmt_Medium, False)

                        If sr.VerCte = 2 Then
                            enviadorCTev400.CheckCteRetRecepcao(sr.DocEntry, sr.ObjType, sr.CTeAccessKey, Me._Config, Me.SBOCompany, False)
                        Else
                            enviadorCTev300.CheckCteRetRecepcao(sr.DocEntry, sr.ObjType, sr.CTeAccessKey, Me._Config, Me.SBOCompany, False)
                        End If
                    Case enCTeStatus.ContingencyWithPrintedDACTe
                        'Envio de CT-e
                        Me.DefaultSendCte(sr, cont)
                    Case enCTeStatus.ContingencyWithoutPrintedDACT
                        'Envio de CT-e
                        Me.DefaultSendCte(sr, cont)
                    Case enCTeStatus.AuthorizedEventsNotSentToBP
                        Me.SBOApplication.SetStatusBarMessage($"Enviando CT-e's para os PNs... {cont} de {SubMain._LiveDataCte.RowsCte.Count} ", SAPbouiCOM.BoMessageTime.bmt_Medium, False)

                        If sr.VerCte = 2 Then
                            enviadorCTev400.envCTeEmail(sr.Code, Me._Config)
                        Else
                            enviadorCTev300.envCTeEmail(sr.Code, Me._Config)
                        End If
                    Case enCTeStatus.RejectedOrDenied
                        'Envio de CT-e
                        Me.DefaultSendCte(sr, cont)
                    Case Else
                        Throw New Exception("Ação de lote não disponível.")
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Using disposes the creator even when Generate throws. The exception then reaches
    ''' ExecuteActionLotRow and is recorded on the row.
    ''' </summary>
    Private Sub CreatePdf(ByRef sr As ControlPanelRow, ByRef cont As Integer)
        Me.SBOApplication.SetStatusBarMessage($"Gerando PDF. Por favor, aguarde... { cont } de { SubMain._LiveDataCte.RowsCte.Count }", SAPbouiCOM.BoMessageTime.bmt_Medium, False)

        Using dact As New DACTeCreatorBySa(sr.DocEntry, sr.ObjType, Me.BPLId, sr.ModelDoc, sr.VerCte, Me._Config)
            dact.Generate(False)
        End Using
    End Sub

    ''' <summary>
    ''' Loads the document by ObjType and DocEntry. Model "57" uses the CT-e senders and any other
    ''' model the CT-eOS senders. Version 2 sends with True and any other version with False. Only
    ''' the model 57, non-version-2 path checks the SEFAZ return right after sending. The sender's
    ''' access key is copied back to the row in every path.
    ''' </summary>
    Private Sub DefaultSendCte(ByRef sr As ControlPanelRow, ByRef cont As Integer)
        Me.SBOApplication.SetStatusBarMessage($"Enviando CT-e's para a SEFAZ... {cont} de {SubMain._LiveDataCte.RowsCte.Count}", SAPbouiCOM.BoMessageTime.bmt_Medium, False)

        Dim objCte As SAPbobsCOM.Documents = Controllers.DocumentController.GetDocument(sr.ObjType)

        ' GetByKey returns False when DocEntry doesn't exist. The exception is recorded for this
        ' row only.
        If objCte.GetByKey(sr.DocEntry) Then
            If sr.ModelDoc = "57" Then
                If sr.VerCte = 2 Then
                    Dim enviador4 As New enviadorCTev400(objCte, sr.VerCte, Me._Config)
                    enviador4.enviCTeSefaz(True)
                    sr.CTeAccessKey = enviador4.AccesKeyCTe
                Else
                    Dim enviador As New enviadorCTev300(objCte, sr.VerCte, Me._Config)
                    enviador.enviCTeSefaz(False)
                    sr.CTeAccessKey = enviador.AccesKeyCTe
                    enviadorCTev300.CheckCteRetRecepcao(sr.DocEntry, sr.ObjType, sr.CTeAccessKey, Me._Config, Me.SBOCompany, False)
                End If
            Else
                If sr.VerCte = 2 Then
                    Dim enviador2 As New enviadorCTeOSv400(objCte, sr.VerCte, Me._Config)
                    enviador2.enviCTeSefaz(True)
                    sr.CTeAccessKey = enviador2.AccesKeyCTe
                Else
                    Dim enviador2 As New enviadorCTeOSv300(objCte, sr.VerCte, Me._Config)
                    enviador2.enviCTeSefaz(False)
                    sr.CTeAccessKey = enviador2.AccesKeyCTe
                End If
            End If
        Else

            Throw New Exception("Documento não encontrado.")

        End If
    End Sub
#End Region

#Region "EVENTOS"
    ''' <summary>
    ''' Acts only on this form's events. Before unload, the event handler is detached so the worker
    ''' thread switches to the LORLEZAHelp summary.
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = MyBase.SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                'antes das ações
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    'ao Fechar formulario 
                    Me.DisposeFRM()
                End If
            End If
        End If
    End Sub

#Region "EVENTOS DE TRABALHO DO FORMULÁRIO"
    ''' <summary>
    ''' ActionSuccess limits this to the completed click. The busy check uses the shared
    ''' SubMain._LiveDataCte, so it blocks a new lot from any form using that flag while one is
    ''' running.
    ''' </summary>
    Private Sub btnExec_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnExec.et_CLICK
        If pVal.ActionSuccess Then
            Try
                If SubMain._LiveDataCte.IsBusy() Then Throw New Exception("Processamento de documentos em andamento. Aguarde até finalizar.")

                'Chamando o processamento de lote assincrono
                Me.StartActions()
            Catch exErr As Exception
                'tratativa de erro
                Me.SBOApplication.StatusBar.SetText(exErr.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The button stays disabled while documents open and is re-enabled in Finally. Rows whose
    ''' Numerador is 0 or negative are skipped without a message.
    ''' </summary>
    Private Sub btnOpenDoc_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnOpenDoc.et_CLICK
        If Not pVal.BeforeAction Then
            Try
                Me.btnOpenDoc.SBOItem.Enabled = False

                Dim objSelRows As SAPbouiCOM.SelectedRows = Me._Grid.Rows.SelectedRows

                If objSelRows.Count > 0 Then
                    Dim intSelIndex As Integer
                    Dim intEntry As Integer

                    For index As Integer = 0 To objSelRows.Count - 1
                        intSelIndex = objSelRows.Item(index, SAPbouiCOM.BoOrderType.ot_RowOrder)
                        intEntry = Me._DataTable.GetValue("Numerador", intSelIndex)
                        If intEntry > 0 Then
                            Me.SBOApplication.StatusBar.SetText($"Abrindo documento {index + 1} de {objSelRows.Count}...",
                                                          SAPbouiCOM.BoMessageTime.bmt_Short,
                                                          SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
                            'Seta variaveis para abertura
                            Dim intDocNumber As Integer = Me._DataTable.GetValue("Nº doc", intSelIndex)
                            Dim intObjType As Integer = Me._DataTable.GetValue("ObjType", intSelIndex)
                            Dim strNfeIns As String = Me._DataTable.GetValue("isIns", intSelIndex)

                            'Abre por menu para estabilizar evitando fechamento de forms
                            Dim objMenuItem As SAPbouiCOM.MenuItem = Me.SBOApplication.Menus.Item(Me.GetMenuUID(intObjType, strNfeIns))
                            objMenuItem.Activate()
                            'Popula o numero no Formulario
                            Dim objForm As SAPbouiCOM.Form = Me.SBOApplication.Forms.ActiveForm
                            objForm.Mode = SAPbouiCOM.BoFormMode.fm_FIND_MODE
                            Dim objEditText As SAPbouiCOM.EditText = objForm.Items.Item(7).Specific
                            Dim objItem As SAPbouiCOM.Item = objForm.Items.Item(0)
                            objEditText.Value = intDocNumber
                            objItem.Click(SAPbouiCOM.BoCellClickType.ct_Regular)
                            Try
                                ' Selecting this folder is optional. Forms without "tabNFe" raise
                                ' an error that is ignored.
                                Dim objFolder As SAPbouiCOM.Folder = objForm.Items.Item("tabNFe").Specific
                                objFolder.Select()
                            Catch
                            End Try
                        End If
                    Next
                Else
                    Throw New Exception($"Nenhuma CT-e foi selecionada.{vbCrLf}Use Ctrl+Clique para selecionar uma ou mais linhas.")
                End If
            Catch ex As Exception
                Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            Finally
                Me.btnOpenDoc.SBOItem.Enabled = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Adds every grid row to the current selection. Rows already selected stay selected.
    ''' </summary>
    Private Sub btnAllSel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnAllSel.et_CLICK
        If Not pVal.BeforeAction Then
            'Selecioanr Todas
            For index As Integer = 0 To Me._Grid.Rows.Count - 1
                Me._Grid.Rows.SelectedRows.Add(index)
            Next
        End If
    End Sub

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If Not pVal.BeforeAction Then
            MyBase.SBOForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' _Grid is Nothing until InitializeFRM has created it, so a resize before then is ignored.
    ''' </summary>
    Private Sub FRMDtANFe_et_FORM_RESIZE(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles Me.et_FORM_RESIZE
        If Not pVal.BeforeAction Then
            If Not Me._Grid Is Nothing Then
                Me._Grid.AutoResizeColumns()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The internal action must be set before StartActions, because ExecuteAction reads it on the
    ''' worker thread.
    ''' </summary>
    Private Sub btnExpPDF_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnExpPDF.et_CLICK
        If pVal.ActionSuccess Then
            Try
                If SubMain._LiveDataCte.IsBusy() Then Throw New Exception("Processamento de documentos em andamento. Aguarde até finalizar.")

                'Setando ação interna de criação do PDF
                Me._CTeStatusInternal = enCTeStatusInternal.CreatePdf

                'Chamando o processamento de lote assincrono
                Me.StartActions()
            Catch exErr As Exception
                'tratativa de erro
                Me.SBOApplication.StatusBar.SetText(exErr.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub
#End Region
#End Region
#Region "METODOS"
    ''' <summary>
    ''' Maps a document type to the menu UID used to open its form. Invoices use a different UID
    ''' when NfEntFut is "Y". Other types throw, which btnOpenDoc shows on the status bar. Callers
    ''' pass an Integer, converted to the enum.
    ''' </summary>
    Private Function GetMenuUID(docType As SAPbobsCOM.BoObjectTypes, Optional NfEntFut As String = "") As String
        Select Case docType
            Case SAPbobsCOM.BoObjectTypes.oInvoices
                If NfEntFut = "Y" Then
                    Return "2056"
                Else
                    Return "2053"
                End If
            Case SAPbobsCOM.BoObjectTypes.oCreditNotes
                Return "2055"
            Case SAPbobsCOM.BoObjectTypes.oDeliveryNotes
                Return "2051"
            Case SAPbobsCOM.BoObjectTypes.oReturns
                Return "2052"
            Case SAPbobsCOM.BoObjectTypes.oPurchaseInvoices
                Return "2308"
            Case SAPbobsCOM.BoObjectTypes.oPurchaseCreditNotes
                Return "2309"
            Case SAPbobsCOM.BoObjectTypes.oPurchaseDeliveryNotes
                Return "2306"
            Case SAPbobsCOM.BoObjectTypes.oPurchaseReturns
                Return "2307"
            Case Else
                Throw New Exception("Tipo de documento não pode ser aberto.")
        End Select
    End Function
    ''' <summary>
    ''' Runs on form unload. Removing the handler stops NewException from writing to txtLog after
    ''' the form is gone.
    ''' </summary>
    Private Sub DisposeFRM()
        'Disposing memory
        Me._Application = Nothing
        'removendo handlers
        RemoveHandler SubMain._LiveDataCte.NewException, handlerLogs

        ' After this the lot thread reports through the LORLEZAHelp dialog instead of the log box.
        Me.handlerLogs = Nothing
    End Sub
#End Region

End Class
End Namespace
