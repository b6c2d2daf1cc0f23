' Implements a SAP Business One form, opened from a CT-e OS form, that edits the observation text
' kept in the complement user table for one document and lists that document's CC-e events in a
' read-only grid. Show and Reload store the document, fetch the branch configuration and run one
' fixed sequence: load the identification and complement data sources filtered by DocEntry and
' object type, bind the text box, build the grid, then enable or disable it. Typing switches the
' main button from closing to saving; saving checks the last status, writes both tables, then
' reloads this form and the calling form. A right-click entry opens the event form for a new
' event, and a double-click on a grid row opens it for an existing one.
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Models
Imports B1.Forms.Adapters
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Forms
Partial Public Class AGLCTeOsFrCCe
    Inherits FormAdapter

    ''' <summary>
    ''' Branch configuration from ConfigCTeController for the document's BPL_IDAssignedToInvoice; it
    ''' is read again on every Show and Reload, and its SemValidar flag decides whether SaveIde
    ''' validates.
    ''' </summary>
    Private _Config As ConfigCTeModel
    Public ReadOnly Property Config As ConfigCTeModel
        Get
            Return _Config
        End Get
    End Property

    ''' <summary>
    ''' Version used by SaveIde's validation; LoadDataSourceIde sets it, then SetDataSourceIde
    ''' replaces it with the version looked up for this document, since both run on every load.
    ''' </summary>
    Private _CTeVersion As enCTeVersion
    ''' <summary>
    ''' Document whose DocEntry and DocObjectCodeEx key every query, condition and new record on
    ''' this form.
    ''' </summary>
    Private _Doc As SAPbobsCOM.Documents
    Public ReadOnly Property DocPublic As SAPbobsCOM.Documents
        Get
            Return _Doc
        End Get
    End Property
    ''' <summary>
    ''' Form type of the document, kept only to be handed back to the calling form's Reload after a
    ''' save.
    ''' </summary>
    Private _DocFormType As Integer
    ''' <summary>
    ''' Calling form, reloaded after a successful save so it shows the updated data.
    ''' </summary>
    Private _FrmCteOS As LORLEZAFrmCTeOSIde

    ''' <summary>
    ''' Declared WithEvents so the three application handlers below run only while this field holds
    ''' the application; DisposeFRM sets it to Nothing to detach them.
    ''' </summary>
    Private WithEvents _Application As SAPbouiCOM.Application

    'DataTable
    Private _DtEvCCeCTe As SAPbouiCOM.DataTable
    'Grids
    Private _ItemGridEvCCeCTe As SAPbouiCOM.Item
    Private _GridEvCCeCTe As SAPbouiCOM.Grid
    'DataSources
    Private _ConditionsDoc As SAPbouiCOM.Conditions
    ''' <summary>
    ''' Data source for the identification user table; only row 0 is read, and it supplies the
    ''' environment, key and version for the event form.
    ''' </summary>
    Private _DsIde As SAPbouiCOM.DBDataSource
    Private _DsCompl As SAPbouiCOM.DBDataSource
