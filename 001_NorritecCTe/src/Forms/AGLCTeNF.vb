' Edits one invoice-information record of a user table, together with two read-only child grids of
' transport units and cargo units, inside a form of the SAP Business One UI API. Show loads or
' creates the record, binds the fields, fills the combos, builds both grids and then shows the
' grid chosen by the U_tpUT combo. Application-level item, right-click and menu events are
' filtered by this form's UniqueID; they turn on the save caption, open the detail forms AGLCTeUT
' and AGLCTeUC, and manage the context menus. Save and delete go through CrudInfNf, and afterwards
' the parent form's invoice grid is reloaded.
Namespace Forms
Public Class AGLCTeNF
    ''' <summary>
    ''' Parent form whose LoadGridInfNf is called after every successful save or delete, so its list
    ''' matches this record.
    ''' </summary>
    Private _FrmCte As AGLCTeFrFinEmi
    Private _DocEntry As Integer
    Private _ObjType As String
    Private _Code As String
    ''' <summary>
    ''' Data source that holds the single edited record at row 0; every GetValue and SetValue in
    ''' this class reads or writes that row.
    ''' </summary>
    Private _DsInfNf As SAPbouiCOM.DBDataSource
    ''' <summary>
    ''' Declared WithEvents so the three Handles _Application methods receive application-wide
    ''' events; DisposeFRM sets it to Nothing, which detaches them.
    ''' </summary>
    Private WithEvents _Application As SAPbouiCOM.Application
    ''' <summary>
    ''' Data table behind the transport-unit grid. It is created once and re-queried by
    ''' SetDataSourceGridInfUnidTransp, and it is also passed to Remove when deleting.
    ''' </summary>
    Private _DtInfUnidTransp As SAPbouiCOM.DataTable
    Private _ItemGridInfUnidTransp As SAPbouiCOM.Item
    Private _GridInfUnidTransp As SAPbouiCOM.Grid
    Private _DtInfUnidCarga As SAPbouiCOM.DataTable
    Private _ItemGridInfUnidCarga As SAPbouiCOM.Item
    Private _GridInfUnidCarga As SAPbouiCOM.Grid

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The order of steps matters: the data source must exist before SetDataSourceInfNf binds to
    ''' its TableName; the grid queries read Code and U_mod from row 0; ValidateUTC moves grid items
    ''' that only exist after CreateGrid* has run. With the default Code "-1", add mode follows
    ''' unless a record has that Code.
    ''' </summary>
    Public Sub Show(ByRef FrmCte As AGLCTeFrFinEmi, DocEntry As Integer, ObjType As Integer, Optional Code As String = "-1")
        Try
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            ' Freezing stops the form repainting during the whole setup, and the Finally block
            ' unfreezes it even when a step throws.
            SBOForm.Freeze(True)
            _FrmCte = FrmCte
            _DocEntry = DocEntry
            ' The Integer parameter is stored into a String field, so later SetValue calls receive
            ' its text form.
            _ObjType = ObjType
            _Code = Code
            _Application = SBOApplication
            LoadDataSourceInfNf()
            SetDataSourceInfNf()
            AddValidValuesCombos()
            'Unidades de transporte
            LoadGridInfUnidTransp()
            'Unidades de carga
            LoadGridInfUnidCarga()
            ValidateUTC()
            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

    ''' <summary>
    ''' Builds a single condition, Code = _Code, so the query returns at most the rows with that
    ''' exact Code.
    ''' </summary>
    Private Function GetConditionsInfNf() As SAPbouiCOM.Conditions
        Dim Conditions As SAPbouiCOM.Conditions = New SAPbouiCOM.Conditions
        Dim _Condition As SAPbouiCOM.Condition

        _Condition = Conditions.Add
        _Condition.Alias = "Code"
        _Condition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        _Condition.CondVal = _Code

        Return Conditions
    End Function

    ''' <summary>
    ''' The data source is added on the first call only and reused afterwards. An empty result means
    ''' add mode: a blank row 0 gets the parent DocEntry, ObjType and U_tpUT "N", the fields for
    ''' model, series and number become editable, and Delete is hidden. A found record means update
    ''' mode: those three fields are locked and Delete is shown.
    ''' </summary>
    Private Sub LoadDataSourceInfNf()
        If _DsInfNf Is Nothing Then
            _DsInfNf = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_INFNF")
        End If
        _DsInfNf.Query(GetConditionsInfNf)
        If _DsInfNf.Size = 0 Then
            _DsInfNf.InsertRecord(0)
            _DsInfNf.SetValue("U_DocEntry", 0, _DocEntry)
            _DsInfNf.SetValue("U_ObjType", 0, _ObjType)
            _DsInfNf.SetValue("U_tpUT", 0, "N")
            'Modo adição
            txt3.SBOComboBox.Active = True
            txt3.Enabled = True
            txt4.Enabled = True
            txt5.Enabled = True
            btnDel.Visible = False
        Else
            txt6.String = txt6.String
            'Modo atualização
            txt3.Enabled = False
            txt4.Enabled = False
            txt5.Enabled = False
            btnDel.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Binds each form field to its column of the data source, so user input is written straight
    ''' into row 0 and SaveInfNf reads the values from there.
    ''' </summary>
    Private Sub SetDataSourceInfNf()
        txt1.DataBind.SetBound(True, _DsInfNf.TableName, "U_nRoma")
        txt2.DataBind.SetBound(True, _DsInfNf.TableName, "U_nPed")
        txt3.DataBind.SetBound(True, _DsInfNf.TableName, "U_mod")
        txt4.DataBind.SetBound(True, _DsInfNf.TableName, "U_serie")
        txt5.DataBind.SetBound(True, _DsInfNf.TableName, "U_nDoc")
        txt6.DataBind.SetBound(True, _DsInfNf.TableName, "U_dEmi")
        txt7.DataBind.SetBound(True, _DsInfNf.TableName, "U_vBC")
        txt8.DataBind.SetBound(True, _DsInfNf.TableName, "U_vICMS")
        txt9.DataBind.SetBound(True, _DsInfNf.TableName, "U_vBCST")
        txt10.DataBind.SetBound(True, _DsInfNf.TableName, "U_vST")
        txt11.DataBind.SetBound(True, _DsInfNf.TableName, "U_vProd")
        txt12.DataBind.SetBound(True, _DsInfNf.TableName, "U_vNF")
        txt13.DataBind.SetBound(True, _DsInfNf.TableName, "U_nCFOP")
        txt14.DataBind.SetBound(True, _DsInfNf.TableName, "U_nPeso")
        txt15.DataBind.SetBound(True, _DsInfNf.TableName, "U_PIN")
        txt16.DataBind.SetBound(True, _DsInfNf.TableName, "U_dPrev")
        txtTUNT.DataBind.SetBound(True, _DsInfNf.TableName, "U_tpUT")
    End Sub

    ''' <summary>
    ''' Pairs each data-source column with a .NET type for CrudInfNf. The third argument is True for
    ''' exactly five columns: U_mod, U_serie, U_nDoc, U_DocEntry and U_ObjType. Save and delete both
    ''' build their CRUD object from this same map.
    ''' </summary>
    Private Function GetFieldsMapInfNf() As List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)
        Dim _FieldsMap As New List(Of Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType)
        _FieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_nRoma", GetType(String), False))
        _FieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_nPed", GetType(String), False))
        _FieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_mod", GetType(String), True))
        _FieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_serie", GetType(String), True))
        _FieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_nDoc", GetType(String), True))
        _FieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_dEmi", GetType(Date), False))
        _FieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_vBC", GetType(Double), False))
        _FieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_vICMS", GetType(Double), False))
        _FieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_vBCST", GetType(Double), False))
        _FieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_vST", GetType(Double), False))
        _FieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_vProd", GetType(Double), False))
        _FieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_vNF", GetType(Double), False))
        _FieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_nCFOP", GetType(String), False))
        _FieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_nPeso", GetType(Double), False))
        _FieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_PIN", GetType(String), False))
        _FieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_dPrev", GetType(Date), False))
        _FieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        _FieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        _FieldsMap.Add(New Norritec.CTe.Entities.Crud.Interface.CrudUserTable.FieldType("U_tpUT", GetType(String), False))
        Return _FieldsMap
    End Function

    Private Sub AddValidValuesCombos()
        'Tipos de documentos
        AddValidValuesMod()
        'Tipos das unidade de transporte
        AddValidValuesTiposUT()
    End Sub

    ''' <summary>
    ''' The model combo offers only codes "01" and "04"; the bound U_mod value must match one of
    ''' them to show as a selection.
    ''' </summary>
    Private Sub AddValidValuesMod()
        txt3.SBOComboBox.ValidValues.Add("01", "Modelo 01")
        txt3.SBOComboBox.ValidValues.Add("04", "Modelo 04")
    End Sub

    ''' <summary>
    ''' The codes N, T and C are the values that ValidateUTC checks to decide which grid is shown; N
    ''' shows neither grid.
    ''' </summary>
    Private Sub AddValidValuesTiposUT()
        txtTUNT.SBOComboBox.ValidValues.Add("N", "Não informar")
        txtTUNT.SBOComboBox.ValidValues.Add("T", "Unidades de transporte")
        txtTUNT.SBOComboBox.ValidValues.Add("C", "Unidades de carga")
    End Sub

    ''' <summary>
    ''' Acts only on this form's events and only before the action. A key press other than Tab, or
    ''' any combo selection, sets the main button caption to "Atualizar", which makes its next click
    ''' save instead of close. A double click is sent to both grid openers, and each checks the
    ''' ItemUID itself. Unload releases the references.
    ''' </summary>
    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                    If pVal.CharPressed <> vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_DOUBLE_CLICK Then
                    LoadFrmInfUnidTransp(pVal)
                    LoadFrmInfUnidCarga(pVal)
                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    DisposeFRM()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both menu helpers run on every right-click in this form. Each one adds its own entry only
    ''' when the click is on its own grid, so at most one "Adicionar linha" entry appears.
    ''' </summary>
    Private Sub _Application_RightClickEvent(ByRef eventInfo As SAPbouiCOM.ContextMenuInfo, ByRef BubbleEvent As Boolean) Handles _Application.RightClickEvent
        If eventInfo.FormUID = SBOForm.UniqueID Then
            AddRightClick("RcAddInfUnidTransp",
                          "Adicionar linha",
                          _ItemGridInfUnidTransp.UniqueID,
                          eventInfo)
            AddRightClick("RcAddInfUnidCarga",
                          "Adicionar linha",
                          _ItemGridInfUnidCarga.UniqueID,
                          eventInfo)
        End If
    End Sub

    ''' <summary>
    ''' The menu ID is the form UID plus the given suffix; for example, form "F_5" with
    ''' "RcAddInfUnidTransp" gives "F_5_RcAddInfUnidTransp", and CreateFrm* compares against the
    ''' same value. On the before-action event over the matching grid the entry is added under menu
    ''' "1280". In every other case the entry is removed, and the exception that Remove raises when
    ''' no such menu exists is ignored.
    ''' </summary>
    Private Sub AddRightClick(UniqueID As String, Descricao As String, UIDItemRef As String, ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)

        Try
            Dim _UniqueID As String = String.Format("{0}_{1}", SBOForm.UniqueID, UniqueID)
            If eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction Then
                With _Application.Menus.Item("1280").SubMenus
                    Dim menuitm = DirectCast(_Application.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_MenuCreationParams), SAPbouiCOM.MenuCreationParams)
                    menuitm.Type = SAPbouiCOM.BoMenuType.mt_STRING
                    menuitm.UniqueID = _UniqueID
                    menuitm.String = Descricao
                    menuitm.Enabled = True
                    .AddEx(menuitm)
                End With
            Else
                _Application.Menus.RemoveEx(_UniqueID)
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Receives menu events from the whole application, but only the IDs built with this form's
    ''' UniqueID match inside CreateFrm*. The check runs after the action, once the menu has been
    ''' chosen.
    ''' </summary>
    Private Sub SBO_Application_MenuEvent(ByRef pVal As SAPbouiCOM.MenuEvent, ByRef BubbleEvent As Boolean) Handles _Application.MenuEvent
        If pVal.BeforeAction = False Then
            CreateFrmInfUnidTransp(pVal.MenuUID)
            CreateFrmInfUnidCarga(pVal.MenuUID)
        End If
    End Sub

    ''' <summary>
    ''' Releases the data sources and the application reference when the form unloads; setting
    ''' _Application to Nothing also detaches the WithEvents handlers.
    ''' </summary>
    Private Sub DisposeFRM()
        _DsInfNf = Nothing
        _DtInfUnidTransp = Nothing
        _DtInfUnidCarga = Nothing
        _Application = Nothing
    End Sub

#Region "Botões"

    ''' <summary>
    ''' The caption acts as a small state flag: "OK" closes the form, while "Atualizar" (set by the
    ''' item-event handler after an edit) saves. After a save the key fields are locked and the
    ''' caption returns to "OK". If Validate or Save throws, the message appears in the status bar
    ''' and the caption stays "Atualizar", so the user can correct the data and click again.
    ''' </summary>
    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.Action_Success Then
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    SaveInfNf()
                    txt6.String = txt6.String
                    txt3.Enabled = False
                    txt4.Enabled = False
                    txt5.Enabled = False
                    btnDel.Visible = True
                    _FrmCte.LoadGridInfNf()
                    btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the CRUD object from the current data source and the field map. Validate runs before
    ''' Save, so a validation exception stops the save.
    ''' </summary>
    Private Sub SaveInfNf()
        Dim InfNf As Norritec.CTe.Entities.Crud.CrudInfNf

        InfNf = New Norritec.CTe.Entities.Crud.CrudInfNf(_DsInfNf, GetFieldsMapInfNf, SBOCompany)
        InfNf.Validate()
        InfNf.Save()
    End Sub

    ''' <summary>
    ''' MessageBox returns 1 for the first button ("Sim"), so only confirmation deletes. Both child
    ''' data tables are attached with labels before Remove. After success the parent grid is
    ''' reloaded and this form closes; any exception leaves the form open and shows the message.
    ''' </summary>
    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                If SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then
                    Dim InfNf As Norritec.CTe.Entities.Crud.CrudInfNf

                    InfNf = New Norritec.CTe.Entities.Crud.CrudInfNf(_DsInfNf, GetFieldsMapInfNf, SBOCompany)
                    InfNf.AddRelationship(_DtInfUnidTransp, "Unidades de Transporte")
                    InfNf.AddRelationship(_DtInfUnidCarga, "Unidades de Carga")
                    InfNf.Remove()

                    SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    _FrmCte.LoadGridInfNf()
                    SBOForm.Close()
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            SBOForm.Close()
        End If
    End Sub

