' Shows the observation text of one CT-e document and lists its ObsCont observations, ObsFisco
' observations, CC-e events and Insuc events in four read-only grids. Show or Reload takes the
' document and builds a cached DocEntry/ObjType filter. It queries the @LORLEZA_CTE_IDE and
' @LORLEZA_CTE_COMPL user tables into DBDataSources, then fills each grid from a stored query.
' Double-clicking a grid row opens a detail form for that row's Code, and each grid's right-click
' entry opens the same form for a new record. The btnUP button saves both user-table rows,
' re-queries them and asks the parent CT-e form to reload.
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Models
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Forms
''' <summary>
''' Child form opened from the CT-e form. Every handler and loader here reads the document held in
''' _Doc, so Show must run before any grid, menu or button event can do useful work.
''' </summary>
Public Class AGLCTeFrObsCCe
    Inherits B1.Forms.Adapters.FormAdapter

#Region "Construtor"
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
    End Sub
#End Region

#Region "Interface"
    ''' <summary>
    ''' Loaded from the document's branch (BPL_IDAssignedToInvoice) on every Show and Reload.
    ''' SaveIde reads it only to decide whether validation runs.
    ''' </summary>
    Dim _Config As ConfigCTeModel
    ''' <summary>
    ''' Written twice per load: once by LoadDataSourceIde, then again by SetDataSourceIde. The
    ''' second value is the one SaveIde hands to Validate.
    ''' </summary>
    Dim _CTeVersion As enCTeVersion
    Dim _Doc As SAPbobsCOM.Documents
    ''' <summary>
    ''' Not used for anything on this form. It is kept only so btnUP can pass it back to the
    ''' parent's Reload after a save.
    ''' </summary>
    Dim _DocFormType As Integer
    ''' <summary>
    ''' Parent form given to Show. Reload does not replace it, so after each save the form from the
    ''' first Show is the one that gets reloaded.
    ''' </summary>
    Dim _FrmCte As LORLEZAFrmCTeIde
    ''' <summary>
    ''' Filter shared by both DBDataSources. GetConditionsDoc builds it lazily, and Reload and
    ''' DisposeFRM set it back to Nothing so the next load rebuilds it.
    ''' </summary>
    Dim _ConditionsDoc As SAPbouiCOM.Conditions
    ''' <summary>
    ''' Row 0 of this source supplies U_tpAmb, U_chCte, U_verCte and U_indGlobalizado to the CC-e
    ''' and Insuc detail forms and to the status check in btnUP.
    ''' </summary>
    Dim _DsIde As SAPbouiCOM.DBDataSource
    Dim _DsCompl As SAPbouiCOM.DBDataSource
#End Region

#Region "Propriedades Públicas"
    ''' <summary>
    ''' Configurações do CTe.
    ''' </summary>
    Public ReadOnly Property Config() As ConfigCTeModel
        Get
            Return _Config
        End Get
    End Property

    ''' <summary>
    ''' Documento.
    ''' </summary>
    Public ReadOnly Property DocPublic As SAPbobsCOM.Documents
        Get
            Return _Doc
        End Get
    End Property

#End Region

#Region "Métodos Públicos"

    ''' <summary>
    ''' Entry point after construction. It stores the parent, the document and its form type, loads
    ''' everything, and always unfreezes the form in Finally, even when loading throws.
    ''' </summary>
    Public Sub Show(ByRef FrmCte As LORLEZAFrmCTeIde, Doc As SAPbobsCOM.Documents, DocFormType As Integer)
        Try
            MyBase.Show()
            MyBase.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            ' The form stays frozen while data sources and four grids are built, so the user does
            ' not see it redraw step by step.
            MyBase.SBOForm.Freeze(True)

            '
            ' Carrega variáveis globais.
            '
            _FrmCte = FrmCte
            _Doc = Doc
            _DocFormType = DocFormType
            _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)
            ' Assigning the WithEvents field hooks the item, right-click and menu handlers below.
            ' Before this line none of them runs for this form.
            _Application = MyBase.SBOApplication

            '
            ' Carrega controles do formulário.
            '
            LoadDataSources()
            SetDataSources()
            LoadGrids()

            '
            ' Outros.
            '
            VerifyIngoingDoc(Doc)

            ' On success this clears the "Abrindo formulário" warning. On failure the Catch
            ' replaces it with the exception text.
            MyBase.SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_None)

        Catch ex As Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            MyBase.SBOForm.Freeze(False)
        End Try
    End Sub

    ''' <summary>
    ''' Points the already open form at a document, with the same loading order as Show. It does not
    ''' re-show the form, does not swap the parent and does not re-hook events.
    ''' </summary>
    Public Sub Reload(ByRef Doc As SAPbobsCOM.Documents, DocFormType As Integer)
        Try
            MyBase.SBOForm.Freeze(True)

            '
            ' Carrega variáveis globais.
            '
            _ConditionsDoc = Nothing
            _Doc = Doc
            _DocFormType = DocFormType
            _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

            '
            ' Carrega controles do formulário.
            '
            LoadDataSources()
            SetDataSources()
            LoadGrids()

            VerifyIngoingDoc(Doc)

        Catch ex As Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            MyBase.SBOForm.Freeze(False)
        End Try
    End Sub

