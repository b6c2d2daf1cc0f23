' Shows and saves the RNTRC value of a CT-e for one SAP Business One document, and lists related
' rows in a read-only grid. Show or Reload caches the document and its branch configuration, then
' loads the data sources, binds the field and fills the grid, in that order. Both user-table data
' sources share one cached filter on the document's DocEntry and object type. The Update button's
' caption tracks state: "Atualizar" marks pending edits and "OK" makes the next click close the
' form. A context-menu entry opens AGLCTeOcc for a new row, and a double-click on the grid opens
' it for an existing row.
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.[Interface]

Namespace Forms
Public Class AGLCTeFrMRod
    Inherits B1.Forms.Adapters.FormAdapter
    'Dados
    Private _Config As Models.ConfigCTeModel
    Private _CTeVersion As Models.enCTeVersion
    Private _Doc As SAPbobsCOM.Documents
    Private _DocFormType As Integer
    ''' <summary>
    ''' Built lazily by GetConditionsDoc and cached; Reload resets it to Nothing so the filter is
    ''' rebuilt for the new document.
    ''' </summary>
    Private _ConditionsDoc As SAPbouiCOM.Conditions
    Private _DsIde As SAPbouiCOM.DBDataSource
    Private _DsRodo As SAPbouiCOM.DBDataSource
    ''' <summary>
    ''' WithEvents wires the handlers below to application-wide events, so each handler first checks
    ''' the form UID; DisposeFRM sets this to Nothing, which detaches them.
    ''' </summary>
    Private WithEvents _Application As SAPbouiCOM.Application
    Private _DtOcc As SAPbouiCOM.DataTable
    Private _ItemGridOcc As SAPbouiCOM.Item
    Private _GridOcc As SAPbouiCOM.Grid

    Public ReadOnly Property Config As Models.ConfigCTeModel
        Get
            Return _Config
        End Get
    End Property

    Public ReadOnly Property DocPublic As SAPbobsCOM.Documents
        Get
            Return _Doc
        End Get
    End Property

#Region "Form"
    ''' <summary>
    ''' Freezes the form while loading, and the Finally block unfreezes it even when loading fails;
    ''' errors only reach the status bar.
    ''' </summary>
    Public Sub Show(ByRef Doc As SAPbobsCOM.Documents, DocFormType As Integer)
        Try
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            SBOForm.Freeze(True)

            'Carregando globais
            _Doc = Doc
            _DocFormType = DocFormType
            _Config = Controllers.ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)
            ' This assignment is what starts event delivery to this form; Reload does not repeat
            ' it because the handlers are already attached.
            _Application = SBOApplication

            LoadDataSources()
            SetDataSources()
            LoadGrids()

            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike Show, this neither reopens the base form nor reattaches events; it clears the cached
    ''' filter so that both data sources query the new document.
    ''' </summary>
    Public Sub Reload(ByRef Doc As SAPbobsCOM.Documents, DocFormType As Integer)
        Try
            SBOForm.Freeze(True)

            'Carregando globais
            _ConditionsDoc = Nothing
            _Doc = Doc
            _DocFormType = DocFormType
            _Config = Controllers.ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

            LoadDataSources()
            SetDataSources()
            LoadGrids()

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub
#End Region

