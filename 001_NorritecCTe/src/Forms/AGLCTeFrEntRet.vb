' Edits the withdrawal fields and the date and time-window fields stored in CT-e user tables for
' one SAP Business One document, and lists that document's pass-through rows in a read-only grid.
' Show, and later Reload, store the document and load its config. They then query @LORLEZA_CTE_IDE
' and @LORLEZA_CTE_PREVENT on the document's DocEntry and ObjType, bind the form fields and fill
' the grid. The header source must load first, because the forecast source and the grid reuse its
' conditions and skip loading when it has no row. The update button checks the last status, saves
' the header and then the forecast, reloads both sources and refreshes the calling form.
' Application-wide item, right-click and menu events are filtered by this form's UniqueID and
' released on unload.
Imports System.Collections.Generic
Imports System.Linq
Imports SAPbouiCOM
Imports SAPbobsCOM
Imports Norritec.CTe.Models
Imports Norritec.CTe.Entities

Namespace Forms
Partial Public Class AGLCTeFrEntRet
    Inherits B1.Forms.Adapters.FormAdapter

    Public Sub New()
        MyBase.New()
        Call InitializeComponent()
    End Sub

    ''' <summary>
    ''' Loaded for the document's BPL_IDAssignedToInvoice on each Show or Reload; at save time its
    ''' SemValidar flag decides whether validation runs.
    ''' </summary>
    Private _Config As ConfigCTeModel
    ''' <summary>
    ''' Set in SetDataSourceIde and passed only to the header validation in SaveIde.
    ''' </summary>
    Private _CTeVersion As Models.enCTeVersion

    Private _Doc As SAPbobsCOM.Documents

    ''' <summary>
    ''' Kept with _FrmCte only so a successful update can call _FrmCte.Reload with the same document
    ''' and form type.
    ''' </summary>
    Private _DocFormType As Integer
    Private _FrmCte As LORLEZAFrmCTeIde

    ''' <summary>
    ''' Cached filter on U_DocEntry and U_ObjType, built lazily by GetConditionsDoc and shared by
    ''' both user-table queries; Reload sets it to Nothing so it is rebuilt for the new document.
    ''' </summary>
    Private _ConditionsDoc As SAPbouiCOM.Conditions
    ''' <summary>
    ''' Created once per form and re-queried on every load; SaveIde writes from it and the grid and
    ''' forecast loads check its Size.
    ''' </summary>
    Private _DsIde As SAPbouiCOM.DBDataSource
    Private _DsPrevEnt As SAPbouiCOM.DBDataSource

#Region "Events"
    Private Sub AGLCTeFrEntRet_et_FORM_LOAD(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles MyBase.et_FORM_LOAD

    End Sub

#End Region

#Region "Properties"
    Public ReadOnly Property Config() As ConfigCTeModel
        Get
            Return _Config
        End Get
    End Property
    Public ReadOnly Property DocPublic() As SAPbobsCOM.Documents
        Get
            Return _Doc
        End Get
    End Property
#End Region

#Region "Methods"
    ''' <summary>
    ''' First entry point: opens and freezes the form, stores the caller and document, then runs the
    ''' load sequence; any exception goes to the status bar and Finally always unfreezes.
    ''' </summary>
    Public Sub Show(ByRef FrmCte As LORLEZAFrmCTeIde, ByVal Doc As SAPbobsCOM.Documents, ByVal DocFormType As Integer)

        Try
#Region "Initial Settings"
            MyBase.Show()
            ' This wait message is cleared once loading succeeds; on an exception the error text
            ' replaces it.
            Me.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            Me.SBOForm.Freeze(True)

            _FrmCte = FrmCte
            _Doc = Doc
            _DocFormType = DocFormType
            _Config = Controllers.ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

            ' Assigning the WithEvents field hooks the application-wide item, right-click and menu
            ' handlers below; DisposeFRM sets it back to Nothing.
            _Application = SBOApplication
#End Region

#Region "LoadData"
            ' Order matters: sources must exist and hold data before binding, and the grid load
            ' reads _DsIde.Size.
            LoadDataSources()
            SetDataSources()
            ' False adds the fixed combo entries; this happens only on the first Show.
            AddValidValuesCombos(False)
            LoadGrids()
#End Region

            Me.SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)

        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            Me.SBOForm.Freeze(False)
        End Try

    End Sub
    ''' <summary>
    ''' Re-runs the load sequence for another document on the already open form; the caller's
    ''' reference is kept from Show.
    ''' </summary>
    Public Sub Reload(ByRef Doc As SAPbobsCOM.Documents, ByVal DocFormType As Integer)

        Try
#Region "Initial Settings"
            Me.SBOForm.Freeze(True)

            ' Dropping the cached conditions forces GetConditionsDoc to rebuild them with the new
            ' DocEntry and ObjType.
            _ConditionsDoc = Nothing
            _Doc = Doc
            _DocFormType = DocFormType
            _Config = Controllers.ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)
#End Region

#Region "LoadData"
            LoadDataSources()
            SetDataSources()
            ' True skips the combo entries, which already exist from Show; adding them again would
            ' give each combo a second copy of every value.
            AddValidValuesCombos(True)
            LoadGrids()
#End Region

        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            Me.SBOForm.Freeze(False)
        End Try

    End Sub

    Private Sub LoadDataSources()

        LoadDataSourceIde()
        LoadDataSourcePrevEnt()

    End Sub
    Private Sub SetDataSources()

        SetDataSourceIde()
        SetDataSourcePrevEnt()

    End Sub
    ''' <summary>
    ''' Only the first load fills the three combos; Reload passes True and nothing is added.
    ''' </summary>
    Private Sub AddValidValuesCombos(Reload As Boolean)

        If Not Reload Then
            AddValidValuesTpPer()
            AddValidValuesTpHor()
            AddValidValuesRetira()
        End If

    End Sub
    Private Sub LoadGrids()

        LoadGridPass()

    End Sub

    ''' <summary>
    ''' Builds the filter once: U_DocEntry equals the document's DocEntry, joined with AND to
    ''' U_ObjType equals its DocObjectCodeEx. For example, DocEntry 15 with object code 13 selects
    ''' rows where U_DocEntry = 15 AND U_ObjType = 13.
    ''' </summary>
    Private Function GetConditionsDoc() As SAPbouiCOM.Conditions

        If _ConditionsDoc Is Nothing Then
            _ConditionsDoc = New SAPbouiCOM.Conditions

            Dim Condition As SAPbouiCOM.Condition
            Condition = _ConditionsDoc.Add()
            Condition.Alias = "U_DocEntry"
            Condition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
            Condition.CondVal = _Doc.DocEntry
            ' The relationship on the first condition is what links it to the next one; without it
            ' the second condition would not be combined with AND.
            Condition.Relationship = SAPbouiCOM.BoConditionRelationship.cr_AND

            Condition = _ConditionsDoc.Add()
            Condition.Alias = "U_ObjType"
            Condition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
            Condition.CondVal = _Doc.DocObjectCodeEx
        End If

        Return _ConditionsDoc

    End Function
    ''' <summary>
    ''' The source is added to the form only once, because adding the same table again would fail;
    ''' each call re-queries it, and the query also builds _ConditionsDoc for the later steps.
    ''' </summary>
    Private Sub LoadDataSourceIde()

        If _DsIde Is Nothing Then
            _DsIde = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_IDE")
        End If

        _DsIde.Query(Me.GetConditionsDoc)

    End Sub
    ''' <summary>
    ''' Besides binding the two withdrawal fields, this reads the CT-e version for the document,
    ''' which SaveIde needs when validating.
    ''' </summary>
    Private Sub SetDataSourceIde()

        _CTeVersion = Controllers.CTeVersionController.GetCTeVersion(_Doc.DocEntry, _Doc.DocObjectCodeEx)
        txt29.DataBind.SetBound(True, _DsIde.TableName, "U_retira")
        txt30.DataBind.SetBound(True, _DsIde.TableName, "U_xDetRetira")

    End Sub
    ''' <summary>
    ''' Field list handed to CrudIde when saving the header: name, .NET type and a flag. The flag is
    ''' True only for U_DocEntry and U_ObjType, the same two fields the query filters on.
    ''' </summary>
    Private Function GetFieldsMapIde() As List(Of Entities.Crud.Interface.CrudUserTable.FieldType)

        Dim FieldsMap As New List(Of Entities.Crud.Interface.CrudUserTable.FieldType)

        'Table Header
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_chCte", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_cUF", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_cCT", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_CFOP", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_natOp", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_forPag", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_mod", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_serie", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_nCT", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_dEmi", GetType(Date), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_hEmi", GetType(Date), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_tpImp", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_tpEmis", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_cDV", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_tpAmb", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_tpCTe", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_procEmi", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_verProc", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_refCTE", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_cMunEnv", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_xMunEnv", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_UFEnv", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_modal", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_tpServ", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_cMunIni", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_xMunIni", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_UFIni", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_cMunFim", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_xMunFim", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_UFFim", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_retira", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_xDetRetira", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_dCont", GetType(Date), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_hCont", GetType(Date), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_xJust", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_toma", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_rem", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_exped", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_receb", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_dest", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_vTPrest", GetType(Double), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_vRec", GetType(Double), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_vTotTrib", GetType(Double), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_infAdFisco", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_tpDocNf", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_vCarga", GetType(Double), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_vCargaAverb", GetType(Double), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_proPred", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_xOutCat", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_chCteComp", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_chCteAnu", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_dEmiDecAnu", GetType(Date), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_indGlobalizado", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_indIEToma", GetType(Integer), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_xObs", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_chCTeMM", GetType(String), False))

        Return FieldsMap

    End Function
    ''' <summary>
    ''' The codes stored in U_retira through txt29: "0" shows as sim and "1" as não.
    ''' </summary>
    Private Sub AddValidValuesRetira()

        txt29.SBOComboBox.ValidValues.Add("0", "sim")
        txt29.SBOComboBox.ValidValues.Add("1", "não")

    End Sub

    ''' <summary>
    ''' Must run after LoadDataSourceIde: it reads _DsIde.Size and queries with the _ConditionsDoc
    ''' field that GetConditionsDoc filled there.
    ''' </summary>
    Private Sub LoadDataSourcePrevEnt()

        If _DsPrevEnt Is Nothing Then
            _DsPrevEnt = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_PREVENT")
        End If

        ' With no header row for this document, the forecast source is emptied, the query is
        ' skipped and no default row is created.
        If _DsIde.Size = 0 Then
            _DsPrevEnt.Clear()
            Exit Sub
        End If

        _DsPrevEnt.Query(_ConditionsDoc)

        ' When the document has a header but no forecast row yet, one row is made in memory with
        ' the document keys and both type codes at "0". The combos then open on "Sem data
        ' definida" and "Sem hora definida", and SavePrevEnt can store it.
        If _DsPrevEnt.Size = 0 Then
            _DsPrevEnt.InsertRecord(0)
            _DsPrevEnt.SetValue("U_DocEntry", 0, _Doc.DocEntry)
            _DsPrevEnt.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
            _DsPrevEnt.SetValue("U_tpPer", 0, "0")
            _DsPrevEnt.SetValue("U_tpHor", 0, "0")
        End If
    End Sub
    ''' <summary>
    ''' Binds the nine forecast fields to row 0 of the forecast source; the two date and two time
    ''' fields are shown or hidden later by the Validate methods.
    ''' </summary>
    Private Sub SetDataSourcePrevEnt()

        txt60.DataBind.SetBound(True, _DsPrevEnt.TableName, "U_tpPer")
        txt61.DataBind.SetBound(True, _DsPrevEnt.TableName, "U_d1")
        txt62.DataBind.SetBound(True, _DsPrevEnt.TableName, "U_d2")

        txt63.DataBind.SetBound(True, _DsPrevEnt.TableName, "U_tpHor")
        txt64.DataBind.SetBound(True, _DsPrevEnt.TableName, "U_h1")
        txt65.DataBind.SetBound(True, _DsPrevEnt.TableName, "U_h2")

        txt70.DataBind.SetBound(True, _DsPrevEnt.TableName, "U_xOrig")
        txt71.DataBind.SetBound(True, _DsPrevEnt.TableName, "U_xDest")
        txt72.DataBind.SetBound(True, _DsPrevEnt.TableName, "U_xRota")

    End Sub

    ''' <summary>
    ''' Field list handed to CrudPrevEnt; as in the header map, only the two document key fields
    ''' carry True.
    ''' </summary>
    Private Function GetFieldsMapPrevEnt() As List(Of Entities.Crud.Interface.CrudUserTable.FieldType)

        Dim FieldsMap As New List(Of Entities.Crud.Interface.CrudUserTable.FieldType)

        'Table Header
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_tpPer", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_d1", GetType(Date), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_d2", GetType(Date), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_tpHor", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_h1", GetType(Date), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_h2", GetType(Date), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_xOrig", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_xDest", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_xRota", GetType(String), False))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        FieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_ObjType", GetType(String), True))

        Return FieldsMap
    End Function
    ''' <summary>
    ''' Codes for U_tpPer. ValidateDatasPrevisaoEntrega hides both date fields for "0", shows one
    ''' for "1" to "3" and shows both otherwise.
    ''' </summary>
    Private Sub AddValidValuesTpPer()

        txt60.SBOComboBox.ValidValues.Add("0", "Sem data definida")
        txt60.SBOComboBox.ValidValues.Add("1", "Na data")
        txt60.SBOComboBox.ValidValues.Add("2", "Até a data")
        txt60.SBOComboBox.ValidValues.Add("3", "A partir da data")
        txt60.SBOComboBox.ValidValues.Add("4", "No período")

    End Sub
    ''' <summary>
    ''' Codes for U_tpHor, read the same way by ValidateHorasPrevisaoEntrega for the two time
    ''' fields.
    ''' </summary>
    Private Sub AddValidValuesTpHor()

        txt63.SBOComboBox.ValidValues.Add("0", "Sem hora definida")
        txt63.SBOComboBox.ValidValues.Add("1", "No horário")
        txt63.SBOComboBox.ValidValues.Add("2", "Até o horário")
        txt63.SBOComboBox.ValidValues.Add("3", "A partir do horário")
        txt63.SBOComboBox.ValidValues.Add("4", "No intervalo de tempo")

    End Sub