#End Region

#Region "Métodos Privados"

#Region "Métodos Leves"
    ''' <summary>
    ''' Enables or disables the CC-e grid from the document's SequenceCode. A document of Nothing
    ''' leaves the grid enabled.
    ''' </summary>
    Private Sub VerifyIngoingDoc(Doc As SAPbobsCOM.Documents)
        Dim Enabled = True

        If Doc IsNot Nothing Then
            If Doc.SequenceCode = -2 Then
                Enabled = False
            End If
        End If

        ' CreateFrmEvCCeCTe checks this Enabled flag, so for a document with SequenceCode -2 the
        ' grid's "Adicionar linha" entry opens no new CC-e.
        _GridEvCCeCTe.Item.Enabled = Enabled
    End Sub

#End Region

#Region "Carga dos Dados"
    ''' <summary>
    ''' The Ide source must load first, because LoadDataSourceCompl reuses the _ConditionsDoc that
    ''' GetConditionsDoc builds during the Ide load.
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
    ''' Each grid loader re-runs its query. A grid item is created only the first time its loader
    ''' runs.
    ''' </summary>
    Private Sub LoadGrids()
        LoadGridObsCont()
        LoadGridObsFisco()
        LoadGridEvCCeCTe()
        LoadGridEvInsuc()
    End Sub
#End Region

