' Edits the start and end municipalities and the freight-calculation origin and destination of the
' CT-e OS tied to one business document, and lists its route rows. Show or Reload stores the
' document, reads the configuration for its branch, queries @LORLEZA_CTE_IDE and
' @LORLEZA_CTE_COMPL by the document's DocEntry and ObjType, then binds the edit texts to them.
' The update button's caption is the form's state: edits and zoom picks set it to "Atualizar", a
' successful save sets it to "OK", and a click on "OK" closes the form. Municipality buttons open
' a zoom list, and the row picked there is copied into the edit texts remembered when it opened.
' The read-only route grid opens the route form on double-click, or through a right-click menu
' entry for a new row.
Imports Norritec.CTe.Controllers

Namespace Forms
Partial Public Class AGLCTeOsFrDadCom
    Inherits B1.Forms.Adapters.FormAdapter

    ''' <summary>
    ''' Target edit texts for the open municipality zoom, set by OpenFrmMunicipios and read by
    ''' _Zoom_SelectedItem; a target left as Nothing is skipped when the selection is copied.
    ''' </summary>
    Private txtCodigoZoom, txtNomeZoom, txtUFZoom, txtPaisZoom, txtNmPaisZoom, txtCodigoAdicionalZoom As B1.Forms.Adapters.EditTextAdapter

#Region "Variáveis"
    Private _Config As Norritec.CTe.Models.ConfigCTeModel
    Private _CTeVersion As Norritec.CTe.Models.enCTeVersion
    Private _Doc As SAPbobsCOM.Documents
    Private _DocFormType As Integer
    Private _FrmCteOS As LORLEZAFrmCTeOSIde
    ''' <summary>
    ''' Filter cached by GetConditionsDoc; Reload and DisposeFRM set it to Nothing so it is rebuilt
    ''' for the current document.
    ''' </summary>
    Private _ConditionsDoc As SAPbouiCOM.Conditions
    Private _DsIde As SAPbouiCOM.DBDataSource
    Private _DsCompl As SAPbouiCOM.DBDataSource
    ''' <summary>
    ''' Declared WithEvents so the item, right-click and menu handlers below are attached while it
    ''' holds the application and detached when DisposeFRM sets it to Nothing.
    ''' </summary>
    Private WithEvents _Application As SAPbouiCOM.Application
    Private _DtPercu As SAPbouiCOM.DataTable
    Private _ItemGridPercu As SAPbouiCOM.Item
    Private _GridPercu As SAPbouiCOM.Grid
    Private WithEvents _ZoomMunicipios As Norritec.CTe.Helpers.ZoomHelper
    ''' <summary>
    ''' Municipality list cached across zoom openings so it is fetched from IBGECountyController
    ''' only once per form lifetime.
    ''' </summary>
    Private _DtMunicipios As DataTable
#End Region

#Region "Construtor"
    Public Sub New()
        InitializeComponent()
    End Sub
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
#End Region

#Region "Métodos de eventos públicos"
    ''' <summary>
    ''' Order matters: the document must be stored before the configuration lookup, which uses its
    ''' branch; data sources must exist before they are bound; the route grid comes last because it
    ''' checks how many rows the Ide query returned. The Finally block unfreezes the form even when
    ''' a step throws.
    ''' </summary>
    Public Sub Show(ByRef FrmCteOS As LORLEZAFrmCTeOSIde, Doc As SAPbobsCOM.Documents, DocFormType As Integer)
        Try
            MyBase.Show()

            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)

            SBOForm.Freeze(True)

            _FrmCteOS = FrmCteOS

            _Doc = Doc
            _DocFormType = DocFormType

            ' The configuration is per branch, taken from the document's BPL_IDAssignedToInvoice;
            ' SaveIde later reads its SemValidar flag.
            _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

            _Application = SBOApplication

            LoadDataSources()
            SetDataSources()

            LoadGridPercu()

            VerifyIngoingDoc(Doc)

            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub
    ''' <summary>
    ''' Reuses the open form for another document. The cached filter is cleared first, or the
    ''' queries would still match the previous document's keys. The route grid is not requeried
    ''' here.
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

            VerifyIngoingDoc(Doc)

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub
    Private Sub VerifyIngoingDoc(Doc As SAPbobsCOM.Documents)
        Dim isNovaVersao As Boolean = True

        If (Doc IsNot Nothing) Then
            If (Doc.SequenceCode = -2) Then
                isNovaVersao = False
            End If
        End If
    End Sub
