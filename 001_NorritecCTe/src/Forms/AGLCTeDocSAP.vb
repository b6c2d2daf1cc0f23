' Lets the user pick existing SAP Business One documents and attach them to the CT-e document held
' by a parent form, as NF-e access keys, model 01/04 invoices or other fiscal documents. Show
' receives the CT-e document, the parent form and the import kind. It then fills the branch,
' document-type and model combos and starts receiving application item events. The list button
' builds QueryParameters from the filter fields and runs the resulting query into a grid created
' on first use. The import button copies each selected grid row into the user table for the import
' kind, keyed to the CT-e document's DocEntry and object code, after which the parent reloads its
' grid and this form closes, detaching its handlers.
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Models

Namespace Forms
Public Class AGLCTeDocSAP
    Inherits B1.Forms.Adapters.FormAdapter

    ''' <summary>
    ''' Import kind passed to Show as text. Its numeric value decides which model list is offered,
    ''' whether the NF-e prerequisite checks run, and which user table the import writes to; for
    ''' example "1" offers models 01 and 04 and imports into the NF table.
    ''' </summary>
    Enum TpDocImport
        NFe = 0
        NfModelos01e04 = 1
        OutrosDocumentos = 2
    End Enum

    ''' <summary>
    ''' Created once per form so that SetHandler and DisposeFRM add and remove the same delegate
    ''' instance on the shared NewException event; removing a different instance would leave the
    ''' original subscribed.
    ''' </summary>
    Private handlerLogs As LiveDataCte.NewExceptionEventHandler = New LiveDataCte.NewExceptionEventHandler(AddressOf SetLog)
    ''' <summary>
    ''' Branch used by Show to load the CT-e configuration, so callers must set BPLId before calling
    ''' Show.
    ''' </summary>
    Private _BPLId As Integer
    ''' <summary>
    ''' CT-e document whose DocEntry and DocObjectCodeEx are written into every imported row as the
    ''' owning document.
    ''' </summary>
    Private _Doc As SAPbobsCOM.Documents
    Private _DocFormType As Integer
    Private _TpDcImp As String
    Private _BPLName As String
    Private _CTeStatus As Models.enCTeStatus
    ''' <summary>
    ''' Read only by FinalMessage, where only CreatePdf produces the message naming the output
    ''' directory.
    ''' </summary>
    Private _CTeStatusInternal As Models.enCTeStatusInternal

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Property BPLId As Integer
        Get
            Return _BPLId
        End Get
        Set(ByVal value As Integer)
            _BPLId = value
        End Set
    End Property

    Public Property BPLName As String
        Get
            Return _BPLName
        End Get
        Set(ByVal value As String)
            _BPLName = value
        End Set
    End Property

    Public Property CTeStatus As enCTeStatus
        Get
            Return Me._CTeStatus
        End Get
        Set(value As enCTeStatus)
            Me._CTeStatus = value
        End Set
    End Property

    ''' <summary>
    ''' Form that opened this one; after an import its grid reload methods are called so it shows
    ''' the newly added rows.
    ''' </summary>
    Private _Parent As AGLCTeFrFinEmi
    Private _Config As ConfigCTeModel
    ''' <summary>
    ''' Grid item, grid and data table stay Nothing until the first listing; btnLista creates them
    ''' once and reuses them for later listings.
    ''' </summary>
    Private _ItemGrid As SAPbouiCOM.Item
    Private _Grid As SAPbouiCOM.Grid
    Private _DataTable As SAPbouiCOM.DataTable

    ''' <summary>
    ''' Order matters: the base Show creates the form, assigning _Application starts ItemEvent
    ''' delivery, and BPLId must already be set because GetConfigCTe reads it before InitializeFRM
    ''' fills the combos. Errors go to the status bar, and Finally unfreezes the form even when
    ''' loading fails part-way.
    ''' </summary>
    Public Overloads Sub Show(ByRef Doc As SAPbobsCOM.Documents, ByVal DocFormType As Integer, ByVal FormPai As Object, ByVal tpDcImp As String)
        Try
            Show()
            _Application = SBOApplication
            ' Freezing suspends redraws while the combos and choosers are filled.
            SBOForm.Freeze(True)
            SetHandler()
            _Parent = FormPai
            _Doc = Doc
            _DocFormType = DocFormType
            _TpDcImp = tpDcImp
            _Config = ConfigCTeController.GetConfigCTe(BPLId)
            InitializeFRM(True)
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

    ''' <summary>
    ''' Fills the branch and document-type combos, then the partner chooser and the model list for
    ''' the import kind; AddChooseFromLists reads _TpDcImp, so Show must set it before calling this.
    ''' </summary>
    Private Sub InitializeFRM(Optional InShow As Boolean = True)
        LoadComboBranchs()
        LoadDDLTpDoc()
        AddChooseFromLists()
        Dim qry As String = ""
        qry = DocumentController.GetQueryCTesWaitingSendingSefaz(_Config, False)
    End Sub

    ''' <summary>
    ''' "0" is a placeholder entry. With several branches the placeholder stays selected so the user
    ''' must choose; otherwise "1" is preselected, which requires GetCompanies to return a branch
    ''' with Id 1. The chosen value becomes pm.IdFilial in btnLista, so leaving the placeholder
    ''' passes 0.
    ''' </summary>
    Private Sub LoadComboBranchs()
        ddlFilial.ValidValues.Add("0", "Selecione")
        Using DtBranches = CompanyController.GetCompanies
            For Each Row As DataRow In DtBranches.Rows
                ddlFilial.ValidValues.Add(CType(Row("Id"), String), CType(Row("Nome"), String))
            Next
        End Using
        If SubMain.IsMultiBranch Then
            ddlFilial.SBOComboBox.Select("0", SAPbouiCOM.BoSearchKey.psk_ByValue)
        Else
            Me.ddlFilial.SBOComboBox.Select("1", SAPbouiCOM.BoSearchKey.psk_ByValue)
        End If
    End Sub

    ''' <summary>
    ''' btnLista casts the chosen value straight to enDocType, so each number here must equal the
    ''' underlying value of the enDocType member whose description it shows; choosing 6 queries
    ''' enDocType value 6 under the Invoice label.
    ''' </summary>
    Private Sub LoadDDLTpDoc()
        ddlTpDoc.SBOComboBox.ValidValues.Add(0,
                                   DocumentController.GetTypeDocDescription(DocumentController.enDocType.PurchaseDeliveryNotes))
        ddlTpDoc.SBOComboBox.ValidValues.Add(1,
                                   DocumentController.GetTypeDocDescription(DocumentController.enDocType.PurchaseInvoices))
        ddlTpDoc.SBOComboBox.ValidValues.Add(2,
                                   DocumentController.GetTypeDocDescription(DocumentController.enDocType.PurchaseReturns))
        ddlTpDoc.SBOComboBox.ValidValues.Add(3,
                                   DocumentController.GetTypeDocDescription(DocumentController.enDocType.PurchaseCreditNotes))
        ddlTpDoc.SBOComboBox.ValidValues.Add(4,
                                   DocumentController.GetTypeDocDescription(
                                       DocumentController.enDocType.FuturePurchaseInvoices))

        ddlTpDoc.SBOComboBox.ValidValues.Add(5,
                                   DocumentController.GetTypeDocDescription(DocumentController.enDocType.DeliveryNotes))
        ddlTpDoc.SBOComboBox.ValidValues.Add(6, DocumentController.GetTypeDocDescription(DocumentController.enDocType.Invoice))
        ddlTpDoc.SBOComboBox.ValidValues.Add(7,
                                   DocumentController.GetTypeDocDescription(DocumentController.enDocType.PaymentInvoice))
        ddlTpDoc.SBOComboBox.ValidValues.Add(8, DocumentController.GetTypeDocDescription(DocumentController.enDocType.ReturnDoc))
        ddlTpDoc.SBOComboBox.ValidValues.Add(9,
                                   DocumentController.GetTypeDocDescription(DocumentController.enDocType.CreditNotes))
        ddlTpDoc.SBOComboBox.ValidValues.Add(10,
                                   DocumentController.GetTypeDocDescription(DocumentController.enDocType.FutureInvoice))
    End Sub

    ''' <summary>
    ''' The partner chooser is always added. The model combo gets the ONFM rows for NF-e, models 01
    ''' and 04 for model invoices, or the fixed other-document codes; an import kind outside 0 to 2
    ''' leaves it empty.
    ''' </summary>
    Private Sub AddChooseFromLists()
        AddChooseFromListsPN(txtPN.SBOEditText)
        Select Case _TpDcImp
            Case TpDocImport.NFe
                AddChooseFromONFM()
            Case TpDocImport.NfModelos01e04
                AddValidValuesModNF()
            Case TpDocImport.OutrosDocumentos
                AddValidValuesModOutros()
        End Select
    End Sub

    ''' <summary>
    ''' Object type 2 is the business partner object. The list is registered under UniqueID CflPN1
    ''' and bound to the edit text through the CardCode alias, so picking a partner raises
    ''' et_CHOOSE_FROM_LIST, handled in ChooseFromList. UniqueIDs must be unique on a form, so this
    ''' runs once per form instance.
    ''' </summary>
    Private Sub AddChooseFromListsPN(ByRef txt As SAPbouiCOM.EditText)
        Dim oCFLs As SAPbouiCOM.ChooseFromListCollection
        Dim oCFLCreationParams As SAPbouiCOM.ChooseFromListCreationParams
        oCFLs = SBOForm.ChooseFromLists
        oCFLCreationParams = SBOApplication.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_ChooseFromListCreationParams)
        oCFLCreationParams.MultiSelection = False

        oCFLCreationParams.ObjectType = Int32.Parse(2).ToString()
        oCFLCreationParams.UniqueID = "CflPN1"
        oCFLs.Add(oCFLCreationParams)

        txt.ChooseFromListUID = "CflPN1"
        txt.ChooseFromListAlias = "CardCode"
    End Sub

    ''' <summary>
    ''' Each ONFM row adds its Code as value and Nome as description; Using disposes the table after
    ''' the loop.
    ''' </summary>
    Private Sub AddChooseFromONFM()
        Using ONFM_dt = DocumentController.GetONFM
            For Each Row As DataRow In ONFM_dt.Rows
                ddlModDoc.ValidValues.Add(CType(Row("Code"), String), CType(Row("Nome"), String))
            Next
        End Using
    End Sub

    ''' <summary>
    ''' Stored without a leading zero; FillNFTB pads the model read from the grid to two digits, so
    ''' 1 becomes 01.
    ''' </summary>
    Private Sub AddValidValuesModNF()
        ddlModDoc.ValidValues.Add("1", "Modelo 01")
        ddlModDoc.ValidValues.Add("4", "Modelo 04")
    End Sub

    ''' <summary>
    ''' Two-digit codes for other fiscal document kinds; the chosen code goes to pm.ModDoc for the
    ''' listing query.
    ''' </summary>
    Private Sub AddValidValuesModOutros()
        ddlModDoc.ValidValues.Add("00", "Declaração")
        ddlModDoc.ValidValues.Add("10", "Dutoviário")
        ddlModDoc.ValidValues.Add("59", "CF-e SAT")
        ddlModDoc.ValidValues.Add("65", "NFC-e")
        ddlModDoc.ValidValues.Add("99", "Outros")
    End Sub

    ''' <summary>
    ''' Subscribes SetLog to exceptions raised by the shared LiveDataCte instance; DisposeFRM
    ''' removes it when the form closes so the shared event no longer calls into a closed form.
    ''' </summary>
    Private Sub SetHandler()
        AddHandler SubMain._LiveDataCte.NewException, handlerLogs
    End Sub

    ''' <summary>
    ''' Joins the pending LiveDataCte errors with line breaks; a non-empty msg is appended after a
    ''' space and a line break. For example errors A and B with msg X give A, break, B, space,
    ''' break, X.
    ''' </summary>
    Private Function GetDocumentsMessage(Optional ByVal msg As String = "") As String
        If (String.IsNullOrEmpty(msg)) Then
            Return String.Format("{0}", String.Join(vbCrLf, SubMain._LiveDataCte.GetErrors))
        End If
        Return String.Format("{0} {1}{2}", String.Join(vbCrLf, SubMain._LiveDataCte.GetErrors), vbCrLf, msg)
    End Function

    ''' <summary>
    ''' Called through handlerLogs when LiveDataCte raises NewException; it collects the current
    ''' error text through GetDocumentsMessage and then calls Application.DoEvents so queued
    ''' messages are processed.
    ''' </summary>
    Private Sub SetLog(Optional ByVal msg As String = "")
        Dim txt As String = GetDocumentsMessage()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' With status CreatePdf the text names the DANFe subfolder of _Config.DirDacte, then two line
    ''' breaks and the closing sentence; any other status gives only the closing sentence.
    ''' </summary>
    Private Function FinalMessage() As String
        If (_CTeStatusInternal = enCTeStatusInternal.CreatePdf) Then
            Return String.Format("Arquivos gerados com sucesso no diretório {0}\DANFe{1}{2}Processamento dos documentos finalizado.", _Config.DirDacte, vbCrLf, vbCrLf)
        End If
        Return "Processamento dos documentos finalizado."
    End Function

