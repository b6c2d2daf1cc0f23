' Edits one record of the user table @LORLEZA_CTE_EMIDOCANT, selected by Code and tied to a parent
' document by DocEntry and ObjType, and lists its two child sets (paper and electronic) in grids.
' Show stores the caller's context, then loads or starts the record, binds the edit fields, adds
' the chooser and builds both grids, in that order, because the grid queries read Code from the
' loaded data source. Item, right-click and menu events come from the shared application object
' and are filtered by this form's UniqueID. The right-click entries and grid double-clicks open
' child forms. The update button both saves and closes: its caption is "Atualizar" after an edit
' and "OK" after a save.
Imports System.Data

Namespace Forms
Public Class AGLCTeDAnt

    ''' <summary>
    ''' Parent emission form; its grid is reloaded after a save or delete here, and its Config is
    ''' passed to LoadBP.
    ''' </summary>
    Private _FrmCte As AGLCTeFrFinEmi

    ''' <summary>
    ''' Parent document key; it is written into a new record and is the first argument of both grid
    ''' queries.
    ''' </summary>
    Private _DocEntry As Integer

    Private _ObjType As String

    ''' <summary>
    ''' Code of the record being edited; it starts as the value given to Show and is replaced by the
    ''' stored Code after a save.
    ''' </summary>
    Private _Code As String

    ''' <summary>
    ''' Passed on only to the paper child form; the electronic child form does not receive it.
    ''' </summary>
    Private _CTeVersion As Models.enCTeVersion

    ''' <summary>
    ''' The steps run in order: the data source is loaded before the fields are bound to it and
    ''' before the grid queries read its Code. Freezing hides redraws while the grid items are
    ''' added; Finally always unfreezes, even after an error.
    ''' </summary>
    Public Sub Show(ByRef FrmCte As AGLCTeFrFinEmi, ByVal DocEntry As Integer, ByVal ObjType As Integer, ByVal CTeVersion As Models.enCTeVersion, Optional ByVal Code As String = "-1")
        Try
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            SBOForm.Freeze(True)
            _FrmCte = FrmCte
            _DocEntry = DocEntry
            _ObjType = ObjType
            _Code = Code
            _CTeVersion = CTeVersion
            ' Assigning the WithEvents field hooks the handlers below; before this line no
            ' application events reach this instance.
            _Application = SBOApplication
            LoadDataSourceEmiDocAnt()
            SetDataSourceEmiDocAnt()
            AddChooseFromLists()
            LoadGridIdDocAntPap()
            LoadGridIdDocAntEle()
            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