#End Region

#Region "LoadDataSources"
    Private Sub LoadDataSources()
        LoadDataSourceIde()
        LoadDataSourceCompl()
    End Sub
#End Region

#Region "SetDataSources"

    Private Sub SetDataSources()
        SetDataSourceIde()
        SetDataSourceCompl()
    End Sub

#End Region

#Region "Conditions"
    ''' <summary>
    ''' Builds the filter lazily: U_DocEntry equal to the document's DocEntry AND U_ObjType equal to
    ''' its DocObjectCodeEx. Both table queries share the one instance until it is cleared.
    ''' </summary>
    Private Function GetConditionsDoc() As SAPbouiCOM.Conditions
        If (_ConditionsDoc Is Nothing) Then
            _ConditionsDoc = New SAPbouiCOM.Conditions

            With _ConditionsDoc.Add()
                .Alias = "U_DocEntry"
                .Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
                .CondVal = _Doc.DocEntry
                .Relationship = SAPbouiCOM.BoConditionRelationship.cr_AND
            End With

            With _ConditionsDoc.Add()
                .Alias = "U_ObjType"
                .Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
                .CondVal = _Doc.DocObjectCodeEx
            End With
        End If

        Return _ConditionsDoc
    End Function
#End Region

#Region "DataSource @LORLEZA_CTE_IDE"
    ''' <summary>
    ''' The data source is added to the form only on the first call; later calls requery the same
    ''' object with the current filter.
    ''' </summary>
    Private Sub LoadDataSourceIde()
        If (_DsIde Is Nothing) Then
            _DsIde = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_IDE")
        End If

        _DsIde.Query(GetConditionsDoc)

        ' This version is replaced by SetDataSourceIde's per-document lookup, which always runs
        ' right after LoadDataSources in this form, so the later value is the one SaveIde
        ' validates against.
        _CTeVersion = CTeVersionController.GetCurrentCTeVersion()
    End Sub
    Private Sub SetDataSourceIde()
        _CTeVersion = CTeVersionController.GetCTeVersion(_Doc.DocEntry, _Doc.DocObjectCodeEx)
        ' txt23 to txt28 are also the targets that btnZIniP and btnZTerP pass to the municipality
        ' zoom.
        txt23.DataBind.SetBound(True, _DsIde.TableName, "U_cMunIni")
        txt24.DataBind.SetBound(True, _DsIde.TableName, "U_xMunIni")
        txt25.DataBind.SetBound(True, _DsIde.TableName, "U_UFIni")
        txt26.DataBind.SetBound(True, _DsIde.TableName, "U_cMunFim")
        txt27.DataBind.SetBound(True, _DsIde.TableName, "U_xMunFim")
        txt28.DataBind.SetBound(True, _DsIde.TableName, "U_UFFim")
    End Sub
    ''' <summary>
    ''' Column map handed to CrudIde in SaveIde, giving each column's type. Only U_DocEntry and
    ''' U_ObjType carry True, the same pair that GetConditionsDoc filters on.
    ''' </summary>
    Private Function GetFieldsMapIde() As List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)
        Dim lstFieldsMap As New List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)

        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_chCte", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_cUF", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_cCT", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_CFOP", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_natOp", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_forPag", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_mod", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_serie", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_nCT", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_dEmi", GetType(DateTime), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_hEmi", GetType(DateTime), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_tpImp", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_tpEmis", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_cDV", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_tpAmb", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_tpCTe", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_procEmi", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_verProc", GetType(String), False))

        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_refCTE", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_cMunEnv", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xMunEnv", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_UFEnv", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_modal", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_tpServ", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_cMunIni", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xMunIni", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_UFIni", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_cMunFim", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xMunFim", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_UFFim", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_retira", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xDetRetira", GetType(String), False))

        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_dCont", GetType(DateTime), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_hCont", GetType(DateTime), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xJust", GetType(String), False))

        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_ObjType", GetType(String), True))

        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_toma", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_rem", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_exped", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_receb", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_dest", GetType(String), False))

        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_vTPrest", GetType(Double), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_vRec", GetType(Double), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_vTotTrib", GetType(Double), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_infAdFisco", GetType(String), False))

        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_tpDocNf", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_vCarga", GetType(Double), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_vCargaAverb", GetType(Double), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_proPred", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xOutCat", GetType(String), False))

        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_chCteComp", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_chCteAnu", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_dEmiDecAnu", GetType(DateTime), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_indGlobalizado", GetType(String), False))

        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_indIEToma", GetType(Integer), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xObs", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_chCTeMM", GetType(String), False))

        Return lstFieldsMap
    End Function
