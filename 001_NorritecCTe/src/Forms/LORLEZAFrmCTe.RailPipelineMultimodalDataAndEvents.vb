' Part of an SAP Business One CT-e form class that handles the rail, pipeline and multimodal
' transport data and the form's event wiring. For each of the three transport types,
' LoadDataSource* runs first and creates or queries a user-table data source for the current
' document. Then SetDataSource* binds form items to that table's columns, and GetFieldsMap*
' describes the same columns with their types for the CRUD layer. Application, menu and item
' handlers react only after the shared _DsIde/_Doc state is loaded. They route events to
' validation, sub-form and zoom helpers, and DisposeFRM releases that state when the form unloads.
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Entities.Crud.Interface
Imports Norritec.CTe.Helpers
Imports Norritec.Utils.Helpers

Namespace Forms
Partial Public Class LORLEZAFrmCTe
    Inherits B1.Forms.Adapters.FormAdapter


#Region " Methods "

#Region " Rodo "

#Region " Ferroviario "

    ''' <summary>
    ''' Fills the txt506 combo with the four compass points, storing single-letter codes ("N", "L",
    ''' "S", "O") and showing Portuguese labels.
    ''' </summary>
    Private Sub AddValidValuesDirec()
        txt506.SBOComboBox.ValidValues.Add("N", "Norte")
        txt506.SBOComboBox.ValidValues.Add("L", "Leste")
        txt506.SBOComboBox.ValidValues.Add("S", "Sul")
        txt506.SBOComboBox.ValidValues.Add("O", "Oeste")
    End Sub

    ''' <summary>
    ''' Ensures the rail data source holds exactly the row for the current document, or a new seeded
    ''' row, before binding or saving.
    ''' </summary>
    Private Sub LoadDataSourceFerrov()
        ' The data source is added to the form only once; later calls reuse it, because adding a
        ' second source for the same table on the same form would fail.
        If _DsFerrov Is Nothing Then _DsFerrov = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_FERROV")

        ' With no identification row loaded there is no document to filter by, so the rail source
        ' is left empty.
        If _DsIde.Size = 0 Then Exit Sub

        ' GetConditionsDoc limits the query to the current document's rows.
        _DsFerrov.Query(GetConditionsDoc)
        ' If the document has no rail record yet, one blank row is inserted at index 0 and linked
        ' through DocEntry and ObjType, so the bound fields have a record to edit and save.
        If _DsFerrov.Size = 0 Then
            _DsFerrov.InsertRecord(0)
            _DsFerrov.SetValue("U_DocEntry", 0, _Doc.DocEntry)
            _DsFerrov.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
        End If

    End Sub

    ''' <summary>
    ''' Needs LoadDataSourceFerrov to have run first, since TableName is read from _DsFerrov and
    ''' would fail on Nothing.
    ''' </summary>
    Private Sub SetDataSourceFerrov()

        txt550.DataBind.SetBound(True, _DsFerrov.TableName, "U_tpTraf")
        txt551.DataBind.SetBound(True, _DsFerrov.TableName, "U_fluxo")
        txt553.DataBind.SetBound(True, _DsFerrov.TableName, "U_vFrete")
        txt554.DataBind.SetBound(True, _DsFerrov.TableName, "U_respFat")
        txt555.DataBind.SetBound(True, _DsFerrov.TableName, "U_ferrEmi")

    End Sub

    ''' <summary>
    ''' Lists every rail column with its .NET type for the CRUD layer. U_vFrete is a Double and the
    ''' others are strings, except U_DocEntry, which is an Integer.
    ''' </summary>
    Private Function GetFieldsMapFerrov() As List(Of CrudUserTable.FieldType)

        Dim fieldsMap As New List(Of CrudUserTable.FieldType)

        fieldsMap.Add(New CrudUserTable.FieldType("U_tpTraf", GetType(String), False))
        fieldsMap.Add(New CrudUserTable.FieldType("U_fluxo", GetType(String), False))
        fieldsMap.Add(New CrudUserTable.FieldType("U_idTrem", GetType(String), False))
        fieldsMap.Add(New CrudUserTable.FieldType("U_vFrete", GetType(Double), False))
        fieldsMap.Add(New CrudUserTable.FieldType("U_respFat", GetType(String), False))
        fieldsMap.Add(New CrudUserTable.FieldType("U_ferrEmi", GetType(String), False))
        ' The third argument is True only for the two document-link columns, DocEntry and ObjType.
        fieldsMap.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        fieldsMap.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

        Return fieldsMap

    End Function

    ''' <summary>
    ''' Traffic-type combo values: codes "0" to "3" mapped to their Portuguese descriptions.
    ''' </summary>
    Private Sub AddValidValuesTpTraf()
        txt550.SBOComboBox.ValidValues.Add("0", "Próprio")
        txt550.SBOComboBox.ValidValues.Add("1", "Mútuo")
        txt550.SBOComboBox.ValidValues.Add("2", "Rodoferroviário")
        txt550.SBOComboBox.ValidValues.Add("3", "Rodoviário")
    End Sub

    ''' <summary>
    ''' The invoicing-responsible combo offers the same two origin/destination options as the issuer
    ''' combo below.
    ''' </summary>
    Private Sub AddValidValuesRespFat()
        txt554.SBOComboBox.ValidValues.Add("1", "Ferrovia de origem")
        txt554.SBOComboBox.ValidValues.Add("2", "Ferrovia de destino")
    End Sub

    Private Sub AddValidValuesFerrEmi()
        txt555.SBOComboBox.ValidValues.Add("1", "Ferrovia de origem")
        txt555.SBOComboBox.ValidValues.Add("2", "Ferrovia de destino")
    End Sub
#End Region

#Region " Duto "


    ''' <summary>
    ''' Same load pattern as the rail source, applied to the pipeline table: create once, skip when
    ''' no document is loaded, and seed a linked row when the query finds none.
    ''' </summary>
    Private Sub LoadDataSourceDuto()
        If _DsDuto Is Nothing Then _DsDuto = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_DUTO")

        If _DsIde.Size = 0 Then Exit Sub

        _DsDuto.Query(GetConditionsDoc)
        If _DsDuto.Size = 0 Then
            _DsDuto.InsertRecord(0)
            _DsDuto.SetValue("U_DocEntry", 0, _Doc.DocEntry)
            _DsDuto.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
        End If

    End Sub

    ''' <summary>
    ''' Binds the tariff value and the start and end date fields to the pipeline table; _DsDuto must
    ''' already exist.
    ''' </summary>
    Private Sub SetDataSourceDuto()

        txt600.DataBind.SetBound(True, _DsDuto.TableName, "U_vTar")
        txt601.DataBind.SetBound(True, _DsDuto.TableName, "U_dIni")
        txt602.DataBind.SetBound(True, _DsDuto.TableName, "U_dFim")

    End Sub

    ''' <summary>
    ''' Pipeline column map. U_vTar is a Double and the two date columns are typed DateTime, so the
    ''' CRUD layer handles them as dates rather than text.
    ''' </summary>
    Private Function GetFieldsMapDuto() As List(Of CrudUserTable.FieldType)

        Dim fieldsMap As New List(Of CrudUserTable.FieldType)

        fieldsMap.Add(New CrudUserTable.FieldType("U_vTar", GetType(Double), False))
        fieldsMap.Add(New CrudUserTable.FieldType("U_dIni", GetType(DateTime), False))
        fieldsMap.Add(New CrudUserTable.FieldType("U_dFim", GetType(DateTime), False))
        fieldsMap.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        fieldsMap.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

        Return fieldsMap

    End Function
#End Region

#Region " Multimodal "

    ''' <summary>
    ''' Loads or seeds the multimodal row. Unlike the rail and pipeline sources, a new row is also
    ''' prefilled with the COTM value from the issuer configuration.
    ''' </summary>
    Private Sub LoadDataSourceMultimodal()
        If _DsMultimodal Is Nothing Then _DsMultimodal = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_MULTIMODAL")

        If _DsIde.Size = 0 Then Exit Sub

        _DsMultimodal.Query(GetConditionsDoc)
        If _DsMultimodal.Size = 0 Then
            _DsMultimodal.InsertRecord(0)
            ' The COTM default is written only when a row is created, so a value already saved for
            ' the document is never overwritten here.
            _DsMultimodal.SetValue("U_COTM", 0, _Config.Issuer.COTM)
            _DsMultimodal.SetValue("U_DocEntry", 0, _Doc.DocEntry)
            _DsMultimodal.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
        End If

    End Sub

    ''' <summary>
    ''' Binds the COTM, negotiable flag and the four insurance fields (insurer name, CNPJ, policy
    ''' number and averbação number) to the multimodal table.
    ''' </summary>
    Private Sub SetDataSourceMultimodal()

        txt610.DataBind.SetBound(True, _DsMultimodal.TableName, "U_COTM")
        txt611.DataBind.SetBound(True, _DsMultimodal.TableName, "U_indNegociavel")
        txtNmSeg.DataBind.SetBound(True, _DsMultimodal.TableName, "U_xSeg")
        txtCNPJSeg.DataBind.SetBound(True, _DsMultimodal.TableName, "U_CNPJ")
        txtNumAp.DataBind.SetBound(True, _DsMultimodal.TableName, "U_nApol")
        txtNumAv.DataBind.SetBound(True, _DsMultimodal.TableName, "U_nAver")

    End Sub

    ''' <summary>
    ''' Multimodal column map: all six business columns are strings, followed by the two
    ''' document-link columns flagged True.
    ''' </summary>
    Private Function GetFieldsMapMultimodal() As List(Of CrudUserTable.FieldType)

        Dim fieldsMap As New List(Of CrudUserTable.FieldType)

        fieldsMap.Add(New CrudUserTable.FieldType("U_COTM", GetType(String), False))
        fieldsMap.Add(New CrudUserTable.FieldType("U_indNegociavel", GetType(String), False))
        fieldsMap.Add(New CrudUserTable.FieldType("U_xSeg", GetType(String), False))
        fieldsMap.Add(New CrudUserTable.FieldType("U_CNPJ", GetType(String), False))
        fieldsMap.Add(New CrudUserTable.FieldType("U_nApol", GetType(String), False))
        fieldsMap.Add(New CrudUserTable.FieldType("U_nAver", GetType(String), False))
        fieldsMap.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        fieldsMap.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

        Return fieldsMap

    End Function
    ''' <summary>
    ''' Negotiability combo: "0" is non-negotiable and "1" is negotiable.
    ''' </summary>
    Private Sub AddValidValuesIndNegociavel()
        txt611.SBOComboBox.ValidValues.Add("0", "Não Negociável")
        txt611.SBOComboBox.ValidValues.Add("1", "Negociável")
    End Sub