#Region "DataSource e DataTable"
    ''' <summary>
    ''' LoadDataSourceIde must run before LoadDataSourceRodo, because the latter reads _DsIde.Size
    ''' and the _ConditionsDoc field built by the former.
    ''' </summary>
    Private Sub LoadDataSources()
        LoadDataSourceIde()
        LoadDataSourceRodo()
    End Sub

    Private Sub SetDataSources()
        SetDataSourceIde()
        SetDataSourceRodo()
    End Sub

    Private Sub LoadGrids()
        LoadGridOcc()
    End Sub

    ''' <summary>
    ''' Builds the filter U_DocEntry = DocEntry AND U_ObjType = DocObjectCodeEx; for DocEntry 57 and
    ''' object code "13" only rows with both values match.
    ''' </summary>
    Private Function GetConditionsDoc() As SAPbouiCOM.Conditions
        If _ConditionsDoc Is Nothing Then
            _ConditionsDoc = New SAPbouiCOM.Conditions

            Dim Condition As SAPbouiCOM.Condition
            Condition = _ConditionsDoc.Add()
            Condition.Alias = "U_DocEntry"
            Condition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
            Condition.CondVal = _Doc.DocEntry
            ' The relationship set on the first condition joins it to the next one; the last
            ' condition needs none.
            Condition.Relationship = SAPbouiCOM.BoConditionRelationship.cr_AND

            Condition = _ConditionsDoc.Add()
            Condition.Alias = "U_ObjType"
            Condition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
            Condition.CondVal = _Doc.DocObjectCodeEx
        End If

        Return _ConditionsDoc
    End Function

    Private Sub LoadDataSourceIde()
        ' The data source is added to the form only once and reused on later reloads; each call
        ' re-queries it with the current filter.
        If _DsIde Is Nothing Then
            _DsIde = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_IDE")
        End If
        _DsIde.Query(GetConditionsDoc())

        ' SetDataSources runs after this, so the version set here is replaced by the per-document
        ' version from SetDataSourceIde.
        _CTeVersion = Controllers.CTeVersionController.GetCurrentCTeVersion()
    End Sub

    Private Sub SetDataSourceIde()
        'Versão do CT-e
        _CTeVersion = Controllers.CTeVersionController.GetCTeVersion(_Doc.DocEntry, _Doc.DocObjectCodeEx)
    End Sub

    Private Sub LoadDataSourceRodo()
        If _DsRodo Is Nothing Then
            _DsRodo = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_RODO")
        End If

        'Verificando se existe CTe
        If _DsIde.Size = 0 Then
            _DsRodo.Clear()
            Exit Sub
        End If

        _DsRodo.Query(_ConditionsDoc)
        ' No saved row yet: a record is inserted with the issuer RNTRC and the document keys, so
        ' that saving creates the row.
        If _DsRodo.Size = 0 Then
            _DsRodo.InsertRecord(0)
            _DsRodo.SetValue("U_RNTRC", 0, _Config.Issuer.RNTRC)
            _DsRodo.SetValue("U_DocEntry", 0, _Doc.DocEntry)
            _DsRodo.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)

            ' A non-empty default counts as an unsaved change, so the caption is switched to
            ' Atualizar.
            If Not String.IsNullOrEmpty(_Config.Issuer.RNTRC) Then
                btnUP.SBOButton.Caption = "Atualizar"
            End If
        End If
    End Sub

    Private Sub SetDataSourceRodo()
        ' Binding row 0's U_RNTRC to txt470 makes typed text go into _DsRodo, which SaveRodo then
        ' persists.
        txt470.DataBind.SetBound(True, _DsRodo.TableName, "U_RNTRC")
    End Sub

    ''' <summary>
    ''' Field names and types passed to CrudRodo; only the two document-key columns carry True as
    ''' the third argument.
    ''' </summary>
    Private Function GetFieldsMapRodo() As List(Of CrudUserTable.FieldType)
        Dim FieldsMap As New List(Of CrudUserTable.FieldType)

        FieldsMap.Add(New CrudUserTable.FieldType("U_RNTRC", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_dPrev", GetType(DateTime), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_lota", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_CIOT", GetType(String), False))

        FieldsMap.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        FieldsMap.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

        Return FieldsMap
    End Function
#End Region

#Region "Eventos Form"
    ''' <summary>
    ''' Before action, a key press or combo selection marks the form as changed, a double-click
    ''' opens the grid row and unload cleans up; after action, a choose-from-list selection is
    ''' written back.
    ''' </summary>
    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                    ' Tab only moves focus, so it leaves the caption unchanged.
                    If pVal.CharPressed = vbKeyTab Then
                        Exit Sub
                    End If
                    btnUP.SBOButton.Caption = "Atualizar"

                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_DOUBLE_CLICK Then
                    LoadFrmOcc(pVal)

                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    DisposeFRM()
                End If
            Else
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_CHOOSE_FROM_LIST Then
                    ChooseFromList(FormUID, pVal, BubbleEvent)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' AddRightClick adds the entry when the right-click is on the grid and removes it otherwise.
    ''' </summary>
    Private Sub _Application_RightClickEvent(ByRef eventInfo As SAPbouiCOM.ContextMenuInfo, ByRef BubbleEvent As Boolean) Handles _Application.RightClickEvent
        If eventInfo.FormUID = SBOForm.UniqueID Then
            AddRightClick("RcAddOcc", "Adicionar linha", _ItemGridOcc.UniqueID, eventInfo)
        End If
    End Sub

    ''' <summary>
    ''' Every menu click reaches this handler; CreateFrmOcc compares the UID with this form's own
    ''' key, so other menus are ignored.
    ''' </summary>
    Private Sub SBO_Application_MenuEvent(ByRef pVal As SAPbouiCOM.MenuEvent, ByRef BubbleEvent As Boolean) Handles _Application.MenuEvent
        If Not pVal.BeforeAction Then
            CreateFrmOcc(pVal.MenuUID)
        End If
    End Sub

    ''' <summary>
    ''' The shared CurrentFrmCTe is cleared only when it points at this form, so another open form
    ''' is not cleared.
    ''' </summary>
    Private Sub DisposeFRM()
        'Limpando dados
        _Doc = Nothing
        _DsIde = Nothing
        _ConditionsDoc = Nothing
        _DtOcc = Nothing
        _Application = Nothing

        'Limpando public
        If Not CurrentFrmCTe Is Nothing Then
            If CurrentFrmCTe.UniqueID = SBOForm.UniqueID Then
                CurrentFrmCTe = Nothing
            End If
        End If
    End Sub

    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            SBOForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' Once a save succeeds the caption becomes "OK", so the next click closes the form instead of
    ''' saving again.
    ''' </summary>
    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.Action_Success Then
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                    Exit Sub
                End If

                'Verificando status
                Dim Ver As String
                ' An empty U_verCte falls back to version "1" for the status lookup.
                Ver = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim)
                Dim LastStatus As Integer = Controllers.LastStatusController.GetLastStatus(_Doc.DocEntry, _Doc.DocObjectCodeEx, SBOCompany, Ver)
                ' The update is refused for any of these status codes; the error is caught below
                ' and shown to the user.
                If LastStatus = 100 Or LastStatus = 101 Or LastStatus = 102 Or LastStatus = 134 Or LastStatus = 135 Or LastStatus = 136 Then
                    Throw New Exception("Status não permite atualização do CT-e.")
                End If

                ' After saving, the data sources are reloaded so the form shows the stored values;
                ' the grid is not refreshed here.
                SaveRodo()

                SBOForm.Freeze(True)
                LoadDataSources()
                SetDataSources()
                SBOForm.Freeze(False)

                btnUP.SBOButton.Caption = "OK"
                SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
            End If
        Catch ex As Exception
            ' The same error text is shown both in a message box and on the status bar.
            SBOApplication.MessageBox(ex.Message)
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, True)

        End Try
    End Sub

    ''' <summary>
    ''' A save happens only when the header's U_modal is "01"; for any other value nothing is
    ''' written, yet the caller still reports success.
    ''' </summary>
    Private Sub SaveRodo()
        Dim ModelType As String = _DsIde.GetValue("U_modal", 0).Trim

        If ModelType = "01" Then
            Dim Rodo As New CrudRodo(_DsRodo, GetFieldsMapRodo(), SBOCompany)
            ' Validation against the current version runs unless the configuration's SemValidar
            ' flag is set.
            If Not _Config.SemValidar Then Rodo.Validate(_CTeVersion)
            Rodo.Save()
        End If
    End Sub