#End Region

#Region "Unidades de Transporte"

    ''' <summary>
    ''' Public entry point that re-queries the transport-unit data and then makes sure the grid
    ''' exists. Me is passed to AGLCTeUT, which therefore has a reference to this form.
    ''' </summary>
    Public Sub LoadGridInfUnidTransp()
        SetDataSourceGridInfUnidTransp()
        CreateGridInfUnidTransp()
    End Sub

    ''' <summary>
    ''' The query text is fetched by key, and its {0} and {1} placeholders receive the record Code
    ''' and U_mod with single quotes doubled; for example, a Code of A'1 is inserted as A''1. Clear
    ''' runs before ExecuteQuery on every reload.
    ''' </summary>
    Private Sub SetDataSourceGridInfUnidTransp()
        If _DtInfUnidTransp Is Nothing Then
            _DtInfUnidTransp = SBOForm.DataSources.DataTables.Add("_DtInfUT")
        End If
        _DtInfUnidTransp.Clear()
        Dim DocEntry As String = _DsInfNf.GetValue("Code", 0).Trim
        Dim ObjType As String = _DsInfNf.GetValue("U_mod", 0).Trim
        Dim Query As String

        Query = String.Format(Norritec.CTe.Controllers.QueryController.GetQuery("AGLCTeNF.SetDataSourceGridInfUnidTransp.R"), DocEntry.Replace("'", "''"), ObjType.Replace("'", "''"))
        _DtInfUnidTransp.ExecuteQuery(Query)
    End Sub

    ''' <summary>
    ''' The grid item is created only on the first call. It is placed 20 points below the lblUT
    ''' label, 250 high, the form width minus 70 wide, and on the same panes as the label. Captions,
    ''' the hidden Code column and the read-only setting are applied on every call after the data
    ''' table has been re-queried.
    ''' </summary>
    Private Sub CreateGridInfUnidTransp()
        Dim _MainItem As SAPbouiCOM.Item
        'Definindo o grid de tabela
        '------------------------------------------------------------------------------------------
        If _ItemGridInfUnidTransp Is Nothing Then
            _MainItem = lblUT.SBOItem
            _ItemGridInfUnidTransp = SBOForm.Items.Add("_GridInfUT", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGridInfUnidTransp.Visible = True
            _ItemGridInfUnidTransp.Top = _MainItem.Top + 20
            _ItemGridInfUnidTransp.Left = _MainItem.Left
            _ItemGridInfUnidTransp.Height = 250
            _ItemGridInfUnidTransp.Width = Me.Width - 70
            _ItemGridInfUnidTransp.FromPane = _MainItem.FromPane
            _ItemGridInfUnidTransp.ToPane = _MainItem.ToPane
            _GridInfUnidTransp = _ItemGridInfUnidTransp.Specific
            _GridInfUnidTransp.DataTable = _DtInfUnidTransp
        End If

        'Valor do campo de acordo com a coluna do grid
        '------------------------------------------------------------------------------------------
        _GridInfUnidTransp.Columns.Item("U_tpUnidTransp").TitleObject.Caption = "Tipo da Unidade de Transporte"
        _GridInfUnidTransp.Columns.Item("U_idUnidTransp").TitleObject.Caption = "Identificação da Unidade"
        _GridInfUnidTransp.Columns.Item("U_qtdRat").TitleObject.Caption = "Qtde rateada (Peso,Volume)"

        ' Code is hidden but remains in the data table, where LoadFrmInfUnidTransp reads it to
        ' open the chosen row.
        _GridInfUnidTransp.Columns.Item("Code").Visible = False
        ' All columns are read-only; rows are added or changed only through the AGLCTeUT form.
        For i = 0 To _GridInfUnidTransp.Columns.Count - 1
            _GridInfUnidTransp.Columns.Item(i).Editable = False
        Next
        _GridInfUnidTransp.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Single
        _GridInfUnidTransp.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' Runs for the "Adicionar linha" menu of the transport grid. An empty Code means the invoice
    ''' record has not been saved, so an error message replaces the form; otherwise AGLCTeUT opens
    ''' with Code "-1" for a new unit.
    ''' </summary>
    Private Sub CreateFrmInfUnidTransp(MenuUID As String)
        Try
            Dim _UniqueID As String = String.Format("{0}_RcAddInfUnidTransp", SBOForm.UniqueID)
            If MenuUID = _UniqueID Then
                Dim DocEntry As String = _DsInfNf.GetValue("Code", 0).Trim
                Dim ObjType As String = _DsInfNf.GetValue("U_mod", 0).Trim
                If String.IsNullOrEmpty(DocEntry) Then
                    Throw New Exception("Salvar primeiro as informações da nota fiscal.")
                End If
                Dim AGLCTeFrFinEmiUnidTransp As New AGLCTeUT With {.Title = String.Format("Unidade de transporte do documento {0}", txt5.Value)}
                AGLCTeFrFinEmiUnidTransp.Show(Me, DocEntry, ObjType, "-1", "")
            End If
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens AGLCTeUT for the double-clicked row, passing that row's hidden Code in place of "-1".
    ''' It needs the same saved-record check as the menu path.
    ''' </summary>
    Private Sub LoadFrmInfUnidTransp(ByRef pVal As SAPbouiCOM.ItemEvent)
        Try
            If pVal.ItemUID = _ItemGridInfUnidTransp.UniqueID Then
                Dim DocEntry As String = _DsInfNf.GetValue("Code", 0).Trim
                Dim ObjType As String = _DsInfNf.GetValue("U_mod", 0).Trim
                If String.IsNullOrEmpty(DocEntry) Then
                    Throw New Exception("Salvar primeiro as informações da nota fiscal.")
                End If
                Dim Code As String = _DtInfUnidTransp.GetValue("Code", pVal.Row).ToString.Trim
                Dim AGLCTeFrFinEmiUnidTransp As New AGLCTeUT With {.Title = String.Format("Unidade de transporte do documento {0}", txt5.Value)}
                AGLCTeFrFinEmiUnidTransp.Show(Me, DocEntry, ObjType, Code, "")
            End If
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