#Region "Forma"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Show runs the same load sequence as Reload, but first shows the form and attaches the
    ''' application events so this form receives item, menu and right-click events.
    ''' </summary>
    Public Sub Show(ByRef FrmCteOS As LORLEZAFrmCTeOSIde, Doc As SAPbobsCOM.Documents, DocFormType As Integer)
        Try
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            SBOForm.Freeze(True)
            _FrmCteOS = FrmCteOS
            _Doc = Doc
            _DocFormType = DocFormType
            ' Configuration is looked up per branch, so documents from different branches can use
            ' different settings.
            _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)
            _Application = SBOApplication
            LoadDataSources()
            SetDataSources()
            ' The grid item must exist before VerifyIngoingDoc, which reads _GridEvCCeCTe.Item.
            LoadGrids()
            VerifyIngoingDoc(Doc)
            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium)
        Catch ex As Exception
            ' Any load error is shown on the status bar and the form stays open; Finally always
            ' releases the freeze.
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

    ''' <summary>
    ''' Reload points the form at a possibly different document, so it drops the cached conditions
    ''' before loading; without that, queries would keep filtering by the previous document.
    ''' </summary>
    Public Sub Reload(ByRef Doc As SAPbobsCOM.Documents, DocFormType As Integer)
        Try
            SBOForm.Freeze(True)
            _ConditionsDoc = Nothing
            _Doc = Doc
            _DocFormType = DocFormType
            _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)
            LoadDataSources()
            SetDataSources()
            LoadGrids()
            VerifyIngoingDoc(Doc)
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

    ''' <summary>
    ''' When the document's SequenceCode is -2, the grid is disabled, and CreateFrmEvCCeCTe then
    ''' refuses to open a new event; a Nothing document leaves the grid enabled.
    ''' </summary>
    Private Sub VerifyIngoingDoc(Doc As SAPbobsCOM.Documents)
        Dim Enabled As Boolean = True
        If Doc IsNot Nothing AndAlso Doc.SequenceCode = -2 Then Enabled = False
        _GridEvCCeCTe.Item.Enabled = Enabled
    End Sub

#End Region

#Region "DataSources"

    ''' <summary>
    ''' Order matters: LoadDataSourceIde builds _ConditionsDoc through GetConditionsDoc, and
    ''' LoadDataSourceCompl reuses that field directly.
    ''' </summary>
    Private Sub LoadDataSources()
        LoadDataSourceIde()
        LoadDataSourceCompl()
    End Sub

    Private Sub SetDataSources()
        SetDataSourceIde()
        SetDataSourceCompl()
    End Sub

#End Region

#Region "Grids"

    Private Sub LoadGrids()
        LoadGridEvCCeCTe()
    End Sub

#End Region

#Region "Conditions"

    ''' <summary>
    ''' Builds the filter once and caches it until Reload or DisposeFRM clears it. Example: DocEntry
    ''' 15 with object code "13" gives U_DocEntry = "15" AND U_ObjType = "13".
    ''' </summary>
    Private Function GetConditionsDoc() As SAPbouiCOM.Conditions
        If _ConditionsDoc Is Nothing Then
            _ConditionsDoc = New SAPbouiCOM.Conditions
            Dim Condition As SAPbouiCOM.Condition = _ConditionsDoc.Add()
            Condition.Alias = "U_DocEntry"
            Condition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
            Condition.CondVal = CStr(_Doc.DocEntry)
            Condition.Relationship = SAPbouiCOM.BoConditionRelationship.cr_AND
            Dim Condition2 As SAPbouiCOM.Condition = _ConditionsDoc.Add()
            Condition2.Alias = "U_ObjType"
            Condition2.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
            Condition2.CondVal = _Doc.DocObjectCodeEx
        End If
        Return _ConditionsDoc
    End Function

#End Region

