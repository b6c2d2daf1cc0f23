' Edits the CT-e OS records that are kept in user tables for one SAP Business One document,
' matched by its DocEntry and object code. Show or Reload first queries the header, service,
' InfCteSub and taker rows into DB data sources. It then binds those rows to the edit fields,
' fills the ICMS taker combo and rebuilds the insurance, referenced-document and GTV-e grids, in
' that order. Grid rows are opened in child forms by a double click or a context menu entry, and
' GTV-e rows can also be imported from CSV files. The update button checks the last status, saves
' through the CRUD classes, reloads the form and refreshes the parent form.
Imports System.Text
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Entities.CRUD
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Forms
Public Class AGLCTeOSFrFiEmSCA
    Inherits B1.Forms.Adapters.FormAdapter


    ''' <summary>
    ''' Configuration fetched for the document's branch. Only its SemValidar flag is read here, and
    ''' it decides whether each save method validates before it saves.
    ''' </summary>
    Private _Config As Models.ConfigCTeModel
    ''' <summary>
    ''' Set twice on every load. LoadDataSourceIde stores the current version, then SetDataSourceIde
    ''' replaces it with the version recorded for this document, so SaveIde validates against the
    ''' document's version.
    ''' </summary>
    Private _CTeVersion As Models.enCTeVersion
    ''' <summary>
    ''' Document whose DocEntry and DocObjectCodeEx key the data source filter, the grid queries,
    ''' the GTV-e rows and every child form opened from here.
    ''' </summary>
    Private _Doc As SAPbobsCOM.Documents
    Private _DocFormType As Integer
    ''' <summary>
    ''' Parent form passed to Show. After a successful update it is reloaded with the same document
    ''' and form type.
    ''' </summary>
    Private _FrmCteOS As LORLEZAFrmCTeOSIde
    ''' <summary>
    ''' Cached filter built by GetConditionsDoc and shared by all four data source queries. Reload
    ''' clears it so that the next load filters on the new document.
    ''' </summary>
    Private _ConditionsDoc As SAPbouiCOM.Conditions
    Private _DsIde As SAPbouiCOM.DBDataSource
    Private _DsInfOS As SAPbouiCOM.DBDataSource
    Private _DsInfCteSub As SAPbouiCOM.DBDataSource
    ''' <summary>
    ''' Declared WithEvents so that _ZoomMSCte_SelectedItem receives the pick from the model list. A
    ''' new helper is assigned on each button click.
    ''' </summary>
    Private WithEvents _ZoomMSCte As Helpers.ZoomHelper
    Private _DsICMS_UFDEST As DBDataSource
    ''' <summary>
    ''' Taker row. Its U_CNPJ, or its U_CPF when the CNPJ is blank, selects which CSV lines
    ''' ImportCsvGTVes accepts.
    ''' </summary>
    Private _DsToma4 As DBDataSource


    Public ReadOnly Property Config As Models.ConfigCTeModel
        Get
            Return _Config
        End Get
    End Property
    ''' <summary>
    ''' Returns the same document reference held in _Doc, which Show and Reload replace.
    ''' </summary>
    Public ReadOnly Property DocPublic As SAPbobsCOM.Documents
        Get
            Return _Doc
        End Get
    End Property

    ''' <summary>
    ''' The parent and document are stored first because every loader reads them. Data sources are
    ''' queried before fields are bound to them, the combo is filled after binding and the grids
    ''' come last. Any exception goes to the status bar, and the finally block unfreezes the form
    ''' even after a failure.
    ''' </summary>
    Public Sub Show(ByRef FrmCteOS As LORLEZAFrmCTeOSIde, Doc As SAPbobsCOM.Documents, DocFormType As Integer)
        Try
            MyBase.Show()
            MyBase.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            MyBase.SBOForm.Freeze(True)
            _FrmCteOS = FrmCteOS
            _Doc = Doc
            _DocFormType = DocFormType
            _Config = Controllers.ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)
            ' Assigning the WithEvents field hooks the application item, right-click and menu
            ' handlers below. DisposeFRM sets it back to Nothing, which unhooks them.
            _Application = MyBase.SBOApplication
            LoadDataSources()
            SetDataSources()
            AddValidValuesCombos(False)
            LoadGrids()
            ' tabF9 stays visible only when the header holds a non-blank U_chCteAnu. An empty
            ' value or one made only of spaces hides it.
            If String.IsNullOrEmpty(_DsIde.GetValue("U_chCteAnu", 0).Trim) Then
                MyBase.SBOForm.Items.Item("tabF9").Visible = False
            End If
            ' tabF7 is hidden only when no InfCteSub row exists and the header version is exactly
            ' "1". For a version text of "2" or higher, LoadDataSourceInfCteSub has already
            ' inserted a blank row, so Size is at least 1 and the tab stays.
            If _DsInfCteSub.Size = 0 And _DsIde.GetValue("U_verCte", 0).Trim = "1" Then
                MyBase.SBOForm.Items.Item("tabF7").Visible = False

            End If
            ' Clears the waiting message shown at the start.
            MyBase.SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, CType(-1, SAPbouiCOM.BoStatusBarMessageType))

        Catch ex As Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            MyBase.SBOForm.Freeze(False)
        End Try
    End Sub

    ''' <summary>
    ''' Points the form at a document again without re-adding any items. The data sources,
    ''' DataTables and grid items created by Show are reused and are only requeried and rebound.
    ''' </summary>
    Public Sub Reload(ByRef Doc As SAPbobsCOM.Documents, DocFormType As Integer)
        Try
            MyBase.SBOForm.Freeze(True)
            ' Clearing the cached filter forces GetConditionsDoc to rebuild it from the new
            ' document. Without this step every query would keep filtering on the previous
            ' DocEntry and object code.
            _ConditionsDoc = Nothing
            _Doc = Doc
            _DocFormType = DocFormType
            _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)
            LoadDataSources()
            SetDataSources()
            ' The combo values are removed and added again, so a repeated call never duplicates
            ' them.
            AddValidValuesCombos(True)
            LoadGrids()
        Catch ex As Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            MyBase.SBOForm.Freeze(False)
        End Try
    End Sub

    ''' <summary>
    ''' LoadDataSourceIde must run first. It is the only loader that calls GetConditionsDoc, while
    ''' the other three query the cached _ConditionsDoc field directly, and that field would still
    ''' be Nothing on the first load. The InfCteSub and taker loaders also read the header rows it
    ''' loads.
    ''' </summary>
    Private Sub LoadDataSources()
        LoadDataSourceIde()
        LoadDataSourceInfOS()
        LoadDataSourceInfCteSub()
        LoadDataSourceToma4()
    End Sub

    ''' <summary>
    ''' Binds edit fields to the data sources loaded above. Each binding names the table of its
    ''' DBDataSource and one column, so LoadDataSources must run first to create those sources.
    ''' </summary>
    Private Sub SetDataSources()
        SetDataSourceIde()
        SetDataSourceInfOS()
        SetDataSourceInfCteSub()
    End Sub

    Private Sub AddValidValuesCombos(Reload As Boolean)
        AddValidValuesTomaICMS()
    End Sub

    ''' <summary>
    ''' Each grid loader requeries its DataTable before it configures the grid, so reloads show the
    ''' current rows of the document.
    ''' </summary>
    Private Sub LoadGrids()
        LoadGridInfDocRef()
        LoadGridInfSeg()
        LoadGridInfGtve()
    End Sub

    ''' <summary>
    ''' Builds the filter U_DocEntry = DocEntry AND U_ObjType = object code once and caches it. For
    ''' a document with DocEntry 57 and object code "13", every loader then reads only the rows
    ''' whose U_DocEntry is 57 and whose U_ObjType is "13".
    ''' </summary>
    Private Function GetConditionsDoc() As SAPbouiCOM.Conditions
        If _ConditionsDoc Is Nothing Then
            _ConditionsDoc = New SAPbouiCOM.Conditions
            Dim den As SAPbouiCOM.Condition = _ConditionsDoc.Add
            den.Alias = "U_DocEntry"
            den.Operation = BoConditionOperation.co_EQUAL
            den.CondVal = _Doc.DocEntry
            ' The relationship set on the first condition joins it to the second one, so both
            ' conditions must hold.
            den.Relationship = BoConditionRelationship.cr_AND

            Dim obt As SAPbouiCOM.Condition = _ConditionsDoc.Add
            obt.Alias = "U_ObjType"
            obt.Operation = BoConditionOperation.co_EQUAL
            obt.CondVal = _Doc.DocObjectCodeEx
        End If
        Return _ConditionsDoc
    End Function

    ''' <summary>
    ''' Created on the first load and reused afterwards. Later calls only requery it with the
    ''' document filter.
    ''' </summary>
    Private Sub LoadDataSourceIde()
        If _DsIde Is Nothing Then
            _DsIde = MyBase.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_IDE")
        End If
        _DsIde.Query(GetConditionsDoc())

        ' This value lasts only until SetDataSourceIde, which runs next in Show, Reload and btnUP
        ' and replaces it with the document's own version.
        _CTeVersion = Controllers.CTeVersionController.GetCurrentCTeVersion

    End Sub

    ''' <summary>
    ''' Only the three header fields edited on this form are bound here. The rest of the header row
    ''' is loaded but not bound, and GetFieldsMapIde still hands all of its columns to the header
    ''' CRUD on save.
    ''' </summary>
    Private Sub SetDataSourceIde()
        _CTeVersion = Controllers.CTeVersionController.GetCTeVersion(_Doc.DocEntry, _Doc.DocObjectCodeEx)

        txt420.DataBind.SetBound(True, _DsIde.TableName, "U_chCteComp")
        txt421.DataBind.SetBound(True, _DsIde.TableName, "U_chCteAnu")
        txt422.DataBind.SetBound(True, _DsIde.TableName, "U_dEmiDecAnu")
    End Sub

    ''' <summary>
    ''' Column list handed to CrudIde on save, with a CLR type for each column. U_DocEntry and
    ''' U_ObjType, the two columns the load filter matches on, are the only entries passed True as
    ''' the third argument.
    ''' </summary>
    Private Function GetFieldsMapIde() As List(Of CrudUserTable.FieldType)
        Dim Map As New List(Of CrudUserTable.FieldType)
        Map.Add(New CrudUserTable.FieldType("U_chCte", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_cUF", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_cCT", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_CFOP", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_natOp", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_forPag", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_mod", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_serie", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_nCT", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_dEmi", GetType(DateTime), False))
        Map.Add(New CrudUserTable.FieldType("U_hEmi", GetType(DateTime), False))
        Map.Add(New CrudUserTable.FieldType("U_tpImp", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_tpEmis", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_cDV", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_tpAmb", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_tpCTe", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_procEmi", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_verProc", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_refCTE", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_cMunEnv", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_xMunEnv", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_UFEnv", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_modal", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_tpServ", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_cMunIni", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_xMunIni", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_UFIni", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_cMunFim", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_xMunFim", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_UFFim", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_retira", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_xDetRetira", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_dCont", GetType(DateTime), False))
        Map.Add(New CrudUserTable.FieldType("U_hCont", GetType(DateTime), False))
        Map.Add(New CrudUserTable.FieldType("U_xJust", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        Map.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        Map.Add(New CrudUserTable.FieldType("U_toma", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_rem", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_exped", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_receb", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_dest", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_vTPrest", GetType(Double), False))
        Map.Add(New CrudUserTable.FieldType("U_vRec", GetType(Double), False))
        Map.Add(New CrudUserTable.FieldType("U_vTotTrib", GetType(Double), False))
        Map.Add(New CrudUserTable.FieldType("U_infAdFisco", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_tpDocNf", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_vCarga", GetType(Double), False))
        Map.Add(New CrudUserTable.FieldType("U_vCargaAverb", GetType(Double), False))
        Map.Add(New CrudUserTable.FieldType("U_proPred", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_xOutCat", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_chCteComp", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_chCteAnu", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_dEmiDecAnu", GetType(DateTime), False))
        Map.Add(New CrudUserTable.FieldType("U_indGlobalizado", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_indIEToma", GetType(Integer), False))
        Map.Add(New CrudUserTable.FieldType("U_xObs", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_chCTeMM", GetType(String), False))



        Return Map
    End Function

    ''' <summary>
    ''' Service data source, queried with the cached filter that LoadDataSourceIde built just
    ''' before.
    ''' </summary>
    Private Sub LoadDataSourceInfOS()
        If _DsInfOS Is Nothing Then
            _DsInfOS = MyBase.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_INF_OS")
        End If
        _DsInfOS.Query(_ConditionsDoc)

        ' When no row is stored, a blank row is inserted and stamped with the document keys. The
        ' bound fields txt10 and txt15 then have a record to edit, and the keys are already in
        ' place when SaveInfOS runs.
        If _DsInfOS.Size = 0 Then
            _DsInfOS.InsertRecord(0)
            _DsInfOS.SetValue("U_DocEntry", 0, _Doc.DocEntry)
            _DsInfOS.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
        End If
    End Sub

    ''' <summary>
    ''' Only the description and cargo quantity are bound. The key columns stay as loaded or as
    ''' stamped by LoadDataSourceInfOS.
    ''' </summary>
    Private Sub SetDataSourceInfOS()
        txt10.DataBind.SetBound(True, _DsInfOS.TableName, "U_DescServ")
        txt15.DataBind.SetBound(True, _DsInfOS.TableName, "U_qCarga")

    End Sub

    ''' <summary>
    ''' Map used by CrudInfOS. As in the header map, only the two key columns are passed True.
    ''' </summary>
    Private Function GetFieldsMapInfOS() As List(Of CrudUserTable.FieldType)
        Dim Map As New List(Of CrudUserTable.FieldType)

        Map.Add(New CrudUserTable.FieldType("U_DescServ", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_qCarga", GetType(Double), False))
        Map.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        Map.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

        Return Map
    End Function

    ''' <summary>
    ''' InfCteSub data source, filtered like the others by the cached document conditions.
    ''' </summary>
    Private Sub LoadDataSourceInfCteSub()
        If _DsInfCteSub Is Nothing Then
            _DsInfCteSub = MyBase.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_INFCTESUB")
        End If
        _DsInfCteSub.Query(_ConditionsDoc)

        ' The comparison is done on strings. A version text of "2" or "3" passes, while "1" or an
        ' empty value does not. The new row starts with U_tomaICMS "0", which matches the first
        ' combo entry.
        If _DsInfCteSub.Size = 0 And _DsIde.GetValue("U_verCte", 0).Trim >= "2" Then
            _DsInfCteSub.InsertRecord(0)
            _DsInfCteSub.SetValue("U_DocEntry", 0, _Doc.DocEntry)
            _DsInfCteSub.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
            _DsInfCteSub.SetValue("U_tomaICMS", 0, "0")
        End If


    End Sub

    ''' <summary>
    ''' txt401 to txt410 are later enabled or disabled by ValidateTpCteSub. txt400, txt411 and the
    ''' combo txt414 are not touched by that method.
    ''' </summary>
    Private Sub SetDataSourceInfCteSub()
        txt400.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_chCte")
        txt401.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_refNFe")
        txt402.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_refCte")
        txt403.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_CNPJ")
        txt404.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_CPF")
        txt405.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_mod")
        txt406.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_serie")
        txt407.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_subserie")
        txt408.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_nro")
        txt409.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_valor")
        txt410.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_dEmi")
        txt411.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_refCteAnu")

        txt414.DataBind.SetBound(True, _DsInfCteSub.TableName, "U_tomaICMS")
    End Sub

    ''' <summary>
    ''' Map used by CrudInfCteSub. SaveInfCteSub creates that CRUD only when the header U_tpCTe is
    ''' "3".
    ''' </summary>
    Private Function GetFieldsMapInfCteSub() As List(Of CrudUserTable.FieldType)
        Dim Map As New List(Of CrudUserTable.FieldType)
        Map.Add(New CrudUserTable.FieldType("U_chCte", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_refNFe", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_refCte", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_CNPJ", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_CPF", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_mod", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_serie", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_subserie", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_nro", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_valor", GetType(Double), False))
        Map.Add(New CrudUserTable.FieldType("U_dEmi", GetType(DateTime), False))
        Map.Add(New CrudUserTable.FieldType("U_refCteAnu", GetType(String), False))
        Map.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        Map.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        Map.Add(New CrudUserTable.FieldType("U_tomaICMS", GetType(String), False))
        Return Map
    End Function

    ''' <summary>
    ''' Removal walks from the last index down to 0 because each Remove by index shifts the later
    ''' entries left, and walking upward would skip every other value. The result is exactly the two
    ''' entries "0" and "1", however many times Show or Reload run.
    ''' </summary>
    Private Sub AddValidValuesTomaICMS()
        For index = txt414.SBOComboBox.ValidValues.Count - 1 To 0 Step -1
            txt414.SBOComboBox.ValidValues.Remove(index, BoSearchKey.psk_Index)
        Next
        txt414.SBOComboBox.ValidValues.Add("0", "Não informar")
        txt414.SBOComboBox.ValidValues.Add("1", "Contribuinte")
    End Sub

    ''' <summary>
    ''' Acts only once the selection has succeeded, then recomputes which InfCteSub fields are
    ''' editable.
    ''' </summary>
    Private Sub txt414_et_COMBO_SELECT(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles txt414.et_COMBO_SELECT
        If pVal.ActionSuccess Then
            ValidateTpCteSub()
        End If

    End Sub

    ''' <summary>
    ''' Sets the editable state of txt401 to txt410 from the U_tomaICMS in row 0. All are disabled
    ''' first, then enabled again only for "1". Any other value, including "0" or blank, leaves them
    ''' disabled. It is called on combo select and after tabF7 is pressed.
    ''' </summary>
    Private Sub ValidateTpCteSub()
        txt401.Enabled = False
        txt402.Enabled = False
        txt403.Enabled = False
        txt404.Enabled = False
        txt405.Enabled = False
        txt406.Enabled = False
        txt407.Enabled = False
        txt408.Enabled = False
        txt409.Enabled = False
        txt410.Enabled = False

        Dim tomaICMS As String = _DsInfCteSub.GetValue("U_tomaICMS", 0).Trim
        If tomaICMS = "1" Then
            txt401.Enabled = True
            txt402.Enabled = True
            txt403.Enabled = True
            txt404.Enabled = True
            txt405.Enabled = True
            txt406.Enabled = True
            txt407.Enabled = True
            txt408.Enabled = True
            txt409.Enabled = True
            txt410.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Opens a pick list of NF models from DocumentController, and _ZoomMSCte_SelectedItem writes
    ''' the chosen value. If loading the list throws, the message goes to the status bar and no list
    ''' opens.
    ''' </summary>
    Private Sub btnMSCte_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnMSCte.et_CLICK

        If pVal.ActionSuccess Then
            Try
                Dim dtMunicipios As System.Data.DataTable = DocumentController.GetNFModels()
                _ZoomMSCte = New Helpers.ZoomHelper
                _ZoomMSCte.Title = "Modelos de NF"
                _ZoomMSCte.Width = 500
                _ZoomMSCte.Show(dtMunicipios)

            Catch ex As System.Exception
                MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes the picked value into txt405, which is bound to U_mod of the InfCteSub row. It then
    ''' sets the update caption so that the next btnUP click saves the change, and closes the list.
    ''' </summary>
    Private Sub _ZoomMSCte_SelectedItem(SelectedItem As String) Handles _ZoomMSCte.SelectedItem

        txt405.Value = SelectedItem
        btnUP.SBOButton.Caption = "Atualizar"
        _ZoomMSCte.SBOForm.Close()
    End Sub

    ''' <summary>
    ''' ImportCsvGTVes wraps its failures in a "GTVe inválido" message, and this handler shows that
    ''' message as a status bar error.
    ''' </summary>
    Private Sub btnCsvGTVe_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCsvGTVe.et_CLICK
        If pVal.ActionSuccess Then
            Try
                ImportCsvGTVes()
            Catch ex As System.Exception
                MyBase.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)

            End Try
        End If
    End Sub


    ''' <summary>
    ''' Returns the marker "existeChv" when the query formatted with the key alone finds any row.
    ''' Otherwise it returns the Code of the row matched by document and key, or "" when none
    ''' matches. Single quotes in the key are doubled before both formats, so a key such as ab'c
    ''' reaches the SQL text as ab''c.
    ''' </summary>
    Private Function Get_CTE_INFGTVe_Code(DocEntry As Integer, ObjType As String, Chave As String) As String
        Try
            Dim chaveSql As String = Replace(Chave, "'", "''")

            Dim st_sql_chave As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.Get_CTE_INFGTVe_Chave.R"), chaveSql)
            Dim oRs_chave As Recordset = CType(MyBase.SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            oRs_chave.DoQuery(st_sql_chave)

            ' A row from the first query ends the lookup, and the document-specific query is not
            ' run.
            If Not oRs_chave.EoF Then
                Return "existeChv"
            End If


            Dim st_sql As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.Get_CTE_INFGTVe_Code.R"), DocEntry, ObjType, chaveSql)
            Dim oRs As Recordset = CType(MyBase.SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            oRs.DoQuery(st_sql)

            If oRs.EoF Then
                Return ""
            Else
                Return oRs.Fields.Item(0).Value
            End If

        Catch ex As System.Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Created on first use. When the header query found no row, the taker is not queried on this
    ''' load.
    ''' </summary>
    Private Sub LoadDataSourceToma4()
        If _DsToma4 Is Nothing Then
            _DsToma4 = MyBase.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_TOMA4")
        End If
        If _DsIde.Size = 0 Then
            Exit Sub
        End If
        _DsToma4.Query(_ConditionsDoc)

    End Sub

    ''' <summary>
    ''' Application-wide event source, so the handlers below see the events of every form. Item and
    ''' right-click handlers compare FormUID with this form, and menu entries carry this form's UID
    ''' in their own UID.
    ''' </summary>
    Private WithEvents _Application As SAPbouiCOM.Application
    ''' <summary>
    ''' Before an action, edits mark the form as changed, double clicks open child forms and closing
    ''' releases references. After an action, tab presses drive field states and tab navigation, and
    ''' choose-from-list results are copied into the calling field.
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = MyBase.SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                ' vbKeyTab is character code 9, so moving between fields with Tab does not set the
                ' "Atualizar" caption.
                If pVal.EventType = BoEventTypes.et_KEY_DOWN Or pVal.EventType = BoEventTypes.et_CLICK Then
                    If pVal.CharPressed <> vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                ElseIf pVal.EventType = BoEventTypes.et_DOUBLE_CLICK Then
                    LoadFrmInfSeg(pVal)
                    ' All three loaders run for every double click. Each checks the pressed item
                    ' against its own grid, so only the matching child form opens.
                    LoadFrmInfDocRef(pVal)
                    LoadFrmInfGvte(pVal)
                ElseIf pVal.EventType = BoEventTypes.et_FORM_CLOSE Then
                    ' Runs before the form closes and drops the references this form holds.
                    DisposeFRM()
                End If
            Else
                If pVal.EventType = BoEventTypes.et_ITEM_PRESSED Then
                    ' Pressing tabF7 recomputes editability, so the tab opens in the state that
                    ' matches the stored U_tomaICMS.
                    If pVal.ItemUID = "tabF7" Then
                        ValidateTpCteSub()
                    ElseIf pVal.ItemUID = "tabFin" Then
                        Select Case _DsIde.GetValue("U_tpCTe", 0).Trim
                            Case "1"
                                MyBase.SBOForm.Items.Item("tabF8").Click(BoCellClickType.ct_Regular)
                            Case "2"
                                MyBase.SBOForm.Items.Item("tabF9").Click(BoCellClickType.ct_Regular)
                        End Select
                    End If
                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_CHOOSE_FROM_LIST Then
                    ' Handled after the action, when the selected objects are available.
                    ChooseFromList(FormUID, pVal, BubbleEvent)
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Before the menu opens, the entry whose grid was clicked is added. In every other call,
    ''' including the after-action pass, each entry is removed, and failures such as a missing entry
    ''' are swallowed.
    ''' </summary>
    Private Sub _Application_RightClickEvent(ByRef eventInfo As SAPbouiCOM.ContextMenuInfo, ByRef BubbleEvent As Boolean) Handles _Application.RightClickEvent
        If eventInfo.FormUID = MyBase.SBOForm.UniqueID Then
            AddRightClick("RcAddInfSeg", "Adicionar linha", _ItemGridInfSeg.UniqueID, eventInfo)
            AddRightClick("RcAddDcRef", "Adicionar linha", _ItemGridInfDocRef.UniqueID, eventInfo)
            AddRightClick("RcAddInfGvte", "Adicionar linha", _ItemGridInfGvte.UniqueID, eventInfo)
        End If
    End Sub

    ''' <summary>
    ''' Runs after any menu action. Each Create method compares the menu UID with its own
    ''' form-prefixed UID, so only this form's entries open a child form, and they pass "-1" as the
    ''' row code.
    ''' </summary>
    Private Sub SBO_Application_MenuEvent(ByRef pVal As SAPbouiCOM.MenuEvent, ByRef BubbleEvent As Boolean) Handles _Application.MenuEvent
        If pVal.BeforeAction = False Then
            CreateFrmInfSeg(pVal.MenuUID)
            CreateFrmInfDocRef(pVal.MenuUID)
            CreateFrmInfGvte(pVal.MenuUID)
        End If
    End Sub

    ''' <summary>
    ''' Setting _Application to Nothing unhooks its WithEvents handlers, so a closed form stops
    ''' reacting to application events. The shared SubMain.CurrentFrmCTe is cleared only when it
    ''' still points to this form, so another open form keeps its registration.
    ''' </summary>
    Private Sub DisposeFRM()
        _Doc = Nothing
        _DsIde = Nothing
        _ConditionsDoc = Nothing
        _DtMunicipios = Nothing
        _DsInfCteSub = Nothing
        _Application = Nothing
        _DsInfOS = Nothing
        _DtInfSeg = Nothing
        _DtInfDocRef = Nothing
        If SubMain.CurrentFrmCTe IsNot Nothing AndAlso SubMain.CurrentFrmCTe.UniqueID = MyBase.SBOForm.UniqueID Then
            SubMain.CurrentFrmCTe = Nothing
        End If
    End Sub

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            MyBase.SBOForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' The button has two states held in its caption. "OK" closes the form, and any other caption,
    ''' which edits and picks set to "Atualizar", saves. A save is refused when the last status for
    ''' this document and version is one of the six listed codes, and the message then goes to both
    ''' a message box and the status bar.
    ''' </summary>
    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.Action_Success Then
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    ' An empty U_verCte is read as version "1"; otherwise the trimmed text is
                    ' passed. IIf evaluates both branches, and both only read the data source.
                    Dim version As String = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim)
                    Dim status As Integer = Controllers.LastStatusController.GetLastStatusOS(_Doc.DocEntry, _Doc.DocObjectCodeEx, MyBase.SBOCompany, version)
                    If status = 100 Or
                        status = 101 Or
                        status = 102 Or
                        status = 134 Or
                        status = 135 Or
                        status = 136 Then
                        Throw New Exception("Status não permite atualização do CT-e OS.")

                    End If
                    ' Saved in this order: header, InfCteSub (only for U_tpCTe "3") and service.
                    ' An exception from any step stops the later steps and skips the reload and
                    ' the "OK" caption, so the button stays in update mode.
                    SaveIde()
                    SaveInfCteSub()
                    SaveInfOS()


                    MyBase.SBOForm.Freeze(True)

                    ' Requeried after saving so that the bound fields show the stored rows. The
                    ' grids are not requeried here.
                    LoadDataSources()
                    SetDataSources()

                    MyBase.SBOForm.Freeze(False)
                    ' The parent form is refreshed with the same document so that it reflects the
                    ' saved data.
                    _FrmCteOS.Reload(_Doc, _DocFormType)

                    ' After a successful save, the next click closes the form instead of saving
                    ' again, until an edit sets the caption back.
                    btnUP.SBOButton.Caption = "OK"

                    MyBase.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                End If

            End If
        Catch ex As Exception
            MyBase.SBOApplication.MessageBox(ex.Message)
            MyBase.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try

    End Sub

    ''' <summary>
    ''' CrudIde receives the header data source and its field map. Validation uses the document's
    ''' CT-e version and runs only when SemValidar is off, while Save runs in both cases.
    ''' </summary>
    Private Sub SaveIde()
        Dim crud As New CrudIde(_DsIde, GetFieldsMapIde, MyBase.SBOCompany, "")

        If Not _Config.SemValidar Then
            crud.Validate(_CTeVersion, "AGLCTeFrFiEmSCA")
        End If
        crud.Save()
    End Sub
    ''' <summary>
    ''' InfCteSub is saved only when the header type U_tpCTe is "3". For any other type, this method
    ''' writes nothing for that tab.
    ''' </summary>
    Private Sub SaveInfCteSub()
        Dim tpCTe As String = _DsIde.GetValue("U_tpCTe", 0).Trim
        If tpCTe = "3" Then
            Dim crud As New CrudInfCteSub(_DsInfCteSub, GetFieldsMapInfCteSub, MyBase.SBOCompany)
            If Not _Config.SemValidar Then
                crud.Validate()
            End If
            crud.Save()
        End If
    End Sub

    ''' <summary>
    ''' The service row is always saved, and it is validated first unless SemValidar is set.
    ''' </summary>
    Private Sub SaveInfOS()
        Dim crud As New CrudInfOS(_DsInfOS, GetFieldsMapInfOS, MyBase.SBOCompany)
        If Not _Config.SemValidar Then
            crud.Validate()
        End If
        crud.Save()
    End Sub

#Region "Métodos Compartilhados com classes herdadas."

#Region "Método para selecionar registros da caixa de escolha."

    Private WithEvents _ZoomImp As Helpers.ZoomHelper
    ''' <summary>
    ''' Copies the first column of the first selected record into the EditText that opened the
    ''' choose-from-list. When the list is cancelled, SelectedObjects is Nothing and the field is
    ''' left unchanged. Any error is ignored.
    ''' </summary>
    Private Sub ChooseFromList(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)
        Try
            Dim oCFLEvento As SAPbouiCOM.IChooseFromListEvent
            Dim val As String

            oCFLEvento = pVal

            Dim ocfl As SAPbouiCOM.ChooseFromList = MyBase.SBOForm.ChooseFromLists.Item(oCFLEvento.ChooseFromListUID)

            If oCFLEvento.SelectedObjects Is Nothing Then
            Else
                Dim dt As SAPbouiCOM.DataTable = oCFLEvento.SelectedObjects
                val = dt.GetValue(0, 0)
                Dim oItem As SAPbouiCOM.Item
                oItem = MyBase.SBOForm.Items.Item(oCFLEvento.ItemUID)
                CType(oItem.Specific, EditText).Value = val
            End If

        Catch
        End Try
    End Sub

#End Region

#Region "Informações Gerais do Documento"
    Private WithEvents _ZoomMunicipios As Helpers.ZoomHelper
    ''' <summary>
    ''' Opens the municipality list and stores the target fields for _Zoom_SelectedItem. Only
    ''' txtCodigo is required. The city table is fetched once per form and reused until DisposeFRM
    ''' clears it.
    ''' </summary>
    Private Sub OpenFrmMunicipios(ByRef txtCodigo As B1.Forms.Adapters.EditTextAdapter,
                                  Optional ByRef txtNome As B1.Forms.Adapters.EditTextAdapter = Nothing,
                                  Optional ByRef txtUF As B1.Forms.Adapters.EditTextAdapter = Nothing,
                                  Optional ByRef txtPais As B1.Forms.Adapters.EditTextAdapter = Nothing,
                                  Optional ByRef txtNmPais As B1.Forms.Adapters.EditTextAdapter = Nothing,
                                  Optional txtCodigoAdicional As B1.Forms.Adapters.EditTextAdapter = Nothing)
        Try
            If _DtMunicipios Is Nothing Then
                _DtMunicipios = IBGECountyController.GetCities
            End If

            _ZoomMunicipios = New Helpers.ZoomHelper
            _ZoomMunicipios.Title = "Municípios"
            _ZoomMunicipios.Width = 790
            _ZoomMunicipios.Show(_DtMunicipios)
            txtCodigoZoom = txtCodigo
            txtNomeZoom = txtNome
            txtUFZoom = txtUF
            txtPaisZoom = txtPais
            txtNmPaisZoom = txtNmPais
            txtCodigoAdicionalZoom = txtCodigoAdicional
        Catch ex As System.Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub
    ''' <summary>
    ''' Targets remembered between OpenFrmMunicipios and the selection handler. An optional target
    ''' left as Nothing is skipped on selection.
    ''' </summary>
    Private txtCodigoZoom As B1.Forms.Adapters.EditTextAdapter
    Private txtNomeZoom As B1.Forms.Adapters.EditTextAdapter
    Private txtUFZoom As B1.Forms.Adapters.EditTextAdapter
    Private txtPaisZoom As B1.Forms.Adapters.EditTextAdapter
    Private txtNmPaisZoom As B1.Forms.Adapters.EditTextAdapter
    Private txtCodigoAdicionalZoom As B1.Forms.Adapters.EditTextAdapter
    Private _DtMunicipios As System.Data.DataTable
    ''' <summary>
    ''' Copies the picked municipality into the remembered fields by column: 2 to the code and the
    ''' optional extra code field, 0 to UF, 1 to the name, 3 to the country and 4 to the country
    ''' name. It then marks the form as changed and closes the list.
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
        Me._ZoomMunicipios.SBOForm.Close()
    End Sub

    ''' <summary>
    ''' The menu UID is the form UID plus the given suffix, so F_5 with RcAddInfSeg gives
    ''' F_5_RcAddInfSeg, the same string the matching Create method tests. The entry goes under menu
    ''' "1280". Errors from adding or removing are swallowed by the empty Catch.
    ''' </summary>
    Private Sub AddRightClick(UniqueID As String, Descricao As String, UIDItemRef As String, ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)
        Try
            Dim UniqueIDMenu As String = String.Format("{0}_{1}", MyBase.SBOForm.UniqueID, UniqueID)
            If eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction Then
                Dim menus = _Application.Menus.Item("1280").SubMenus
                Dim oCreationPackage As MenuCreationParams
                oCreationPackage = CType(_Application.CreateObject(BoCreatableObjectType.cot_MenuCreationParams),
                                                                   MenuCreationParams)
                oCreationPackage.Type = BoMenuType.mt_STRING
                oCreationPackage.UniqueID = UniqueIDMenu
                oCreationPackage.String = Descricao
                oCreationPackage.Enabled = True
                menus.AddEx(oCreationPackage)
            Else
                _Application.Menus.RemoveEx(UniqueIDMenu)
            End If
        Catch
        End Try
    End Sub

    Private Sub ImportXMLGTVes()
        Dim ofd As New Helpers.SBOOpenFileDialogHelper
        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                Dim lst As List(Of String) = ofd.SelectedFiles
                For Each xml As String In lst


                    Dim PathXML As String = $"{My.Computer.FileSystem.SpecialDirectories.Temp}\{Helpers.StringHelper.RemoveSpecialChars(MyBase.SBOCompany.UserName, Nothing)}-{Now.ToString("yyyy-MM-ddTHHmmss")}-GTVe.xml"
                    Dim SrcFile As String = My.Computer.FileSystem.ReadAllText(xml, Encoding.UTF8)
                    If Not String.IsNullOrEmpty(SrcFile) Then
                        My.Computer.FileSystem.WriteAllText(PathXML, SrcFile, False)
                        Dim _Dt As New DataSet
                        _Dt.ReadXml(PathXML)

                        Dim Chave As String = Mid(_Dt.Tables("infCte").Rows(0)("Id"), 4, 44)
                        If Not String.IsNullOrEmpty(Chave) Then
                        End If
                    End If
                Next

                LoadGridInfGtve()

                MyBase.SBOApplication.SetStatusBarMessage("XML's importados com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Short, False)
            Catch ex As Exception
                Throw New Exception($"XML inválido. {ex.Message}")
            End Try
        Else
            MyBase.SBOApplication.SetStatusBarMessage("XML não importado.", SAPbouiCOM.BoMessageTime.bmt_Short, True)
        End If
    End Sub

    ''' <summary>
    ''' Reads the taker document as its CNPJ, or its CPF when the CNPJ is blank, and passes it
    ''' through RemoveSpecialChars. Each row's first field goes through the same call, so both sides
    ''' are compared in the same form. Rows for the taker that have a non-empty key become GTV-e
    ''' records through FillGTVe, and rows for any other document are ignored. The grid is reloaded
    ''' once, after all the files.
    ''' </summary>
    Private Sub ImportCsvGTVes()
        Dim ofd As New Helpers.SBOOpenFileDialogHelper
        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                Dim cnpjCpfTM4 As String = _DsToma4.GetValue("U_CNPJ", 0).Trim
                If String.IsNullOrEmpty(_DsToma4.GetValue("U_CNPJ", 0).Trim) Then
                    cnpjCpfTM4 = _DsToma4.GetValue("U_CPF", 0).Trim
                End If
                cnpjCpfTM4 = Helpers.StringHelper.RemoveSpecialChars(cnpjCpfTM4, Nothing)
                Dim lst As List(Of String) = ofd.SelectedFiles
                For Each csv In lst


                    Dim SrcFile As String = My.Computer.FileSystem.ReadAllText(csv, System.Text.Encoding.Default)

                    ' CRLF and CR endings are turned into LF before the split, so files with CRLF,
                    ' CR or LF endings parse the same way.
                    Dim linhas As String() = SrcFile.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Split(vbLf)
                    ' The header text may appear anywhere in the first line, and the fields are
                    ' then read by position. A file that fails this check stops the import, while
                    ' rows from earlier files have already been written.
                    If linhas(0).IndexOf("cnpj;chave;tipo;valor;nome") = -1 Then
                        Throw New Exception($"O arquivo {csv} não contem a estrutura correta para importar GTVe.")
                    End If
                    For x = 1 To linhas.Length - 1
                        Dim valores = linhas(x).Replace(vbLf, "").Split(";")
                        Dim cnpjCPF = Helpers.StringHelper.RemoveSpecialChars(valores(0), Nothing)
                        If cnpjCpfTM4 = cnpjCPF Then
                            Dim Chave As String = valores(1)
                            Dim Tipo As String = valores(2)
                            Dim Valor As String = valores(3)
                            Dim Nome As String = valores(4)

                            If Not String.IsNullOrEmpty(Chave) Then
                                FillGTVe(Chave, Tipo, Valor, Nome)
                            End If
                        End If

                    Next
                Next

                LoadGridInfGtve()

                MyBase.SBOApplication.SetStatusBarMessage("GTVe's importados com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Short, False)
            Catch ex As Exception
                Throw New Exception($"GTVe inválido. {ex.Message}")
            End Try
        Else
            MyBase.SBOApplication.SetStatusBarMessage("GTVe não importado.", SAPbouiCOM.BoMessageTime.bmt_Short, True)
        End If
    End Sub

    ''' <summary>
    ''' Writes one GTV-e row for this document unless the key is already stored. A new record gets
    ''' an eight-digit, zero-padded Code one above the current maximum, so a maximum of 41 gives
    ''' "00000042", and the same text is used as its Name.
    ''' </summary>
    Private Sub FillGTVe(chave As String, tipo As String, valor As String, nome As String)
        Dim UTB_INFGTVe As SAPbobsCOM.UserTable = UserTableController.GetUserTable("LORLEZA_CTE_INFGTVE", Nothing)
        Dim Code As String = Get_CTE_INFGTVe_Code(_Doc.DocEntry, _Doc.DocObjectCodeEx, chave)

        If Code = "existeChv" Then
            Exit Sub
        End If

        ' GetByKey decides whether the Code returned above names an existing row. When it does
        ' not, a new Code is generated.
        Dim vExist As Boolean = UTB_INFGTVe.GetByKey(Code)
        If vExist = False Then
            UTB_INFGTVe.Code = (UserTableController.GetMaxCode("LORLEZA_CTE_INFGTVE") + 1).ToString.PadLeft(8, "0")
            UTB_INFGTVe.Name = UTB_INFGTVe.Code
        End If
        UTB_INFGTVe.UserFields.Fields.Item("U_DocEntry").Value = _Doc.DocEntry
        UTB_INFGTVe.UserFields.Fields.Item("U_ObjType").Value = _Doc.DocObjectCodeEx
        UTB_INFGTVe.UserFields.Fields.Item("U_chave").Value = chave
        UTB_INFGTVe.UserFields.Fields.Item("U_tpComp").Value = tipo
        ' Under a comma-decimal culture, "1.500,5" becomes "1500,50" through FormatNumber (no
        ' digit grouping) and then "1500.50" after the replace.
        UTB_INFGTVe.UserFields.Fields.Item("U_vComp").Value = FormatNumber(valor, 2, , , TriState.False).Replace(",", ".")
        UTB_INFGTVe.UserFields.Fields.Item("U_xComp").Value = nome


        ' Only a new record is added. A non-zero Add result raises the company's last error text,
        ' which ImportCsvGTVes then wraps.
        If Not vExist Then
            If UTB_INFGTVe.Add <> 0 Then
                Throw New Exception(MyBase.SBOCompany.GetLastErrorDescription)
            End If
        End If
    End Sub

#End Region

#Region "Core.22 - Informações do Seguro da Carga"

    ''' <summary>
    ''' Requeries the DataTable first, then creates the grid on the first call or reconfigures it on
    ''' later calls.
    ''' </summary>
    Public Sub LoadGridInfSeg()
        SetDataSourceGridInfSeg()
        CreateGridInfSeg()
    End Sub
    ''' <summary>
    ''' The DataTable is added once per form and cleared before each query, so reloads replace the
    ''' rows instead of appending them.
    ''' </summary>
    Private Sub SetDataSourceGridInfSeg()
        If _DtInfSeg Is Nothing Then
            _DtInfSeg = MyBase.SBOForm.DataSources.DataTables.Add("_DtInfSeg")
        End If
        _DtInfSeg.Clear()

        Dim st_sql As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridSeg.R"),
                                             _Doc.DocEntry, _Doc.DocObjectCodeEx)
        _DtInfSeg.ExecuteQuery(st_sql)
    End Sub
    Private _DtInfSeg As SAPbouiCOM.DataTable
    Private _ItemGridInfSeg As SAPbouiCOM.Item
    Private _GridInfSeg As Grid
    ''' <summary>
    ''' The grid item is created only on the first call. It sits 20 units below its label, on the
    ''' label's panes so it shows on the same tab, and is 52 units narrower than the form. Captions,
    ''' hidden columns and read-only state are applied on every call, so the query must return each
    ''' column named here.
    ''' </summary>
    Private Sub CreateGridInfSeg()
        If _ItemGridInfSeg Is Nothing Then
            Dim lblOInfS As SAPbouiCOM.Item = Me.lblOInfS.SBOItem

            _ItemGridInfSeg = MyBase.SBOForm.Items.Add("_GridSeg", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGridInfSeg.Visible = True
            _ItemGridInfSeg.Top = lblOInfS.Top + 20
            _ItemGridInfSeg.Left = lblOInfS.Left
            _ItemGridInfSeg.Height = 80
            _ItemGridInfSeg.Width = Me.Width - 52
            _ItemGridInfSeg.FromPane = lblOInfS.FromPane
            _ItemGridInfSeg.ToPane = lblOInfS.ToPane
            _GridInfSeg = _ItemGridInfSeg.Specific
            _GridInfSeg.DataTable = _DtInfSeg
        End If
        _GridInfSeg.Columns.Item("U_respSeg").TitleObject.Caption = "Responsável pelo seguro"
        _GridInfSeg.Columns.Item("U_xSeg").TitleObject.Caption = "Nome da Seguradora"
        _GridInfSeg.Columns.Item("U_nApol").TitleObject.Caption = "Número da Apólice"

        _GridInfSeg.Columns.Item("Code").Visible = False
        _GridInfSeg.Columns.Item("U_nAver").Visible = False
        _GridInfSeg.Columns.Item("U_vCarga").Visible = False

        'generic settings:
        For columnN As Integer = 0 To _GridInfSeg.Columns.Count - 1
            ' All cells are read-only. Rows are changed through the child form opened from a
            ' double click or the context menu.
            _GridInfSeg.Columns.Item(columnN).Editable = False
        Next

        _GridInfSeg.SelectionMode = BoMatrixSelect.ms_Single
        _GridInfSeg.AutoResizeColumns()

    End Sub

    ''' <summary>
    ''' The menu UID is built the same way as in AddRightClick, so only the insurance entry of this
    ''' form opens AGLCTeSegOs.
    ''' </summary>
    Private Sub CreateFrmInfSeg(MenuUID As String)
        Try
            Dim UniqueIDMenu As String = String.Format("{0}_RcAddInfSeg", MyBase.SBOForm.UniqueID)

            If MenuUID = UniqueIDMenu Then
                Dim Frm As New AGLCTeSegOs
                ' The child form receives "-1" where the double-click handler passes the Code of the
                ' clicked row.
                Frm.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, "-1")
            End If
        Catch ex As System.Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' Ignores double clicks on other items. A click on the insurance grid opens its child form for
    ''' that row.
    ''' </summary>
    Private Sub LoadFrmInfSeg(ByRef pVal As ItemEvent)
        If pVal.ItemUID = _ItemGridInfSeg.UniqueID Then
            Try
                ' The row index comes from the double click and reads Code from the same DataTable
                ' that feeds the grid. The Code column is hidden, but it stays in the table for
                ' this lookup.
                Dim code As String = CType(_DtInfSeg.GetValue("Code", pVal.Row), Object).ToString.Trim
                Dim Frm As New AGLCTeSegOs
                Frm.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, code)
            Catch ex As System.Exception
                MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub

#End Region

#Region "Core.23 - Informações dos Documentos Fiscais referenciados no CT-e"

    ''' <summary>
    ''' Same requery-then-configure order as the insurance grid, applied to the referenced
    ''' documents.
    ''' </summary>
    Public Sub LoadGridInfDocRef()
        SetDataSourceGridInfDocRef()
        CreateGridInfDocRef()
    End Sub

    ''' <summary>
    ''' Cleared and requeried for this document on every load, so stale rows never remain after
    ''' Reload.
    ''' </summary>
    Private Sub SetDataSourceGridInfDocRef()
        If _DtInfDocRef Is Nothing Then
            _DtInfDocRef = MyBase.SBOForm.DataSources.DataTables.Add("_DtInfDocRef")
        End If
        _DtInfDocRef.Clear()

        Dim st_sql As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridInfNf.R"),
                                             _Doc.DocEntry, _Doc.DocObjectCodeEx)
        _DtInfDocRef.ExecuteQuery(st_sql)
    End Sub

    Private _DtInfDocRef As SAPbouiCOM.DataTable
    Private _ItemGridInfDocRef As SAPbouiCOM.Item
    Private _GridInfDocRef As Grid
    ''' <summary>
    ''' Created once, under its label, on the same panes as the label. Columns are reconfigured on
    ''' every load, and most tax and weight columns stay loaded but hidden.
    ''' </summary>
    Private Sub CreateGridInfDocRef()
        If _ItemGridInfDocRef Is Nothing Then
            Dim lblOInfD As SAPbouiCOM.Item = Me.lblOInfD.SBOItem

            _ItemGridInfDocRef = MyBase.SBOForm.Items.Add("_GridDcRf", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGridInfDocRef.Visible = True
            _ItemGridInfDocRef.Top = lblOInfD.Top + 20
            _ItemGridInfDocRef.Left = lblOInfD.Left
            _ItemGridInfDocRef.Height = 80
            _ItemGridInfDocRef.Width = Me.Width - 52
            _ItemGridInfDocRef.FromPane = lblOInfD.FromPane
            _ItemGridInfDocRef.ToPane = lblOInfD.ToPane
            _GridInfDocRef = _ItemGridInfDocRef.Specific
            _GridInfDocRef.DataTable = _DtInfDocRef
        End If

        _GridInfDocRef.Columns.Item("U_serie").TitleObject.Caption = "Série"
        _GridInfDocRef.Columns.Item("U_nDoc").TitleObject.Caption = "Número"
        _GridInfDocRef.Columns.Item("U_nPed").TitleObject.Caption = "Sub-série"
        _GridInfDocRef.Columns.Item("U_dEmi").TitleObject.Caption = "Data de Emissão"
        _GridInfDocRef.Columns.Item("U_vNF").TitleObject.Caption = "Valor Transportado"
        _GridInfDocRef.Columns.Item("U_chBpe").TitleObject.Caption = "Chave BP-e"


        _GridInfDocRef.Columns.Item("Code").Visible = False

        _GridInfDocRef.Columns.Item("U_mod").Visible = False
        _GridInfDocRef.Columns.Item("U_nCFOP").Visible = False
        _GridInfDocRef.Columns.Item("U_vBC").Visible = False
        _GridInfDocRef.Columns.Item("U_vICMS").Visible = False
        _GridInfDocRef.Columns.Item("U_vBCST").Visible = False

        _GridInfDocRef.Columns.Item("U_vST").Visible = False
        _GridInfDocRef.Columns.Item("U_vProd").Visible = False
        _GridInfDocRef.Columns.Item("U_nPeso").Visible = False
        _GridInfDocRef.Columns.Item("U_PIN").Visible = False
        _GridInfDocRef.Columns.Item("U_dPrev").Visible = False
        _GridInfDocRef.Columns.Item("U_nRoma").Visible = False

        'generic settings:
        For columnN As Integer = 0 To _GridInfDocRef.Columns.Count - 1
            _GridInfDocRef.Columns.Item(columnN).Editable = False
        Next

        _GridInfDocRef.SelectionMode = BoMatrixSelect.ms_Single
        _GridInfDocRef.AutoResizeColumns()

    End Sub

    ''' <summary>
    ''' Only the menu UID built from this form and RcAddDcRef opens AGLCTeDocRefOs, which receives
    ''' "-1" for a new row.
    ''' </summary>
    Private Sub CreateFrmInfDocRef(MenuUID As String)
        Try
            Dim UniqueIDMenu As String = String.Format("{0}_RcAddDcRef", MyBase.SBOForm.UniqueID)

            If MenuUID = UniqueIDMenu Then
                Dim Frm As New AGLCTeDocRefOs
                Frm.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, "-1")
            End If
        Catch ex As System.Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' A double click on the referenced-document grid opens AGLCTeDocRefOs with the Code of the
    ''' clicked row. This loader has no Try of its own.
    ''' </summary>
    Private Sub LoadFrmInfDocRef(ByRef pVal As ItemEvent)
        If pVal.ItemUID = _ItemGridInfDocRef.UniqueID Then
            Dim code As String = CType(_DtInfDocRef.GetValue("Code", pVal.Row), Object).ToString.Trim
            Dim Frm As New AGLCTeDocRefOs
            Frm.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, code)
        End If
    End Sub