#End Region

#Region "Unidades de Carga"

    ''' <summary>
    ''' Cargo counterpart of LoadGridInfUnidTransp. It is also public, and Me is passed to AGLCTeUC.
    ''' </summary>
    Public Sub LoadGridInfUnidCarga()
        SetDataSourceGridInfUnidCarga()
        CreateGridInfUnidCarga()
    End Sub

    ''' <summary>
    ''' Same query pattern as the transport grid, but with its own query key and with quotes doubled
    ''' in both placeholders.
    ''' </summary>
    Private Sub SetDataSourceGridInfUnidCarga()
        If _DtInfUnidCarga Is Nothing Then
            _DtInfUnidCarga = SBOForm.DataSources.DataTables.Add("_DtInfUC")
        End If
        _DtInfUnidCarga.Clear()
        Dim DocEntry As String = _DsInfNf.GetValue("Code", 0).Trim
        Dim ObjType As String = _DsInfNf.GetValue("U_mod", 0).Trim
        Dim Query As String

        Query = String.Format(Norritec.CTe.Controllers.QueryController.GetQuery("AGLCTeNF.SetDataSourceGridInfUnidCarga.R"), DocEntry.Replace("'", "''"), ObjType.Replace("'", "''"))
        _DtInfUnidCarga.ExecuteQuery(Query)
    End Sub

    ''' <summary>
    ''' Mirrors CreateGridInfUnidTransp but anchors to lblUC. It is created once, and its captions,
    ''' hidden Code and read-only columns are reapplied on each load.
    ''' </summary>
    Private Sub CreateGridInfUnidCarga()
        Dim _MainItem As SAPbouiCOM.Item
        'Definindo o grid de tabela
        '------------------------------------------------------------------------------------------
        If _ItemGridInfUnidCarga Is Nothing Then
            _MainItem = lblUC.SBOItem
            _ItemGridInfUnidCarga = SBOForm.Items.Add("_GridUC", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGridInfUnidCarga.Visible = True
            _ItemGridInfUnidCarga.Top = _MainItem.Top + 20
            _ItemGridInfUnidCarga.Left = _MainItem.Left
            _ItemGridInfUnidCarga.Height = 250
            _ItemGridInfUnidCarga.Width = Me.Width - 70
            _ItemGridInfUnidCarga.FromPane = _MainItem.FromPane
            _ItemGridInfUnidCarga.ToPane = _MainItem.ToPane
            _GridInfUnidCarga = _ItemGridInfUnidCarga.Specific
            _GridInfUnidCarga.DataTable = _DtInfUnidCarga
        End If

        'Valor do campo de acordo com a coluna do grid
        '------------------------------------------------------------------------------------------
        _GridInfUnidCarga.Columns.Item("U_tpUnidCarga").TitleObject.Caption = "Tipo da Unidade de Carga"
        _GridInfUnidCarga.Columns.Item("U_idUnidCarga").TitleObject.Caption = "Identificação Unidade"
        _GridInfUnidCarga.Columns.Item("U_qtdRat").TitleObject.Caption = "Qtde rateada (Peso,Volume)"

        _GridInfUnidCarga.Columns.Item("Code").Visible = False
        For i = 0 To _GridInfUnidCarga.Columns.Count - 1
            _GridInfUnidCarga.Columns.Item(i).Editable = False
        Next
        _GridInfUnidCarga.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Single
        _GridInfUnidCarga.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' Runs for the cargo grid's context menu. It refuses an unsaved record and opens AGLCTeUC with
    ''' "*" and Code "-1" for a new cargo unit.
    ''' </summary>
    Private Sub CreateFrmInfUnidCarga(MenuUID As String)
        Try
            Dim _UniqueID As String = String.Format("{0}_RcAddInfUnidCarga", SBOForm.UniqueID)
            If MenuUID = _UniqueID Then
                Dim DocEntry As String = _DsInfNf.GetValue("Code", 0).Trim
                Dim ObjType As String = _DsInfNf.GetValue("U_mod", 0).Trim
                If String.IsNullOrEmpty(DocEntry) Then
                    Throw New Exception("Salvar primeiro as informações da nota fiscal.")
                End If
                Dim AGLCTeFrFinEmiUnidCarga As New AGLCTeUC With {.Title = String.Format("Unidade de carga do documento {0}", txt5.Value)}
                AGLCTeFrFinEmiUnidCarga.Show(Me, DocEntry, ObjType, "*", "-1", "")
            End If
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens AGLCTeUC for the double-clicked cargo row using that row's hidden Code; unlike the
    ''' transport version, the ItemUID check sits outside the Try.
    ''' </summary>
    Private Sub LoadFrmInfUnidCarga(ByRef pVal As SAPbouiCOM.ItemEvent)
        If pVal.ItemUID = _ItemGridInfUnidCarga.UniqueID Then
            Try
                Dim DocEntry As String = _DsInfNf.GetValue("Code", 0).Trim
                Dim ObjType As String = _DsInfNf.GetValue("U_mod", 0).Trim
                If String.IsNullOrEmpty(DocEntry) Then
                    Throw New Exception("Salvar primeiro as informações da nota fiscal.")
                End If
                Dim Code As String = _DtInfUnidCarga.GetValue("Code", pVal.Row).ToString.Trim
                Dim AGLCTeFrFinEmiUnidCarga As New AGLCTeUC With {.Title = String.Format("Unidade de carga do documento {0}", txt5.Value)}
                AGLCTeFrFinEmiUnidCarga.Show(Me, DocEntry, ObjType, "*", Code, "")
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Runs after the selection succeeds, when the bound U_tpUT value is already in the data
    ''' source, so ValidateUTC sees the new choice. The item-event handler has also already switched
    ''' the button to "Atualizar".
    ''' </summary>
    Private Sub txtTUNT_et_COMBO_SELECT(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles txtTUNT.et_COMBO_SELECT
        If pVal.ActionSuccess Then
            Try
                ValidateUTC()
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Both labels are first moved to top 195, with their grids 20 below at 215, and hidden; then
    ''' one pair is shown according to U_tpUT. Because both pairs share the same position, only one
    ''' occupies that space at a time. "N", or any other value, leaves both hidden. It must run
    ''' after both grid items exist, and errors are rethrown to the caller.
    ''' </summary>
    Private Sub ValidateUTC()
        Try
            SBOForm.Freeze(True)
            lblUT.SBOItem.Top = 195
            _ItemGridInfUnidTransp.Top = lblUT.SBOItem.Top + 20
            lblUT.SBOItem.Visible = False
            _ItemGridInfUnidTransp.Visible = False
            lblUC.SBOItem.Top = 195
            _ItemGridInfUnidCarga.Top = lblUC.SBOItem.Top + 20
            lblUC.SBOItem.Visible = False
            _ItemGridInfUnidCarga.Visible = False
            Select Case _DsInfNf.GetValue("U_tpUT", 0).Trim
                Case "T"
                    'Unidades de transporte
                    lblUT.SBOItem.Visible = True
                    _ItemGridInfUnidTransp.Visible = True
                Case "C"
                    'Unidades de carga
                    lblUC.SBOItem.Visible = True
                    _ItemGridInfUnidCarga.Visible = True
            End Select
        Catch ex As Exception
            Throw ex
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

End Class
End Namespace