#End Region


#End Region

#End Region

#Region " Events "

#Region " App_Events "

#Region " ItemEvent "
    ''' <summary>
    ''' Receives item events from the whole application, so every branch first checks that the event
    ''' belongs to this form instance.
    ''' </summary>
    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
#Region " BeforeAction "
        If FormUID = Me.SBOForm.UniqueID Then

            If pVal.BeforeAction Then

                ' Before a key press or combo selection is applied, any key other than Tab
                ' switches the update button caption to "Atualizar", marking the form as changed.
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then

                    If pVal.CharPressed <> vbKeyTab Then btnUP.SBOButton.Caption = "Atualizar"

                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_DOUBLE_CLICK Then
                    ' Every LoadFrm* helper is called in turn with the same double-click event.
                    LoadFrmPass(pVal)
                    LoadFrmObsCont(pVal)
                    LoadFrmObsFisco(pVal)
                    LoadFrmComp(pVal)
                    LoadFrmInfNFe(pVal)
                    LoadFrmInfNf(pVal)
                    LoadFrmInfOutros(pVal)
                    LoadFrmEmiDocAnt(pVal)
                    LoadFrmVeicNovos(pVal)
                    LoadFrmInfq(pVal)
                    LoadFrmAutXMl(pVal)
                    LoadFrmInfManu(pVal)
                    LoadFrmOcc(pVal)
                    LoadFrmBalsa(pVal)
                    LoadFrmFerroEnv(pVal)
                    LoadFrmEvCCeCTe(pVal)
                    LoadFrmDetCont(pVal)
                    LoadFrmPeriAereo(pVal)

                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    ' On unload, the cached data sources and references are released before the
                    ' form goes away.
                    DisposeFRM()

                End If

            Else

