' Edits one container-detail record of a CT-e from the parent AGLCTeFrMAqu form and lists that
' container's seals, NFs and NF-es in three read-only grids. Show loads or creates the header row,
' binds the text field and fills each grid with a query keyed by the header's Code. Right-click
' menus and double-clicks open child forms to add or edit grid rows, and they require a saved
' header first. Save and delete go through Crud entities and then make the parent reload its own
' grid. Unloading the form drops the data references and unhooks the application events.
Imports Norritec.CTe.Entities.Crud.Interface.CrudUserTable
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports System.Xml
Imports System.Runtime.InteropServices
Imports B1Tax.Utils.Abstractions


Namespace Forms
Partial Public Class AGLCTeDetCont : Inherits B1.Forms.Adapters.FormAdapter

    ''' <summary>
    ''' Parent form. After a save or delete it is told to reload its container grid.
    ''' </summary>
    Private _FrmCte As AGLCTeFrMAqu
    Private _DocEntry As Integer
    Private _ObjType As String
    Private _Code As String
    Private _Ds As SAPbouiCOM.DBDataSource
    ''' <summary>
    ''' WithEvents reference to the SBO application. Setting it to Nothing in DisposeFRM detaches
    ''' every Handles _Application handler below.
    ''' </summary>
    Private WithEvents _Application As SAPbouiCOM.Application

    Public Sub New()

        InitializeComponent()

    End Sub

#Region "Formulario"

    ''' <summary>
    ''' Code defaults to "-1". When no row matches that Code, LoadDataSource starts a new record.
    ''' ObjType arrives as an Integer and is stored in a String field by implicit conversion.
    ''' </summary>
    Public Sub Show(ByRef FrmCte As AGLCTeFrMAqu, DocEntry As Integer, ObjType As Integer, Optional Code As String = "-1")

        Try

            MyBase.Show()

            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Warning)
            ' The form stays frozen while grids are added and filled. The Finally block unfreezes
            ' it even if a load step throws.
            SBOForm.Freeze(True)

            _FrmCte = FrmCte
            _DocEntry = DocEntry
            _ObjType = ObjType
            _Code = Code

            ' Assigning the WithEvents field here is what starts delivery of item, right-click and
            ' menu events to this instance.
            _Application = SBOApplication
            ' Order matters. The data source must be queried before binding, and every grid query
            ' reads Code from its row 0.
            LoadDataSource()
            SetDataSource()
            LoadGridLacres()
            LoadGridNFs()
            LoadGridNFes()

            SBOApplication.StatusBar.SetText("", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_None)

        Catch ex As Exception

            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)

        Finally
            SBOForm.Freeze(False)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a single-condition filter, Code = _Code, for the header query.
    ''' </summary>
    Private Function GetConditions() As SAPbouiCOM.Conditions

        Dim oCons As New SAPbouiCOM.Conditions
        Dim oCon As SAPbouiCOM.Condition

        oCon = oCons.Add
        oCon.Alias = "Code"
        oCon.Operation = BoConditionOperation.co_EQUAL
        oCon.CondVal = _Code

        Return oCons

    End Function

    ''' <summary>
    ''' The DBDataSource is added only once per form, because adding the same table twice to a
    ''' form's data sources would conflict. Re-running this re-queries the existing one.
    ''' </summary>
    Private Sub LoadDataSource()

        If _Ds Is Nothing Then _Ds = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_AQ_DETCONT")
        _Ds.Query(GetConditions())

        ' No matching row means a new record. A blank row is inserted and linked to the document
        ' through U_DocEntry and U_ObjType. Delete stays hidden until a save succeeds.
        If _Ds.Size = 0 Then

            _Ds.InsertRecord(0)
            _Ds.SetValue("U_DocEntry", 0, _DocEntry)
            _Ds.SetValue("U_ObjType", 0, _ObjType)
            btnDel.Visible = False

        Else

            btnDel.Visible = True

        End If

    End Sub

    Private Sub SetDataSource()

        txt1.DataBind.SetBound(True, _Ds.TableName, "U_nCont")

    End Sub

    ''' <summary>
    ''' Maps the editable field for the Crud entities. Only U_nCont is validated and saved from this
    ''' form.
    ''' </summary>
    Private Function GetFieldsMap() As List(Of FieldType)

        Dim Fields As New List(Of FieldType)

        Fields.Add(New FieldType("U_nCont", GetType(String), True))

        Return Fields

    End Function