#End Region

#Region "DataSource @LORLEZA_CTE_COMPL"
    ''' <summary>
    ''' Uses _ConditionsDoc directly, without GetConditionsDoc, so it depends on LoadDataSourceIde
    ''' having built the filter first; LoadDataSources keeps that order.
    ''' </summary>
    Private Sub LoadDataSourceCompl()
        If (_DsCompl Is Nothing) Then
            _DsCompl = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_COMPL")
        End If

        ' Without an Ide row the complement table is neither queried nor given a new row.
        If (_DsIde.Size = 0) Then
            Exit Sub
        End If

        _DsCompl.Query(_ConditionsDoc)

        ' With no stored complement row, a blank one is inserted in memory and keyed to the
        ' document, with the current user name in U_xEmi, so the bound edit texts have a row to
        ' write to. It is written to the table only by SaveCompl.
        If (_DsCompl.Size = 0) Then
            _DsCompl.InsertRecord(0)
            _DsCompl.SetValue("U_DocEntry", 0, _Doc.DocEntry)
            _DsCompl.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
            _DsCompl.SetValue("U_xEmi", 0, SBOCompany.UserName)
        End If
    End Sub
    Private Sub SetDataSourceCompl()
        txt53.DataBind.SetBound(True, _DsCompl.TableName, "U_xCaracAd")
        txt54.DataBind.SetBound(True, _DsCompl.TableName, "U_xCaracSer")
        txt56.DataBind.SetBound(True, _DsCompl.TableName, "U_origCalc")
        txt57.DataBind.SetBound(True, _DsCompl.TableName, "U_destCalc")
    End Sub
    ''' <summary>
    ''' Column map for CrudCompl. It includes U_xEmi and U_xObs, which have no edit text here, so
    ''' their data-source values are passed along on save.
    ''' </summary>
    Private Function GetFieldsMapCompl() As List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)
        Dim lstFieldsMap As New List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)

        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xCaracAd", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xCaracSer", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xEmi", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_origCalc", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_destCalc", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_xObs", GetType(String), False))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        lstFieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_ObjType", GetType(String), True))

        Return lstFieldsMap
    End Function
#End Region