#Region "Application"
    ''' <summary>
    ''' Receives events from every form in the application, so each handler first checks that the
    ''' event belongs to this form or to its own menu id.
    ''' </summary>
    Private WithEvents _Application As SAPbouiCOM.Application

    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = Me.SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_VALIDATE Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_LOST_FOCUS Then
                    ' Any validate or lost-focus on this form, unless CharPressed is 9, turns the
                    ' button caption back to "Atualizar", so the next click saves instead of
                    ' closing.
                    If Not pVal.CharPressed = "9" Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_DOUBLE_CLICK Then
                    ' LoadFrmPass ignores double-clicks outside the pass-through grid.
                    LoadFrmPass(pVal)
                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    ' Runs before unload so this instance drops its references and stops receiving
                    ' application events.
                    DisposeFRM()
                End If
            Else
                ' After the form is activated, the field visibility is reapplied to match the two
                ' type combos, including when the form first appears.
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_ACTIVATE Then
                    ValidateDatasPrevisaoEntrega()
                    ValidateHorasPrevisaoEntrega()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Offers "Adicionar linha" only when the right-click is on the grid; AddRightClick adds the
    ''' entry before the menu opens and removes it afterwards.
    ''' </summary>
    Private Sub _Application_RightClickEvent(ByRef eventInfo As SAPbouiCOM.ContextMenuInfo, ByRef BubbleEvent As Boolean) Handles _Application.RightClickEvent
        If (eventInfo.FormUID = Me.SBOForm.UniqueID) Then
            Call Me.AddRightClick("RcAddPass", "Adicionar linha", Me._ItemGridPass.UniqueID, eventInfo)
        End If
    End Sub

    ''' <summary>
    ''' Runs for every menu click in the application; CreateFrmPass reacts only to this form's own
    ''' "RcAddPass" id.
    ''' </summary>
    Private Sub SBO_Application_MenuEvent(ByRef pVal As SAPbouiCOM.MenuEvent, ByRef BubbleEvent As Boolean) Handles _Application.MenuEvent

        If Not pVal.BeforeAction Then
            Call Me.CreateFrmPass(pVal.MenuUID)
        End If
    End Sub

    ''' <summary>
    ''' A successful selection in the date-type combo immediately shows or hides the date fields;
    ''' txt63 does the same for the time fields.
    ''' </summary>
    Private Sub txt60_et_COMBO_SELECT(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles txt60.et_COMBO_SELECT

        If pVal.ActionSuccess Then
            Me.ValidateDatasPrevisaoEntrega()
        End If
    End Sub
    Private Sub txt63_et_COMBO_SELECT(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles txt63.et_COMBO_SELECT

        If pVal.ActionSuccess Then
            Me.ValidateHorasPrevisaoEntrega()
        End If
    End Sub
    ''' <summary>
    ''' Releases the document, data sources, data table and conditions. Setting _Application to
    ''' Nothing detaches all the WithEvents handlers.
    ''' </summary>
    Private Sub DisposeFRM()

        _Doc = Nothing
        _DsIde = Nothing
        _DsPrevEnt = Nothing
        _DtPass = Nothing
        _ConditionsDoc = Nothing

        _Application = Nothing

        ' The shared current-form reference is cleared only when it points to this form, so
        ' another open CT-e form keeps its own reference.
        If Not (SubMain.CurrentFrmCTe Is Nothing) Then
            If SubMain.CurrentFrmCTe.UniqueID = Me.SBOForm.UniqueID Then
                SubMain.CurrentFrmCTe = Nothing
            End If
        End If

    End Sub
#End Region

    ''' <summary>
    ''' Closes the form without saving; unsaved edits in the bound sources are lost.
    ''' </summary>
    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK

        If pVal.ActionSuccess Then
            Me.SBOForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' Two-state button. With caption "OK" it closes the form. Otherwise it checks the last status,
    ''' saves, reloads and switches the caption to "OK" until another field change sets it back.
    ''' </summary>
    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK

        Try

            If pVal.Action_Success Then

                If btnUP.SBOButton.Caption = "OK" Then

                    btnUP.SBOForm.Close()

                Else

                    ' An empty U_verCte on the header row is treated as version "1" for the status
                    ' lookup.
                    Dim ver As String = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim())
                    Dim sb = Norritec.CTe.Controllers.LastStatusController.GetLastStatus(_Doc.DocEntry, _Doc.DocObjectCodeEx, SBOCompany, ver)
                    ' Any of these returned status codes aborts before anything is saved, and the
                    ' Catch shows the message.
                    If sb = 100 Or
                        sb = 101 Or
                        sb = 102 Or
                        sb = 134 Or
                        sb = 135 Or
                        sb = 136 Then
                        Throw New Exception("Status não permite atualização do CT-e.")
                    End If

                    ' The header is saved before the forecast; if the header validation or save
                    ' throws, the forecast is not saved.
                    SaveIde()
                    SavePrevEnt()

                    Me.SBOForm.Freeze(True)

                    ' Re-querying after the save shows the stored values on the form, including
                    ' anything the save itself changed.
                    LoadDataSources()
                    SetDataSources()

                    Me.SBOForm.Freeze(False)

                    ' The calling CT-e form is refreshed with the same document so it reflects
                    ' what was saved here.
                    _FrmCte.Reload(_Doc, _DocFormType)

                    btnUP.SBOButton.Caption = "OK"

                    Me.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                End If

            End If

        Catch ex As Exception
            ' Errors are shown both as a modal message box and on the status bar.
            Me.SBOApplication.MessageBox(ex.Message)
            Me.SBOApplication.SetStatusBarMessage(ex.Message, , True)
        End Try

    End Sub

    ''' <summary>
    ''' Wraps the header source in CrudIde with the field map; validation by CT-e version and this
    ''' form's name runs unless the config's SemValidar is set, and Save runs either way.
    ''' </summary>
    Private Sub SaveIde()

        Dim crud As New Entities.Crud.CrudIde(_DsIde, Me.GetFieldsMapIde(), Me.SBOCompany)
        If Not _Config.SemValidar Then
            crud.Validate(_CTeVersion, "AGLCTeFrEntRet")
        End If
        crud.Save()
    End Sub
    ''' <summary>
    ''' Same pattern for the forecast row, with validation that takes no arguments.
    ''' </summary>
    Private Sub SavePrevEnt()

        Dim crud As New Entities.Crud.CrudPrevEnt(_DsPrevEnt, Me.GetFieldsMapPrevEnt(), Me.SBOCompany)
        If Not _Config.SemValidar Then
            crud.Validate()
        End If
        crud.Save()

    End Sub
    ''' <summary>
    ''' Shows the date fields that fit the selected U_tpPer code. For example, choosing "2" sets the
    ''' first label to "Até a data" and shows only the first date. Choosing "4", or any other code,
    ''' shows both fields, labelled "Data inicial" and "Data final". Errors go to the status bar.
    ''' </summary>
    Private Sub ValidateDatasPrevisaoEntrega()

        Try
            If txt60.SBOComboBox.Selected.Value = "0" Then
                lbl61.Visible = False
                txt61.Visible = False
                lbl62.Visible = False
                txt62.Visible = False
            ElseIf txt60.SBOComboBox.Selected.Value = "1" Or txt60.SBOComboBox.Selected.Value = "2" Or txt60.SBOComboBox.Selected.Value = "3" Then
                lbl61.Text = txt60.SBOComboBox.Selected.Description
                lbl61.Visible = True
                txt61.Visible = True
                lbl62.Visible = False
                txt62.Visible = False
            Else
                lbl61.Text = "Data inicial"
                lbl61.Visible = True
                txt61.Visible = True
                lbl62.Text = "Data final"
                lbl62.Visible = True
                txt62.Visible = True
            End If
        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try

    End Sub
    ''' <summary>
    ''' Mirror of the date logic for U_tpHor: "0" hides both times, "1" to "3" show one time
    ''' labelled with the chosen description, and anything else shows the start and end times.
    ''' </summary>
    Private Sub ValidateHorasPrevisaoEntrega()
        Try
            If txt63.SBOComboBox.Selected.Value = "0" Then
                lbl64.Visible = False
                txt64.Visible = False
                lbl65.Visible = False
                txt65.Visible = False
            ElseIf txt63.SBOComboBox.Selected.Value = "1" Or txt63.SBOComboBox.Selected.Value = "2" Or txt63.SBOComboBox.Selected.Value = "3" Then
                lbl64.Text = txt63.SBOComboBox.Selected.Description
                lbl64.Visible = True
                txt64.Visible = True
                lbl65.Visible = False
                txt65.Visible = False
            Else
                lbl64.Text = "Horário inicial"
                lbl64.Visible = True
                txt64.Visible = True
                lbl65.Text = "Horário final"
                lbl65.Visible = True
                txt65.Visible = True
            End If
        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try

    End Sub

    ''' <summary>
    ''' Adds a context-menu entry under menu 1280 while a right-click on the given item is in its
    ''' before phase, and removes it in the after phase. All errors are swallowed, so a failed add
    ''' or remove has no visible effect.
    ''' </summary>
    Private Sub AddRightClick(UniqueID As String, Descricao As String, UIDItemRef As String, ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)
        Try
            ' Prefixing with the form's UniqueID keeps the menu id distinct per open form;
            ' CreateFrmPass builds the same string to recognise the click.
            Dim ID As String = $"{Me.SBOForm.UniqueID}_{UniqueID}"

            If (eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction) = True Then

                Dim oMenus As SAPbouiCOM.Menus = Me._Application.Menus.Item("1280").SubMenus

                'Create Submenu
                Dim oCreationPackage As SAPbouiCOM.MenuCreationParams = _Application.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_MenuCreationParams)

                oCreationPackage.Type = SAPbouiCOM.BoMenuType.mt_STRING
                oCreationPackage.UniqueID = ID
                oCreationPackage.String = Descricao
                oCreationPackage.Enabled = True

                oMenus.AddEx(oCreationPackage)

            ElseIf (eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction = False) Then
                Me._Application.Menus.RemoveEx(ID)
            End If
        Catch
        End Try
    End Sub

#Region "Dados Passagem"
    ''' <summary>
    ''' Data table behind the pass-through grid, added to the form once and cleared before each
    ''' load.
    ''' </summary>
    Private _DtPass As SAPbouiCOM.DataTable

    ''' <summary>
    ''' The data table has to be filled before CreateGridPass, because the grid set-up refers to its
    ''' columns by name.
    ''' </summary>
    Public Sub LoadGridPass()
        Call SetDataSourceGridPass()
        Call CreateGridPass()
    End Sub

    Private Sub SetDataSourceGridPass()

        If _DtPass Is Nothing Then
            _DtPass = Me.SBOForm.DataSources.DataTables.Add("_DtPass")
        End If
        ' Clearing first keeps rows from a previous document out of the grid when the header check
        ' below exits early.
        _DtPass.Clear()

        If _DsIde.Size = 0 Then
            Exit Sub
        End If

        ' The query text comes from QueryController by name and is formatted with DocEntry as {0}
        ' and the object code as {1}.
        Dim Query As String = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridPass.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
        _DtPass.ExecuteQuery(Query)
    End Sub
    ''' <summary>
    ''' Grid item and grid object, created on the first load and reused on every reload.
    ''' </summary>
    Private _ItemGridPass As SAPbouiCOM.Item
    Private _GridPass As SAPbouiCOM.Grid

    ''' <summary>
    ''' Creates the grid once, placed under lblPC and sharing its panes. Column captions, hidden
    ''' Code and read-only columns are applied on every load, after the query has set the columns.
    ''' </summary>
    Private Sub CreateGridPass()

        Dim ItemLocation As SAPbouiCOM.Item
        If _ItemGridPass Is Nothing Then

            ItemLocation = lblPC.SBOItem

            _ItemGridPass = Me.SBOForm.Items.Add("_GridPass", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGridPass.Visible = True
            ' The grid sits 20 pixels below lblPC, is 120 high and spans the form width minus 25.
            _ItemGridPass.Top = ItemLocation.Top + 20
            _ItemGridPass.Left = ItemLocation.Left
            _ItemGridPass.Height = 120
            _ItemGridPass.Width = Me.Width - 25
            _ItemGridPass.FromPane = ItemLocation.FromPane
            _ItemGridPass.ToPane = ItemLocation.ToPane
            _GridPass = _ItemGridPass.Specific
            _GridPass.DataTable = _DtPass
        End If

        _GridPass.Columns.Item("U_xPass").TitleObject.Caption = "Passagem"
        _GridPass.Columns.Item("Code").Visible = False

        ' All columns are read-only. Rows are edited through the AGLCTePass form opened from a
        ' double-click or the context menu.
        For i As Integer = 0 To _GridPass.Columns.Count - 1
            _GridPass.Columns.Item(i).Editable = False
        Next

        'Outras propriedades do grid
        _GridPass.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto
        _GridPass.AutoResizeColumns()

    End Sub

    Private Sub lblFC_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles lblFC.et_CLICK

    End Sub
    ''' <summary>
    ''' Opens AGLCTePass for a new row only when the clicked menu id matches this form's "RcAddPass"
    ''' id.
    ''' </summary>
    Private Sub CreateFrmPass(MenuUID As String)

        Try
            Dim IdItm As String = $"{Me.SBOForm.UniqueID}_RcAddPass"

            If MenuUID = IdItm Then
                Dim FrmPass As New AGLCTePass
                ' "-1" is passed where LoadFrmPass passes an existing row's Code.
                FrmPass.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, "-1")
            End If
        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try

    End Sub
    ''' <summary>
    ''' Handles double-clicks on the pass-through grid only; pVal.Row is used directly as the
    ''' data-table row index.
    ''' </summary>
    Private Sub LoadFrmPass(ByRef pVal As SAPbouiCOM.ItemEvent)

        If pVal.ItemUID = _ItemGridPass.UniqueID Then
            ' The Code of the row double-clicked identifies which pass-through AGLCTePass
            ' opens.
            Dim Code As String = _DtPass.GetValue("Code", pVal.Row).ToString.Trim
            Dim FrmPass As New AGLCTePass
            FrmPass.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, Code)
        End If

    End Sub
#End Region
#End Region
End Class
End Namespace