#Region "Events"

    ''' <summary>
    ''' Events from other forms are ignored by comparing UniqueIDs. Only before-action events are
    ''' handled.
    ''' </summary>
    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent

        If FormUID = SBOForm.UniqueID Then

            If pVal.BeforeAction Then

                If pVal.EventType = BoEventTypes.et_KEY_DOWN Or
                   pVal.EventType = BoEventTypes.et_COMBO_SELECT Then

                    ' Any keystroke except Tab, or any combo change, switches the button from "OK"
                    ' to "Atualizar". The next click then saves instead of closing.
                    If Not pVal.CharPressed = Keys.Tab Then btnUP.SBOButton.Caption = "Atualizar"

                ElseIf pVal.EventType = BoEventTypes.et_DOUBLE_CLICK Then

                    ' All three are called. Each one checks whether the double-clicked item is its
                    ' own grid, so at most one child form opens.
                    LoadFrmLacres(pVal)
                    LoadFrmNFs(pVal)
                    LoadFrmNFes(pVal)

                ElseIf pVal.EventType = BoEventTypes.et_FORM_UNLOAD Then

                    DisposeFRM()

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' For each grid, its context-menu entry is added when that grid is right-clicked and removed
    ''' otherwise.
    ''' </summary>
    Private Sub _Application_RightClickEvent(ByRef eventInfo As ContextMenuInfo, ByRef BubbleEvent As Boolean) Handles _Application.RightClickEvent

        If eventInfo.FormUID = SBOForm.UniqueID Then

            AddRightClick("RcAddLacres", "Adicionar linha", _ItemGridLacres.UniqueID, eventInfo)
            AddRightClick("RcAddNFs", "Adicionar linha", _ItemGridNFs.UniqueID, eventInfo)
            AddRightClick("RcAddNFes", "Adicionar linha", _ItemGridNFes.UniqueID, eventInfo)

        End If

    End Sub

    ''' <summary>
    ''' Menu IDs are built as "&lt;formUID&gt;_&lt;UniqueID&gt;", so several open instances of this
    ''' form get separate entries. CreateFrm* rebuild the same ID to recognise the click. Errors are
    ''' swallowed, which covers removing an entry that was never added.
    ''' </summary>
    Private Sub AddRightClick(ByVal UniqueID As String, ByVal Descricao As String, ByVal UIDItemRef As String, ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)

        Try

            Dim RCUID As String
            Dim aMenuID As String
            Dim aMenus As SAPbouiCOM.Menus
            Dim aMenuItem As SAPbouiCOM.MenuItem
            Dim oCreationPackage As SAPbouiCOM.MenuCreationParams

            RCUID = SBOForm.UniqueID

            aMenuID = String.Format("{0}_{1}", RCUID, UniqueID)

            If eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction = True Then

                ' Entries are added as sub-menus of menu 1280, the application's right-click
                ' context menu.
                aMenuItem = _Application.Menus.Item("1280")
                aMenus = aMenuItem.SubMenus

                oCreationPackage = _Application.CreateObject(BoCreatableObjectType.cot_MenuCreationParams)
                oCreationPackage.Type = BoMenuType.mt_STRING
                oCreationPackage.UniqueID = aMenuID
                oCreationPackage.String = Descricao
                oCreationPackage.Enabled = True

                aMenus.AddEx(oCreationPackage)

            Else

                _Application.Menus.RemoveEx(aMenuID)

            End If

        Catch Ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs after the menu action. Each CreateFrm* method acts only when the MenuUID is its own.
    ''' </summary>
    Private Sub SBO_Application_MenuEvent(ByRef pVal As SAPbouiCOM.MenuEvent, ByRef BubbleEvent As Boolean) Handles _Application.MenuEvent

        If pVal.BeforeAction = False Then

            CreateFrmLacres(pVal.MenuUID)
            CreateFrmNFs(pVal.MenuUID)
            CreateFrmNFes(pVal.MenuUID)

        End If

    End Sub

    ''' <summary>
    ''' Runs on form unload. Clearing _Application detaches this instance's event handlers, so a
    ''' closed form no longer reacts to application events.
    ''' </summary>
    Private Sub DisposeFRM()

        _Ds = Nothing
        _DtLacres = Nothing
        _DtNFs = Nothing
        _DtNFes = Nothing
        _Application = Nothing

    End Sub