#Region "Ide"

    Private Sub LoadDataSourceIde()
        ' The data source is added to the form only once; later loads just run the query again.
        If _DsIde Is Nothing Then _DsIde = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_IDE")
        _DsIde.Query(GetConditionsDoc)
        _CTeVersion = CTeVersionController.GetCurrentCTeVersion()
    End Sub

    Private Sub SetDataSourceIde()
        _CTeVersion = CTeVersionController.GetCTeVersion(_Doc.DocEntry, _Doc.DocObjectCodeEx)
    End Sub

    ''' <summary>
    ''' Field map handed to CrudIde; every entry gives a name, a .NET type and a flag, and only
    ''' U_DocEntry and U_ObjType, the two condition fields, have the flag set to True.
    ''' </summary>
    Private Function GetFieldsMapIde() As List(Of CrudUserTable.FieldType)
        Dim Fields As New List(Of CrudUserTable.FieldType)
        Fields.Add(New CrudUserTable.FieldType("U_chCte", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_cUF", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_cCT", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_CFOP", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_natOp", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_forPag", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_mod", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_serie", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_nCT", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_dEmi", GetType(Date), False))
        Fields.Add(New CrudUserTable.FieldType("U_hEmi", GetType(Date), False))
        Fields.Add(New CrudUserTable.FieldType("U_tpImp", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_tpEmis", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_cDV", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_tpAmb", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_tpCTe", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_procEmi", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_verProc", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_refCTE", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_cMunEnv", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_xMunEnv", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_UFEnv", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_modal", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_tpServ", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_cMunIni", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_xMunIni", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_UFIni", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_cMunFim", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_xMunFim", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_UFFim", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_retira", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_xDetRetira", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_dCont", GetType(Date), False))
        Fields.Add(New CrudUserTable.FieldType("U_hCont", GetType(Date), False))
        Fields.Add(New CrudUserTable.FieldType("U_xJust", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        Fields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        Fields.Add(New CrudUserTable.FieldType("U_toma", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_rem", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_exped", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_receb", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_dest", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_vTPrest", GetType(Double), False))
        Fields.Add(New CrudUserTable.FieldType("U_vRec", GetType(Double), False))
        Fields.Add(New CrudUserTable.FieldType("U_vTotTrib", GetType(Double), False))
        Fields.Add(New CrudUserTable.FieldType("U_infAdFisco", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_tpDocNf", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_vCarga", GetType(Double), False))
        Fields.Add(New CrudUserTable.FieldType("U_vCargaAverb", GetType(Double), False))
        Fields.Add(New CrudUserTable.FieldType("U_proPred", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_xOutCat", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_chCteComp", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_chCteAnu", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_dEmiDecAnu", GetType(Date), False))
        Fields.Add(New CrudUserTable.FieldType("U_indGlobalizado", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_indIEToma", GetType(Integer), False))
        Fields.Add(New CrudUserTable.FieldType("U_xObs", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_chCTeMM", GetType(String), False))
        Return Fields
    End Function

#End Region

#Region "Compl"

    ''' <summary>
    ''' Relies on _ConditionsDoc already being built by LoadDataSourceIde. When the document has no
    ''' complement record yet, a blank row is inserted and seeded with the document key and the
    ''' current company user in U_xEmi, so the bound text box always has a row to edit.
    ''' </summary>
    Private Sub LoadDataSourceCompl()
        If _DsCompl Is Nothing Then _DsCompl = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_COMPL")
        _DsCompl.Query(_ConditionsDoc)
        If _DsCompl.Size = 0 Then
            _DsCompl.InsertRecord(0)
            _DsCompl.SetValue("U_DocEntry", 0, CStr(_Doc.DocEntry))
            _DsCompl.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
            _DsCompl.SetValue("U_xEmi", 0, SBOCompany.UserName)
        End If
    End Sub

    ''' <summary>
    ''' Binds the txt58 text box to U_xObs of the complement table, so typing there edits _DsCompl
    ''' row 0 directly.
    ''' </summary>
    Private Sub SetDataSourceCompl()
        txt58.DataBind.SetBound(True, _DsCompl.TableName, "U_xObs")
    End Sub

    ''' <summary>
    ''' Field map handed to CrudCompl; as in the identification map, only the two document key
    ''' fields are flagged True.
    ''' </summary>
    Private Function GetFieldsMapCompl() As List(Of CrudUserTable.FieldType)
        Dim Fields As New List(Of CrudUserTable.FieldType)
        Fields.Add(New CrudUserTable.FieldType("U_xCaracAd", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_xCaracSer", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_xEmi", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_origCalc", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_destCalc", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_xObs", GetType(String), False))
        Fields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        Fields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        Return Fields
    End Function

#End Region

#Region "Interface - Manipulação"

    ''' <summary>
    ''' Handles only this form's events, and only before the action.
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                ' Any key except Tab, or a combo selection, counts as an edit and changes the
                ' button caption; btnUP_et_CLICK reads that caption to choose between closing and
                ' saving.
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                    If pVal.CharPressed <> vbKeyTab Then  'key TAB
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_DOUBLE_CLICK Then
                    LoadFrmEvCCeCTe(pVal)
                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    ' Unload clears references before the form goes away, so the WithEvents
                    ' handlers stop firing.
                    DisposeFRM()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fires for right-clicks anywhere on this form; AddRightClick adds the entry only when the
    ''' click is on the grid.
    ''' </summary>
    Private Sub _Application_RightClickEvent(ByRef eventInfo As SAPbouiCOM.ContextMenuInfo, ByRef BubbleEvent As Boolean) Handles _Application.RightClickEvent
        If eventInfo.FormUID = SBOForm.UniqueID Then
            AddRightClick("RcAddEvCCeCTe", "Adicionar linha", _ItemGridEvCCeCTe.UniqueID, eventInfo)
        End If
    End Sub

    ''' <summary>
    ''' Receives every menu click in the application after the action; CreateFrmEvCCeCTe ignores any
    ''' menu ID except this form's own entry.
    ''' </summary>
    Private Sub SBO_Application_MenuEvent(ByRef pVal As SAPbouiCOM.MenuEvent, ByRef BubbleEvent As Boolean) Handles _Application.MenuEvent
        If pVal.BeforeAction = False Then
            CreateFrmEvCCeCTe(pVal.MenuUID)
        End If
    End Sub

#End Region

#Region "Interface - Botões"

    ''' <summary>
    ''' Evento de Click do botão Cancelar.( Botão Cancelar )
    ''' </summary>
    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            SBOForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' Evento de Click do botão Ok/Atualizar.( Botão OK/Atualizar )
    ''' </summary>
    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            ' The caption "OK" means nothing was edited since the last load or save, so the click
            ' just closes the form.
            If pVal.Action_Success Then
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    ' The version from U_verCte falls back to "1" when empty and is passed to the
                    ' status lookup.
                    Dim sTpEmis As String = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim)
                    Dim intStatus As Integer = LastStatusController.GetLastStatusOS(_Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), SBOCompany, sTpEmis)
                    ' Any of these six last statuses aborts the update before anything is written;
                    ' the exception shows in the Catch below.
                    If intStatus = 100 Or intStatus = 101 Or intStatus = 102 Or intStatus = 134 Or intStatus = 135 Or intStatus = 136 Then
                        Throw New Exception("Status não permite atualização do CT-e OS.")
                    End If

                    ' The identification table is saved before the complement table; if SaveIde
                    ' throws, nothing from the complement is saved.
                    SaveIde()
                    SaveCompl()
                    SBOForm.Freeze(True)
                    ' Loads again after saving so the form reflects stored values, then refreshes
                    ' the calling form and resets the caption to "OK".
                    LoadDataSources()
                    SetDataSources()
                    SBOForm.Freeze(False)
                    _FrmCteOS.Reload(_Doc, _DocFormType)
                    btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch ex As Exception
            ' Errors appear both in a message box and on the status bar, and the caption stays
            ' "Atualizar" so the user can retry.
            SBOApplication.MessageBox(ex.Message)
            SBOApplication.SetStatusBarMessage(ex.Message)
        End Try
    End Sub

#End Region

#Region "Salvar"

    Private Sub SaveIde()
        ' The field map decides which columns of row 0 CrudIde reads and writes.
        Dim Crud As New CrudIde(_DsIde, GetFieldsMapIde, SBOCompany, "")
        ' Validation runs only when the branch configuration does not set SemValidar; it gets the
        ' CT-e version and this form's name.
        If Not _Config.SemValidar Then
            Crud.Validate(_CTeVersion, "AGLCTeOsFrCCe")
        End If
        Crud.Save()
    End Sub

    Private Sub SaveCompl()
        ' Whether CrudCompl saves or deletes the record is decided inside that class from the data
        ' source contents.
        Dim Crud As New CrudCompl(_DsCompl, GetFieldsMapCompl, SBOCompany)
        Crud.SaveOrDelete()
    End Sub

#End Region

#Region "Funções da Interface"

    Private Sub DisposeFRM()
        _Doc = Nothing
        _DsIde = Nothing
        _ConditionsDoc = Nothing
        _DtEvCCeCTe = Nothing
        _Application = Nothing
        ' Clears the shared current-form reference only when it still points at this form, so
        ' another open form keeps its entry.
        If Not SubMain.CurrentFrmCTe Is Nothing Then
            If SubMain.CurrentFrmCTe.UniqueID = SBOForm.UniqueID Then
                SubMain.CurrentFrmCTe = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds an 8-character digit string: Rnd times 9999999 truncated has at most 7 digits and is
    ''' right-padded with zeros. Example: Rnd 0.1234 gives 1233999, then "12339990"; Rnd 0.00005
    ''' gives 499, then "49900000".
    ''' </summary>
    Private Function GetRandomAccessKeyPassword() As String
        Randomize()
        Return Mid(Int(Rnd() * 9999999).ToString.PadRight(8, "0"c), 1, 8)
    End Function

    Private Sub AddRightClick(UniqueID As String, Descricao As String, UIDItemRef As String, ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)
        Try
            ' The menu ID carries the form UID, so each open instance of this form has its own
            ' entry, and CreateFrmEvCCeCTe builds the same ID to match it.
            Dim UIDItem As String = String.Format("{0}_{1}", SBOForm.UniqueID, UniqueID)
            ' Adds the entry under menu "1280" only before a right-click on the referenced item;
            ' any other right-click event, including the after-action one, removes it again.
            If eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction Then
                Dim AddMenuItem As SAPbouiCOM.MenuItem = _Application.Menus.Item("1280")
                Dim AddCreationPackage As SAPbouiCOM.MenuCreationParams = _Application.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_MenuCreationParams)
                AddCreationPackage.Type = SAPbouiCOM.BoMenuType.mt_STRING
                AddCreationPackage.UniqueID = UIDItem
                AddCreationPackage.String = Descricao
                AddCreationPackage.Enabled = True
                AddMenuItem.SubMenus.AddEx(AddCreationPackage)
            Else
                _Application.Menus.RemoveEx(UIDItem)
            End If
        Catch
        End Try
    End Sub

#End Region

#Region "Funções da Grid"

    Public Sub LoadGridEvCCeCTe()
        SetDataSourceGridEvCCeCTe()
        CreateGridEvCCeCTe()
    End Sub

    Private Sub SetDataSourceGridEvCCeCTe()
        ' The data table is added once, then cleared on every load so old events never remain.
        If _DtEvCCeCTe Is Nothing Then _DtEvCCeCTe = SBOForm.DataSources.DataTables.Add("_DtEvCCeCTe")
        _DtEvCCeCTe.Clear()
        ' Without an identification record the table stays empty with no columns, which makes
        ' CreateGridEvCCeCTe skip its column setup.
        If _DsIde.Size = 0 Then Return
        ' The stored query template takes DocEntry as {0} and the object code as {1}.
        Dim Query As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridEvCCeCTe.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
        _DtEvCCeCTe.ExecuteQuery(Query)
    End Sub

    Private Sub CreateGridEvCCeCTe()
        ' The grid item is created once, 20 units below the lblOCCe label, on the same panes, and
        ' as wide as the form minus 19; later calls only reformat it.
        If _ItemGridEvCCeCTe Is Nothing Then
            Dim Top As SAPbouiCOM.Item = lblOCCe.SBOItem
            _ItemGridEvCCeCTe = SBOForm.Items.Add("_GridCCe", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGridEvCCeCTe.Visible = True
            _ItemGridEvCCeCTe.Top = Top.Top + 20
            _ItemGridEvCCeCTe.Left = Top.Left
            _ItemGridEvCCeCTe.Height = 110
            _ItemGridEvCCeCTe.Width = Width - 19
            _ItemGridEvCCeCTe.FromPane = Top.FromPane
            _ItemGridEvCCeCTe.ToPane = Top.ToPane
            _GridEvCCeCTe = _ItemGridEvCCeCTe.Specific
            _GridEvCCeCTe.DataTable = _DtEvCCeCTe
        End If
        ' The captions below expect U_tpAmb, U_chCTe, U_nSeqEvento and Code in the query result;
        ' an empty table is left unformatted.
        If _DtEvCCeCTe.Columns.Count = 0 Then Return
        _GridEvCCeCTe.Columns.Item("U_tpAmb").TitleObject.Caption = "Ambiente"
        _GridEvCCeCTe.Columns.Item("U_chCTe").TitleObject.Caption = "Chave Acesso CT-e OS"
        _GridEvCCeCTe.Columns.Item("U_nSeqEvento").TitleObject.Caption = "Nº do evento"

        ' Code stays in the data table although hidden, because LoadFrmEvCCeCTe reads it to
        ' identify the chosen event.
        _GridEvCCeCTe.Columns.Item("Code").Visible = False
        For ind As Integer = 0 To _GridEvCCeCTe.Columns.Count - 1
            _GridEvCCeCTe.Columns.Item(ind).Editable = False
        Next
        _GridEvCCeCTe.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Single
        _GridEvCCeCTe.AutoResizeColumns()
    End Sub

    Private Sub CreateFrmEvCCeCTe(MenuUID As String)
        Try
            Dim UID = String.Format("{0}_RcAddEvCCeCTe", SBOForm.UniqueID)
            If MenuUID = UID Then
                ' A disabled grid, set by VerifyIngoingDoc, blocks creating a new event even when
                ' the menu entry is clicked.
                If _GridEvCCeCTe.Item.Enabled Then
                    ' MessageBox returns 1 for the first button, "Sim", so only that answer opens
                    ' the event form.
                    If SBOApplication.MessageBox("Confirma a inclusão de uma nova CC-e?", Btn1Caption:="Sim", Btn2Caption:="Não") = 1 Then
                        Dim sAmbiente As String = _DsIde.GetValue("U_tpAmb", 0).ToString.Trim
                        Dim sChaveAcesso As String = _DsIde.GetValue("U_chCte", 0).ToString.Trim
                        Dim sVersao As String = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim)
                        Dim frm As New AGLCTeCCeOs
                        ' Passes "-1" as the event code, while LoadFrmEvCCeCTe passes the Code of
                        ' an existing row.
                        frm.Show(Me, _Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), sAmbiente, sChaveAcesso, _Doc.BPL_IDAssignedToInvoice, sVersao, "-1")
                    End If
                End If
            End If
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    Private Sub LoadFrmEvCCeCTe(ByRef pVal As SAPbouiCOM.ItemEvent)
        ' Only double-clicks on the grid open an event; all its values come from identification
        ' row 0 except the code taken from the clicked row.
        If pVal.ItemUID = _ItemGridEvCCeCTe.UniqueID Then
            Try
                Dim sAmbiente As String = _DsIde.GetValue("U_tpAmb", 0).ToString.Trim
                Dim sChaveAcesso As String = _DsIde.GetValue("U_chCte", 0).ToString.Trim
                Dim sVersao As String = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim)
                ' pVal.Row is mapped to the data table row. The hidden Code column is read
                ' here to open that letter.
                Dim sCodeEvento As String = _DtEvCCeCTe.GetValue("Code", _GridEvCCeCTe.GetDataTableRowIndex(pVal.Row)).ToString.Trim
                Dim frm As New AGLCTeCCeOs
                frm.Show(Me, _Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), sAmbiente, sChaveAcesso, _Doc.BPL_IDAssignedToInvoice, sVersao, sCodeEvento)
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub

#End Region

End Class
End Namespace
