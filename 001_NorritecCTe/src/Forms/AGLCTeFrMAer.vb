' Edits the air-transport data of a CT-e tied to one SAP Business One marketing document, stored
' in a user table keyed by the document's DocEntry and object type. Show or Reload stores the
' document, loads the branch configuration, queries the IDE and air data sources with one shared
' condition set, binds the edit fields and fills two read-only grids from named queries. The
' update button refuses certain last-status values, saves the air row through CrudAereo when the
' modal is "02", reloads and switches its caption to "OK". Right-click menus and grid
' double-clicks open child forms for new or existing grid rows. IDE must load before the air data
' and grids, since they test its size and reuse the conditions it builds.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Entities
Imports Norritec.CTe.Entities.Crud
Namespace Forms
Public Class AGLCTeFrMAer
    ''' <summary>
    ''' Loaded per branch on every Show and Reload; Issuer.RS seeds a new air row and SemValidar
    ''' decides whether SaveAereo validates.
    ''' </summary>
    Private _Config As Models.ConfigCTeModel
    ''' <summary>
    ''' Filled by SetDataSourceIde and passed only to the handling-info child form.
    ''' </summary>
    Private _CTeVersion As Models.enCTeVersion
    Private _Doc As Documents
    Private _DocFormType As Integer
    ''' <summary>
    ''' Built lazily by GetConditionsDoc and reused by the IDE and air queries; Reload and
    ''' DisposeFRM set it to Nothing so the next document gets fresh conditions.
    ''' </summary>
    Private _ConditionsDoc As SAPbouiCOM.Conditions
    Private _DsIde As DBDataSource
    Private _DsAereo As DBDataSource

    Public ReadOnly Property Config As Models.ConfigCTeModel
        Get
            Return _Config
        End Get
    End Property

    Public ReadOnly Property DocPublic As Documents
        Get
            Return _Doc
        End Get
    End Property

    ''' <summary>
    ''' Errors are reported in the status bar rather than rethrown, and the Finally unfreezes the
    ''' form even when loading fails part way.
    ''' </summary>
    Public Sub Show(ByRef Doc As Documents, ByVal DocFormType As Integer)
        Try
            'Call Default code to open form
            MyBase.Show()

            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", BoMessageTime.bmt_Long, BoStatusBarMessageType.smt_Warning)
            SBOForm.Freeze(True)

            _Doc = Doc
            _DocFormType = DocFormType

            'Carregar configurações
            _Config = Controllers.ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

            ' Assigning the WithEvents field attaches the item, right-click and menu handlers
            ' below; Reload keeps the existing assignment and DisposeFRM detaches it.
            _Application = SBOApplication

            'Load DataSources
            LoadDataSources()

            'Set DataSources
            SetDataSources()

            'Add validvalues combos
            AddValidValuesCombos(False)

            'Load Grids
            LoadGrids()

            SBOApplication.StatusBar.SetText("", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_None)

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike Show it does not open the form again, and it passes True so the combo's valid values
    ''' are not added a second time; data sources, DataTables and grid items are reused because each
    ''' loader creates them only when still Nothing.
    ''' </summary>
    Public Sub Reload(ByRef Doc As Documents, ByVal DocFormType As Integer)
        Try
            SBOForm.Freeze(True)
            'Limpar Variáveis
            _ConditionsDoc = Nothing
            _Doc = Doc
            _DocFormType = DocFormType

            'Carregar configurações
            _Config = Controllers.ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

            'Load DataSources
            LoadDataSources()

            'Set DataSources
            SetDataSources()

            'Add validvalues combos
            AddValidValuesCombos(True)

            'Load Grids
            LoadGrids()

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