#End Region

#End Region

#Region "Buttons"

#Region "btnUP"

    ''' <summary>
    ''' The caption works as state. "OK" means nothing has changed and the click closes the form.
    ''' Any other caption means save. If Save throws, the caption stays as it is and the error goes
    ''' to the status bar.
    ''' </summary>
    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK

        Try

            If pVal.ActionSuccess Then

                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else

                    Save()
                    btnDel.Visible = True
                    ' Refreshes the parent's container grid so it shows the saved row.
                    _FrmCte.LoadGridDetCont()
                    btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Success)

                End If

            End If

        Catch ex As Exception

            SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Medium, True)

        End Try

    End Sub

    ''' <summary>
    ''' Validate runs before Save. A validation exception stops the call before anything is written.
    ''' </summary>
    Private Sub Save()

        Dim Db As New Entities.Crud.CrudDetCont(_Ds, GetFieldsMap(), SBOCompany)
        Db.Validate()
        Db.Save()

    End Sub

#End Region

#Region "btnDel"

    ''' <summary>
    ''' MessageBox returns the 1-based index of the button pressed, so 1 is "Sim". The three grid
    ''' data tables are registered as relationships before Remove, together with a label for each.
    ''' </summary>
    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK

        Try

            If pVal.ActionSuccess Then

                If SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then

                    Dim Db As New Norritec.CTe.Entities.Crud.CrudInfNf(_Ds, GetFieldsMap(), SBOCompany)
                    With Db
                        .AddRelationship(_DtLacres, "Lacres dos Contêineres")
                        .AddRelationship(_DtNFs, "NF's Contêineres")
                        .AddRelationship(_DtNFes, "NF-e's Contêineres")
                        .Remove()
                    End With
                    SBOApplication.StatusBar.SetText("Registro removido com sucesso.", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Success)
                    _FrmCte.LoadGridDetCont()
                    SBOForm.Close()

                End If

            End If

        Catch ex As Exception

            SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Medium, True)

        End Try

    End Sub

#End Region

#Region "btnCancel"

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK

        If pVal.ActionSuccess Then SBOForm.Close()

    End Sub

#End Region

#End Region

#Region "Gres"

#Region "Varíavies"

    ''' <summary>
    ''' Each grid has a DataTable filled by query, the Item created at runtime, and the Grid object
    ''' taken from Item.Specific.
    ''' </summary>
    Private _DtLacres As SAPbouiCOM.DataTable
    Private _ItemGridLacres As SAPbouiCOM.Item
    Private _GridLacres As SAPbouiCOM.Grid
    Private _DtNFs As SAPbouiCOM.DataTable
    Private _ItemGridNFs As SAPbouiCOM.Item
    Private _GridNFs As SAPbouiCOM.Grid
    Private _DtNFes As SAPbouiCOM.DataTable
    Private _ItemGridNFes As SAPbouiCOM.Item
    Private _GridNFes As SAPbouiCOM.Grid

#End Region