#Region "Metodos Padrões"
    Private _DsEmiDocAnt As SAPbouiCOM.DBDataSource

    ''' <summary>
    ''' Builds a single filter, Code = _Code, for the DBDataSource query.
    ''' </summary>
    Private Function GetConditionsEmiDocAnt() As SAPbouiCOM.Conditions
        Dim oCons As SAPbouiCOM.Conditions = New SAPbouiCOM.Conditions
        Dim oCon As SAPbouiCOM.Condition
        oCon = oCons.Add()
        oCon.Alias = "Code"
        oCon.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        oCon.CondVal = _Code
        Return oCons
    End Function

    ''' <summary>
    ''' Adds the data source only once, so the reload after a save reuses it. If the query returns
    ''' no row, a blank row 0 is inserted with the parent keys, the identification fields are
    ''' editable and Delete is hidden. Otherwise the stored record is shown with those fields locked
    ''' and Delete visible.
    ''' </summary>
    Private Sub LoadDataSourceEmiDocAnt()
        If _DsEmiDocAnt Is Nothing Then _DsEmiDocAnt = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_EMIDOCANT")
        _DsEmiDocAnt.Query(GetConditionsEmiDocAnt())
        If _DsEmiDocAnt.Size = 0 Then
            ' Row 0 is the only row the rest of the form reads or writes.
            _DsEmiDocAnt.InsertRecord(0)
            _DsEmiDocAnt.SetValue("U_DocEntry", 0, _DocEntry)
            _DsEmiDocAnt.SetValue("U_ObjType", 0, _ObjType)
            txtPN.String = txtPN.String
            txtPN.Enabled = True
            txt1.Enabled = True
            txt2.Enabled = True
            btnDel.Visible = False
        Else
            txt3.String = txt3.String
            txtPN.Enabled = False
            txt1.Enabled = False
            txt2.Enabled = False
            btnDel.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Binds the six edit fields to row 0 of the same data source, so typed values are there when
    ''' the crud object reads it.
    ''' </summary>
    Private Sub SetDataSourceEmiDocAnt()
        txtPN.DataBind.SetBound(True, _DsEmiDocAnt.TableName, "U_CardCode")
        txt1.DataBind.SetBound(True, _DsEmiDocAnt.TableName, "U_CNPJ")
        txt2.DataBind.SetBound(True, _DsEmiDocAnt.TableName, "U_CPF")
        txt3.DataBind.SetBound(True, _DsEmiDocAnt.TableName, "U_IE")
        txt4.DataBind.SetBound(True, _DsEmiDocAnt.TableName, "U_UF")
        txt5.DataBind.SetBound(True, _DsEmiDocAnt.TableName, "U_xNome")
    End Sub

    ''' <summary>
    ''' Column map given to CrudEmiDocAnt by both save and delete. The third argument is True for
    ''' U_CNPJ, U_CPF, U_DocEntry and U_ObjType and False for the rest; what it means is decided by
    ''' FieldType.
    ''' </summary>
    Private Function GetFieldsMapEmiDocAnt() As List(Of Entities.Crud.Interface.CrudUserTable.FieldType)
        Dim Campos As New List(Of Entities.Crud.Interface.CrudUserTable.FieldType)
        Campos.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_CardCode", GetType(String), False))
        Campos.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_CNPJ", GetType(String), True))
        Campos.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_CPF", GetType(String), True))
        Campos.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_IE", GetType(String), False))
        Campos.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_UF", GetType(String), False))
        Campos.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_xNome", GetType(String), False))
        Campos.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        Campos.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        Return Campos
    End Function
#End Region