#End Region

#Region "Choose From List"
    ''' <summary>
    ''' Creates a single-selection choose-from-list over object type "2", attaches it to the edit
    ''' text and returns the CardCode field.
    ''' </summary>
    Private Sub AddChooseFromListsPN(UniqueID As String, ByRef txt As SAPbouiCOM.EditText)
        Dim CFLCreationParams As SAPbouiCOM.ChooseFromListCreationParams
        CFLCreationParams = SBOApplication.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_ChooseFromListCreationParams)
        CFLCreationParams.MultiSelection = False
        CFLCreationParams.ObjectType = "2"
        CFLCreationParams.UniqueID = UniqueID
        SBOForm.ChooseFromLists.Add(CFLCreationParams)
        txt.ChooseFromListUID = UniqueID
        txt.ChooseFromListAlias = "CardCode"
    End Sub

    ''' <summary>
    ''' Writes the first column of the first selected row into the edit text that raised the event;
    ''' exceptions are swallowed.
    ''' </summary>
    Private Sub ChooseFromList(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)
        Try
            Dim oCFLEvento As SAPbouiCOM.IChooseFromListEvent
            oCFLEvento = pVal
            Dim oCFL As SAPbouiCOM.ChooseFromList
            oCFL = SBOForm.ChooseFromLists.Item(oCFLEvento.ChooseFromListUID)
            If Not oCFLEvento.SelectedObjects Is Nothing Then
                Dim oDataTable As SAPbouiCOM.DataTable
                oDataTable = oCFLEvento.SelectedObjects
                Dim Value As String
                Value = oDataTable.GetValue(0, 0)
                Dim txt As SAPbouiCOM.EditText
                txt = SBOForm.Items.Item(oCFLEvento.ItemUID).Specific
                txt.Value = Value
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Right Click"
    ''' <summary>
    ''' The menu UID is prefixed with the form UID so each open form gets its own entry under menu
    ''' "1280"; any exception is ignored.
    ''' </summary>
    Private Sub AddRightClick(UniqueID As String, Descricao As String, UIDItemRef As String, ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)
        Try
            Dim MenuUID As String = String.Format("{0}_{1}", SBOForm.UniqueID, UniqueID)
            If eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction Then
                'Itens menu
                Dim oMenus As SAPbouiCOM.Menus
                Dim oMenu As SAPbouiCOM.MenuItem
                oMenu = _Application.Menus.Item("1280") 'Data
                oMenus = oMenu.SubMenus
                Dim oCreationPackage As SAPbouiCOM.MenuCreationParams
                oCreationPackage = _Application.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_MenuCreationParams)
                oCreationPackage.Type = SAPbouiCOM.BoMenuType.mt_STRING
                oCreationPackage.UniqueID = MenuUID
                oCreationPackage.String = Descricao
                oCreationPackage.Enabled = True
                oMenus.AddEx(oCreationPackage)
            Else
                _Application.Menus.RemoveEx(MenuUID)
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "Grids"
    Public Sub LoadGridOcc()
        SetDataSourceGridOcc()
        CreateGridOcc()
    End Sub

    ''' <summary>
    ''' The data table is created once and cleared on every load, and it stays empty when there is
    ''' no header row.
    ''' </summary>
    Private Sub SetDataSourceGridOcc()
        If _DtOcc Is Nothing Then
            _DtOcc = SBOForm.DataSources.DataTables.Add("_DtOcc")
        End If

        _DtOcc.Clear()
        If _DsIde.Size = 0 Then
            Exit Sub
        End If

        Dim strQuery As String
        ' The stored query text receives {0} = DocEntry and {1} = object code.
        strQuery = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridOcc.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
        _DtOcc.ExecuteQuery(strQuery)
    End Sub

    ''' <summary>
    ''' The grid item is created once, 20 units below lblOCC with the label's width and panes;
    ''' captions and editability are reapplied on every load.
    ''' </summary>
    Private Sub CreateGridOcc()
        Dim ItemForRef As SAPbouiCOM.Item
        If _ItemGridOcc Is Nothing Then
            ItemForRef = lblOCC.SBOItem

            _ItemGridOcc = SBOForm.Items.Add("_GridOcc", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGridOcc.Visible = True
            _ItemGridOcc.Top = ItemForRef.Top + 20
            _ItemGridOcc.Left = ItemForRef.Left
            _ItemGridOcc.Height = 120
            _ItemGridOcc.Width = ItemForRef.Width
            _ItemGridOcc.FromPane = ItemForRef.FromPane
            _ItemGridOcc.ToPane = ItemForRef.ToPane

            _GridOcc = _ItemGridOcc.Specific
            _GridOcc.DataTable = _DtOcc
        End If

        'Grids
        _GridOcc.Columns.Item("U_serie").TitleObject.Caption = "Série"
        _GridOcc.Columns.Item("U_nOcc").TitleObject.Caption = "Número"
        _GridOcc.Columns.Item("U_dEmi").TitleObject.Caption = "Data de emissão"

        ' The hidden Code column stays in the data table, because LoadFrmOcc reads it to open the
        ' clicked row.
        _GridOcc.Columns.Item("Code").Visible = False

        For i = 0 To _GridOcc.Columns.Count - 1
            _GridOcc.Columns.Item(i).Editable = False
        Next

        _GridOcc.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto
        _GridOcc.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' Opens the detail form with "-1" as the code for a new row, passing Me so that form can reach
    ''' this one.
    ''' </summary>
    Private Sub CreateFrmOcc(MenuUID As String)
        Try
            Dim KeyAdd As String = String.Format("{0}_RcAddOcc", SBOForm.UniqueID)
            If MenuUID = KeyAdd Then
                Dim frm As New AGLCTeOcc
                frm.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, "-1")
            End If
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only double-clicks on this grid count; the Code of the clicked row selects which record the
    ''' detail form opens.
    ''' </summary>
    Private Sub LoadFrmOcc(ByRef pVal As SAPbouiCOM.ItemEvent)
        If pVal.ItemUID = _ItemGridOcc.UniqueID Then
            Try
                Dim Code As String
                Code = _DtOcc.GetValue("Code", pVal.Row).ToString.Trim()

                Dim frm As New AGLCTeOcc
                frm.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, Code)
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub
#End Region
End Class
End Namespace