#Region "Aplication Menu"
    ''' <summary>
    ''' Assigned in Show and cleared in DisposeFRM; while set, WithEvents routes every application
    ''' item event to _Application_ItemEvent.
    ''' </summary>
    Private WithEvents _Application As SAPbouiCOM.Application

    ''' <summary>
    ''' Application events arrive for every open form, so events from other form UIDs are ignored.
    ''' Form close is handled before the action so handlers are released before the form goes;
    ''' choose-from-list is handled after the action, when the selection is available.
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID <> SBOForm.UniqueID Then
            Exit Sub
        End If

        If pVal.BeforeAction Then
            If pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_CLOSE Then
                DisposeFRM()
            End If
        Else
            If pVal.EventType = SAPbouiCOM.BoEventTypes.et_CHOOSE_FROM_LIST Then
                ChooseFromList(FormUID, pVal, BubbleEvent)
            End If
        End If
    End Sub

#Region "ChooseFromList"

    ''' <summary>
    ''' Writes the first column of the first selected row into the edit text that raised the event;
    ''' with MultiSelection off only one row comes back. A cancelled chooser leaves SelectedObjects
    ''' Nothing and the field unchanged.
    ''' </summary>
    Private Sub ChooseFromList(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)
        Try
            Dim oCFLEvento As SAPbouiCOM.IChooseFromListEvent
            oCFLEvento = pVal

            Dim oCFL As SAPbouiCOM.ChooseFromList
            Dim sCFL_ID As String
            sCFL_ID = oCFLEvento.ChooseFromListUID

            Dim oForm = SBOForm
            oCFL = oForm.ChooseFromLists.Item(sCFL_ID)

            If (Not oCFLEvento.SelectedObjects Is Nothing) Then
                Dim oDataTable As SAPbouiCOM.DataTable
                oDataTable = oCFLEvento.SelectedObjects
                Dim val As String
                val = oDataTable.GetValue(0, 0)
                Dim oEdit As SAPbouiCOM.EditText = CType(SBOForm.Items.Item(oCFLEvento.ItemUID).Specific, SAPbouiCOM.EditText)
                oEdit.Value = val
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#End Region

#Region "Buttons click Event"
    ''' <summary>
    ''' Runs only after the click succeeded. It validates the document type, checks NF-e
    ''' prerequisites, builds QueryParameters from the filters and loads the result into the grid;
    ''' any validation or parse failure lands in the status bar and leaves the grid as it was.
    ''' </summary>
    Private Sub btnLista_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnLista.et_CLICK
        If Not pVal.ActionSuccess Then
            Exit Sub
        End If

        Try

            If ddlTpDoc.SBOComboBox.Selected Is Nothing Then
                Throw New Exception("Selecionar Tipo documento")
            End If

            ' NF-e listing needs the @IN_CCC user table plus either the Process table or the
            ' database checked by DBExistsByRS; otherwise it stops with a message.
            If _TpDcImp = TpDocImport.NFe Then
                If Not UserTableController.TableExistsByRS("@IN_CCC") Then
                    Throw New Exception("Listagem NF-e somente com BrineNia DF-e ou NF-e instalado 'IN_CCC'")
                End If

                If Not UserTableController.TableExistsByRS("Process") Then
                    If Not UserTableController.DBExistsByRS("DBInvOne") Then
                        Throw New Exception("Listagem NF-e somente com BrineNia DF-e ou NF-e instalado")
                    End If

                End If
            End If

            ' The selected value is parsed as an integer and cast to enDocType, matching the
            ' numbering set in LoadDDLTpDoc.
            Dim pm = New DocumentController.QueryParameters() With {
                .tpDoc = CType(Integer.Parse(CType(ddlTpDoc.SBOComboBox.Selected, SAPbouiCOM.IValidValue).Value), DocumentController.enDocType),
                .SeqDoc = txtSeqdoc.Text
                    }
            If ddlModDoc.SBOComboBox.Selected IsNot Nothing Then
                pm.ModDoc = CType(ddlModDoc.SBOComboBox.Selected, SAPbouiCOM.IValidValue).Value
            End If
            ' Document number, note number and date filters are set only when filled; Long.Parse
            ' and Integer.Parse throw on non-numeric text, which ends in the status bar.
            If Not String.IsNullOrEmpty(txtDocSap.Text) Then
                pm.DocNum = Long.Parse(txtDocSap.Text)

            End If
            pm.SerieNf = txtSerie.Text
            If Not String.IsNullOrEmpty(txtNumNota.Text) Then
                pm.NumNf = Integer.Parse(txtNumNota.Text)
            End If

            ' Each date range is keyed on its start field: when the start is filled the end is
            ' read too, and an empty end makes CDate throw, so both must be filled together.
            If Not String.IsNullOrEmpty(txtDtLnD.Text) Then
                pm.DtLanDe = CDate(txtDtLnD.SBOEditText.String)
                pm.DtLanAte = CDate(txtDtLnAt.SBOEditText.String)
            End If
            If Not String.IsNullOrEmpty(txtDtESDe.Text) Then
                pm.DtEntSaiDe = CDate(txtDtESDe.SBOEditText.String)
                pm.DtEntSaiAte = CDate(txtDtESAt.SBOEditText.String)
            End If

            pm.CardCode = txtPN.Text
            ' Branch value from LoadComboBranchs; the placeholder gives 0.
            pm.IdFilial = Integer.Parse(CType(ddlFilial.SBOComboBox.Selected, SAPbouiCOM.IValidValue).Value)
            Dim qry As String = ""
            qry = DocumentController.GetQueryDocuments(pm, _TpDcImp)
            ' Created on the first listing only, since adding the MyDocsSAP data table or GridDocs
            ' item again would clash with their existing unique IDs. Size follows the form at
            ' creation: an 800 by 600 form gives a 770 by 400 grid placed 120 from the top.
            If _DataTable Is Nothing Then
                _DataTable = SBOForm.DataSources.DataTables.Add("MyDocsSAP")
                _ItemGrid = SBOForm.Items.Add("GridDocs", SAPbouiCOM.BoFormItemTypes.it_GRID)
                _ItemGrid.Visible = True
                _ItemGrid.Left = 5
                _ItemGrid.Top = 120
                _ItemGrid.Width = Me.Width - 30
                _ItemGrid.Height = Me.Height - 200
                _Grid = _ItemGrid.Specific
            End If

            ' Clearing before ExecuteQuery replaces the previous result, and rebinding the data
            ' table refreshes the grid's columns.
            _DataTable.Clear()
            _DataTable.ExecuteQuery(qry)
            _Grid.DataTable = _DataTable
            _Grid.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Single
            ' DocEntry and ObjType are hidden but stay in the data table, where FillNFeTB reads
            ' them; the query must return both columns or Item throws.
            With _Grid.Columns
                .Item("DocEntry").Visible = False
                .Item("ObjType").Visible = False
            End With
            _Grid.AutoResizeColumns()
            ' All columns are read-only, so the grid serves only for row selection.
            For i As Integer = 0 To _Grid.Columns.Count - 1
                _Grid.Columns.Item(i).Editable = False
            Next
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' Selects every grid row after the click; btnImp then processes them in selection order.
    ''' </summary>
    Private Sub btnAllSel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnAllSel.et_CLICK
        If pVal.BeforeAction Then
            Exit Sub
        End If
        For i As Integer = 0 To _Grid.Rows.Count - 1
            _Grid.Rows.SelectedRows.Add(i)
        Next

    End Sub

    ''' <summary>
    ''' Dispatches on the import kind: the matching Fill method writes the selected rows, the parent
    ''' reloads its grid, and the form closes. NF-e and model invoice imports also call
    ''' FillCargaDoc; other documents do not. If a Fill method throws, rows added before the failure
    ''' remain and the form stays open with the error in the status bar.
    ''' </summary>
    Private Sub btnImp_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnImp.et_CLICK
        If pVal.BeforeAction Then
            Exit Sub
        End If
        Try
            If _Grid.Rows.SelectedRows.Count = 0 Then
                Throw New Exception("Nenhuma linha selecionada.")
            End If
            Select Case _TpDcImp
                Case TpDocImport.NFe
                    FillNFeTB()
                    _Parent.LoadGridInfNFe()
                    _Parent.FillCargaDoc()
                    SBOForm.Close()
                Case TpDocImport.NfModelos01e04
                    FillNFTB()
                    _Parent.LoadGridInfNf()
                    _Parent.FillCargaDoc()
                    SBOForm.Close()
                Case Else
                    FillOutrosTB()
                    _Parent.LoadGridInfOutros()
                    SBOForm.Close()
            End Select
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.BeforeAction Then
            Exit Sub
        End If
        SBOForm.Close()
    End Sub

    ''' <summary>
    ''' Resize can arrive before any listing, so the null-conditional skips it while _Grid is
    ''' Nothing.
    ''' </summary>
    Private Sub FRMDtANFe_et_FORM_RESIZE(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles Me.et_FORM_RESIZE
        If pVal.BeforeAction Then
            Exit Sub
        End If
        _Grid?.AutoResizeColumns()
    End Sub
#End Region

    ''' <summary>
    ''' For each selected row in selection order, GetDataTableRowIndex maps the grid row to its data
    ''' table row, which may differ from the grid position. A new Code is the current maximum plus
    ''' one padded to eight digits, so maximum 41 gives 00000042, and Name repeats it.
    ''' </summary>
    Private Sub FillNFeTB()
        Dim sR = _Grid.Rows.SelectedRows
        If sR.Count > 0 Then
            For i As Integer = 0 To sR.Count - 1
                Dim iRow = _Grid.GetDataTableRowIndex(_Grid.Rows.SelectedRows.Item(i, SAPbouiCOM.BoOrderType.ot_SelectionOrder))
                Dim tbName = "LORLEZA_CTE_INFNFE"
                Dim UT = UserTableController.GetUserTable(tbName)
                Dim Docentry As String = _Doc.DocEntry
                Dim objtype = _Doc.DocObjectCodeEx
                Dim Chave = CType(_DataTable.GetValue("Chave acesso", iRow), String)
                Dim docinfnfecode = Get_CTE_INFNFE_Code(Docentry, objtype, Chave)
                ' A successful GetByKey means this access key is already attached to the CT-e, so
                ' the row is skipped and importing the same key twice adds it once.
                Dim getresult = UT.GetByKey(docinfnfecode)
                If Not getresult Then
                    UT.Code = (UserTableController.GetMaxCode("LORLEZA_CTE_INFNFE") + 1).ToString.PadLeft(8, "0")
                    UT.Name = UT.Code

                    ' Links the row to the CT-e through DocEntry and ObjType, and to the source
                    ' document through the hidden DocEntry and ObjType grid columns.
                    UT.UserFields.Fields.Item("U_DocEntry").Value = Docentry
                    UT.UserFields.Fields.Item("U_ObjType").Value = objtype
                    UT.UserFields.Fields.Item("U_chave").Value = _DataTable.GetValue("Chave acesso", iRow)
                    UT.UserFields.Fields.Item("U_PIN").Value = _DataTable.GetValue("SUFRAMA", iRow)

                    UT.UserFields.Fields.Item("U_DocEntryOri").Value = _DataTable.GetValue("DocEntry", iRow)
                    UT.UserFields.Fields.Item("U_ObjTypeOri").Value = _DataTable.GetValue("ObjType", iRow)
                    ' Add returns non-zero on failure; the company's last error text is thrown,
                    ' stopping the loop with rows added so far left in place.
                    If UT.Add <> 0 Then
                        Throw New Exception(SBOCompany.GetLastErrorDescription)
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same flow as FillNFeTB, but an existing entry is detected by model, series and note number
    ''' instead of an access key. The model is padded to two digits both for the lookup and for
    ''' U_mod, so 4 becomes 04 in each and lookups match stored rows.
    ''' </summary>
    Private Sub FillNFTB()
        Dim sR = _Grid.Rows.SelectedRows
        If sR.Count > 0 Then
            For i As Integer = 0 To sR.Count - 1
                Dim iRow = _Grid.GetDataTableRowIndex(_Grid.Rows.SelectedRows.Item(i, SAPbouiCOM.BoOrderType.ot_SelectionOrder))

                Dim tbName = "LORLEZA_CTE_INFNF"
                Dim UT = UserTableController.GetUserTable(tbName)
                Dim Docentry As String = _Doc.DocEntry
                Dim objtype = _Doc.DocObjectCodeEx
                Dim curDocUD As String = _DataTable.GetValue("Modelo", iRow).ToString.PadLeft(2, "0")
                Dim serie As String = _DataTable.GetValue("Série da Nota", iRow)
                Dim nDoc As String = _DataTable.GetValue("Número da Nota", iRow).ToString
                Dim docinfnfcode = Get_CTE_INFNF_Code(Docentry, objtype, curDocUD, serie, nDoc)
                Dim getresult = UT.GetByKey(docinfnfcode)
                If Not getresult Then
                    UT.Code = (UserTableController.GetMaxCode(UT.TableName) + 1).ToString.PadLeft(8, "0")
                    UT.Name = UT.Code


                    'INFNF
                    UT.UserFields.Fields.Item("U_mod").Value = _DataTable.GetValue("Modelo", iRow).ToString.PadLeft(2, "0")
                    UT.UserFields.Fields.Item("U_serie").Value = _DataTable.GetValue("Série da Nota", iRow)
                    UT.UserFields.Fields.Item("U_nDoc").Value = _DataTable.GetValue("Número da Nota", iRow).ToString
                    ' Values are copied from listing columns by header text, so the listing query
                    ' must return each of these column names or GetValue throws.
                    UT.UserFields.Fields.Item("U_dEmi").Value = _DataTable.GetValue("Data de Lançamento", iRow)
                    UT.UserFields.Fields.Item("U_nCFOP").Value = _DataTable.GetValue("CFOP", iRow)
                    UT.UserFields.Fields.Item("U_vBC").Value = _DataTable.GetValue("Base ICMS", iRow)
                    UT.UserFields.Fields.Item("U_vICMS").Value = _DataTable.GetValue("Valor ICMS", iRow)
                    UT.UserFields.Fields.Item("U_vBCST").Value = _DataTable.GetValue("Base ICMS-ST", iRow)
                    UT.UserFields.Fields.Item("U_vST").Value = _DataTable.GetValue("Valor ICMS-ST", iRow)
                    UT.UserFields.Fields.Item("U_vProd").Value = _DataTable.GetValue("Vl Total Produto", iRow)
                    UT.UserFields.Fields.Item("U_vNF").Value = _DataTable.GetValue("Total", iRow)
                    UT.UserFields.Fields.Item("U_nPeso").Value = _DataTable.GetValue("Peso Total", iRow)
                    UT.UserFields.Fields.Item("U_PIN").Value = _DataTable.GetValue("SUFRAMA", iRow)
                    UT.UserFields.Fields.Item("U_nRoma").Value = _DataTable.GetValue("Nr. Romaneio", iRow)
                    UT.UserFields.Fields.Item("U_nPed").Value = _DataTable.GetValue("Nr. Pedido", iRow).ToString
                    UT.UserFields.Fields.Item("U_tpUT").Value = "N"

                    UT.UserFields.Fields.Item("U_DocEntry").Value = Docentry
                    UT.UserFields.Fields.Item("U_ObjType").Value = objtype

                    ' The source document comes from the visible Sequência Documento and Tipo
                    ' Documento columns, not the hidden DocEntry and ObjType used for NF-e.
                    UT.UserFields.Fields.Item("U_DocEntryOri").Value = _DataTable.GetValue("Sequência Documento", iRow)
                    UT.UserFields.Fields.Item("U_ObjTypeOri").Value = _DataTable.GetValue("Tipo Documento", iRow)

                    If UT.Add <> 0 Then
                        Throw New Exception(SBOCompany.GetLastErrorDescription)
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Same flow for other documents, with an existing entry found by original document type and
    ''' number; only the CT-e link is stored, with no source document fields.
    ''' </summary>
    Private Sub FillOutrosTB()
        Dim sR = _Grid.Rows.SelectedRows
        If sR.Count > 0 Then
            For i As Integer = 0 To sR.Count - 1
                Dim iRow = _Grid.GetDataTableRowIndex(_Grid.Rows.SelectedRows.Item(i, SAPbouiCOM.BoOrderType.ot_SelectionOrder))

                Dim tbName = "LORLEZA_CTE_INFOUTROS"
                Dim UT = UserTableController.GetUserTable(tbName)
                Dim Docentry As String = _Doc.DocEntry
                Dim objtype = _Doc.DocObjectCodeEx

                Dim tpDoc As String = CType(_DataTable.GetValue("Tipo de documento originário", iRow), String)
                Dim numDoc As String = _DataTable.GetValue("Número do Documento", iRow).ToString

                Dim docinfnfcode = Get_CTE_INFOutros_Code(Docentry, objtype, tpDoc, numDoc)
                Dim getresult = UT.GetByKey(docinfnfcode)
                If Not getresult Then
                    UT.Code = (UserTableController.GetMaxCode(UT.TableName) + 1).ToString.PadLeft(8, "0")
                    UT.Name = UT.Code


                    UT.UserFields.Fields.Item("U_tpDoc").Value = _DataTable.GetValue("Tipo de documento originário", iRow)
                    UT.UserFields.Fields.Item("U_descOutros").Value = _DataTable.GetValue("Descrição quando 99-Outros", iRow)
                    UT.UserFields.Fields.Item("U_nDoc").Value = _DataTable.GetValue("Número do Documento", iRow).ToString
                    UT.UserFields.Fields.Item("U_dEmi").Value = _DataTable.GetValue("Data de Emissão", iRow)
                    UT.UserFields.Fields.Item("U_vDocFisc").Value = _DataTable.GetValue("Valor do documento", iRow)
                    UT.UserFields.Fields.Item("U_tpUT").Value = "N"

                    UT.UserFields.Fields.Item("U_DocEntry").Value = Docentry
                    UT.UserFields.Fields.Item("U_ObjType").Value = objtype

                    If UT.Add <> 0 Then
                        Throw New Exception(SBOCompany.GetLastErrorDescription)
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Looks up the code of an existing NF-e entry for this CT-e and access key. The query text is
    ''' loaded by name and filled by position, with single quotes doubled so values sit inside SQL
    ''' string literals. No row gives an empty string, otherwise the first field; the Recordset COM
    ''' object is released in Finally on both paths.
    ''' </summary>
    Private Function Get_CTE_INFNFE_Code(DocEntry As Integer,
                                         ObjType As String,
                                         DescrXCampo As String) As String
        Dim RS As SAPbobsCOM.Recordset = Nothing
        Try
            Dim sQry As String
            sQry = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.Get_CTE_INFNFE_Code.R"), DocEntry, Replace(ObjType, "'", "''"), Replace(DescrXCampo, "'", "''"))
            RS = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            RS.DoQuery(sQry)
            If RS.EoF Then
                Return ""
            End If
            Return RS.Fields.Item(0).Value

        Catch ex As Exception
            Throw ex
        Finally
            Helpers.ComObjectHelper.Release(RS)
        End Try
    End Function

    ''' <summary>
    ''' Same lookup for model invoices; the stored query receives DocEntry, object type, model,
    ''' series and number as placeholders 0 to 4 in that order.
    ''' </summary>
    Private Function Get_CTE_INFNF_Code(DocEntry As Integer,
                                        ObjType As String,
                                        Modelo As String,
                                        Serie As String,
                                        NumDoc As String) As String
        Dim RS As SAPbobsCOM.Recordset = Nothing
        Try
            Dim sQry As String
            sQry = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.Get_CTE_INFNF_Code.R"), DocEntry, Replace(ObjType, "'", "''"), Replace(Modelo, "'", "''"), Replace(Serie, "'", "''"), Replace(NumDoc, "'", "''"))
            RS = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            RS.DoQuery(sQry)
            If RS.EoF Then
                Return ""
            End If
            Return RS.Fields.Item(0).Value

        Catch ex As Exception
            Throw ex
        Finally
            Helpers.ComObjectHelper.Release(RS)
        End Try
    End Function

    ''' <summary>
    ''' Same lookup for other documents, with placeholders 0 to 3 for DocEntry, object type,
    ''' document type and number.
    ''' </summary>
    Private Function Get_CTE_INFOutros_Code(DocEntry As Integer,
                                            ObjType As String,
                                            TipoDoc As String,
                                            NumDoc As String) As String
        Dim RS As SAPbobsCOM.Recordset = Nothing
        Try
            Dim sQry As String
            sQry = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.Get_CTE_INFOutros_Code.R"), DocEntry, Replace(ObjType, "'", "''"), Replace(TipoDoc, "'", "''"), Replace(NumDoc, "'", "''"))
            RS = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            RS.DoQuery(sQry)
            If RS.EoF Then
                Return ""
            End If
            Return RS.Fields.Item(0).Value

        Catch ex As Exception
            Throw ex
        Finally
            Helpers.ComObjectHelper.Release(RS)
        End Try
    End Function
    ''' <summary>
    ''' Runs before the form closes: clearing _Application stops item event delivery, and removing
    ''' handlerLogs detaches SetLog from the shared LiveDataCte before the delegate is dropped.
    ''' </summary>
    Private Sub DisposeFRM()
        _Application = Nothing
        RemoveHandler SubMain._LiveDataCte.NewException, handlerLogs
        handlerLogs = Nothing
    End Sub
End Class
End Namespace