#Region "Evento de Aplicação"
    ''' <summary>
    ''' Receives item events for every form, so it first filters on this form's UID. Before the
    ''' action, a key press other than Tab or a combo selection marks unsaved changes through the
    ''' caption, so moving focus with Tab alone does not. A double-click may open a route row, and
    ''' closing the form releases its references. After the action, choose-from-list picks are
    ''' copied into the edit text.
    ''' </summary>
    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent

        If (FormUID = SBOForm.UniqueID) Then
            If (pVal.BeforeAction) Then
                If (pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT) Then
                    If (Not pVal.CharPressed = vbKeyTab) Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                ElseIf (pVal.EventType = SAPbouiCOM.BoEventTypes.et_DOUBLE_CLICK) Then
                    LoadFrmPercu(pVal)
                ElseIf (pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_CLOSE) Then
                    DisposeFRM()
                End If
            Else
                If (pVal.EventType = SAPbouiCOM.BoEventTypes.et_CHOOSE_FROM_LIST) Then
                    Call ChooseFromList(FormUID, pVal, BubbleEvent)
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Runs for every right-click on this form; AddRightClick adds the entry when the click is over
    ''' the route grid and removes it otherwise.
    ''' </summary>
    Private Sub _Application_RightClickEvent(ByRef eventInfo As SAPbouiCOM.ContextMenuInfo, ByRef BubbleEvent As Boolean) Handles _Application.RightClickEvent
        If (eventInfo.FormUID = SBOForm.UniqueID) Then
            AddRightClick("RcAddPercu", "Adicionar linha", _ItemGridPercu.UniqueID, eventInfo)
        End If
    End Sub
    ''' <summary>
    ''' Menu events arrive from the whole application, after the action only; CreateFrmPercu ignores
    ''' every menu UID except the one built for this form.
    ''' </summary>
    Private Sub SBO_Application_MenuEvent(ByRef pVal As SAPbouiCOM.MenuEvent, ByRef BubbleEvent As Boolean) Handles _Application.MenuEvent
        If (Not pVal.BeforeAction) Then
            CreateFrmPercu(pVal.MenuUID)
        End If
    End Sub
    ''' <summary>
    ''' Setting _Application to Nothing detaches the WithEvents handlers, so the closed form stops
    ''' receiving application events. CurrentFrmCTe is cleared only when it points at this same
    ''' form, so another open form's reference is kept.
    ''' </summary>
    Private Sub DisposeFRM()
        _Doc = Nothing
        _DsIde = Nothing
        _DsCompl = Nothing
        _ConditionsDoc = Nothing
        _DtMunicipios = Nothing
        _Application = Nothing

        If (Not CurrentFrmCTe Is Nothing) Then
            If (CurrentFrmCTe.UniqueID = SBOForm.UniqueID) Then
                CurrentFrmCTe = Nothing
            End If
        End If
    End Sub

#End Region