#Region " AfterAction "
                ' After a tab is pressed, the fields on that tab are checked again, so the enabled
                ' state matches the current data.
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_ITEM_PRESSED Then
                    If (pVal.ItemUID = "tabEnt") Then

                        ValidateDatasPrevisaoEntrega()
                        ValidateHorasPrevisaoEntrega()

                    ElseIf (pVal.ItemUID = "tabF1") Then

                        ValidateTpDoc()

                    ElseIf (pVal.ItemUID = "tabF7") Then

                        ValidateTpCteSub()

                    ElseIf (pVal.ItemUID = "tabFin") Then
                        ' Pressing tabFin moves on at once to a sub-tab chosen by the CT-e type:
                        ' "1" opens tabF8 and "2" opens tabF9. Any other value leaves tabFin
                        ' selected.
                        Dim tpCTe = _DsIde.GetValue("U_tpCTe", 0).Trim()

                        If tpCTe = "1" Then ' Complementar
                            Me.SBOForm.Items.Item("tabF8").Click(SAPbouiCOM.BoCellClickType.ct_Regular)
                        ElseIf tpCTe = "2" Then
                            Me.SBOForm.Items.Item("tabF9").Click(SAPbouiCOM.BoCellClickType.ct_Regular)
                        End If
                    ElseIf (pVal.ItemUID = "tabMod") Then
                        SetFocusTabModal()
                    End If
                End If

                ' Choose-from-list results are handled only after the action, when the selected
                ' values are available.
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_CHOOSE_FROM_LIST Then

                    ChooseFromList(FormUID, pVal, BubbleEvent)

                End If
