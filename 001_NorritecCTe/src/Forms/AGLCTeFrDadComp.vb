' Lets the user edit the start and end municipalities of a document's CT-e identification row and
' the matching complementary row, which holds additional characteristics and the
' freight-calculation origin and destination, inside SAP Business One. Show or Reload store the
' document, fetch the branch configuration, then LoadDataSources queries both user tables by
' document key and SetDataSources binds edit texts to their columns. The update button checks the
' last status, saves both rows, reloads them and refreshes the parent CT-e form, then turns its
' caption to OK. Any keyed edit or municipality pick turns the caption back to "Atualizar".
' Municipality buttons open a zoom over a cached city table, and the chosen row is written into
' the text boxes remembered when the zoom opened.
Namespace Forms
Partial Public Class AGLCTeFrDadComp
    Inherits B1.Forms.Adapters.FormAdapter

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Configuration for the document's branch; its SemValidar flag decides whether SaveIde
    ''' validates before saving.
    ''' </summary>
    Private _Config As Norritec.CTe.Models.ConfigCTeModel
    ''' <summary>
    ''' LoadDataSourceIde sets this to the current version and SetDataSourceIde then overwrites it
    ''' with the document's own version, so SaveIde validates against the latter.
    ''' </summary>
    Private _CTeVersion As Norritec.CTe.Models.enCTeVersion
    Private _Doc As SAPbobsCOM.Documents
    ''' <summary>
    ''' Kept only to hand back to the parent form's Reload after a successful save.
    ''' </summary>
    Private _DocFormType As Integer
    ''' <summary>
    ''' Parent form that is reloaded after each save so it shows the new values.
    ''' </summary>
    Private _FrmCte As LORLEZAFrmCTeIde
    ''' <summary>
    ''' Cached query filter for the current document; Reload sets it to Nothing so GetConditionsDoc
    ''' builds a new one for the new document.
    ''' </summary>
    Private _ConditionsDoc As SAPbouiCOM.Conditions
    Private _DsIde As SAPbouiCOM.DBDataSource
    Private _DsCompl As SAPbouiCOM.DBDataSource
    Public ReadOnly Property Config As Norritec.CTe.Models.ConfigCTeModel
        Get
            Return _Config
        End Get
    End Property
    Public ReadOnly Property DocPublic As SAPbobsCOM.Documents
        Get
            Return _Doc
        End Get
    End Property
    ''' <summary>
    ''' Entry point after construction: the form is shown, then frozen while its state and data are
    ''' loaded, and the Finally unfreezes it even when loading throws.
    ''' </summary>
    Public Overloads Sub Show(ByRef FrmCte As LORLEZAFrmCTeIde, ByVal Doc As SAPbobsCOM.Documents, ByVal DocFormType As Integer)
        Try
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            SBOForm.Freeze(True)
            _FrmCte = FrmCte
            _Doc = Doc
            _DocFormType = DocFormType
            ' The configuration depends on the branch of the document, so it is fetched again
            ' whenever the document changes.
            _Config = Controllers.ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

            ' Assigning the WithEvents field starts routing application item events to
            ' _Application_ItemEvent; Reload does not repeat this because the hook persists.
            _Application = SBOApplication

            LoadDataSources()
            SetDataSources()
            ' An empty text clears the "opening" warning set above once loading succeeds.
            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium)
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub
    ''' <summary>
    ''' Same loading sequence as Show for a different document, keeping the existing parent form and
    ''' event hook; clearing _ConditionsDoc first is needed or the old DocEntry filter would be
    ''' reused.
    ''' </summary>
    Public Overloads Sub Reload(ByRef Doc As SAPbobsCOM.Documents, ByVal DocFormType As Integer)
        Try
            SBOForm.Freeze(True)
            _ConditionsDoc = Nothing
            _Doc = Doc
            _DocFormType = DocFormType
            _Config = Controllers.ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)
            LoadDataSources()
            SetDataSources()
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub
    ''' <summary>
    ''' Order matters: LoadDataSourceIde creates _ConditionsDoc and fills _DsIde, and
    ''' LoadDataSourceCompl reads both.
    ''' </summary>
    Private Sub LoadDataSources()
        LoadDataSourceIde()
        LoadDataSourceCompl()
    End Sub

    Private Sub SetDataSources()
        SetDataSourceIde()
        SetDataSourceCompl()
    End Sub

    ''' <summary>
    ''' Builds the filter once per document: U_DocEntry equals the document's DocEntry AND U_ObjType
    ''' equals its object code. For DocEntry 15 the query returns only rows with U_DocEntry 15 and
    ''' the same object type.
    ''' </summary>
    Private Function GetConditionsDoc() As SAPbouiCOM.Conditions
        If _ConditionsDoc Is Nothing Then
            _ConditionsDoc = New SAPbouiCOM.Conditions
            Dim oCon As SAPbouiCOM.Condition = _ConditionsDoc.Add()
            oCon.Alias = "U_DocEntry"
            oCon.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
            oCon.CondVal = _Doc.DocEntry
            oCon.Relationship = SAPbouiCOM.BoConditionRelationship.cr_AND
            oCon = _ConditionsDoc.Add()
            oCon.Alias = "U_ObjType"
            oCon.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
            oCon.CondVal = _Doc.DocObjectCodeEx
        End If
        Return _ConditionsDoc
    End Function
    ''' <summary>
    ''' The data source is added to the form only on the first call; later calls just re-query it
    ''' with the document filter.
    ''' </summary>
    Private Sub LoadDataSourceIde()
        If _DsIde Is Nothing Then
            _DsIde = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_IDE")
        End If
        _DsIde.Query(GetConditionsDoc)
        ' Overwritten right after by SetDataSourceIde, which runs next in both Show and Reload.
        _CTeVersion = Controllers.CTeVersionController.GetCurrentCTeVersion
    End Sub
    ''' <summary>
    ''' Binds the six start/end municipality boxes (code, name, UF) to the identification row; the
    ''' zoom handler writes into these same boxes.
    ''' </summary>
    Private Sub SetDataSourceIde()
        _CTeVersion = Controllers.CTeVersionController.GetCTeVersion(_Doc.DocEntry, _Doc.DocObjectCodeEx)
        txt23.DataBind.SetBound(True, _DsIde.TableName, "U_cMunIni")
        txt24.DataBind.SetBound(True, _DsIde.TableName, "U_xMunIni")
        txt25.DataBind.SetBound(True, _DsIde.TableName, "U_UFIni")
        txt26.DataBind.SetBound(True, _DsIde.TableName, "U_cMunFim")
        txt27.DataBind.SetBound(True, _DsIde.TableName, "U_xMunFim")
        txt28.DataBind.SetBound(True, _DsIde.TableName, "U_UFFim")
    End Sub
    ''' <summary>
    ''' Column map handed to CrudIde: name, .NET type and a flag that is True only for U_DocEntry
    ''' and U_ObjType, the two key columns of the filter. It lists many more columns than the six
    ''' bound on this form.
    ''' </summary>
    Private Function GetFieldsMapIde() As List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)
        Dim Fields As New List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_chCte", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_cUF", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_cCT", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_CFOP", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_natOp", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_forPag", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_mod", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_serie", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_nCT", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_dEmi", GetType(Date), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_hEmi", GetType(Date), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_tpImp", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_tpEmis", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_cDV", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_tpAmb", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_tpCTe", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_procEmi", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_verProc", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_refCTE", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_cMunEnv", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xMunEnv", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_UFEnv", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_modal", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_tpServ", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_cMunIni", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xMunIni", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_UFIni", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_cMunFim", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xMunFim", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_UFFim", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_retira", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xDetRetira", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_dCont", GetType(Date), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_hCont", GetType(Date), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xJust", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_toma", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_rem", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_exped", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_receb", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_dest", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_vTPrest", GetType(Double), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_vRec", GetType(Double), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_vTotTrib", GetType(Double), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_infAdFisco", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_tpDocNf", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_vCarga", GetType(Double), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_vCargaAverb", GetType(Double), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_proPred", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xOutCat", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_chCteComp", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_chCteAnu", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_dEmiDecAnu", GetType(Date), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_indGlobalizado", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_indIEToma", GetType(Integer), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xObs", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_chCTeMM", GetType(String), False))
        Return Fields
    End Function
    ''' <summary>
    ''' Uses the same document filter as the identification row, so both rows always refer to one
    ''' document.
    ''' </summary>
    Private Sub LoadDataSourceCompl()
        If _DsCompl Is Nothing Then
            _DsCompl = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_COMPL")
        End If
        ' With no identification row the complementary table is not queried at all and keeps
        ' whatever it held before, empty on first load.
        If _DsIde.Size = 0 Then Return
        ' _ConditionsDoc is used directly, which relies on LoadDataSourceIde having called
        ' GetConditionsDoc just before.
        _DsCompl.Query(_ConditionsDoc)
        ' When the document has no complementary row yet, a blank one is inserted at index 0 and
        ' seeded with the document keys and the logged-in user name, giving the bound boxes a row
        ' to edit and SaveCompl something to persist.
        If _DsCompl.Size = 0 Then
            _DsCompl.InsertRecord(0)
            _DsCompl.SetValue("U_DocEntry", 0, _Doc.DocEntry)
            _DsCompl.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
            _DsCompl.SetValue("U_xEmi", 0, SBOCompany.UserName)
        End If
    End Sub
    ''' <summary>
    ''' Binds the four complementary boxes; txt56 and txt57 are also the extra targets the
    ''' municipality zoom can fill for freight calculation.
    ''' </summary>
    Private Sub SetDataSourceCompl()
        txt53.DataBind.SetBound(True, _DsCompl.TableName, "U_xCaracAd")
        txt54.DataBind.SetBound(True, _DsCompl.TableName, "U_xCaracSer")
        txt56.DataBind.SetBound(True, _DsCompl.TableName, "U_origCalc")
        txt57.DataBind.SetBound(True, _DsCompl.TableName, "U_destCalc")
    End Sub
    ''' <summary>
    ''' Column map for CrudCompl; as with the identification map, only U_DocEntry and U_ObjType
    ''' carry True.
    ''' </summary>
    Private Function GetFieldsMapCompl() As List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)
        Dim Fields As New List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xCaracAd", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xCaracSer", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xEmi", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_origCalc", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_destCalc", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xObs", GetType(String), False))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        Fields.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        Return Fields
    End Function

    'Eventos
    Private WithEvents _Application As SAPbouiCOM.Application
    ''' <summary>
    ''' Reacts only to events of this form, and only before the action. Key presses and combo
    ''' selections count as edits and reset the button to "Atualizar" so the next click saves
    ''' instead of closing.
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                    ' Tab only moves between fields, so it does not mark the form as edited.
                    If pVal.CharPressed = vbKeyTab Then Return
                    btnUP.SBOButton.Caption = "Atualizar"
                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    ' Unload releases the form's references before it closes.
                    DisposeFRM()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Setting _Application to Nothing detaches the WithEvents handler, so a closed form no longer
    ''' receives item events.
    ''' </summary>
    Private Sub DisposeFRM()
        _Doc = Nothing
        _DsIde = Nothing
        _DsCompl = Nothing
        _ConditionsDoc = Nothing
        _DtMunicipios = Nothing
        _Application = Nothing
        ' The shared CurrentFrmCTe reference is cleared only when it points at this form instance,
        ' matched by UniqueID.
        If Not CurrentFrmCTe Is Nothing Then If CurrentFrmCTe.UniqueID = SBOForm.UniqueID Then CurrentFrmCTe = Nothing
    End Sub
    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then SBOForm.Close()
    End Sub
    ''' <summary>
    ''' One button, two roles chosen by caption: "OK" means nothing changed since the last save and
    ''' closes; otherwise it validates and saves.
    ''' </summary>
    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.Action_Success Then

                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    ' An empty U_verCte is treated as "1"; otherwise the stored value is trimmed
                    ' and used as the version for the status lookup.
                    Dim verCte As String = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim)
                    Dim StatusCode As Integer = Controllers.LastStatusController.GetLastStatus(_Doc.DocEntry, _Doc.DocObjectCodeEx, SBOCompany, verCte)
                    ' For these six status codes the thrown exception aborts before any save, and
                    ' the Catch below shows its message in a box and in the status bar.
                    If (StatusCode = 100 Or StatusCode = 101 Or StatusCode = 102 Or StatusCode = 134 Or StatusCode = 135 Or StatusCode = 136) Then
                        Throw New Exception("Status não permite atualização do CT-e.")
                    End If
                    ' The identification row is saved first; a validation error thrown there skips
                    ' the complementary save and the reload.
                    SaveIde()
                    SaveCompl()
                    SBOForm.Freeze(True)
                    ' Reloading after saving makes the form show what was persisted, including a
                    ' complementary row that was newly inserted.
                    LoadDataSources()
                    SetDataSources()
                    SBOForm.Freeze(False)
                    ' The parent form is refreshed with the same document and form type it
                    ' supplied.
                    _FrmCte.Reload(_Doc, _DocFormType)
                    ' Caption OK marks the form clean until the next edit or zoom pick resets it.
                    btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch ex As Exception
            SBOApplication.MessageBox(ex.Message)
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub
    ''' <summary>
    ''' Validation runs only when the branch configuration does not switch it off; its exceptions
    ''' propagate to btnUP's Catch, so Save is then skipped.
    ''' </summary>
    Private Sub SaveIde()

        Dim CrudIde As New Norritec.CTe.Entities.Crud.CrudIde(_DsIde, GetFieldsMapIde, SBOCompany, "")
        If _Config.SemValidar = False Then
            CrudIde.Validate(_CTeVersion, "AGLCTeFrDadCom")
        End If
        CrudIde.Save()
    End Sub
    Private Sub SaveCompl()
        Dim CrudCompl As New Norritec.CTe.Entities.Crud.CrudCompl(_DsCompl, GetFieldsMapCompl, SBOCompany)
        CrudCompl.SaveOrDelete()
    End Sub

    ''' <summary>
    ''' Answer 1 is the first button, "Sim"; only then is txt56 passed as the extra code target, so
    ''' the chosen city code also goes to the freight-calculation origin.
    ''' </summary>
    Private Sub btnZIniP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnZIniP.et_CLICK
        If pVal.ActionSuccess Then
            Dim _txtNaEspecie As B1.Forms.Adapters.EditTextAdapter
            If SBOApplication.MessageBox("Considerar este município de origem que será selecionado para efeito de cálculo de frete?", 2, "Sim", "Não") = 1 Then
                _txtNaEspecie = txt56
            End If
            ' Country boxes are not passed, so zoom columns 3 and 4 are ignored for this pick.
            OpenFrmMunicipios(txt23, txt24, txt25, , , _txtNaEspecie)
        End If
    End Sub
    ''' <summary>
    ''' Same as the start button for the end municipality, with txt57 as the optional
    ''' freight-calculation destination.
    ''' </summary>
    Private Sub btnZTerP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnZTerP.et_CLICK
        If pVal.ActionSuccess Then
            Dim _txtNaEspecie As B1.Forms.Adapters.EditTextAdapter
            If SBOApplication.MessageBox("Considerar o município de término que será selecionado para efeito de cálculo de frete?", 2, "Sim", "Não") = 1 Then
                _txtNaEspecie = txt57
            End If
            OpenFrmMunicipios(txt26, txt27, txt28, , , _txtNaEspecie)
        End If
    End Sub
    ''' <summary>
    ''' Fills only the freight-calculation origin code; name and UF are not written.
    ''' </summary>
    Private Sub btnMOC_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnMOC.et_CLICK
        If pVal.ActionSuccess Then OpenFrmMunicipios(txt56)
    End Sub
    ''' <summary>
    ''' Fills only the freight-calculation destination code.
    ''' </summary>
    Private Sub btnMDC_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnMDC.et_CLICK
        If pVal.ActionSuccess Then OpenFrmMunicipios(txt57)
    End Sub

    ''' <summary>
    ''' The target boxes below are remembered between opening the zoom and its SelectedItem event;
    ''' each new zoom overwrites them, so only the latest zoom's boxes get filled.
    ''' </summary>
    Private WithEvents _ZoomMunicipios As Norritec.CTe.Helpers.ZoomHelper
    Private txtCodigoZoom As B1.Forms.Adapters.EditTextAdapter
    Private txtNomeZoom As B1.Forms.Adapters.EditTextAdapter
    Private txtUFZoom As B1.Forms.Adapters.EditTextAdapter
    Private txtPaisZoom As B1.Forms.Adapters.EditTextAdapter
    Private txtNmPaisZoom As B1.Forms.Adapters.EditTextAdapter
    Private txtCodigoAdicionalZoom As B1.Forms.Adapters.EditTextAdapter
    ''' <summary>
    ''' City table loaded once per form and reused by every zoom; DisposeFRM clears it.
    ''' </summary>
    Private _DtMunicipios As DataTable
    ''' <summary>
    ''' Only the code box is required; every other target is optional and skipped when Nothing.
    ''' </summary>
    Private Overloads Sub OpenFrmMunicipios(ByRef txtCodigo As B1.Forms.Adapters.EditTextAdapter, Optional ByRef txtNome As B1.Forms.Adapters.EditTextAdapter = Nothing, Optional ByRef txtUF As B1.Forms.Adapters.EditTextAdapter = Nothing, Optional ByRef txtPais As B1.Forms.Adapters.EditTextAdapter = Nothing, Optional ByRef txtNmPais As B1.Forms.Adapters.EditTextAdapter = Nothing, Optional txtCodigoAdicional As B1.Forms.Adapters.EditTextAdapter = Nothing)
        Try
            If _DtMunicipios Is Nothing Then _DtMunicipios = Controllers.IBGECountyController.GetCities()
            ' A new zoom is created on each call; assigning it to the WithEvents field moves the
            ' SelectedItem handler to the new instance.
            _ZoomMunicipios = New Helpers.ZoomHelper
            _ZoomMunicipios.Title = "Municípios"
            _ZoomMunicipios.Width = 790

            _ZoomMunicipios.Show(_DtMunicipios, 0)
            txtCodigoZoom = txtCodigo
            txtNomeZoom = txtNome
            txtUFZoom = txtUF
            txtPaisZoom = txtPais
            txtNmPaisZoom = txtNmPais
            txtCodigoAdicionalZoom = txtCodigoAdicional
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub
    ''' <summary>
    ''' Column mapping of the selected row: 2 is the code, 0 the UF, 1 the name, 3 the country and 4
    ''' the country name. For the start button with "Sim", txt23 and txt56 get column 2, txt24
    ''' column 1 and txt25 column 0.
    ''' </summary>
    Private Sub _Zoom_SelectedItem(ByVal SelectedItem As String) Handles _ZoomMunicipios.SelectedItem
        txtCodigoZoom.Value = _ZoomMunicipios.GetSelectedItem(2)
        If Not txtCodigoAdicionalZoom Is Nothing Then txtCodigoAdicionalZoom.Value = _ZoomMunicipios.GetSelectedItem(2)
        If Not txtUFZoom Is Nothing Then txtUFZoom.Value = _ZoomMunicipios.GetSelectedItem(0)
        If Not txtNomeZoom Is Nothing Then txtNomeZoom.Value = _ZoomMunicipios.GetSelectedItem(1)
        If Not txtPaisZoom Is Nothing Then txtPaisZoom.Value = _ZoomMunicipios.GetSelectedItem(3)
        If Not txtNmPaisZoom Is Nothing Then txtNmPaisZoom.Value = _ZoomMunicipios.GetSelectedItem(4)
        ' A picked city counts as an edit, so the next click on the button saves again.
        btnUP.SBOButton.Caption = "Atualizar"
        _ZoomMunicipios.SBOForm.Close()
    End Sub
End Class
End Namespace