#Region "Carregar dados"

    ''' <summary>
    ''' IDE goes first: LoadDataSourceAereo reads _DsIde.Size and queries with the _ConditionsDoc
    ''' that LoadDataSourceIde has just built.
    ''' </summary>
    Private Sub LoadDataSources()
        LoadDataSourceIde()

        'Aba Aéreo
        LoadDataSourceAereo()
    End Sub

    Private Sub SetDataSources()
        'Aba Ide
        SetDataSourceIde()

        'Aba Aéreo
        SetDataSourceAereo()
    End Sub

    ''' <summary>
    ''' Reload is True only when called from Reload, so the U_CL values are added once per form.
    ''' </summary>
    Private Sub AddValidValuesCombos(ByVal Reload As Boolean)

        If Not Reload Then
            AddValidValuesCl()
        End If

    End Sub
    Private Sub LoadGrids()

        'Informações de Manuseio
        LoadGridInfManu()

        'Load Grid
        LoadGridPeriAereo()
    End Sub

    ''' <summary>
    ''' Yields U_DocEntry = DocEntry AND U_ObjType = DocObjectCodeEx; the cr_AND on the first
    ''' condition is what joins it to the second.
    ''' </summary>
    Private Function GetConditionsDoc() As SAPbouiCOM.Conditions
        If _ConditionsDoc Is Nothing Then
            _ConditionsDoc = New SAPbouiCOM.ConditionsClass

            'DocEntry
            Dim oCond As SAPbouiCOM.Condition = _ConditionsDoc.Add()
            oCond.Alias = "U_DocEntry"
            oCond.Operation = BoConditionOperation.co_EQUAL
            oCond.CondVal = _Doc.DocEntry
            oCond.Relationship = BoConditionRelationship.cr_AND

            'ObjType
            oCond = _ConditionsDoc.Add()
            oCond.Alias = "U_ObjType"
            oCond.Operation = BoConditionOperation.co_EQUAL
            oCond.CondVal = _Doc.DocObjectCodeEx
        End If

        Return _ConditionsDoc
    End Function

#Region "DataSources"
    Private Sub LoadDataSourceIde()
        ' The DBDataSource is added to the form once; later loads only re-run the query.
        If _DsIde Is Nothing Then
            _DsIde = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_IDE")
        End If

        _DsIde.Query(GetConditionsDoc())
    End Sub
    Private Sub SetDataSourceIde()
        ' Looks the version up from DocEntry and object code through the controller, independent
        ' of what the IDE query returned.
        _CTeVersion = CTeVersionController.GetCTeVersion(_Doc.DocEntry, _Doc.DocObjectCodeEx)
    End Sub
    ''' <summary>
    ''' With no IDE row the air source is emptied and left without a record; otherwise, if the query
    ''' finds nothing, a single in-memory row is seeded with the document keys and defaults, and it
    ''' is stored only when SaveAereo runs.
    ''' </summary>
    Private Sub LoadDataSourceAereo()
        If _DsAereo Is Nothing Then
            _DsAereo = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_AEREO")
        End If

        'Somente carregar dados IDE se existir registros
        If _DsIde.Size = 0 Then
            _DsAereo.Clear()
            Exit Sub
        End If

        ' Uses the field directly instead of GetConditionsDoc, which works because
        ' LoadDataSourceIde always runs first and fills it.
        _DsAereo.Query(_ConditionsDoc)

        If _DsAereo.Size = 0 Then
            _DsAereo.InsertRecord(0)
            _DsAereo.SetValue("U_DocEntry", 0, _Doc.DocEntry)
            _DsAereo.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)

            'Modal Aéreo
            _DsAereo.SetValue("U_xLAgEmi", 0, Mid(_Config.Issuer.RS, 1, 20))
            _DsAereo.SetValue("U_IdT", 0, Mid(_Doc.CardCode, 1, 14))

        End If
    End Sub

#End Region