#End Region

            End If

        End If
#End Region
    End Sub

    ''' <summary>
    ''' RightClick event Implementation
    ''' </summary>
    Private Sub _Application_RightClickEvent(ByRef eventInfo As SAPbouiCOM.ContextMenuInfo, ByRef BubbleEvent As Boolean) Handles _Application.RightClickEvent
        ' Adds an "Adicionar linha" context entry for each grid. Every entry has its own menu ID
        ' so that MenuEvent can tell which grid gets the new row.
        If eventInfo.FormUID = Me.SBOForm.UniqueID Then
            AddRightClick("RcAddPass", "Adicionar linha", _ItemGridPass.UniqueID, eventInfo)
            AddRightClick("RcAddObsCont", "Adicionar linha", _ItemGridObsC.UniqueID, eventInfo)
            AddRightClick("RcAddObsFisco", "Adicionar linha", _ItemGridObsFisco.UniqueID, eventInfo)
            AddRightClick("RcAddComp", "Adicionar linha", _ItemGridComp.UniqueID, eventInfo)
            AddRightClick("RcAddInfNFe", "Adicionar linha", _ItemGridInfNFe.UniqueID, eventInfo)
            AddRightClick("RcAddInfNf", "Adicionar linha", _ItemGridInfNf.UniqueID, eventInfo)
            AddRightClick("RcAddInfOutros", "Adicionar linha", _ItemGridInfOutros.UniqueID, eventInfo)
            AddRightClick("RcAddEmiDocAnt", "Adicionar linha", _ItemGridEmiDocAnt.UniqueID, eventInfo)
            AddRightClick("RcAddVeicNovos", "Adicionar linha", _ItemGridVeicNovos.UniqueID, eventInfo)
            AddRightClick("RcAddInfq", "Adicionar linha", _ItemGridInfq.UniqueID, eventInfo)
            AddRightClick("RcAddInfManu", "Adicionar linha", _ItemGridInfManu.UniqueID, eventInfo)
            AddRightClick("RcAddOcc", "Adicionar linha", _ItemGridOcc.UniqueID, eventInfo)
            AddRightClick("RcAddBalsa", "Adicionar linha", _ItemGridBalsa.UniqueID, eventInfo)
            AddRightClick("RcAddFerroEnv", "Adicionar linha", _ItemGridFerroEnv.UniqueID, eventInfo)
            AddRightClick("RcAddAutXMl", "Adicionar linha", _ItemGridAutXMl.UniqueID, eventInfo)
            AddRightClick("RcAddEvCCeCTe", "Adicionar linha", _ItemGridEvCCeCTe.UniqueID, eventInfo)
            AddRightClick("RcAddDetCont", "Adicionar linha", _ItemGridDetCont.UniqueID, eventInfo)
            AddRightClick("RcAddPeriAereo", "Adicionar linha", _ItemGridPeriAereo.UniqueID, eventInfo)
        End If
    End Sub

#End Region

#Region " MenuEvent "

    ''' <summary>
    ''' Runs only after a menu action and passes the menu UID to each CreateFrm* helper. The menu
    ''' IDs registered in RightClickEvent come back through here.
    ''' </summary>
    Private Sub SBO_Application_MenuEvent(ByRef pVal As SAPbouiCOM.MenuEvent, ByRef BubbleEvent As Boolean) Handles _Application.MenuEvent
        If Not pVal.BeforeAction Then
            CreateFrmPass(pVal.MenuUID)
            CreateFrmObsCont(pVal.MenuUID)
            CreateFrmObsFisco(pVal.MenuUID)
            CreateFrmComp(pVal.MenuUID)
            CreateFrmInfNFe(pVal.MenuUID)
            CreateFrmInfNf(pVal.MenuUID)
            CreateFrmInfOutros(pVal.MenuUID)
            CreateFrmEmiDocAnt(pVal.MenuUID)
            CreateFrmVeicNovos(pVal.MenuUID)
            CreateFrmInfq(pVal.MenuUID)
            CreateFrmAutXMl(pVal.MenuUID)
            CreateFrmInfManu(pVal.MenuUID)
            CreateFrmOcc(pVal.MenuUID)
            CreateFrmBalsa(pVal.MenuUID)
            CreateFrmFerroEnv(pVal.MenuUID)
            CreateFrmEvCCeCTe(pVal.MenuUID)
            CreateFrmDetCont(pVal.MenuUID)
            CreateFrmPeriAereo(pVal.MenuUID)
        End If
    End Sub

#End Region

#End Region

#Region " EditText Events "

#Region " Métodos per si sol "

    ''' <summary>
    ''' The delivery-date checks run again only when the combo selection actually succeeded.
    ''' </summary>
    Private Sub txt60_et_COMBO_SELECT(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles txt60.et_COMBO_SELECT
        If pVal.ActionSuccess Then
            ValidateDatasPrevisaoEntrega()
        End If
    End Sub

    Private Sub txt63_et_COMBO_SELECT(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles txt63.et_COMBO_SELECT
        If pVal.ActionSuccess Then
            ValidateHorasPrevisaoEntrega()
        End If
    End Sub

    ''' <summary>
    ''' Errors from the CST check are shown in the status bar instead of reaching SAP's event loop.
    ''' </summary>
    Private Sub txt290_et_COMBO_SELECT(formUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef bubbleEvent As Boolean) Handles txt290.et_COMBO_SELECT
        Try
            If pVal.ActionSuccess Then
                ValidateCST()
            End If
        Catch ex As Exception
            Me.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub
    ''' <summary>
    ''' Enables the five ICMS fields txt291 to txt295 to match the CST code in the first ICMS row.
    ''' </summary>
    Private Sub ValidateCST()
        Dim cst = _DsICMS.GetValue("U_CST", 0).Trim()

        ' For example, "80" enables txt292 to txt295 and keeps txt291 disabled, while "90" enables
        ' all five. txt292 to txt294 are enabled for every listed code.
        Select Case cst
            Case "00"
                txt291.Enabled = False
                txt292.Enabled = True
                txt293.Enabled = True
                txt294.Enabled = True
                txt295.Enabled = False
            Case "20"
                txt291.Enabled = True
                txt292.Enabled = True
                txt293.Enabled = True
                txt294.Enabled = True
                txt295.Enabled = False
            Case "60"
                txt291.Enabled = True
                txt292.Enabled = True
                txt293.Enabled = True
                txt294.Enabled = True
                txt295.Enabled = False
            Case "80"
                txt291.Enabled = False
                txt292.Enabled = True
                txt293.Enabled = True
                txt294.Enabled = True
                txt295.Enabled = True
            Case "81"
                txt291.Enabled = True
                txt292.Enabled = True
                txt293.Enabled = True
                txt294.Enabled = True
                txt295.Enabled = False
            Case "90"
                txt291.Enabled = True
                txt292.Enabled = True
                txt293.Enabled = True
                txt294.Enabled = True
                txt295.Enabled = True
            ' An empty or unlisted CST disables all five fields.
            Case Else
                txt291.Enabled = False
                txt292.Enabled = False
                txt293.Enabled = False
                txt294.Enabled = False
                txt295.Enabled = False
        End Select

    End Sub

#End Region

#Region " Modais "

    ''' <summary>
    ''' Selects the tab for the transport type stored in the identification row, e.g. modal "04"
    ''' selects tabFer.
    ''' </summary>
    Private Sub SetFocusTabModal()
        Try
            ' Freezing stops the form from redrawing while the tab switch runs.
            Me.SBOForm.Freeze(True)

            Dim modal = _DsIde.GetValue("U_modal", 0).Trim()
            Dim tabModal = ""
            Select Case modal
                Case "01" 'Rodoviario
                    tabModal = "tabRod"
                Case "02" 'Aereo
                    tabModal = "tabAer"
                Case "03" 'Aquaviario
                    tabModal = "tabAqu"
                Case "04" 'Ferroviario
                    tabModal = "tabFer"
                Case "05" 'Duto
                    tabModal = "tabDut"
                Case "06" 'Multimodal
                    tabModal = "tabMul"

            End Select

            ' Unknown or empty modal codes leave tabModal empty, so no tab is clicked.
            If Not String.IsNullOrEmpty(tabModal) Then
                Me.SBOForm.Items.Item(tabModal).Click(SAPbouiCOM.BoCellClickType.ct_Regular)
            End If
        Catch ex As Exception
            Throw
        Finally
            ' The Finally block unfreezes the form even when the click throws. The exception is
            ' still passed on to the caller.
            Me.SBOForm.Freeze(False)
        End Try
    End Sub
#End Region

#End Region

#Region " Ciclo_De_Vida "

    ''' <summary>
    ''' Drops the references to the document, data sources, data tables and conditions held by this
    ''' form instance.
    ''' </summary>
    Private Sub DisposeFRM()

        _Doc = Nothing
        _DsIde = Nothing
        _DsToma4 = Nothing
        _DsEnderToma = Nothing
        _DsCompl = Nothing
        _DsPrevEnt = Nothing
        _DsRem = Nothing
        _DsLocColeta = Nothing
        _DsExped = Nothing
        _DtPass = Nothing
        _DtObsC = Nothing
        _DsReceb = Nothing
        _DsDest = Nothing
        _DsLocEnt = Nothing
        _DtComp = Nothing
        _DtInfNFe = Nothing
        _DtInfNf = Nothing
        _DtInfOutros = Nothing
        _DtObsFisco = Nothing
        _DsICMS = Nothing
        _DtVeicNovos = Nothing
        _DtEmiDocAnt = Nothing
        _DtInfq = Nothing
        _ConditionsDoc = Nothing
        _DtMunicipios = Nothing
        _DsInfq = Nothing
        _DsInfCteSub = Nothing
        _DtAutXMl = Nothing
        _DsAereo = Nothing
        _DtInfManu = Nothing
        _DtOcc = Nothing
        _DsAquav = Nothing
        _DtBalsa = Nothing
        _DsFerrov = Nothing
        _DtFerroEnv = Nothing
        _DsDuto = Nothing
        _DsMultimodal = Nothing
        _DtEventos = Nothing
        _DtEvCCeCTe = Nothing
        ' Clearing _Application detaches the Handles-bound application event handlers, so this
        ' instance stops receiving item, right-click and menu events.
        _Application = Nothing

        ' The shared CurrentFrmCTe reference is cleared only if it still points to this form, so
        ' another open CT-e form keeps its reference.
        If CurrentFrmCTe IsNot Nothing AndAlso CurrentFrmCTe.UniqueID = Me.SBOForm.UniqueID Then
            CurrentFrmCTe = Nothing
        End If

    End Sub

#End Region

#Region " Buscas "

#Region " Zoom Portos "

    ''' <summary>
    ''' Opens a zoom list of ports and remembers which edit text should receive the choice.
    ''' </summary>
    Private Sub OpenFrmPortos(txt As SAPbouiCOM.EditText)
        Try
            Dim dt = DocumentController.GetPorts()

            ' A new ZoomHelper is created on each call. Because the field is assigned again, the
            ' SelectedItem handler follows the newest zoom.
            _ZoomPortos = New Helpers.ZoomHelper
            _ZoomPortos.Title = "Lista de Portos"
            _ZoomPortos.Width = 450
            _ZoomPortos.Show(dt, 0)


            ' txtPortos is stored so that _ZoomPortos_SelectedItem knows which field to fill.
            txtPortos = txt
        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the chosen port into the remembered field, marks the form as changed through the
    ''' button caption and closes the zoom window.
    ''' </summary>
    Private Sub _ZoomPortos_SelectedItem(SelectedItem As String) Handles _ZoomPortos.SelectedItem
        txtPortos.Value = SelectedItem
        btnUP.SBOButton.Caption = "Atualizar"
        _ZoomPortos.SBOForm.Close()
    End Sub


#End Region

#End Region

#End Region

#Region " Botões Formulário "

    ''' <summary>
    ''' Closing the form raises the form-unload event, which leads to DisposeFRM through the
    ''' item-event handler.
    ''' </summary>
    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            Me.SBOForm.Close()
        End If
    End Sub


#End Region

#Region " Checkboxes "

    ''' <summary>
    ''' After a successful selection in the txt21 combo, MakeModalTabBold is called to refresh the
    ''' modal tab's styling.
    ''' </summary>
    Private Sub txt21_et_COMBO_SELECT(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles txt21.et_COMBO_SELECT
        If pVal.ActionSuccess Then
            MakeModalTabBold()
        End If
    End Sub

#End Region

End Class
End Namespace