#Region "Eventos form"

    ''' <summary>
    ''' Receives events for every open form, so each handler first compares the form UID with this
    ''' form.
    ''' </summary>
    Private WithEvents _Application As SAPbouiCOM.Application

    ''' <summary>
    ''' Before-action key-down or combo-select marks the record as changed by setting the caption to
    ''' "Atualizar", which makes btnUP save instead of close. After-action double-clicks go to both
    ''' grid openers.
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then

                    ' Tab only moves focus, so it does not count as an edit.
                    If pVal.CharPressed <> vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If

                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    ' Releases references before the form goes away.
                    DisposeFRM()
                End If
            Else
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_DOUBLE_CLICK Then
                    ' Both are called; each one returns unless pVal.ItemUID is its own grid.
                    LoadFrmIdDocAntPap(pVal)
                    LoadFrmIdDocAntEle(pVal)
                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_CHOOSE_FROM_LIST Then
                    ChooseFromList(FormUID, pVal, BubbleEvent)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' For each grid, AddRightClick adds its entry when the click is on that grid and removes it
    ''' otherwise.
    ''' </summary>
    Private Sub _Application_RightClickEvent(ByRef eventInfo As SAPbouiCOM.ContextMenuInfo, ByRef BubbleEvent As Boolean) Handles _Application.RightClickEvent
        If eventInfo.FormUID = SBOForm.UniqueID Then
            AddRightClick("RcAddIdDocAntPap", "Adicionar linha", _ItemGridIdDocAntPap.UniqueID, eventInfo)
            AddRightClick("RcAddIdDocAntEle", "Adicionar linha", _ItemGridIdDocAntEle.UniqueID, eventInfo)
        End If
    End Sub

    ''' <summary>
    ''' The menu ID is the form UniqueID, "_" and the given ID, so each open instance has its own
    ''' entry, which is matched later in CreateFrmIdDocAnt*. A before-action click on the target
    ''' item adds the entry under menu "1280". Any other click removes it. Any exception from the
    ''' add or remove is ignored.
    ''' </summary>
    Private Sub AddRightClick(ByVal UniqueID As String, ByVal Descricao As String, ByVal UIDItemRef As String, ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)
        Try
            Dim UIDMenu As String = String.Format("{0}_{1}", SBOForm.UniqueID, UniqueID)
            If eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction Then
                Dim Menu As SAPbouiCOM.Menus = _Application.Menus.Item("1280").SubMenus
                Dim CreationPackage As SAPbouiCOM.MenuCreationParams = DirectCast(_Application.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_MenuCreationParams), SAPbouiCOM.MenuCreationParams)
                CreationPackage.Type = SAPbouiCOM.BoMenuType.mt_STRING
                CreationPackage.UniqueID = UIDMenu
                CreationPackage.String = Descricao
                CreationPackage.Enabled = True
                Menu.AddEx(CreationPackage)
            Else
                _Application.Menus.RemoveEx(UIDMenu)
            End If
        Catch
            'nao fazer nada
        End Try
    End Sub

    ''' <summary>
    ''' After-action only; each creator compares MenuUID with its own entry ID, so only the chosen
    ''' entry opens a form.
    ''' </summary>
    Private Sub SBO_Application_MenuEvent(ByRef pVal As SAPbouiCOM.MenuEvent, ByRef BubbleEvent As Boolean) Handles _Application.MenuEvent
        If pVal.BeforeAction = False Then
            CreateFrmIdDocAntPap(pVal.MenuUID)
            CreateFrmIdDocAntEle(pVal.MenuUID)
        End If
    End Sub

    ''' <summary>
    ''' With MultiSelection off, the value comes from the first column of the first selected row.
    ''' For txtPN, LoadBP receives that value with the data source (passed twice), the application,
    ''' company, btnUP and the parent's Config. SelectedObjects is Nothing when nothing was chosen,
    ''' and then nothing changes.
    ''' </summary>
    Private Sub ChooseFromList(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)
        Try
            Dim oCFLEvento As SAPbouiCOM.IChooseFromListEvent
            Dim oCFL As SAPbouiCOM.ChooseFromList
            Dim oDataTable As SAPbouiCOM.DataTable
            Dim oValueRetorno As String
            Dim oEdit As SAPbouiCOM.EditText
            oCFLEvento = pVal
            oCFL = SBOForm.ChooseFromLists.Item(oCFLEvento.ChooseFromListUID)
            If (Not oCFLEvento.SelectedObjects Is Nothing) Then
                oDataTable = oCFLEvento.SelectedObjects
                oValueRetorno = oDataTable.GetValue(0, 0)
                Select Case oCFLEvento.ItemUID
                    Case "txtPN"
                        LORLEZAFrmCTe.LoadBP(oValueRetorno, _DsEmiDocAnt, _DsEmiDocAnt, SBOApplication, SBOCompany, btnUP, _FrmCte.Config)
                    Case Else
                End Select
                ' The chosen key is also written into the edit field that raised the event.
                oEdit = SBOForm.Items.Item(oCFLEvento.ItemUID).Specific
                oEdit.Value = oValueRetorno
            End If
        Catch ex As Exception
            'nao blocar o programa
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' Setting the WithEvents field _Application to Nothing detaches its handlers, so this instance
    ''' stops getting events after its form unloads.
    ''' </summary>
    Private Sub DisposeFRM()
        _DtUFs = Nothing
        _DsEmiDocAnt = Nothing
        _DtIdDocAntPap = Nothing
        _DtIdDocAntEle = Nothing
        _Application = Nothing
    End Sub
#End Region

