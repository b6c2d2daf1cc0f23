' Opens a SAP Business One form for editing the U_dCont, U_hCont and U_xJust columns of the
' "@LORLEZA_CTE_IDE" row that belongs to one marketing document. Show must run first: it stores
' the caller's CTe form, the document and its form type, then loads the data source and binds the
' three text boxes to it. Key presses and combo selections change the update button's caption to
' "Atualizar". Clicking the button in that state saves through CrudIde, requeries, reloads the
' calling form and sets the caption back to "OK", and a further click closes the form. On unload,
' the handler releases the document, the data source, the conditions and the application hook.
Imports System.Collections.Generic
Imports System.Reflection.PropertyInfo
Imports System.Windows.Forms
Imports Norritec.CTe.Business.Forms.CockpitFactory.CteDocFactory
Imports B1Tax.Utils.Reflection
Imports Norritec.CTe.Business.Forms.CockpitFactory.Helper
Imports Norritec.CTe.Business.Forms.CockpitFactory
Imports B1.Forms.Adapters

Imports Norritec.CTe.Business
Imports Norritec.CTe.Entities.CTe
Imports Norritec.CTe.Models
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.Interface

Namespace Forms
Public Class AGLCTeCont
    Inherits FormAdapter

#Region "Propriedades"
    ''' <summary>
    ''' Filled in Show from the document's BPL_IDAssignedToInvoice and exposed read-only through
    ''' Config.
    ''' </summary>
    Dim _Config As ConfigCTeModel
    Dim _CTeVersion As enCTeVersion
    ''' <summary>
    ''' Its DocEntry and DocObjectCodeEx select the row that is edited here. It is Nothing after the
    ''' form unloads.
    ''' </summary>
    Dim _Doc As SAPbobsCOM.Documents
    ''' <summary>
    ''' Kept only so it can be passed back to _FrmCte.Reload after a save.
    ''' </summary>
    Dim _DocFormType As Integer
    ''' <summary>
    ''' The calling form, which is reloaded after each save so it shows the stored values.
    ''' </summary>
    Dim _FrmCte As LORLEZAFrmCTeIde

#End Region