#Region "Lacres"

    ''' <summary>
    ''' Fills the data table first, then builds or refreshes the grid. Column settings need the
    ''' columns that the query produced.
    ''' </summary>
    Public Sub LoadGridLacres()

        SetDataSourceGridLacres()
        CreateGridLacres()

    End Sub

    Private Sub SetDataSourceGridLacres()

        ' The DataTable is created once under a fixed ID, then cleared and refilled on each load.
        If _DtLacres Is Nothing Then _DtLacres = SBOForm.DataSources.DataTables.Add("_DtLacres")
        _DtLacres.Clear()

        ' The current header Code goes into placeholder {0} of the stored query text.
        Dim CodeDetCont As String = _Ds.GetValue("Code", 0).Trim

        Dim Query As String = String.Format(Norritec.CTe.Controllers.QueryController.GetQuery("AGLCTeDetCont.SetDataSourceGridLacres.R"), CodeDetCont)

        _DtLacres.ExecuteQuery(Query)

    End Sub

    Private Sub CreateGridLacres()

        ' The grid item is created only on the first load and placed 20 units below its label, at
        ' the label's left edge. It is 120 high and 40 narrower than the form, and it shares the
        ' label's panes so it shows and hides with the same folder.
        If _ItemGridLacres Is Nothing Then

            Dim lbl As SAPbouiCOM.Item = lblLac.SBOItem
            _ItemGridLacres = SBOForm.Items.Add("_GridLa", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGridLacres.Visible = True
            _ItemGridLacres.Top = lbl.Top + 20
            _ItemGridLacres.Left = lbl.Left
            _ItemGridLacres.Height = 120
            _ItemGridLacres.Width = Width - 40
            _ItemGridLacres.FromPane = lbl.FromPane
            _ItemGridLacres.ToPane = lbl.ToPane

            _GridLacres = _ItemGridLacres.Specific
            _GridLacres.DataTable = _DtLacres

        End If

        ' These column settings run on every load, not only at creation, so they apply to the
        ' columns of the latest query.
        _GridLacres.Columns.Item("U_nLacre").TitleObject.Caption = "Lacre"

        _GridLacres.Columns.Item("Code").Visible = False
        _GridLacres.Columns.Item("U_CodeDetCont").Visible = False

        ' Every column is read-only. Rows are changed only through the child form.
        For i As Integer = 0 To _GridLacres.Columns.Count - 1
            _GridLacres.Columns.Item(i).Editable = False
        Next

        _GridLacres.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto

        _GridLacres.AutoResizeColumns()

    End Sub

    ''' <summary>
    ''' Handles the "Adicionar linha" menu for seals. A header that has not been saved has no Code,
    ''' so the child form is refused. The child gets this form and the header Code to link its new
    ''' row.
    ''' </summary>
    Private Sub CreateFrmLacres(MenuUID As String)

        Try

            Dim RcAdd As String = String.Format("{0}_RcAddLacres", SBOForm.UniqueID)

            If MenuUID = RcAdd Then

                Dim Code As String = _Ds.GetValue("Code", 0).Trim

                If String.IsNullOrEmpty(Code) Then Throw New Exception("Salve primeiro as informações dos detalhes dos contêineres.")

                Dim Frm As New AGLCTeLacres

                Frm.Title = String.Format("Lacres dos Contêineres - {0}", txt1.Value)
                Frm.Show(Me, _DocEntry, _ObjType, Code)

            End If

        Catch ex As Exception

            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)

        End Try

    End Sub

    ''' <summary>
    ''' Double-clicking a seal row opens the child form on that row, identified by the hidden Code
    ''' column at pVal.Row.
    ''' </summary>
    Private Sub LoadFrmLacres(ByRef pVal As SAPbouiCOM.ItemEvent)

        Try

            If pVal.ItemUID = _ItemGridLacres.UniqueID Then

                Dim Code As String = _Ds.GetValue("Code", 0).Trim

                If String.IsNullOrEmpty(Code) Then Throw New Exception("Salve primeiro as informações dos detalhes dos contêineres.")

                Dim CodeLacre As String = _DtLacres.GetValue("Code", pVal.Row).ToString.Trim

                Dim Frm As New AGLCTeLacres

                Frm.Title = String.Format("Lacres dos Contêineres - {0}", txt1.Value)
                Frm.Show(Me, _DocEntry, _ObjType, Code, CodeLacre)

            End If

        Catch ex As Exception

            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)

        End Try

    End Sub

#End Region

#Region "NF's"

    ''' <summary>
    ''' Same steps as the seal grid, for the NF rows of this container.
    ''' </summary>
    Public Sub LoadGridNFs()

        SetDataSourceGridNFs()
        CreateGridNFs()

    End Sub

    ''' <summary>
    ''' Filled by the same create-once, clear and query pattern as the seal table, keyed by the
    ''' header Code.
    ''' </summary>
    Private Sub SetDataSourceGridNFs()

        If _DtNFs Is Nothing Then _DtNFs = SBOForm.DataSources.DataTables.Add("_DtNFs")
        _DtNFs.Clear()

        Dim CodeDetCont As String = _Ds.GetValue("Code", 0).Trim

        Dim Query As String = String.Format(Norritec.CTe.Controllers.QueryController.GetQuery("AGLCTeDetCont.SetDataSourceGridNFs.R"), CodeDetCont)

        _DtNFs.ExecuteQuery(Query)

    End Sub

    ''' <summary>
    ''' Created once, 20 below its label lblNFs with the same geometry and panes as the other grids.
    ''' Captions and hidden Code columns are reapplied on every load.
    ''' </summary>
    Private Sub CreateGridNFs()

        If _ItemGridNFs Is Nothing Then

            Dim lbl As SAPbouiCOM.Item = lblNFs.SBOItem
            _ItemGridNFs = SBOForm.Items.Add("_GridNFs", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGridNFs.Visible = True
            _ItemGridNFs.Top = lbl.Top + 20
            _ItemGridNFs.Left = lbl.Left
            _ItemGridNFs.Height = 120
            _ItemGridNFs.Width = Width - 40
            _ItemGridNFs.FromPane = lbl.FromPane
            _ItemGridNFs.ToPane = lbl.ToPane

            _GridNFs = _ItemGridNFs.Specific
            _GridNFs.DataTable = _DtNFs

        End If

        _GridNFs.Columns.Item("U_serie").TitleObject.Caption = "Série"
        _GridNFs.Columns.Item("U_nDoc").TitleObject.Caption = "Número"
        _GridNFs.Columns.Item("U_unidRat").TitleObject.Caption = "Unidade de medida rateada (Peso,Volume)"

        _GridNFs.Columns.Item("Code").Visible = False
        _GridNFs.Columns.Item("U_CodeDetCont").Visible = False

        For i As Integer = 0 To _GridNFs.Columns.Count - 1
            _GridNFs.Columns.Item(i).Editable = False
        Next

        _GridNFs.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto

        _GridNFs.AutoResizeColumns()

    End Sub

    ''' <summary>
    ''' Handles the NF "Adicionar linha" menu ID. A header without a Code is rejected with an error
    ''' on the status bar.
    ''' </summary>
    Private Sub CreateFrmNFs(MenuUID As String)

        Try

            Dim RcAdd As String = String.Format("{0}_RcAddNFs", SBOForm.UniqueID)

            If MenuUID = RcAdd Then

                Dim Code As String = _Ds.GetValue("Code", 0).Trim

                If String.IsNullOrEmpty(Code) Then Throw New Exception("Salve primeiro as informações dos detalhes dos contêineres.")

                Dim Frm As New AGLCTeNFs

                Frm.Title = String.Format("NF's Contêineres - {0}", txt1.Value)
                Frm.Show(Me, _DocEntry, _ObjType, Code)

            End If

        Catch ex As Exception

            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)

        End Try

    End Sub

    ''' <summary>
    ''' Opens the NF child form for the double-clicked row. The row's Code is passed after the
    ''' header Code.
    ''' </summary>
    Private Sub LoadFrmNFs(ByRef pVal As SAPbouiCOM.ItemEvent)

        Try

            If pVal.ItemUID = _ItemGridNFs.UniqueID Then

                Dim Code As String = _Ds.GetValue("Code", 0).Trim

                If String.IsNullOrEmpty(Code) Then Throw New Exception("Salve primeiro as informações dos detalhes dos contêineres.")

                Dim CodeNF As String = _DtNFs.GetValue("Code", pVal.Row).ToString.Trim

                Dim Frm As New AGLCTeNFs

                Frm.Title = String.Format("NF's Contêineres - {0}", txt1.Value)
                Frm.Show(Me, _DocEntry, _ObjType, Code, CodeNF)

            End If

        Catch ex As Exception

            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)

        End Try

    End Sub