#Region "SetDataSources"
    Private Sub SetDataSourceAereo()
        ' Seven columns are bound to edit items; U_xLAgEmi and U_IdT are in the field map but not
        ' bound, so they are saved with the seeded or queried values.
        txt450.DataBind.SetBound(True, _DsAereo.TableName, "U_nMinu")
        txt451.DataBind.SetBound(True, _DsAereo.TableName, "U_nOCA")
        txt452.DataBind.SetBound(True, _DsAereo.TableName, "U_dPrevAereo")
        txt455.DataBind.SetBound(True, _DsAereo.TableName, "U_CL")
        txt456.DataBind.SetBound(True, _DsAereo.TableName, "U_cTar")
        txt457.DataBind.SetBound(True, _DsAereo.TableName, "U_vTar")
        txt458.DataBind.SetBound(True, _DsAereo.TableName, "U_xDime")

    End Sub

    ''' <summary>
    ''' Column list handed to CrudAereo for validation and saving, giving each column its .NET type;
    ''' the flag is True only for the two columns that tie the row to the document.
    ''' </summary>
    Private Function GetFieldsMapAereo() As List(Of [Interface].CrudUserTable.FieldType)
        Dim FieldMap As New List(Of [Interface].CrudUserTable.FieldType)
        FieldMap.Add(New [Interface].CrudUserTable.FieldType("U_nMinu", GetType(String), False))
        FieldMap.Add(New [Interface].CrudUserTable.FieldType("U_nOCA", GetType(String), False))
        FieldMap.Add(New [Interface].CrudUserTable.FieldType("U_dPrevAereo", GetType(Date), False))
        FieldMap.Add(New [Interface].CrudUserTable.FieldType("U_xLAgEmi", GetType(String), False))
        FieldMap.Add(New [Interface].CrudUserTable.FieldType("U_IdT", GetType(String), False))
        FieldMap.Add(New [Interface].CrudUserTable.FieldType("U_CL", GetType(String), False))
        FieldMap.Add(New [Interface].CrudUserTable.FieldType("U_cTar", GetType(String), False))
        FieldMap.Add(New [Interface].CrudUserTable.FieldType("U_vTar", GetType(Double), False))
        FieldMap.Add(New [Interface].CrudUserTable.FieldType("U_xDime", GetType(String), False))

        FieldMap.Add(New [Interface].CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        FieldMap.Add(New [Interface].CrudUserTable.FieldType("U_ObjType", GetType(String), True))

        Return FieldMap
    End Function

#End Region

#Region "ValidValues Combos"
    Private Sub AddValidValuesCl()

        ' Codes M, G and E are what U_CL stores; the second argument is the text shown in the
        ' combo.
        txt455.SBOComboBox.ValidValues.Add("M", "Tarifa Mínima")
        txt455.SBOComboBox.ValidValues.Add("G", "Tarifa Geral")
        txt455.SBOComboBox.ValidValues.Add("E", "Tarifa Específica")

    End Sub
#End Region

#End Region

#Region "Application Events"
    Private WithEvents _Application As SAPbouiCOM.Application
    ''' <summary>
    ''' The application raises these events for every open form, so anything not from this form's
    ''' UniqueID is ignored first.
    ''' </summary>
    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If Not FormUID = SBOForm.UniqueID Then : Exit Sub : End If
        If pVal.BeforeAction Then

            ' Any key other than Tab, or a combo choice, turns the caption back to "Atualizar" so
            ' the next click saves instead of closing.
            If (pVal.EventType = BoEventTypes.et_KEY_DOWN Or pVal.EventType = BoEventTypes.et_COMBO_SELECT) Then
                If Not pVal.CharPressed = vbKeyTab Then

                    Me.btnUP.SBOButton.Caption = "Atualizar"

                End If

            ElseIf pVal.EventType = BoEventTypes.et_DOUBLE_CLICK Then

                ' Both are called; each compares pVal.ItemUID with its own grid, so at most one
                ' child form opens.
                LoadFrmInfManu(pVal)
                LoadFrmPeriAereo(pVal)

            ElseIf pVal.EventType = BoEventTypes.et_FORM_UNLOAD Then

                'Descartar aqui evento before pois não consigo realizar evento after Voltar para o BeforeAction
                DisposeFRM()

            End If
        ElseIf Not pVal.BeforeAction Then

            If pVal.EventType = BoEventTypes.et_CHOOSE_FROM_LIST Then
                ' Handled after the action so the selection made in the list is already available.
                ChooseFromList(FormUID, pVal, BubbleEvent)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Runs for every right-click on this form; each AddRightClick adds its entry only when the
    ''' click is on its own grid.
    ''' </summary>
    Private Sub _Application_RightClickEvent(ByRef eventInfo As ContextMenuInfo, ByRef BubbleEvent As Boolean) Handles _Application.RightClickEvent
        If Not eventInfo.FormUID = SBOForm.UniqueID Then : Exit Sub : End If

        AddRightClick("RcAddInfManu", "Adicionar linha", _ItemGridInfManu.UniqueID, eventInfo)
        AddRightClick("RcAddPeriAereo", "Adicionar linha", _ItemGridPeriAereo.UniqueID, eventInfo)
    End Sub
    Private Sub SBO_Application_MenuEvent(ByRef pVal As SAPbouiCOM.MenuEvent, ByRef BubbleEvent As Boolean) Handles _Application.MenuEvent
        ' Only the after-action pass is handled; each Create method compares MenuUID with the ID
        ' derived from this form, so menu events of other forms do nothing here.
        If pVal.BeforeAction = False Then

            'Informações de Manuseio
            CreateFrmInfManu(pVal.MenuUID)

            'Periodos Aereo
            CreateFrmPeriAereo(pVal.MenuUID)

        End If
    End Sub
    ''' <summary>
    ''' Releases the document, data sources and DataTable reference, and clears
    ''' SubMain.CurrentFrmCTe only when it refers to this form, leaving another form's registration
    ''' untouched.
    ''' </summary>
    Private Sub DisposeFRM()
        _Doc = Nothing
        _DsIde = Nothing
        _ConditionsDoc = Nothing
        _DsAereo = Nothing

        _DtInfManu = Nothing
        ' Setting the WithEvents field to Nothing unhooks every handler in this class.
        _Application = Nothing


        If Not SubMain.CurrentFrmCTe Is Nothing Then
            If SubMain.CurrentFrmCTe.UniqueID = SBOForm.UniqueID Then
                SubMain.CurrentFrmCTe = Nothing
            End If
        End If

    End Sub
#End Region

#Region "Eventos Itens"

    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        ' Closes only after the click has succeeded.
        If pVal.ActionSuccess Then

            SBOForm.Close()

        End If
    End Sub

#Region "btnUP"
    ''' <summary>
    ''' A caption of "OK" means the last save succeeded with no edits since, so the click just
    ''' closes; otherwise it checks status, saves, reloads and marks the form saved.
    ''' </summary>
    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try

            If pVal.Action_Success Then
                If Me.btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                    Exit Sub
                End If

                'Validar versão opcionais permitem salvar
                Dim enVersionCTe As String
                ' A blank U_verCte on the IDE row is sent to the status lookup as version "1".
                enVersionCTe = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim)

                'Validar Status
                Dim enStatus As Integer
                enStatus = LastStatusController.GetLastStatus(CInt(_Doc.DocEntry), CInt(_Doc.DocObjectCodeEx), SBOCompany, enVersionCTe)
                ' Any of these six status values aborts before saving; the exception reaches the
                ' Catch, which shows a message box and the status bar, and the caption stays
                ' "Atualizar".
                If enStatus = 100 Or enStatus = 101 Or enStatus = 102 Or enStatus = 134 Or enStatus = 135 Or enStatus = 136 Then
                    'se o Status for = cancelado e = Gerado, então não permite gravar o Modal.
                    Throw New Exception("Status não permite atualização do CT-e.")
                End If

                'Save Aereo Modal
                SaveAereo()

                'Reload DataSources
                SBOForm.Freeze(True)
                ' Re-queries IDE and air data so the fields show what was stored; the grids are
                ' not reloaded here.
                LoadDataSources()
                SetDataSources()
                SBOForm.Freeze(False)

                ' The next click closes the form unless a key or combo event resets the caption
                ' first.
                btnUP.SBOButton.Caption = "OK"

                SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Success)
            End If

        Catch ex As Exception
            SBOApplication.MessageBox(ex.Message)
            SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Medium, True)
        End Try

    End Sub

    Private Sub SaveAereo()
        ' Only modal "02" saves anything; for any other value nothing is written, yet the caller
        ' still reloads and reports success.
        Select Case _DsIde.GetValue("U_modal", 0).Trim
            Case "02"
                Dim Crud As New CrudAereo(_DsAereo, GetFieldsMapAereo(), SBOCompany)
                ' Validate runs before Save unless the branch configuration sets SemValidar.
                If Not Config.SemValidar Then
                    Crud.Validate()
                End If

                Crud.Save()

        End Select
    End Sub

#End Region
#End Region

#Region "Choose From List"
    ''' <summary>
    ''' Copies the first column of the first selected row into the edit item that raised the event;
    ''' any failure is swallowed and the field stays as it was.
    ''' </summary>
    Private Sub ChooseFromList(ByVal FormUID As String, ByRef pVal As ItemEvent, ByRef BubbleEvent As Boolean)
        Try

            Dim oEv As IChooseFromListEvent
            oEv = pVal

            Dim oCFL As SAPbouiCOM.ChooseFromList
            oCFL = SBOForm.ChooseFromLists.Item(oEv.ChooseFromListUID)

            If Not oEv.SelectedObjects Is Nothing Then

                Dim oDT As SAPbouiCOM.DataTable
                oDT = oEv.SelectedObjects

                Dim val As String
                val = oDT.GetValue(0, 0)

                Dim oEdit As SAPbouiCOM.EditText
                oEdit = SBOForm.Items.Item(oEv.ItemUID).Specific
                oEdit.Value = val

            End If

        Catch
            'IGNORE
        End Try
    End Sub
#End Region

#Region "Right Click"
    ''' <summary>
    ''' The menu ID joins the form UID and the suffix, e.g. form "F_5" with "RcAddInfManu" gives
    ''' "F_5_RcAddInfManu", the same ID the Create methods compare against, so each open form has
    ''' its own entries.
    ''' </summary>
    Private Sub AddRightClick(ByVal UniqueID As String, ByVal Descricao As String, ByVal UIDItemRef As String, ByRef eventInfo As ContextMenuInfo)
        Try
            Dim MenuCreationParams As MenuCreationParams
            Dim RightClickMenuID As String
            Dim RightClickPopup As Menus

            RightClickMenuID = String.Format("{0}_{1}", SBOForm.UniqueID, UniqueID)

            'Adicionar Menu PopUp RIGHT CLICK no Grid
            If eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction Then
                RightClickPopup = _Application.Menus.Item("1280").SubMenus

                'Create sub menu
                MenuCreationParams = _Application.CreateObject(BoCreatableObjectType.cot_MenuCreationParams)
                MenuCreationParams.Type = BoMenuType.mt_STRING
                MenuCreationParams.UniqueID = RightClickMenuID
                MenuCreationParams.String = Descricao
                MenuCreationParams.Enabled = True

                RightClickPopup.AddEx(MenuCreationParams)
            Else
                'Remove Menu PopUp RIGHT CLICK
                _Application.Menus.RemoveEx(RightClickMenuID)
            End If
        Catch
            'IGNORE
        End Try
    End Sub

#End Region

#Region "Grid Periodos Aereo"
    ''' <summary>
    ''' Fills the DataTable before the grid is created or refreshed, because the grid binds to it
    ''' and sets captions on its columns.
    ''' </summary>
    Public Sub LoadGridPeriAereo()
        SetDataSourceGridPeriAereo()
        CreateGridPeriAereo()
    End Sub
    Private _DtPeriAereo As SAPbouiCOM.DataTable

    ''' <summary>
    ''' The DataTable is created once and cleared on each load; the query runs only when an IDE row
    ''' exists, with {0} filled by DocEntry and {1} by the object code.
    ''' </summary>
    Private Sub SetDataSourceGridPeriAereo()
        'Table
        If _DtPeriAereo Is Nothing Then
            _DtPeriAereo = SBOForm.DataSources.DataTables.Add("_DtPeriAereo")
        End If
        _DtPeriAereo.Clear()

        'Carregar dados gride somente quando existir cabeçalho
        If _DsIde.Size = 0 Then Exit Sub

        'Gride
        Dim SQLQuery As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridPeriAereo.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
        _DtPeriAereo.ExecuteQuery(SQLQuery)
    End Sub

    Private _ItemGridPeriAereo As Item
    Private _GridPeriAereo As Grid
    ''' <summary>
    ''' The grid item is added once, 20 pixels below lblPeriAe with the label's width and panes so
    ''' it appears on the same tab; captions, hidden Code, read-only columns and sizing are
    ''' reapplied on every load.
    ''' </summary>
    Private Sub CreateGridPeriAereo()
        If _ItemGridPeriAereo Is Nothing Then
            Dim ItemRef As Item = lblPeriAe.SBOItem
            _ItemGridPeriAereo = SBOForm.Items.Add("_GridPAe", BoFormItemTypes.it_GRID)

            'Starting Point
            _ItemGridPeriAereo.Visible = True
            _ItemGridPeriAereo.Top = ItemRef.Top + 20
            _ItemGridPeriAereo.Left = ItemRef.Left
            _ItemGridPeriAereo.Height = 250
            _ItemGridPeriAereo.Width = lblPeriAe.Width

            _ItemGridPeriAereo.FromPane() = ItemRef.FromPane
            _ItemGridPeriAereo.ToPane() = ItemRef.ToPane

            _GridPeriAereo = _ItemGridPeriAereo.Specific
            _GridPeriAereo.DataTable = _DtPeriAereo

        End If

        'Titles
        _GridPeriAereo.Columns.Item("U_nONU").TitleObject.Caption = "Número ONU/UN"
        _GridPeriAereo.Columns.Item("U_qTotEmb").TitleObject.Caption = "Qtd. total volumes"
        _GridPeriAereo.Columns.Item("U_qTotProd").TitleObject.Caption = "Qtd. total artigos perigosos"
        _GridPeriAereo.Columns.Item("U_uniAP").TitleObject.Caption = "Unidade de medida"

        'Hide Columns
        _GridPeriAereo.Columns.Item("Code").Visible = False
        'Read Only
        For I As Integer = 0 To _GridPeriAereo.Columns.Count - 1
            _GridPeriAereo.Columns.Item(I).Editable = False
        Next

        _GridPeriAereo.SelectionMode = BoMatrixSelect.ms_Single
        _GridPeriAereo.AutoResizeColumns()
    End Sub
    Private Sub CreateFrmPeriAereo(ByVal MenuUID As String)
        Try
            Dim RightClickMenuID As String
            RightClickMenuID = String.Format("{0}_RcAddPeriAereo", SBOForm.UniqueID)
            'Right Click Menu Event
            If MenuUID = RightClickMenuID Then
                Dim oNewFrm As New AGLCTePeriAereo
                ' Passes "-1" as the code, where a double-click passes the selected row's Code.
                oNewFrm.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, "-1")
            End If
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    Private Sub LoadFrmPeriAereo(ByRef pVal As ItemEvent)
        'Double Click on grid
        If pVal.ItemUID = _ItemGridPeriAereo.UniqueID Then
            Try
                Dim Code As String
                ' pVal.Row is used as the DataTable row index, and the hidden Code column
                ' identifies the record the child form opens.
                Code = _DtPeriAereo.GetValue("Code", pVal.Row).ToString.Trim

                Dim oNewFrm As New AGLCTePeriAereo
                oNewFrm.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, Code)
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub

#End Region

#Region "Grid InfManu"
    ''' <summary>
    ''' Same pattern as the air grid: load the DataTable, then create or refresh the grid bound to
    ''' it.
    ''' </summary>
    Public Sub LoadGridInfManu()

        SetDataSourceGridInfManu()
        CreateGridInfManu()

    End Sub
    Private _DtInfManu As SAPbouiCOM.DataTable
    ''' <summary>
    ''' Cleared on every load and queried with DocEntry and object code only when an IDE row exists,
    ''' so with no header the grid stays empty.
    ''' </summary>
    Private Sub SetDataSourceGridInfManu()
        'Table
        If _DtInfManu Is Nothing Then
            _DtInfManu = SBOForm.DataSources.DataTables.Add("_DtInfManu")
        End If
        _DtInfManu.Clear()

        'Carregar dados gride somente quando existir cabeçalho
        If _DsIde.Size = 0 Then Exit Sub

        'Gride
        Dim SQLQuery As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridInfManu.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
        _DtInfManu.ExecuteQuery(SQLQuery)

    End Sub
    ''' <summary>
    ''' Declared with Dim at class level, which makes these fields private like the others.
    ''' </summary>
    Dim _ItemGridInfManu As Item
    Dim _GridInfManu As Grid
    Private Sub CreateGridInfManu()

        ' Created once below lblOIM with a fixed 120 by 450 size on the label's panes; the column
        ' setup below runs on every load.
        If _ItemGridInfManu Is Nothing Then
            Dim ItemRef As Item = lblOIM.SBOItem
            _ItemGridInfManu = SBOForm.Items.Add("_GridInfMa", BoFormItemTypes.it_GRID)

            'Starting Point
            _ItemGridInfManu.Visible = True
            _ItemGridInfManu.Top = ItemRef.Top + 20
            _ItemGridInfManu.Left = ItemRef.Left
            _ItemGridInfManu.Height = 120
            _ItemGridInfManu.Width = 450

            _ItemGridInfManu.FromPane() = ItemRef.FromPane
            _ItemGridInfManu.ToPane() = ItemRef.ToPane

            _GridInfManu = _ItemGridInfManu.Specific
            _GridInfManu.DataTable = _DtInfManu

        End If

        'Titles
        _GridInfManu.Columns.Item("U_cInfManu").TitleObject.Caption = "Tipo de manuseio"

        'Hide Columns
        _GridInfManu.Columns.Item("Code").Visible = False
        'Read Only
        For I As Integer = 0 To _GridInfManu.Columns.Count - 1
            _GridInfManu.Columns.Item(I).Editable = False
        Next

        _GridInfManu.SelectionMode = BoMatrixSelect.ms_Single
        _GridInfManu.AutoResizeColumns()
    End Sub

    Private Sub CreateFrmInfManu(ByVal MenuUID As String)
        Try
            Dim RightClickMenuID As String
            RightClickMenuID = String.Format("{0}_RcAddInfManu", SBOForm.UniqueID)
            'Right Click Menu Event
            If MenuUID = RightClickMenuID Then
                Dim oNewFrm As New AGLCTeInfM
                ' Unlike the air child form, this one also receives the CT-e version, and "-1"
                ' stands where a double-click passes the row's Code.
                oNewFrm.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, _CTeVersion, "-1")
            End If
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    Private Sub LoadFrmInfManu(ByRef pVal As ItemEvent)
        'Double Click on grid
        If pVal.ItemUID = _ItemGridInfManu.UniqueID Then
            Try
                Dim Code As String
                ' The row index comes from the double-click event, and the trimmed Code selects
                ' the record the child form edits.
                Code = _DtInfManu.GetValue("Code", pVal.Row).ToString.Trim

                Dim oNewFrm As New AGLCTeInfM
                oNewFrm.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, _CTeVersion, Code)
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub
#End Region

End Class
End Namespace