#Region "btnOK"
    ''' <summary>
    ''' If the caption is "OK", the button closes the form. Otherwise it saves and reloads by the
    ''' new Code, which switches the form into stored-record mode. It then refreshes the parent grid
    ''' and sets the caption back to "OK". An exception from Validate or Save skips all later steps
    ''' and leaves the caption unchanged.
    ''' </summary>
    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.ActionSuccess Then

                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else

                    SaveEmiDocAnt()
                    ' Code is read from row 0 after Save so the reload queries the stored record
                    ' instead of inserting another blank row.
                    _Code = _DsEmiDocAnt.GetValue("Code", 0).Trim
                    LoadDataSourceEmiDocAnt()
                    _FrmCte.LoadGridEmiDocAnt()

                    btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    ''' <summary>
    ''' Validate runs first; its exception stops Save and reaches the handler of btnUP.
    ''' </summary>
    Private Sub SaveEmiDocAnt()
        Dim Cte As Entities.Crud.CrudEmiDocAnt = New Entities.Crud.CrudEmiDocAnt(_DsEmiDocAnt, GetFieldsMapEmiDocAnt(), SBOCompany)
        Cte.Validate()
        Cte.Save()
    End Sub

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            SBOForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' MessageBox returns 1 for the first button, "Sim". The crud object gets both child DataTables
    ''' as relationships, each with a description, before Remove. On success the parent grid is
    ''' refreshed and this form is closed.
    ''' </summary>
    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                If SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then

                    Dim Cte As Entities.Crud.CrudEmiDocAnt = New Entities.Crud.CrudEmiDocAnt(_DsEmiDocAnt, GetFieldsMapEmiDocAnt(), SBOCompany)
                    Cte.AddRelationship(_DtIdDocAntEle, "Documentos de Transporte Anterior Eletrônicos")
                    Cte.AddRelationship(_DtIdDocAntPap, "Documentos de Transporte Anterior em Papel")
                    Cte.Remove()

                    SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    _FrmCte.LoadGridEmiDocAnt()
                    SBOForm.Close()
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub
#End Region