#Region "Botões"
    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If (pVal.ActionSuccess) Then
            SBOForm.Close()
        End If
    End Sub
    ''' <summary>
    ''' An "OK" caption means nothing is pending, so the click just closes. Otherwise the stored
    ''' status is checked, both tables are saved, then the data is reloaded and the parent CT-e OS
    ''' form is refreshed.
    ''' </summary>
    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If (pVal.ActionSuccess) Then
                If (btnUP.SBOButton.Caption = "OK") Then
                    btnUP.SBOForm.Close()
                Else

                    ' The version passed to the status lookup is the first Ide row's U_verCte,
                    ' trimmed, with "1" used when that value is empty.
                    Dim xVersao As String = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim)
                    Dim stsAtual = LastStatusController.GetLastStatusOS(_Doc.DocEntry, _Doc.DocObjectCodeEx, SBOCompany, xVersao)

                    ' Any of these six statuses blocks the update; the thrown message reaches the
                    ' Catch below, which shows it in a message box and on the status bar.
                    If (stsAtual = CteStatus.Autorizado Or
                                stsAtual = CteStatus.Cancelamento Or
                                stsAtual = CteStatus.Inutilizacao Or
                                stsAtual = CteStatus.RegistradoVinculadoAlerta Or
                                stsAtual = CteStatus.RegistradoVinculado Or
                                stsAtual = CteStatus.RegistradoNaoVinculado) Then
                        Throw New Exception("Status não permite atualização do CT-e OS.")
                    End If

                    ' The Ide save runs first, so if its validation throws, the complement row is
                    ' not saved either.
                    SaveIde()
                    SaveCompl()

                    SBOForm.Freeze(True)
                    ' Requerying after the save makes the bound fields show the stored values,
                    ' including a complement row created on this save.
                    LoadDataSources()
                    SetDataSources()
                    SBOForm.Freeze(False)

                    _FrmCteOS.Reload(_Doc, _DocFormType)

                    ' Resetting the caption to "OK" makes the next click close the form, until
                    ' another edit sets it back to "Atualizar".
                    btnUP.SBOButton.Caption = "OK"

                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                End If
            End If
        Catch ex As Exception
            SBOApplication.MessageBox(ex.Message)
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub
    Private Sub SaveIde()

        Dim crudIde As New Norritec.CTe.Entities.Crud.CrudIde(_DsIde, GetFieldsMapIde, SBOCompany, "")

        ' Validation is skipped when the branch configuration has SemValidar set; the form name is
        ' passed to it as a context string.
        If (Not _Config.SemValidar) Then crudIde.Validate(_CTeVersion, "AGLCTeOsFrDadCom")

        crudIde.Save()
    End Sub
    Private Sub SaveCompl()
        Dim crudCompl As New Norritec.CTe.Entities.Crud.CrudCompl(_DsCompl, GetFieldsMapCompl, SBOCompany)
        crudCompl.SaveOrDelete()
    End Sub

#End Region

#Region "Grid de percursos"
    ''' <summary>
    ''' The data table is filled before the grid is created, because the grid is bound to that table
    ''' and reads its columns.
    ''' </summary>
    Public Sub LoadGridPercu()
        SetDataSourceGridPercu()
        CreateGridPercu()
    End Sub
    ''' <summary>
    ''' The data table is added once and cleared on every call. When there is no Ide row it stays
    ''' empty. Otherwise the stored query is formatted with {0} as the DocEntry and {1} as the
    ''' ObjType.
    ''' </summary>
    Private Sub SetDataSourceGridPercu()
        If (_DtPercu Is Nothing) Then
            _DtPercu = SBOForm.DataSources.DataTables.Add("_DtPercu")
        End If

        _DtPercu.Clear()


        If _DsIde.Size = 0 Then Exit Sub

        Dim SQL As String

        SQL = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridPercur.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)

        _DtPercu.ExecuteQuery(SQL)
    End Sub
    ''' <summary>
    ''' The grid item is created only once: 20 units below the lblInPe label, at the same left, 10
    ''' units wider, 190 high, and on the same panes so it appears on the label's tab. The column
    ''' setup below runs on every call and needs U_xUFPer and Code in the query result.
    ''' </summary>
    Private Sub CreateGridPercu()
        Dim lblInfPer As SAPbouiCOM.Item

        If (_ItemGridPercu Is Nothing) Then
            lblInfPer = lblInPe.SBOItem
            _ItemGridPercu = SBOForm.Items.Add("_GridPercu", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGridPercu.Visible = True
            _ItemGridPercu.Top = lblInfPer.Top + 20
            _ItemGridPercu.Left = lblInfPer.Left
            _ItemGridPercu.Height = 190
            _ItemGridPercu.Width = lblInfPer.Width + 10
            _ItemGridPercu.FromPane = lblInfPer.FromPane
            _ItemGridPercu.ToPane = lblInfPer.ToPane

            _GridPercu = _ItemGridPercu.Specific
            _GridPercu.DataTable = _DtPercu
        End If

        _GridPercu.Columns.Item("U_xUFPer").TitleObject.Caption = "Sigla da UF"

        ' Code is hidden but still read by LoadFrmPercu to open the clicked route row.
        _GridPercu.Columns.Item("Code").Visible = False

        ' Every column is read-only; route rows are changed only through the AGLCTePercur form.
        For i = 0 To _GridPercu.Columns.Count - 1
            _GridPercu.Columns.Item(i).Editable = False
        Next i

        _GridPercu.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto

        _GridPercu.AutoResizeColumns()
    End Sub
    ''' <summary>
    ''' Acts only on this form's own menu UID, the one AddRightClick creates, and opens the route
    ''' form with the literal code "-1" instead of an existing row's Code.
    ''' </summary>
    Private Sub CreateFrmPercu(MenuUID As String)
        Try

            Dim uidAddItem As String = String.Format("{0}_RcAddPercu", SBOForm.UniqueID)

            If (MenuUID = uidAddItem) Then
                Dim FrmCTePercur As New AGLCTePercur
                FrmCTePercur.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, "-1")
            End If

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try

    End Sub
    Private Sub LoadFrmPercu(ByRef pVal As SAPbouiCOM.ItemEvent)
        ' Only double-clicks on the route grid at a row index of zero or more open a route. The
        ' row's Code column is passed on, trimmed.
        If (pVal.ItemUID = _ItemGridPercu.UniqueID AndAlso pVal.Row >= 0) Then
            Dim Codigo As String = _DtPercu.GetValue("Code", pVal.Row).ToString.Trim

            Dim FrmCTePercur As New AGLCTePercur
            FrmCTePercur.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, Codigo)
        End If
    End Sub

#End Region

#Region "Métodos Click"

    ''' <summary>
    ''' If the user answers "Sim" (button 1), txt56 is added as an extra target, so the picked code
    ''' also fills the freight-origin field. Otherwise OriCalc stays Nothing and only txt23 to txt25
    ''' are filled.
    ''' </summary>
    Private Sub btnZIniP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnZIniP.et_CLICK
        If (pVal.ActionSuccess) Then
            Dim OriCalc As B1.Forms.Adapters.EditTextAdapter
            If SBOApplication.MessageBox("Considerar este município de origem que será selecionado para efeito de cálculo de frete?", 2, "Sim", "Não") = 1 Then
                OriCalc = txt56
            End If
            OpenFrmMunicipios(txt23, txt24, txt25, , , OriCalc)
        End If
    End Sub
    ''' <summary>
    ''' Same as the start button, for the end municipality: answering "Sim" also copies the picked
    ''' code into txt57.
    ''' </summary>
    Private Sub btnZTerP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnZTerP.et_CLICK
        If (pVal.ActionSuccess) Then
            Dim DestCalc As B1.Forms.Adapters.EditTextAdapter
            If SBOApplication.MessageBox("Considerar o município de término que será selecionado para efeito de cálculo de frete?", 2, "Sim", "Não") = 1 Then
                DestCalc = txt57
            End If

            OpenFrmMunicipios(txt26, txt27, txt28, , , DestCalc)
        End If
    End Sub
    ''' <summary>
    ''' Only the code column of the picked municipality is written, into txt56; name and UF are left
    ''' untouched.
    ''' </summary>
    Private Sub btnMOC_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnMOC.et_CLICK
        If (pVal.ActionSuccess) Then
            OpenFrmMunicipios(txt56)
        End If
    End Sub
    Private Sub btnMDC_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnMDC.et_CLICK
        If (pVal.ActionSuccess) Then
            OpenFrmMunicipios(txt57)
        End If
    End Sub
    ''' <summary>
    ''' After a pick, column 0 of the first selected row is written into the edit text that raised
    ''' the event. When the list closes with nothing selected, the method exits. Any error is
    ''' discarded.
    ''' </summary>
    Private Sub ChooseFromList(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)
        Try
            Dim oCFLEvento As SAPbouiCOM.IChooseFromListEvent
            oCFLEvento = pVal
            Dim sCFL_ID As String
            sCFL_ID = oCFLEvento.ChooseFromListUID

            Dim oCFL As SAPbouiCOM.ChooseFromList
            oCFL = SBOForm.ChooseFromLists.Item(sCFL_ID)

            If oCFLEvento.SelectedObjects Is Nothing Then
                Exit Sub
            Else
                Dim oDataTable As SAPbouiCOM.DataTable
                oDataTable = oCFLEvento.SelectedObjects

                Dim val As String
                val = oDataTable.GetValue(0, 0)

                Dim oEdit As SAPbouiCOM.EditText
                oEdit = SBOForm.Items.Item(oCFLEvento.ItemUID).Specific
                oEdit.Value = val
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each call creates a new zoom; assigning it to the WithEvents field moves the SelectedItem
    ''' handler to that instance. The targets are stored for the handler to use when the user picks
    ''' a row.
    ''' </summary>
    Private Sub OpenFrmMunicipios(ByRef txtCodigo As B1.Forms.Adapters.EditTextAdapter, Optional ByRef txtNome As B1.Forms.Adapters.EditTextAdapter = Nothing, Optional ByRef txtUF As B1.Forms.Adapters.EditTextAdapter = Nothing, Optional ByRef txtPais As B1.Forms.Adapters.EditTextAdapter = Nothing, Optional ByRef txtNmPais As B1.Forms.Adapters.EditTextAdapter = Nothing, Optional txtCodigoAdicional As B1.Forms.Adapters.EditTextAdapter = Nothing)
        Try
            If _DtMunicipios Is Nothing Then
                _DtMunicipios = Norritec.CTe.Controllers.IBGECountyController.GetCities
            End If

            _ZoomMunicipios = New Norritec.CTe.Helpers.ZoomHelper
            _ZoomMunicipios.Title = "Municípios"
            _ZoomMunicipios.Width = 790
            _ZoomMunicipios.Show(_DtMunicipios, Entities.enZoomAlign.Left)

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
    ''' Copies the picked row by column index: column 2 goes to the code and to the extra target, 0
    ''' to the UF, 1 to the name, 3 and 4 to the two country fields. For example, from btnZIniP
    ''' answered "Sim", column 2 fills txt23 and txt56, 1 fills txt24 and 0 fills txt25. It then
    ''' marks unsaved changes and closes the zoom.
    ''' </summary>
    Private Sub _Zoom_SelectedItem(SelectedItem As String) Handles _ZoomMunicipios.SelectedItem

        txtCodigoZoom.Value = _ZoomMunicipios.GetSelectedItem(2)
        If Not txtCodigoAdicionalZoom Is Nothing Then
            txtCodigoAdicionalZoom.Value = _ZoomMunicipios.GetSelectedItem(2)
        End If
        If Not txtUFZoom Is Nothing Then
            txtUFZoom.Value = _ZoomMunicipios.GetSelectedItem(0)
        End If
        If Not txtNomeZoom Is Nothing Then
            txtNomeZoom.Value = _ZoomMunicipios.GetSelectedItem(1)
        End If
        If Not txtPaisZoom Is Nothing Then
            txtPaisZoom.Value = _ZoomMunicipios.GetSelectedItem(3)
        End If
        If Not txtNmPaisZoom Is Nothing Then
            txtNmPaisZoom.Value = _ZoomMunicipios.GetSelectedItem(4)
        End If

        btnUP.SBOButton.Caption = "Atualizar"

        _ZoomMunicipios.SBOForm.Close()
    End Sub
#End Region

#Region "Menu do botão direito"
    ''' <summary>
    ''' The menu UID is the form UID, an underscore, then UniqueID; for a form "F_5" it is
    ''' "F_5_RcAddPercu", the value CreateFrmPercu compares against. The entry is added only before
    ''' the action and only over the reference item; any other right-click removes it. Errors from
    ''' adding or removing are discarded, so the right-click goes on.
    ''' </summary>
    Private Sub AddRightClick(UniqueID As String, Descricao As String, UIDItemRef As String, ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)
        Try
            Dim MenuUID As String = String.Format("{0}_{1}", SBOForm.UniqueID, UniqueID)

            If (eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction) Then
                Dim oCreationPackage As SAPbouiCOM.MenuCreationParams
                Dim oMenus As SAPbouiCOM.Menus

                oMenus = _Application.Menus.Item("1280").SubMenus

                oCreationPackage = _Application.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_MenuCreationParams)
                oCreationPackage.Type = SAPbouiCOM.BoMenuType.mt_STRING
                oCreationPackage.UniqueID = MenuUID 'Evita menu duplicado
                oCreationPackage.String = Descricao

                'If the menu already exists this code will fail
                oCreationPackage.Enabled = True
                oMenus.AddEx(oCreationPackage)

            Else
                _Application.Menus.RemoveEx(MenuUID)
            End If
        Catch
        End Try
    End Sub

#End Region

End Class
End Namespace