#End Region

#Region "NF-e's"

    ''' <summary>
    ''' Same steps as the other grids, for the NF-e rows of this container.
    ''' </summary>
    Public Sub LoadGridNFes()

        SetDataSourceGridNFes()
        CreateGridNFes()

    End Sub

    ''' <summary>
    ''' The NF-e query also takes the header Code as {0}. The table is cleared before each
    ''' execution.
    ''' </summary>
    Private Sub SetDataSourceGridNFes()

        If _DtNFes Is Nothing Then _DtNFes = SBOForm.DataSources.DataTables.Add("_DtNFes")
        _DtNFes.Clear()

        Dim CodeDetCont As String = _Ds.GetValue("Code", 0).Trim

        Dim Query As String = String.Format(Norritec.CTe.Controllers.QueryController.GetQuery("AGLCTeDetCont.SetDataSourceGridNFes.R"), CodeDetCont)

        _DtNFes.ExecuteQuery(Query)

    End Sub

    ''' <summary>
    ''' The NF-e grid is placed under lblNFes the first time. Its captions, hidden columns,
    ''' read-only state and auto-resize are applied on every load.
    ''' </summary>
    Private Sub CreateGridNFes()

        If _ItemGridNFes Is Nothing Then

            Dim lbl As SAPbouiCOM.Item = lblNFes.SBOItem
            _ItemGridNFes = SBOForm.Items.Add("_GridNFes", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGridNFes.Visible = True
            _ItemGridNFes.Top = lbl.Top + 20
            _ItemGridNFes.Left = lbl.Left
            _ItemGridNFes.Height = 120
            _ItemGridNFes.Width = Width - 40
            _ItemGridNFes.FromPane = lbl.FromPane
            _ItemGridNFes.ToPane = lbl.ToPane

            _GridNFes = _ItemGridNFes.Specific
            _GridNFes.DataTable = _DtNFes

        End If

        _GridNFes.Columns.Item("U_chCte").TitleObject.Caption = "Chave de acesso da NF-e"
        _GridNFes.Columns.Item("U_unidRat").TitleObject.Caption = "Unidade de medida rateada (Peso,Volume)"

        _GridNFes.Columns.Item("Code").Visible = False
        _GridNFes.Columns.Item("U_CodeDetCont").Visible = False

        For i As Integer = 0 To _GridNFes.Columns.Count - 1
            _GridNFes.Columns.Item(i).Editable = False
        Next

        _GridNFes.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto

        _GridNFes.AutoResizeColumns()

    End Sub

    ''' <summary>
    ''' Opens a new NF-e child row only from this form's "_RcAddNFes" menu ID, and only once the
    ''' header has a Code.
    ''' </summary>
    Private Sub CreateFrmNFes(MenuUID As String)

        Try

            Dim RcAdd As String = String.Format("{0}_RcAddNFes", SBOForm.UniqueID)

            If MenuUID = RcAdd Then

                Dim Code As String = _Ds.GetValue("Code", 0).Trim

                If String.IsNullOrEmpty(Code) Then Throw New Exception("Salve primeiro as informações dos detalhes dos contêineres.")

                Dim Frm As New AGLCTeNFes

                Frm.Title = String.Format("NF's Contêineres - {0}", txt1.Value)
                Frm.Show(Me, _DocEntry, _ObjType, Code)

            End If

        Catch ex As Exception

            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)

        End Try

    End Sub

    ''' <summary>
    ''' Double-clicking an NF-e row opens AGLCTeNFes on that row's Code. Exceptions are shown on the
    ''' status bar, not raised.
    ''' </summary>
    Private Sub LoadFrmNFes(ByRef pVal As SAPbouiCOM.ItemEvent)

        Try

            If pVal.ItemUID = _ItemGridNFes.UniqueID Then

                Dim Code As String = _Ds.GetValue("Code", 0).Trim

                If String.IsNullOrEmpty(Code) Then Throw New Exception("Salve primeiro as informações dos detalhes dos contêineres.")

                Dim CodeNF As String = _DtNFes.GetValue("Code", pVal.Row).ToString.Trim

                Dim Frm As New AGLCTeNFes

                Frm.Title = String.Format("NF's Contêineres - {0}", txt1.Value)
                Frm.Show(Me, _DocEntry, _ObjType, Code, CodeNF)

            End If

        Catch ex As Exception

            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)

        End Try

    End Sub

#End Region

#End Region

End Class
End Namespace