#Region "ChooseFromList"
    ''' <summary>
    ''' Only the partner chooser is attached, to txtPN.
    ''' </summary>
    Private Sub AddChooseFromLists()
        AddChooseFromListsPN("CflPN", txtPN.SBOEditText)
    End Sub

    ''' <summary>
    ''' Creates a single-selection chooser of object type "2" under the given ID and links the edit
    ''' field to it with the return alias "CardCode".
    ''' </summary>
    Private Sub AddChooseFromListsPN(ByVal UniqueID As String, ByRef txt As SAPbouiCOM.EditText)
        Dim oCFLs As SAPbouiCOM.ChooseFromListCollection
        Dim oCFL As SAPbouiCOM.ChooseFromList
        Dim oCFLCreationParams As SAPbouiCOM.ChooseFromListCreationParams
        oCFLs = SBOForm.ChooseFromLists
        oCFLCreationParams = SBOApplication.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_ChooseFromListCreationParams)
        oCFLCreationParams.MultiSelection = False
        oCFLCreationParams.ObjectType = "2"
        oCFLCreationParams.UniqueID = UniqueID
        oCFL = oCFLs.Add(oCFLCreationParams)
        txt.ChooseFromListUID = UniqueID
        txt.ChooseFromListAlias = "CardCode"
    End Sub

    ''' <summary>
    ''' Same settings as AddChooseFromListsPN: single selection, object type "2" and alias
    ''' "CardCode".
    ''' </summary>
    Private Sub AddChooseFromListsUFs(ByVal UniqueID As String, ByRef txt As SAPbouiCOM.EditText)
        Dim oCFLs As SAPbouiCOM.ChooseFromListCollection
        Dim oCFL As SAPbouiCOM.ChooseFromList
        Dim oCFLCreationParams As SAPbouiCOM.ChooseFromListCreationParams
        oCFLs = SBOForm.ChooseFromLists
        oCFLCreationParams = SBOApplication.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_ChooseFromListCreationParams)
        oCFLCreationParams.MultiSelection = False
        oCFLCreationParams.ObjectType = "2"
        oCFLCreationParams.UniqueID = UniqueID
        oCFL = oCFLs.Add(oCFLCreationParams)
        txt.ChooseFromListUID = UniqueID
        txt.ChooseFromListAlias = "CardCode"
    End Sub
#End Region

#Region "Zoom UFs"
    ''' <summary>
    ''' States table from IBGECountyController.GetStates; it is fetched on the first open and reused
    ''' after that.
    ''' </summary>
    Private _DtUFs As DataTable

    ''' <summary>
    ''' WithEvents so that the SelectedItem event of the helper reaches _Zoom_SelectedItem; each
    ''' open replaces the helper.
    ''' </summary>
    Private WithEvents _Zoom As Helpers.ZoomHelper

    Private Sub btnMUF_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnMUF.et_CLICK
        If pVal.ActionSuccess Then
            Try
                OpenFRMUFs()
            Catch ex As Exception
                SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' A new helper is created on every open, but the states table is loaded only once per form
    ''' instance.
    ''' </summary>
    Private Sub OpenFRMUFs()
        Try
            If _DtUFs Is Nothing Then
                _DtUFs = Controllers.IBGECountyController.GetStates()
            End If
            _Zoom = New Helpers.ZoomHelper
            _Zoom.Title = "Estados"
            _Zoom.Width = 490
            _Zoom.Show(_DtUFs, 0)
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the pick into txt4, which is bound to U_UF. A value set in code is not a keystroke,
    ''' so the caption is set here to mark the record for saving.
    ''' </summary>
    Private Sub _Zoom_SelectedItem(ByVal SelectedItem As String) Handles _Zoom.SelectedItem
        txt4.Value = SelectedItem
        btnUP.SBOButton.Caption = "Atualizar"
        _Zoom.SBOForm.Close()
    End Sub

#End Region

#Region "Grid idDocAntPap"
    ''' <summary>
    ''' DataTable "_DtIdDAP" is added once and cleared and refilled on every load.
    ''' </summary>
    Private _DtIdDocAntPap As SAPbouiCOM.DataTable

    Private _ItemGridIdDocAntPap As SAPbouiCOM.Item

    Private _GridIdDocAntPap As SAPbouiCOM.Grid

    ''' <summary>
    ''' Data comes first because the grid is bound to this table and its column captions need the
    ''' query's columns.
    ''' </summary>
    Public Sub LoadGridIdDocAntPap()
        SetDataSourceGridIdDocAntPap()
        CreateGridIdDocAntPap()
    End Sub

    Private Sub SetDataSourceGridIdDocAntPap()
        If _DtIdDocAntPap Is Nothing Then _DtIdDocAntPap = SBOForm.DataSources.DataTables.Add("_DtIdDAP")
        _DtIdDocAntPap.Clear()
        Dim Code As String = _DsEmiDocAnt.GetValue("Code", 0).Trim
        ' The query template from QueryController gets DocEntry as {0}, ObjType as {1} and Code as
        ' {2}. Code may be blank before the first save.
        Dim Query As String = String.Format(Norritec.CTe.Controllers.QueryController.GetQuery("AGLCTeDAnt.SetDataSourceGridIdDocAntPap.R"), _DocEntry, _ObjType, Code)
        _DtIdDocAntPap.ExecuteQuery(Query)
    End Sub

    ''' <summary>
    ''' The grid item is created only once: 20 below lblNF, at the same left and panes, 130 high and
    ''' 40 narrower than the form. Captions and column settings are applied on every call. Each
    ''' named column must be present in the query result.
    ''' </summary>
    Private Sub CreateGridIdDocAntPap()
        If _ItemGridIdDocAntPap Is Nothing Then
            Dim oItem As SAPbouiCOM.Item = lblNF.SBOItem
            _ItemGridIdDocAntPap = SBOForm.Items.Add("_GridIdDAP", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGridIdDocAntPap.Visible = True
            _ItemGridIdDocAntPap.Top = oItem.Top + 20
            _ItemGridIdDocAntPap.Left = oItem.Left
            _ItemGridIdDocAntPap.Height = 130
            _ItemGridIdDocAntPap.Width = Me.Width - 40
            _ItemGridIdDocAntPap.FromPane = oItem.FromPane
            _ItemGridIdDocAntPap.ToPane = oItem.ToPane
            _GridIdDocAntPap = _ItemGridIdDocAntPap.Specific
            _GridIdDocAntPap.DataTable = _DtIdDocAntPap
        End If

        _GridIdDocAntPap.Columns.Item("U_tpDoc").TitleObject.Caption = "Tipo do Documento"
        _GridIdDocAntPap.Columns.Item("U_serie").TitleObject.Caption = "Série do Documento Fiscal"
        _GridIdDocAntPap.Columns.Item("U_subser").TitleObject.Caption = "Sub Série do Documento Fiscal"
        _GridIdDocAntPap.Columns.Item("U_nDoc").TitleObject.Caption = "Número do Documento Fiscal"
        _GridIdDocAntPap.Columns.Item("U_dEmi").TitleObject.Caption = "Data de emissão"

        ' Code is hidden but is still read from the clicked row by LoadFrmIdDocAntPap.
        _GridIdDocAntPap.Columns.Item("Code").Visible = False
        ' All columns are read-only; rows are changed through the child form.
        For i As Integer = 0 To _GridIdDocAntPap.Columns.Count - 1
            _GridIdDocAntPap.Columns.Item(i).Editable = False
        Next
        _GridIdDocAntPap.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto
        _GridIdDocAntPap.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' Acts only for this form's own entry ID. Child rows need a stored record, so a blank Code
    ''' gives the error message. Otherwise the child form opens with Me as parent and "-1" as the
    ''' row code.
    ''' </summary>
    Private Sub CreateFrmIdDocAntPap(ByVal MenuUID As String)
        Try
            Dim UIDMenu As String = String.Format("{0}_RcAddIdDocAntPap", SBOForm.UniqueID)
            If MenuUID = UIDMenu Then
                Dim Code As String = _DsEmiDocAnt.GetValue("Code", 0).Trim()
                If String.IsNullOrEmpty(Code) Then
                    Throw New Exception("Salvar primeiro as informações do emissor.")
                End If
                Dim form As New AGLCTeDAPap

                form.Show(Me, _DocEntry, _ObjType, Code, _CTeVersion, "-1")
            End If
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the child form for the double-clicked row, passing the record's Code and the row's
    ''' hidden Code.
    ''' </summary>
    Private Sub LoadFrmIdDocAntPap(ByRef pVal As SAPbouiCOM.ItemEvent)
        If pVal.ItemUID = _ItemGridIdDocAntPap.UniqueID Then
            Try
                Dim CodeCTE As String = _DsEmiDocAnt.GetValue("Code", 0).Trim()
                If String.IsNullOrEmpty(CodeCTE) Then
                    Throw New Exception("Salvar primeiro as informações do emissor.")
                End If
                Dim Code As String = (_DtIdDocAntPap.GetValue("Code", pVal.Row)).ToString.Trim()
                Dim Form As New AGLCTeDAPap

                Form.Show(Me, _DocEntry, _ObjType, CodeCTE, _CTeVersion, Code)
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub

#End Region

#Region "Grid idDocAntEle"
    ''' <summary>
    ''' DataTable "_DtDAE" is added once and refilled on every load.
    ''' </summary>
    Private _DtIdDocAntEle As SAPbouiCOM.DataTable

    Private _ItemGridIdDocAntEle As SAPbouiCOM.Item

    Private _GridIdDocAntEle As SAPbouiCOM.Grid

    Public Sub LoadGridIdDocAntEle()
        SetDataSourceGridIdDocAntEle()
        CreateGridIdDocAntEle()
    End Sub

    ''' <summary>
    ''' Uses the same argument order as the paper query: DocEntry, ObjType, Code.
    ''' </summary>
    Private Sub SetDataSourceGridIdDocAntEle()
        If _DtIdDocAntEle Is Nothing Then _DtIdDocAntEle = SBOForm.DataSources.DataTables.Add("_DtDAE")
        _DtIdDocAntEle.Clear()
        Dim Code As String = _DsEmiDocAnt.GetValue("Code", 0).Trim
        Dim Query As String = String.Format(Norritec.CTe.Controllers.QueryController.GetQuery("AGLCTeDAnt.SetDataSourceGridIdDocAntEle.R"), _DocEntry, _ObjType, Code)
        _DtIdDocAntEle.ExecuteQuery(Query)
    End Sub

    ''' <summary>
    ''' Placed 20 below lblNFes with the same size rules as the paper grid. Only U_chave gets a
    ''' caption here, and Code must be in the result.
    ''' </summary>
    Private Sub CreateGridIdDocAntEle()
        If _ItemGridIdDocAntEle Is Nothing Then
            Dim oItem As SAPbouiCOM.Item = lblNFes.SBOItem
            _ItemGridIdDocAntEle = SBOForm.Items.Add("_GridDAE", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGridIdDocAntEle.Visible = True
            _ItemGridIdDocAntEle.Top = oItem.Top + 20
            _ItemGridIdDocAntEle.Left = oItem.Left
            _ItemGridIdDocAntEle.Height = 130
            _ItemGridIdDocAntEle.Width = Me.Width - 40
            _ItemGridIdDocAntEle.FromPane = oItem.FromPane
            _ItemGridIdDocAntEle.ToPane = oItem.ToPane
            _GridIdDocAntEle = _ItemGridIdDocAntEle.Specific
            _GridIdDocAntEle.DataTable = _DtIdDocAntEle
        End If
        _GridIdDocAntEle.Columns.Item("U_chave").TitleObject.Caption = "Chave de acesso do CT-e"
        _GridIdDocAntEle.Columns.Item("Code").Visible = False
        For i As Integer = 0 To _GridIdDocAntEle.Columns.Count - 1
            _GridIdDocAntEle.Columns.Item(i).Editable = False
        Next
        _GridIdDocAntEle.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto
        _GridIdDocAntEle.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' Same check as the paper version, but Show here takes no CTe version.
    ''' </summary>
    Private Sub CreateFrmIdDocAntEle(ByVal MenuUID As String)
        Try
            Dim UIDMenu As String = String.Format("{0}_RcAddIdDocAntEle", SBOForm.UniqueID)
            If MenuUID = UIDMenu Then
                Dim Code As String = _DsEmiDocAnt.GetValue("Code", 0).Trim()
                If String.IsNullOrEmpty(Code) Then
                    Throw New Exception("Salvar primeiro as informações do emissor.")
                End If
                Dim form As New AGLCTeDAEle

                form.Show(Me, _DocEntry, _ObjType, Code, "-1")
            End If
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the electronic child form for the double-clicked row, using its hidden Code.
    ''' </summary>
    Private Sub LoadFrmIdDocAntEle(ByRef pVal As SAPbouiCOM.ItemEvent)
        If pVal.ItemUID = _ItemGridIdDocAntEle.UniqueID Then
            Try
                Dim CodeCTE As String = _DsEmiDocAnt.GetValue("Code", 0).Trim()
                If String.IsNullOrEmpty(CodeCTE) Then
                    Throw New Exception("Salvar primeiro as informações do emissor.")
                End If
                Dim Code As String = (_DtIdDocAntEle.GetValue("Code", pVal.Row)).ToString.Trim()
                Dim Form As New AGLCTeDAEle

                Form.Show(Me, _DocEntry, _ObjType, CodeCTE, Code)
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub

#End Region

End Class
End Namespace