#End Region

#Region "Core.24 - GTV-e"

    ''' <summary>
    ''' Also called after the CSV import, so the rows added by FillGTVe appear at once.
    ''' </summary>
    Public Sub LoadGridInfGtve()
        SetDataSourceGridInfGvte()
        CreateGridInfGvte()
    End Sub

    ''' <summary>
    ''' Selects the GTV-e rows of this document, including those written by FillGTVe.
    ''' </summary>
    Private Sub SetDataSourceGridInfGvte()
        If _DtInfGvte Is Nothing Then
            _DtInfGvte = MyBase.SBOForm.DataSources.DataTables.Add("_DtInfGvte")
        End If
        _DtInfGvte.Clear()

        Dim st_sql As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridGtve.R"),
                                             _Doc.DocEntry, _Doc.DocObjectCodeEx)
        _DtInfGvte.ExecuteQuery(st_sql)
    End Sub

    Private _DtInfGvte As SAPbouiCOM.DataTable
    Private _ItemGridInfGvte As SAPbouiCOM.Item
    Private _GridInfGvte As Grid
    ''' <summary>
    ''' Created once, under its label. Code and U_XML are loaded but hidden, and every column is
    ''' read-only.
    ''' </summary>
    Private Sub CreateGridInfGvte()
        If _ItemGridInfGvte Is Nothing Then
            Dim lblOInfG As SAPbouiCOM.Item = Me.lblOInfG.SBOItem

            _ItemGridInfGvte = MyBase.SBOForm.Items.Add("_GridGvte", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGridInfGvte.Visible = True
            _ItemGridInfGvte.Top = lblOInfG.Top + 20
            _ItemGridInfGvte.Left = lblOInfG.Left
            _ItemGridInfGvte.Height = 80
            _ItemGridInfGvte.Width = Me.Width - 52
            _ItemGridInfGvte.FromPane = lblOInfG.FromPane
            _ItemGridInfGvte.ToPane = lblOInfG.ToPane
            _GridInfGvte = _ItemGridInfGvte.Specific
            _GridInfGvte.DataTable = _DtInfGvte
        End If

        _GridInfGvte.Columns.Item("U_chave").TitleObject.Caption = "Chave de acesso da GTV-e"
        _GridInfGvte.Columns.Item("U_tpComp").TitleObject.Caption = "Tipo do Componente"
        _GridInfGvte.Columns.Item("U_vComp").TitleObject.Caption = "Valor do Componente"
        _GridInfGvte.Columns.Item("U_xComp").TitleObject.Caption = "Nome do Componente"

        _GridInfGvte.Columns.Item("Code").Visible = False

        _GridInfGvte.Columns.Item("U_XML").Visible = False

        'generic settings:
        For columnN As Integer = 0 To _GridInfGvte.Columns.Count - 1
            _GridInfGvte.Columns.Item(columnN).Editable = False
        Next

        _GridInfGvte.SelectionMode = BoMatrixSelect.ms_Single
        _GridInfGvte.AutoResizeColumns()

    End Sub

    ''' <summary>
    ''' Only the menu UID built from this form and RcAddInfGvte opens AGLCTeGtveOs for a new row.
    ''' </summary>
    Private Sub CreateFrmInfGvte(MenuUID As String)
        Try
            Dim UniqueIDMenu As String = String.Format("{0}_RcAddInfGvte", MyBase.SBOForm.UniqueID)

            If MenuUID = UniqueIDMenu Then
                Dim Frm As New AGLCTeGtveOs
                Frm.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, "-1")
            End If
        Catch ex As System.Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' A double click on the GTV-e grid opens AGLCTeGtveOs with the Code of the clicked row. Errors
    ''' go to the status bar.
    ''' </summary>
    Private Sub LoadFrmInfGvte(ByRef pVal As ItemEvent)
        If pVal.ItemUID = _ItemGridInfGvte.UniqueID Then
            Try
                Dim code As String = CType(_DtInfGvte.GetValue("Code", pVal.Row), Object).ToString.Trim
                Dim Frm As New AGLCTeGtveOs
                Frm.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, code)
            Catch ex As System.Exception
                MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub

#End Region

#End Region

End Class
End Namespace