#Region "Data Source - Ide"

    '** Dados das Notas ***

    Private Function GetConditionsDoc() As SAPbouiCOM.Conditions
        ' The filter is built once per document and then reused. It is two equality conditions
        ' joined by AND: U_DocEntry and U_ObjType must match the document.
        If _ConditionsDoc Is Nothing Then
            _ConditionsDoc = New SAPbouiCOM.Conditions

            Dim Con_1 As SAPbouiCOM.Condition = _ConditionsDoc.Add()
            Con_1.Alias = "U_DocEntry"
            Con_1.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
            ' The entry is compared as text. For example, DocEntry 57 gives CondVal "57".
            Con_1.CondVal = CStr(_Doc.DocEntry)
            ' The AND relationship on the first condition joins it to the second. The second
            ' condition needs none because nothing follows it.
            Con_1.Relationship = SAPbouiCOM.BoConditionRelationship.cr_AND

            Dim Cond_2 As SAPbouiCOM.Condition = _ConditionsDoc.Add()
            Cond_2.Alias = "U_ObjType"
            Cond_2.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
            Cond_2.CondVal = _Doc.DocObjectCodeEx
        End If

        Return _ConditionsDoc
    End Function

    ''' <summary>
    ''' The DBDataSource is added to the form only on the first call. Later calls re-query the same
    ''' source with the current filter.
    ''' </summary>
    Private Sub LoadDataSourceIde()
        If _DsIde Is Nothing Then
            _DsIde = MyBase.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_IDE")
        End If

        _DsIde.Query(GetConditionsDoc())
        ' This version is overwritten right after by SetDataSourceIde, which Show and Reload call
        ' next.
        _CTeVersion = CTeVersionController.GetCurrentCTeVersion()
    End Sub

    Private Sub SetDataSourceIde()
        ' The version is looked up per document (DocEntry plus object code), so validation on save
        ' follows the document's own CT-e version.
        _CTeVersion = CTeVersionController.GetCTeVersion(_Doc.DocEntry, _Doc.DocObjectCodeEx)
    End Sub

    ''' <summary>
    ''' Column list CrudIde uses to read and write the Ide row. Each entry pairs a user-field name
    ''' with its .NET type; hour fields such as U_hEmi are typed as Date.
    ''' </summary>
    Private Function GetFieldsMapIde() As List(Of CrudUserTable.FieldType)
        Dim map As New List(Of CrudUserTable.FieldType)

        map.Add(New CrudUserTable.FieldType("U_chCte", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_cUF", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_cCT", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_CFOP", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_natOp", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_forPag", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_mod", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_serie", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_nCT", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_dEmi", GetType(Date), False))
        map.Add(New CrudUserTable.FieldType("U_hEmi", GetType(Date), False))
        map.Add(New CrudUserTable.FieldType("U_tpImp", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_tpEmis", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_cDV", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_tpAmb", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_tpCTe", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_procEmi", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_verProc", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_refCTE", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_cMunEnv", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_xMunEnv", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_UFEnv", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_modal", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_tpServ", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_cMunIni", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_xMunIni", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_UFIni", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_cMunFim", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_xMunFim", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_UFFim", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_retira", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_xDetRetira", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_dCont", GetType(Date), False))
        map.Add(New CrudUserTable.FieldType("U_hCont", GetType(Date), False))
        map.Add(New CrudUserTable.FieldType("U_xJust", GetType(String), False))
        ' U_DocEntry and U_ObjType are the only two entries flagged True. They are the same two
        ' columns GetConditionsDoc filters on.
        map.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        map.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        map.Add(New CrudUserTable.FieldType("U_toma", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_rem", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_exped", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_receb", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_dest", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_vTPrest", GetType(Double), False))
        map.Add(New CrudUserTable.FieldType("U_vRec", GetType(Double), False))
        map.Add(New CrudUserTable.FieldType("U_vTotTrib", GetType(Double), False))
        map.Add(New CrudUserTable.FieldType("U_infAdFisco", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_tpDocNf", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_vCarga", GetType(Double), False))
        map.Add(New CrudUserTable.FieldType("U_vCargaAverb", GetType(Double), False))
        map.Add(New CrudUserTable.FieldType("U_proPred", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_xOutCat", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_chCteComp", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_chCteAnu", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_dEmiDecAnu", GetType(Date), False))
        map.Add(New CrudUserTable.FieldType("U_indGlobalizado", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_indIEToma", GetType(Integer), False))
        map.Add(New CrudUserTable.FieldType("U_xObs", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_chCTeMM", GetType(String), False))

        Return map
    End Function

#End Region

#Region "Data Source - Compl"

    '** Dados da Movimentação de Mercadorias ***

    Private Sub LoadDataSourceCompl()
        ' Like the Ide source, this one is added to the form only once.
        If _DsCompl Is Nothing Then
            _DsCompl = MyBase.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_COMPL")
        End If

        ' This reads _ConditionsDoc directly instead of calling GetConditionsDoc. It therefore
        ' depends on LoadDataSourceIde having built the filter earlier in the same pass.
        _DsCompl.Query(_ConditionsDoc)
        ' When no Compl row exists yet for the document, a blank row is inserted at index 0. Its
        ' keys are seeded so that txt58 has a row to bind to and SaveCompl has one keyed to this
        ' document.
        If _DsCompl.Size = 0 Then
            _DsCompl.InsertRecord(0)
            _DsCompl.SetValue("U_DocEntry", 0, CStr(_Doc.DocEntry))
            _DsCompl.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
            ' U_xEmi on a new row records the user name of the current company connection.
            _DsCompl.SetValue("U_xEmi", 0, MyBase.SBOCompany.UserName)
        End If
    End Sub

    Private Sub SetDataSourceCompl()
        ' txt58 edits U_xObs of the Compl row, so the observation text typed here is stored
        ' through SaveCompl, not SaveIde.
        Me.txt58.DataBind.SetBound(True, _DsCompl.TableName, "U_xObs")
    End Sub

    ''' <summary>
    ''' Column list CrudCompl uses. U_xObs here is the column bound to txt58, and the key pair
    ''' matches the filter columns.
    ''' </summary>
    Private Function GetFieldsMapCompl() As List(Of CrudUserTable.FieldType)
        Dim map As New List(Of CrudUserTable.FieldType)

        map.Add(New CrudUserTable.FieldType("U_xCaracAd", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_xCaracSer", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_xEmi", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_origCalc", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_destCalc", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_xObs", GetType(String), False))
        map.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        map.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

        Return map
    End Function

#End Region

#Region "Events"

    ''' <summary>
    ''' Holds the application only while the form is open. DisposeFRM sets it to Nothing, which
    ''' detaches all three handlers below.
    ''' </summary>
    Private WithEvents _Application As SAPbouiCOM.Application

    ''' <summary>
    ''' The application raises events for every open form, so only events whose FormUID matches this
    ''' form are handled.
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                If (pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT) Then
                    ' Any key other than Tab, and any combo selection, switches btnUP to
                    ' "Atualizar". The next click on it then saves instead of closing. Tabbing
                    ' between fields leaves the mode unchanged.
                    If pVal.CharPressed <> vbKeyTab Then
                        Me.btnUP.SBOButton.Caption = "Atualizar"
                    End If
                End If
            Else
                ' A double-click is offered to all four loaders. Each one compares ItemUID with
                ' its own grid item, so at most one detail form opens.
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_DOUBLE_CLICK Then
                    LoadFrmObsCont(pVal)
                    LoadFrmObsFisco(pVal)
                    LoadFrmEvCCeCTe(pVal)
                    LoadFrmEvInsuc(pVal)
                Else
                    If pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                        ' On unload, DisposeFRM drops references and unhooks this form's handlers.
                        DisposeFRM()
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Each AddRightClick compares the clicked item with its grid. The "Adicionar linha" entry
    ''' therefore appears only for the grid that was right-clicked, under an id unique to that grid.
    ''' </summary>
    Private Sub _Application_RightClickEvent(ByRef eventInfo As SAPbouiCOM.ContextMenuInfo, ByRef BubbleEvent As Boolean) Handles _Application.RightClickEvent
        If eventInfo.FormUID = SBOForm.UniqueID Then
            AddRightClick("RcAddObsCont", "Adicionar linha", _ItemGridObsC.UniqueID, eventInfo)
            AddRightClick("RcAddObsFisco", "Adicionar linha", _ItemGridObsFisco.UniqueID, eventInfo)
            AddRightClick("RcAddEvCCeCTe", "Adicionar linha", _ItemGridEvCCeCTe.UniqueID, eventInfo)
            AddRightClick("RcAddEvInsuc", "Adicionar linha", _ItemGridEvInsuc.UniqueID, eventInfo)
        End If
    End Sub

    ''' <summary>
    ''' Menu events are not filtered by form here. Each Create method compares the full menu UID,
    ''' which embeds this form's UniqueID, so entries from other forms are ignored.
    ''' </summary>
    Private Sub SBO_Application_MenuEvent(ByRef pVal As SAPbouiCOM.MenuEvent, ByRef BubbleEvent As Boolean) Handles _Application.MenuEvent
        If Not pVal.BeforeAction Then
            CreateFrmObsCont(pVal.MenuUID)
            CreateFrmObsFisco(pVal.MenuUID)
            CreateFrmEvCCeCTe(pVal.MenuUID)
            CreateFrmEvInsuc(pVal.MenuUID)
        End If
    End Sub

    '************************************* RightClick
    Private Sub AddRightClick(UniqueID As String, Descricao As String, UIDItemRef As String, ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)
        Try
            ' The menu id is the form UID plus a suffix. For example, form "F_10" with
            ' "RcAddObsCont" gives "F_10_RcAddObsCont", so two open forms do not clash.
            Dim RColID As String = SBOForm.UniqueID & "_" & UniqueID
            ' On the before-action pass over the matching grid, a string entry is added under the
            ' menu whose UID is "1280".
            If eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction = True Then
                Dim menuItem As SAPbouiCOM.MenuItem
                Dim menus As SAPbouiCOM.Menus
                Dim creationPackage As SAPbouiCOM.MenuCreationParams
                creationPackage = _Application.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_MenuCreationParams)
                menuItem = _Application.Menus.Item("1280")
                menus = menuItem.SubMenus
                creationPackage.Type = SAPbouiCOM.BoMenuType.mt_STRING
                creationPackage.UniqueID = RColID
                creationPackage.String = Descricao
                creationPackage.Enabled = True
                menus.AddEx(creationPackage)
            End If

            ' On the after-action pass, the id is removed for every grid, not only the clicked
            ' one. The empty Catch discards errors, such as removing an id that was not added for
            ' this click.
            If eventInfo.BeforeAction = False Then
                _Application.Menus.RemoveEx(RColID)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Clears references held by the form when it unloads.
    ''' </summary>
    Private Sub DisposeFRM()
        _Doc = Nothing
        _DsIde = Nothing
        _DtObsC = Nothing
        _DtObsFisco = Nothing
        _ConditionsDoc = Nothing

        _DtEvCCeCTe = Nothing

        _Application = Nothing

        ' The shared SubMain.CurrentFrmCTe is cleared only when it refers to this form, so another
        ' form registered there stays registered.
        If SubMain.CurrentFrmCTe IsNot Nothing Then
            If SubMain.CurrentFrmCTe.UniqueID = SBOForm.UniqueID Then
                SubMain.CurrentFrmCTe = Nothing
            End If
        End If

    End Sub
#End Region

#Region "Grava Alterações"
    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            Me.SBOForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' btnUP has two modes, read from its caption. "OK" closes the form; any other caption runs the
    ''' save path.
    ''' </summary>
    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.Action_Success Then
                If Me.btnUP.SBOButton.Caption = "OK" Then
                    Me.btnUP.SBOForm.Close()
                Else

                    ' An empty U_verCte defaults to "1"; any other value is trimmed. For example,
                    ' " 2 " becomes "2".
                    Dim verCte As String = CType(IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim()), String)

                    ' For any of the listed status codes returned for the document, the save is
                    ' refused. The exception goes to the Catch, which shows it as both a message
                    ' box and a status bar message.
                    Select Case LastStatusController.GetLastStatus(_Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), MyBase.SBOCompany, verCte)
                        Case 100, 101, 102, 134, 135, 136
                            Throw New Exception("Status não permite atualização do CT-e.")
                    End Select

                    '
                    ' Grava Cabeçalho e Movimentação de Mercadorias.
                    '
                    SaveIde()
                    SaveCompl()

                    MyBase.SBOForm.Freeze(True)
                    ' Re-queries both sources so the form shows the saved rows. The grids are not
                    ' reloaded here.
                    LoadDataSources()
                    SetDataSources()
                    MyBase.SBOForm.Freeze(False)

                    ' The parent is reloaded with the same document and form type, so it shows the
                    ' saved values.
                    _FrmCte.Reload(_Doc, _DocFormType)

                    '
                    ' Informa ao usuário que o registro foi atualizado com sucesso.
                    '
                    Me.btnUP.SBOButton.Caption = "OK"

                    MyBase.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch ex As Exception
            ' The caption is not changed on error, so the user can correct the data and click
            ' again.
            MyBase.SBOApplication.MessageBox(ex.Message)
            MyBase.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, True)
        End Try
    End Sub


    ''' <summary>
    ''' Saves the Ide row through CrudIde with the field map above.
    ''' </summary>
    Private Sub SaveIde()
        Dim Crud As New CrudIde(_DsIde, GetFieldsMapIde, MyBase.SBOCompany, "")

        ' When SemValidar is set in the branch configuration, validation is skipped. Otherwise it
        ' runs against the document's version and is given this class's name.
        If Not _Config.SemValidar Then
            Crud.Validate(_CTeVersion, NameOf(AGLCTeFrObsCCe))
        End If

        Crud.Save()
    End Sub

    ''' <summary>
    ''' SaveOrDelete works on the Compl row seeded or loaded by LoadDataSourceCompl.
    ''' </summary>
    Private Sub SaveCompl()
        Dim crud As New CrudCompl(_DsCompl, GetFieldsMapCompl, MyBase.SBOCompany)
        crud.SaveOrDelete()
    End Sub

    Private Function GetRandomAccessKeyPassword() As String
        Randomize()
        Return Mid(Int(Rnd() * 9999999).ToString.PadRight(8, "0"c), 1, 8)
    End Function

#End Region

#Region "Menus e RightClick"
    ''' <summary>
    ''' Handles this grid's right-click entry. The ObsCont detail form opens with "-1" passed where
    ''' an existing row's Code would go.
    ''' </summary>
    Private Sub CreateFrmObsCont(MenuUID As String)
        Try
            Dim UIDMenuObsCont As String = SBOForm.UniqueID & "_RcAddObsCont"

            If MenuUID = UIDMenuObsCont Then
                Dim Form As New AGLCTeObsCont
                Form.Show(Me, _Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), "-1")
            End If
        Catch ex As Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

#End Region

#Region "Carrega Form Observações Cont"
    ''' <summary>
    ''' Reads the hidden Code column at the clicked row, using pVal.Row directly as the DataTable
    ''' row. It then opens the ObsCont detail form for that record.
    ''' </summary>
    Private Sub LoadFrmObsCont(ByRef pVal As SAPbouiCOM.ItemEvent)
        If pVal.ItemUID = _ItemGridObsC.UniqueID Then
            Try
                Dim Code As String

                Code = _DtObsC.GetValue("Code", pVal.Row).ToString.Trim

                Dim Form As New AGLCTeObsCont
                Form.Show(Me, _Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), Code)
            Catch ex As Exception
                MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub
#End Region

#Region "Carrega Grid Observações Contribuinte"
    '**************************************************** Grid ***************************************************************
    Public Sub LoadGridObsCont()
        SetDataSourceGridObsC()
        CreateGridObsC()
    End Sub

    ''' <summary>
    ''' The DataTable "_DtObsC" is added once per form. It is then cleared and refilled on every
    ''' load.
    ''' </summary>
    Private Sub SetDataSourceGridObsC()
        If _DtObsC Is Nothing Then
            _DtObsC = MyBase.SBOForm.DataSources.DataTables.Add("_DtObsC")
        End If
        _DtObsC.Clear()

        Dim strSql As String
        ' The stored query's {0} and {1} placeholders receive DocEntry and the object code. For
        ' example, DocEntry 57 puts "57" at {0}.
        strSql = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridObsC.R"), Me._Doc.DocEntry, Me._Doc.DocObjectCodeEx)

        _DtObsC.ExecuteQuery(strSql)
    End Sub

    ''' <summary>
    ''' The grid item is created once. Captions, editability and selection mode are reapplied on
    ''' every load.
    ''' </summary>
    Private Sub CreateGridObsC()
        If _ItemGridObsC Is Nothing Then
            Dim GridItem As SAPbouiCOM.Item
            GridItem = Me.lblOC.SBOItem
            _ItemGridObsC = MyBase.SBOForm.Items.Add("_GridObsC", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGridObsC.Visible = True
            ' The grid sits 20 below the label and is 80 high, and is 19 narrower than the form.
            ' For example, a label at Top 100 puts the grid at 120.
            _ItemGridObsC.Top = GridItem.Top + 20
            _ItemGridObsC.Left = GridItem.Left
            _ItemGridObsC.Height = 80
            _ItemGridObsC.Width = MyBase.Width - 19
            _ItemGridObsC.FromPane = GridItem.FromPane
            ' The label's pane range is copied, so the grid shows on the same tab as its label.
            _ItemGridObsC.ToPane = GridItem.ToPane

            _GridObsC = _ItemGridObsC.Specific

            ' Binding happens only here. Later ExecuteQuery calls on the same DataTable refill the
            ' bound grid.
            _GridObsC.DataTable = _DtObsC
        End If

        ' These column names must exist in the stored query's result, or Columns.Item throws and
        ' the caller's Catch reports the error.
        _GridObsC.Columns.Item("U_xCampo").TitleObject.Caption = "Identificação do campo"
        _GridObsC.Columns.Item("U_xTexto").TitleObject.Caption = "Conteúdo do campo"
        _GridObsC.Columns.Item("Code").Visible = False

        ' All columns are read-only. Rows are changed only through the detail forms opened by
        ' double-click or by the right-click entry.
        For I = 0 To _GridObsC.Columns.Count - 1
            'Não permite alterar as colunas do Grid
            _GridObsC.Columns.Item(I).Editable = False
        Next

        '************Seleciona a linha inteira
        _GridObsC.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto

        _GridObsC.AutoResizeColumns()

    End Sub
#End Region

#Region "Carrega Form Observações Fisco"
    ''' <summary>
    ''' Same flow as LoadFrmObsCont, but it reads the ObsFisco DataTable and opens the ObsFisco
    ''' detail form.
    ''' </summary>
    Private Sub LoadFrmObsFisco(ByRef pVal As SAPbouiCOM.ItemEvent)
        If pVal.ItemUID = _ItemGridObsFisco.UniqueID Then
            Try
                Dim Code As String

                Code = _DtObsFisco.GetValue("Code", pVal.Row).ToString.Trim

                Dim Form As New AGLCTeObsFisco
                Form.Show(Me, _Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), Code)
            Catch ex As Exception
                MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub
#End Region

#Region "Carrega Grid Observações Fisco"
    Public Sub LoadGridObsFisco()
        SetDataSourceGridObsFisco()
        CreateGridObsFisco()
    End Sub

    ''' <summary>
    ''' Uses its own DataTable id, "_DtObsF", so it does not collide with the ObsCont table on the
    ''' same form.
    ''' </summary>
    Private Sub SetDataSourceGridObsFisco()
        If _DtObsFisco Is Nothing Then
            _DtObsFisco = MyBase.SBOForm.DataSources.DataTables.Add("_DtObsF")
        End If
        _DtObsFisco.Clear()

        Dim strSql As String
        strSql = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridObsFisco.R"), Me._Doc.DocEntry, Me._Doc.DocObjectCodeEx)

        _DtObsFisco.ExecuteQuery(strSql)
    End Sub

    ''' <summary>
    ''' Laid out under lblOF with the same offsets and sizes as the ObsCont grid.
    ''' </summary>
    Private Sub CreateGridObsFisco()
        If _ItemGridObsFisco Is Nothing Then
            Dim GridItem As SAPbouiCOM.Item
            GridItem = Me.lblOF.SBOItem
            _ItemGridObsFisco = MyBase.SBOForm.Items.Add("_GridObsF", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGridObsFisco.Visible = True
            _ItemGridObsFisco.Top = GridItem.Top + 20
            _ItemGridObsFisco.Left = GridItem.Left
            _ItemGridObsFisco.Height = 80
            _ItemGridObsFisco.Width = MyBase.Width - 19
            _ItemGridObsFisco.FromPane = GridItem.FromPane
            _ItemGridObsFisco.ToPane = GridItem.ToPane

            _GridObsFisco = _ItemGridObsFisco.Specific

            _GridObsFisco.DataTable = _DtObsFisco
        End If

        _GridObsFisco.Columns.Item("U_xCampo").TitleObject.Caption = "Identificação do campo"
        _GridObsFisco.Columns.Item("U_xTexto").TitleObject.Caption = "Conteúdo do campo"
        _GridObsFisco.Columns.Item("Code").Visible = False

        For I = 0 To _GridObsFisco.Columns.Count - 1
            'Não permite alterar as colunas do Grid
            _GridObsFisco.Columns.Item(I).Editable = False
        Next

        '************Seleciona a linha inteira
        _GridObsFisco.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto

        _GridObsFisco.AutoResizeColumns()

    End Sub
#End Region

#Region "Carrega Form Observações Fisco"
    ''' <summary>
    ''' Handles this grid's right-click entry. The ObsFisco detail form opens with "-1" as the Code.
    ''' </summary>
    Private Sub CreateFrmObsFisco(MenuUID As String)
        Try
            Dim UIDMenuObsFisco As String = SBOForm.UniqueID & "_RcAddObsFisco"

            If MenuUID = UIDMenuObsFisco Then
                Dim Form As New AGLCTeObsFisco
                Form.Show(Me, _Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), "-1")
            End If
        Catch ex As Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

#End Region

#Region "Carrega Grid Eventos CCe"
    '**************************************************** Grid ***************************************************************
    Public Sub LoadGridEvCCeCTe()
        SetDataSourceGridEvCCeCTe()
        CreateGridEvCCeCTe()
    End Sub

    ''' <summary>
    ''' Fills "_DtEvCCeCTe" from its stored query, filtered by the same DocEntry and object code.
    ''' </summary>
    Private Sub SetDataSourceGridEvCCeCTe()
        If _DtEvCCeCTe Is Nothing Then
            _DtEvCCeCTe = MyBase.SBOForm.DataSources.DataTables.Add("_DtEvCCeCTe")
        End If
        _DtEvCCeCTe.Clear()

        Dim strSql As String
        strSql = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridEvCCeCTe.R"), Me._Doc.DocEntry, Me._Doc.DocObjectCodeEx)

        _DtEvCCeCTe.ExecuteQuery(strSql)
    End Sub

    ''' <summary>
    ''' This grid is the one VerifyIngoingDoc enables or disables.
    ''' </summary>
    Private Sub CreateGridEvCCeCTe()
        If _ItemGridEvCCeCTe Is Nothing Then
            Dim GridItem As SAPbouiCOM.Item
            GridItem = Me.lblOCCe.SBOItem
            _ItemGridEvCCeCTe = MyBase.SBOForm.Items.Add("_GridCCe", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGridEvCCeCTe.Visible = True
            _ItemGridEvCCeCTe.Top = GridItem.Top + 20
            _ItemGridEvCCeCTe.Left = GridItem.Left
            _ItemGridEvCCeCTe.Height = 80
            _ItemGridEvCCeCTe.Width = MyBase.Width - 19
            _ItemGridEvCCeCTe.FromPane = GridItem.FromPane
            _ItemGridEvCCeCTe.ToPane = GridItem.ToPane

            _GridEvCCeCTe = _ItemGridEvCCeCTe.Specific

            _GridEvCCeCTe.DataTable = _DtEvCCeCTe
        End If

        _GridEvCCeCTe.Columns.Item("U_tpAmb").TitleObject.Caption = "Ambiente"
        _GridEvCCeCTe.Columns.Item("U_chCTe").TitleObject.Caption = "Chave Acesso CT-e"
        _GridEvCCeCTe.Columns.Item("U_nSeqEvento").TitleObject.Caption = "Nº do evento"
        _GridEvCCeCTe.Columns.Item("Code").Visible = False

        For I = 0 To _GridEvCCeCTe.Columns.Count - 1
            'Não permite alterar as colunas do Grid
            _GridEvCCeCTe.Columns.Item(I).Editable = False
        Next

        '************Seleciona a linha inteira
        _GridEvCCeCTe.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto

        _GridEvCCeCTe.AutoResizeColumns()

    End Sub
#End Region

#Region "Carrega Form Eventos CC-e"
    ''' <summary>
    ''' A new CC-e opens only if this grid is enabled and the user confirms.
    ''' </summary>
    Private Sub CreateFrmEvCCeCTe(MenuUID As String)
        Try
            Dim UIDMenuEvCCeCTe As String = SBOForm.UniqueID & "_RcAddEvCCeCTe"

            If MenuUID = UIDMenuEvCCeCTe Then
                '******************************** Valida se a opção do menu pode ser executada
                If _GridEvCCeCTe.Item.Enabled Then
                    ' The message box returns the 1-based index of the pressed button, so 1 means
                    ' "Sim".
                    Dim Resp As Integer = Me.SBOApplication.MessageBox("Confirma a inclusão de uma nova CC-e?", , "Sim", "Não")

                    If Resp = 1 Then
                        ' Ambiente, access key and version come from row 0 of the Ide source. An
                        ' empty version becomes "1", as in btnUP.
                        Dim tpAmb As String = _DsIde.GetValue("U_tpAmb", 0).ToString.Trim
                        Dim chCTe As String = _DsIde.GetValue("U_chCte", 0).ToString.Trim
                        Dim verCte As String = _DsIde.GetValue("U_verCte", 0).Trim

                        If String.IsNullOrEmpty(verCte) Then
                            verCte = "1"
                        End If

                        Dim Form As New AGLCTeCCe
                        ' The Code "-1" is passed because no existing CC-e row is being opened.
                        Form.Show(Me, _Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), tpAmb, chCTe, _Doc.BPL_IDAssignedToInvoice, verCte, "-1")
                    End If
                End If
            End If
        Catch ex As Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub
#End Region

#Region "Carrega Form CC-e"
    ''' <summary>
    ''' Unlike the other grids, the clicked row is mapped through GetDataTableRowIndex before Code
    ''' is read from the DataTable.
    ''' </summary>
    Private Sub LoadFrmEvCCeCTe(ByRef pVal As SAPbouiCOM.ItemEvent)
        If pVal.ItemUID = _ItemGridEvCCeCTe.UniqueID Then
            Try
                Dim tpAmb As String = _DsIde.GetValue("U_tpAmb", 0).ToString.Trim
                Dim chCTe As String = _DsIde.GetValue("U_chCte", 0).ToString.Trim
                Dim verCte As String = _DsIde.GetValue("U_verCte", 0).Trim
                Dim Code As String = _DtEvCCeCTe.GetValue("Code", _GridEvCCeCTe.GetDataTableRowIndex(pVal.Row)).ToString.Trim

                Dim Form As New AGLCTeCCe
                Form.Show(Me, _Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), tpAmb, chCTe, _Doc.BPL_IDAssignedToInvoice, verCte, Code)

            Catch ex As Exception
                MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub
#End Region

#Region "Carrega Grid Eventos Insuc"
    '**************************************************** Grid ***************************************************************
    Public Sub LoadGridEvInsuc()
        SetDataSourceGridEvInsuc()
        CreateGridEvInsuc()
    End Sub

    ''' <summary>
    ''' Fills "_DtEvInsuc" from its stored query with the same document filter.
    ''' </summary>
    Private Sub SetDataSourceGridEvInsuc()
        If _DtEvInsuc Is Nothing Then
            _DtEvInsuc = MyBase.SBOForm.DataSources.DataTables.Add("_DtEvInsuc")
        End If
        _DtEvInsuc.Clear()

        Dim strSql As String
        strSql = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridEvInsuc.R"), Me._Doc.DocEntry, Me._Doc.DocObjectCodeEx)

        _DtEvInsuc.ExecuteQuery(strSql)
    End Sub

    ''' <summary>
    ''' Laid out under lblOInsu with the same offsets and sizes as the other grids.
    ''' </summary>
    Private Sub CreateGridEvInsuc()
        If _ItemGridEvInsuc Is Nothing Then
            Dim GridItem As SAPbouiCOM.Item
            GridItem = Me.lblOInsu.SBOItem
            _ItemGridEvInsuc = MyBase.SBOForm.Items.Add("_GridInsuc", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGridEvInsuc.Visible = True
            _ItemGridEvInsuc.Top = GridItem.Top + 20
            _ItemGridEvInsuc.Left = GridItem.Left
            _ItemGridEvInsuc.Height = 80
            _ItemGridEvInsuc.Width = MyBase.Width - 19
            _ItemGridEvInsuc.FromPane = GridItem.FromPane
            _ItemGridEvInsuc.ToPane = GridItem.ToPane

            _GridEvInsuc = _ItemGridEvInsuc.Specific

            _GridEvInsuc.DataTable = _DtEvInsuc
        End If

        _GridEvInsuc.Columns.Item("U_tpEvento").TitleObject.Caption = "Descr. Evento"
        _GridEvInsuc.Columns.Item("U_tpAmb").TitleObject.Caption = "Ambiente"
        _GridEvInsuc.Columns.Item("Code").Visible = False

        For I = 0 To _GridEvInsuc.Columns.Count - 1
            'Não permite alterar as colunas do Grid
            _GridEvInsuc.Columns.Item(I).Editable = False
        Next

        '************Seleciona a linha inteira
        _GridEvInsuc.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto

        _GridEvInsuc.AutoResizeColumns()

    End Sub
#End Region

#Region "Carrega Form Eventos Insucesso"
    ''' <summary>
    ''' An Insuc record opens only if this grid's item is enabled and the user answers "Sim".
    ''' </summary>
    Private Sub CreateFrmEvInsuc(MenuUID As String)
        Try
            Dim UIDMenuEvInsuc As String = SBOForm.UniqueID & "_RcAddEvInsuc"

            If MenuUID = UIDMenuEvInsuc Then
                '******************************** Valida se a opção do menu pode ser executada
                If _GridEvInsuc.Item.Enabled Then
                    Dim Resp As Integer = Me.SBOApplication.MessageBox("Confirma a inclusão de Insucesso de entrega?", , "Sim", "Não")

                    If Resp = 1 Then
                        Dim tpAmb As String = _DsIde.GetValue("U_tpAmb", 0).ToString.Trim
                        Dim chCTe As String = _DsIde.GetValue("U_chCte", 0).ToString.Trim
                        ' The Insuc form receives U_indGlobalizado in the argument position where
                        ' the CC-e form receives the version.
                        Dim indGlobalizado As String = _DsIde.GetValue("U_indGlobalizado", 0).ToString.Trim

                        Dim Form As New AGLCTeInsuc
                        Form.Show(Me, _Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), tpAmb, chCTe, _Doc.BPL_IDAssignedToInvoice,
                                   indGlobalizado, "-1")
                    End If
                End If
            End If
        Catch ex As Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try

    End Sub
#End Region

#Region "Carrega Form Insucesso"
    ''' <summary>
    ''' Reads Code at pVal.Row directly and opens the Insuc form with the Ide values and that Code.
    ''' </summary>
    Private Sub LoadFrmEvInsuc(ByRef pVal As SAPbouiCOM.ItemEvent)
        If pVal.ItemUID = _ItemGridEvInsuc.UniqueID Then
            Try
                Dim tpAmb As String = _DsIde.GetValue("U_tpAmb", 0).ToString.Trim
                Dim chCTe As String = _DsIde.GetValue("U_chCte", 0).ToString.Trim
                Dim verCte As String = _DsIde.GetValue("U_verCte", 0).Trim
                Dim indGlobalizado As String = _DsIde.GetValue("U_indGlobalizado", 0).ToString.Trim
                Dim Code As String = _DtEvInsuc.GetValue("Code", pVal.Row).ToString.Trim

                Dim Form As New AGLCTeInsuc
                Form.Show(Me, _Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), tpAmb, chCTe, _Doc.BPL_IDAssignedToInvoice,
                          indGlobalizado, Code)

            Catch ex As Exception
                MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub
#End Region

#End Region

#Region "Matrix - Observações Contribuinte"
    ''' <summary>
    ''' Each grid uses three fields: the DataTable holding the query result, the form item (whose
    ''' UniqueID the event handlers compare) and the Grid object. All of them stay Nothing until
    ''' that grid's first load.
    ''' </summary>
    Private _DtObsC As SAPbouiCOM.DataTable
    Private _ItemGridObsC As SAPbouiCOM.Item
    Private _GridObsC As SAPbouiCOM.Grid
#End Region

#Region "Matrix - Observações Fisco"
    Private _DtObsFisco As SAPbouiCOM.DataTable
    Private _ItemGridObsFisco As SAPbouiCOM.Item
    Private _GridObsFisco As SAPbouiCOM.Grid
#End Region

#Region "Matrix - Eventos CC-e"
    Private _DtEvCCeCTe As SAPbouiCOM.DataTable
    Private _ItemGridEvCCeCTe As SAPbouiCOM.Item
    Private _GridEvCCeCTe As SAPbouiCOM.Grid
#End Region

#Region "Matrix - Eventos Insucesso"
    Private _DtEvInsuc As SAPbouiCOM.DataTable
    Private _ItemGridEvInsuc As SAPbouiCOM.Item
    Private _GridEvInsuc As SAPbouiCOM.Grid
#End Region

End Class
End Namespace