#Region "Propriedades da UI"
    ''' <summary>
    ''' Added to the form once and then reused. Each LoadDataSourceIde call requeries it with the
    ''' same conditions.
    ''' </summary>
    Dim _DsIde As SAPbouiCOM.DBDataSource
    ''' <summary>
    ''' Built once from _Doc on first use and cached, so every requery filters by the same document.
    ''' </summary>
    Dim _ConditionsDoc As SAPbouiCOM.Conditions
#End Region


    Public Sub New()
        InitializeComponent()
    End Sub
    Public ReadOnly Property Config As ConfigCTeModel
        Get
            Return _Config
        End Get
    End Property

    ''' <summary>
    ''' Exposes the document passed to Show. It is Nothing before Show and after unload.
    ''' </summary>
    Public ReadOnly Property DocPublic As SAPbobsCOM.Documents
        Get
            Return _Doc
        End Get
    End Property

    ''' <summary>
    ''' MyBase.Show runs first so that SBOForm exists before it is frozen or given data sources.
    ''' Finally unfreezes the form even when loading fails. Errors appear in the status bar instead
    ''' of reaching the caller.
    ''' </summary>
    Public Overloads Sub Show(ByRef FrmCte As LORLEZAFrmCTeIde, Doc As SAPbobsCOM.Documents, DocFormType As Integer)
        Try
            Call MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            SBOForm.Freeze(True)
            _FrmCte = FrmCte
            _Doc = Doc
            _DocFormType = DocFormType
            ' Reads the configuration for the branch the document is assigned to.
            _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)
            ' Assigning the WithEvents field hooks the application's ItemEvent to the handler
            ' below. That event covers every form, so the handler filters by UID.
            _Application = SBOApplication

            ' Loading must come before binding, because SetDataSourceIde reads _DsIde.TableName.
            LoadDataSourceIde()
            SetDataSourceIde()

            ' Clears the wait message once loading has succeeded.
            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub


    ''' <summary>
    ''' The Nothing check means calls after a save requery the existing data source instead of
    ''' adding another one for the same table.
    ''' </summary>
    Private Sub LoadDataSourceIde()
        If _DsIde Is Nothing Then
            _DsIde = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_IDE")
        End If
        ' Replaces the data source contents with the rows that match both conditions. For example,
        ' DocEntry 150 with object code "13" loads the rows where U_DocEntry = 150 and U_ObjType =
        ' "13".
        _DsIde.Query(GetConditionsDoc)
    End Sub

    ''' <summary>
    ''' The conditions read _Doc, so this must not run before Show has set it.
    ''' </summary>
    Private Function GetConditionsDoc() As SAPbouiCOM.Conditions
        If _ConditionsDoc Is Nothing Then
            _ConditionsDoc = New SAPbouiCOM.Conditions

            Dim cnd As SAPbouiCOM.Condition
            cnd = _ConditionsDoc.Add()
            cnd.Alias = "U_DocEntry"
            cnd.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
            cnd.CondVal = _Doc.DocEntry
            ' The relationship set on the first condition joins it to the next one, making both
            ' tests required.
            cnd.Relationship = SAPbouiCOM.BoConditionRelationship.cr_AND

            cnd = _ConditionsDoc.Add()
            cnd.Alias = "U_ObjType"
            cnd.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
            cnd.CondVal = _Doc.DocObjectCodeEx
        End If
        Return _ConditionsDoc
    End Function

    ''' <summary>
    ''' Each SetBound call ties a text box to a column of the data source's current row. What the
    ''' user types goes into _DsIde, which is where SaveIde reads it from.
    ''' </summary>
    Private Sub SetDataSourceIde()
        ' Looks up the CTe version for the same document key that the query filters on.
        _CTeVersion = CTeVersionController.GetCTeVersion(_Doc.DocEntry, _Doc.DocObjectCodeEx)
        txtd31.DataBind.SetBound(True, _DsIde.TableName, "U_dCont")
        txth31.DataBind.SetBound(True, _DsIde.TableName, "U_hCont")
        txt32.DataBind.SetBound(True, _DsIde.TableName, "U_xJust")
    End Sub

    ''' <summary>
    ''' Describes each column for CrudIde as an alias, a .NET type and a flag. Only U_DocEntry and
    ''' U_ObjType pass True, and they are the two columns the query filters on. The list is built
    ''' fresh on every call.
    ''' </summary>
    Private Function GetFieldsMapIde() As List(Of CrudUserTable.FieldType)
        Dim listFields As List(Of CrudUserTable.FieldType) = New List(Of CrudUserTable.FieldType)

        listFields.Add(New CrudUserTable.FieldType("U_chCte", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_cUF", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_cCT", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_CFOP", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_natOp", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_forPag", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_mod", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_serie", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_nCT", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_dEmi", GetType(DateTime), False))
        listFields.Add(New CrudUserTable.FieldType("U_hEmi", GetType(DateTime), False))
        listFields.Add(New CrudUserTable.FieldType("U_tpImp", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_tpEmis", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_cDV", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_tpAmb", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_tpCTe", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_procEmi", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_verProc", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_refCTE", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_cMunEnv", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_xMunEnv", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_UFEnv", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_modal", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_tpServ", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_cMunIni", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_xMunIni", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_UFIni", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_cMunFim", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_xMunFim", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_UFFim", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_retira", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_xDetRetira", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_dCont", GetType(DateTime), False))
        listFields.Add(New CrudUserTable.FieldType("U_hCont", GetType(DateTime), False))
        listFields.Add(New CrudUserTable.FieldType("U_xJust", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        listFields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        listFields.Add(New CrudUserTable.FieldType("U_toma", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_rem", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_exped", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_receb", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_dest", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_vTPrest", GetType(Double), False))
        listFields.Add(New CrudUserTable.FieldType("U_vRec", GetType(Double), False))
        listFields.Add(New CrudUserTable.FieldType("U_vTotTrib", GetType(Double), False))
        listFields.Add(New CrudUserTable.FieldType("U_infAdFisco", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_tpDocNf", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_vCarga", GetType(Double), False))
        listFields.Add(New CrudUserTable.FieldType("U_vCargaAverb", GetType(Double), False))
        listFields.Add(New CrudUserTable.FieldType("U_proPred", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_xOutCat", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_chCteComp", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_chCteAnu", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_dEmiDecAnu", GetType(DateTime), False))
        listFields.Add(New CrudUserTable.FieldType("U_indGlobalizado", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_indIEToma", GetType(Integer), False))
        listFields.Add(New CrudUserTable.FieldType("U_xObs", GetType(String), False))
        listFields.Add(New CrudUserTable.FieldType("U_chCTeMM", GetType(String), False))
        Return listFields
    End Function

    Dim WithEvents _Application As SAPbouiCOM.Application
    ''' <summary>
    ''' Returns early for events of other forms and for after-action events, so only this form's
    ''' before-action events are handled.
    ''' </summary>
    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID <> SBOForm.UniqueID Then Return
        If Not pVal.BeforeAction Then Return

        ' Or evaluates both comparisons, and either event type can mark the form as changed.
        If (pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT) Then
            ' Tab only moves focus, so it does not switch the button into update mode.
            If pVal.CharPressed <> vbKeyTab Then
                btnUP.SBOButton.Caption = "Atualizar" ' vai ativar o botão para atualizar apenas se houver alteração de campo.
            End If
        ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
            ' Runs cleanup while the form is unloading.
            DisposeFRM()
        End If
    End Sub


    ''' <summary>
    ''' The button has two roles, chosen by its caption. "OK" closes the form, and any other caption
    ''' saves. It reacts only when the click action has succeeded.
    ''' </summary>
    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.Action_Success Then
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    ' The order matters. The save comes first, the requery then shows the stored
                    ' values, and the parent form reloads from them. If the save throws, the
                    ' caption stays "Atualizar" and the catch reports the error.
                    SaveIde()
                    LoadDataSourceIde()
                    _FrmCte.Reload(_Doc, _DocFormType)
                    ' Switches back to close mode until the next edit.
                    btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, True)
        End Try
    End Sub

    Private Sub SaveIde()
        ' Hands the bound data source and the field map to CrudIde together with the company and
        ' an empty string, then calls Save.
        Dim crud As CrudIde = New CrudIde(_DsIde, GetFieldsMapIde, SBOCompany, "")
        crud.Save()
    End Sub

    Private Sub DisposeFRM()
        _Doc = Nothing
        _DsIde = Nothing
        _ConditionsDoc = Nothing
        ' Setting the WithEvents field to Nothing detaches the ItemEvent handler, so this form
        ' stops receiving application events.
        _Application = Nothing

        ' Clears SubMain.CurrentFrmCTe only when it refers to this form, so a registration for a
        ' different form is kept.
        If SubMain.CurrentFrmCTe IsNot Nothing Then
            If SubMain.CurrentFrmCTe.UniqueID = SBOForm.UniqueID Then
                SubMain.CurrentFrmCTe = Nothing
            End If
        End If
    End Sub

    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        ' Closes the form only after a successful click. Closing raises the unload event, and the
        ' handler above responds to it by running DisposeFRM.
        If pVal.ActionSuccess Then
            SBOForm.Close()
        End If
    End Sub
End Class
End Namespace
