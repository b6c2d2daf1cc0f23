' Shows and edits the Aquav record tied to one business document, along with two read-only grids
' of related Balsa and DetCont rows. Show or Reload takes the document and loads the Ide and Aquav
' user-table data sources, filtered by its DocEntry and object code. It then binds the edit fields
' and refills the grids, and the Ide record decides whether anything else is loaded.
' Application-wide item, right-click and menu events are filtered to this form: typing switches
' the update button to save mode, a grid double-click or context entry opens a child form, and
' unloading drops the held references. Saving is refused for certain last-status codes and writes
' only when the Ide modal is "03".
Imports B1.Forms.Adapters

Namespace Forms
Public Class AGLCTeFrMAqu
    Inherits B1.Forms.Adapters.FormAdapter
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Branch configuration for the current document, replaced on each Show or Reload. Its
    ''' SemValidar flag decides whether SaveAquav validates before saving.
    ''' </summary>
    Private _Config As Models.ConfigCTeModel
    Public ReadOnly Property Config As Models.ConfigCTeModel
        Get
            Return _Config
        End Get
    End Property


    ''' <summary>
    ''' Version looked up by SetDataSourceIde for the current document's entry and object code.
    ''' </summary>
    Private _CTeVersion As Models.enCTeVersion
    Private _Doc As SAPbobsCOM.Documents
    Private _DocFormType As Integer
    ''' <summary>
    ''' Filter cached by GetConditionsDoc. It must be set back to Nothing whenever _Doc changes, or
    ''' the data sources keep querying the previous document.
    ''' </summary>
    Private _ConditionsDoc As SAPbouiCOM.Conditions
    ''' <summary>
    ''' Added to the form once and re-queried on each load. Its Size decides whether Aquav and both
    ''' grids are loaded at all.
    ''' </summary>
    Private _DsIde As SAPbouiCOM.DBDataSource
    Private _DsAquav As SAPbouiCOM.DBDataSource
    ''' <summary>
    ''' Exposes the document passed to the last Show or Reload.
    ''' </summary>
    Public ReadOnly Property DocPublic As SAPbobsCOM.Documents
        Get
            Return _Doc
        End Get
    End Property

    ''' <summary>
    ''' The form stays frozen while loading and is unfrozen in Finally even on error. An exception
    ''' only puts its message in the status bar, leaving the form open with whatever was loaded.
    ''' Order matters: LoadDataSources builds the filter and fills Ide before Aquav and the grids
    ''' read it.
    ''' </summary>
    Public Overloads Sub Show(ByRef Doc As SAPbobsCOM.Documents, DocFormType As Integer)
        Try
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            SBOForm.Freeze(True)
            _Doc = Doc
            _DocFormType = DocFormType
            _Config = Controllers.ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

            ' Assigning this WithEvents field attaches the item, right-click and menu handlers
            ' below. These receive events from every form, hence their FormUID checks.
            _Application = SBOApplication

            LoadDataSources()
            SetDataSources()

            AddValidValuesCombos(False)

            LoadGrids()
            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes an already shown form for a document. It does not reassign _Application, so its
    ''' handlers exist only if Show ran first. Clearing the cached filter makes GetConditionsDoc
    ''' rebuild it for the new DocEntry.
    ''' </summary>
    Public Sub Reload(ByRef Doc As SAPbobsCOM.Documents, DocFormType As Integer)
        Try
            SBOForm.Freeze(True)
            _ConditionsDoc = Nothing
            _Doc = Doc
            _DocFormType = DocFormType
            _Config = Controllers.ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

            LoadDataSources()
            SetDataSources()

            AddValidValuesCombos(True)

            LoadGrids()

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

    Private Sub LoadDataSources()
        LoadDataSourceIde()
        LoadDataSourceAquav()
    End Sub

    Private Sub SetDataSources()
        SetDataSourceIde()
        SetDataSourceAquav()
    End Sub

    ''' <summary>
    ''' Combo values are added only on the first Show. Reload passes True, so the four direction
    ''' entries are not added to the same combo again.
    ''' </summary>
    Private Sub AddValidValuesCombos(Reload As Boolean)
        If Not Reload Then
            AddValidValuesDirec()
        End If
    End Sub

    Private Sub LoadGrids()
        LoadGridDetCont()
        LoadGridBalsa()
    End Sub

    ''' <summary>
    ''' Builds the filter shared by both DBDataSources once per document: U_DocEntry equals the
    ''' document's entry AND U_ObjType equals its object code. For DocEntry 57, the first
    ''' condition's value is the string "57".
    ''' </summary>
    Private Function GetConditionsDoc() As SAPbouiCOM.Conditions
        If _ConditionsDoc Is Nothing Then
            _ConditionsDoc = New SAPbouiCOM.Conditions

            Dim cond As SAPbouiCOM.Condition
            cond = _ConditionsDoc.Add

            cond.Alias = "U_DocEntry"
            cond.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
            cond.CondVal = CStr(Me._Doc.DocEntry)
            cond.Relationship = SAPbouiCOM.BoConditionRelationship.cr_AND

            Dim cond2 As SAPbouiCOM.Condition
            cond2 = _ConditionsDoc.Add

            cond2.Alias = "U_ObjType"
            cond2.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
            cond2.CondVal = Me._Doc.DocObjectCodeEx
        End If
        Return _ConditionsDoc
    End Function

    ''' <summary>
    ''' Later loads only re-run the query with the current filter.
    ''' </summary>
    Private Sub LoadDataSourceIde()
        If _DsIde Is Nothing Then _DsIde = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_IDE")
        _DsIde.Query(GetConditionsDoc)
    End Sub

    ''' <summary>
    ''' Binds no fields; it only stores the version found for the document.
    ''' </summary>
    Private Sub SetDataSourceIde()
        _CTeVersion = Controllers.CTeVersionController.GetCTeVersion(_Doc.DocEntry, _Doc.DocObjectCodeEx)
    End Sub

    Private Sub LoadDataSourceAquav()
        If _DsAquav Is Nothing Then _DsAquav = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_AQUAV")
        ' Without an Ide record the Aquav source is emptied, not queried, and gets no blank row.
        If _DsIde.Size = 0 Then
            _DsAquav.Clear()
            Exit Sub
        End If
        ' Uses the cached field directly. This works only because LoadDataSourceIde has already
        ' called GetConditionsDoc in the same load.
        _DsAquav.Query(_ConditionsDoc)

        ' When the document has no Aquav row yet, a blank row is inserted at index 0 and keyed
        ' with the document's entry and object code. The bound fields then have a row to edit, and
        ' the save carries both required keys.
        If _DsAquav.Size = 0 Then
            _DsAquav.InsertRecord(0)
            _DsAquav.SetValue("U_DocEntry", 0, CStr(_Doc.DocEntry))
            _DsAquav.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
        End If
    End Sub

    ''' <summary>
    ''' Binds six form items to Aquav columns on every load. txt506 is the combo filled by
    ''' AddValidValuesDirec. Other columns listed in GetFieldsMapAquav have no item here.
    ''' </summary>
    Private Sub SetDataSourceAquav()
        txt500.DataBind.SetBound(True, _DsAquav.TableName, "U_vPrest")
        txt501.DataBind.SetBound(True, _DsAquav.TableName, "U_vAFRMM")
        txt504.DataBind.SetBound(True, _DsAquav.TableName, "U_xNavio")
        txt505.DataBind.SetBound(True, _DsAquav.TableName, "U_nViag")
        txt506.DataBind.SetBound(True, _DsAquav.TableName, "U_direc")
        txt511.DataBind.SetBound(True, _DsAquav.TableName, "U_irin")
    End Sub

    ''' <summary>
    ''' Describes the Aquav columns and their .NET types for CrudAquav. Only the last two, the
    ''' document keys, pass True as the third argument.
    ''' </summary>
    Private Function GetFieldsMapAquav() As List(Of Entities.Crud.[Interface].CrudUserTable.FieldType)
        Dim ret As New List(Of Entities.Crud.[Interface].CrudUserTable.FieldType)
        ret.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_vPrest", GetType(Double), False))
        ret.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_vAFRMM", GetType(Double), False))
        ret.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_nBooking", GetType(String), False))
        ret.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_nCtrl", GetType(String), False))
        ret.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_xNavio", GetType(String), False))
        ret.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_nViag", GetType(Integer), False))
        ret.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_direc", GetType(String), False))
        ret.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_prtEmb", GetType(String), False))
        ret.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_prtTrans", GetType(String), False))
        ret.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_prtDest", GetType(String), False))
        ret.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_tpNav", GetType(String), False))
        ret.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_irin", GetType(String), False))

        'Obrigatórios
        ret.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        ret.Add(New Entities.Crud.[Interface].CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        Return ret
    End Function

    ''' <summary>
    ''' Codes stored in U_direc, with the descriptions the combo displays.
    ''' </summary>
    Private Sub AddValidValuesDirec()
        txt506.SBOComboBox.ValidValues.Add("N", "Norte")
        txt506.SBOComboBox.ValidValues.Add("L", "Leste")
        txt506.SBOComboBox.ValidValues.Add("S", "Sul")
        txt506.SBOComboBox.ValidValues.Add("O", "Oeste")
    End Sub

    Private WithEvents _Application As SAPbouiCOM.Application

    ''' <summary>
    ''' Before-action key presses other than Tab, and combo selections, set the update button back
    ''' to "Atualizar", so its next click saves instead of closing. A double-click goes to both grid
    ''' handlers, and each acts only on its own grid. Choose-from-list is handled only after the
    ''' action, when the selection is read.
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or
                        pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then

                    If Not pVal.CharPressed = vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If

                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_DOUBLE_CLICK Then
                    LoadFrmBalsa(pVal)
                    LoadFrmDetCont(pVal)

                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    ' Runs before the form unloads and releases the document, the data sources and
                    ' the event hook.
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
    ''' On each right-click in this form, each grid's "Adicionar linha" entry is added if the click
    ''' is on that grid before the action, and removed otherwise. The entry therefore appears only
    ''' over its own grid.
    ''' </summary>
    Private Sub _Application_RightClickEvent(ByRef eventInfo As SAPbouiCOM.ContextMenuInfo, ByRef BubbleEvent As Boolean) Handles _Application.RightClickEvent
        If eventInfo.FormUID = SBOForm.UniqueID Then
            AddRightClick("RcAddBalsa", "Adicionar linha", _ItemGridBalsa.UniqueID, eventInfo)
            AddRightClick("RcAddDetCont", "Adicionar linha", _ItemGridDetCont.UniqueID, eventInfo)
        End If
    End Sub

    ''' <summary>
    ''' No FormUID check is needed here, because the menu IDs compared in CreateFrmBalsa and
    ''' CreateFrmDetCont begin with this form's UniqueID.
    ''' </summary>
    Private Sub SBO_Application_MenuEvent(ByRef pVal As SAPbouiCOM.MenuEvent, ByRef BubbleEvent As Boolean) Handles _Application.MenuEvent
        If pVal.BeforeAction = False Then
            CreateFrmBalsa(pVal.MenuUID)
            CreateFrmDetCont(pVal.MenuUID)
        End If
    End Sub

    ''' <summary>
    ''' Setting the WithEvents _Application to Nothing detaches all three handlers. CurrentFrmCTe is
    ''' cleared only if it still points at this form, so another open form stays referenced.
    ''' </summary>
    Private Sub DisposeFRM()
        _Doc = Nothing
        _DsIde = Nothing
        _ConditionsDoc = Nothing
        _DsAquav = Nothing
        _DtBalsa = Nothing
        _Application = Nothing
        If CurrentFrmCTe IsNot Nothing Then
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
    ''' The caption gives the button two roles: "OK" closes the form, and anything else saves. A
    ''' save reads the version from Ide, asks for the last status and throws for the listed codes;
    ''' any exception is shown as a message box and in the status bar. After saving, both data
    ''' sources reload and the caption returns to "OK".
    ''' </summary>
    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.Action_Success Then
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else

                    ' A stored value of " 2 " gives "2", and an empty value gives "1".
                    Dim CTeVersion As String = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim)

                    Dim LStatus As Integer = Controllers.LastStatusController.GetLastStatus(_Doc.DocEntry, _Doc.DocObjectCodeEx, SBOCompany, CTeVersion)

                    If LStatus = 100 Or
                                LStatus = 101 Or
                                LStatus = 102 Or
                                LStatus = 134 Or
                                LStatus = 135 Or
                                LStatus = 136 Then
                        Throw New Exception("Status não permite atualização do CT-e.")
                    End If

                    SaveAquav()

                    SBOForm.Freeze(True)
                    LoadDataSources()
                    SetDataSources()
                    SBOForm.Freeze(False)

                    btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                End If
            End If
        Catch ex As Exception
            SBOApplication.MessageBox(ex.Message, 1, "Ok", "", "")
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    ''' <summary>
    ''' Writes only when the trimmed U_modal of the first Ide row is "03". Otherwise nothing is
    ''' written, and the caller still reloads and reports success. When Config.SemValidar is True,
    ''' Validate is skipped and Save runs directly; a failure in either reaches btnUP's handler.
    ''' </summary>
    Private Sub SaveAquav()
        Dim modal As String = _DsIde.GetValue("U_modal", 0).Trim
        If modal = "03" Then
            Dim crud As New Entities.Crud.CrudAquav(_DsAquav, GetFieldsMapAquav, SBOCompany)
            If _Config.SemValidar = True Then
            Else
                crud.Validate()
            End If
            crud.Save()
        End If
    End Sub

    Private Sub ChooseFromList(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)
        Try
            Dim oCFLEvento As SAPbouiCOM.IChooseFromListEvent
            ' The same event object is viewed through IChooseFromListEvent to reach the list UID
            ' and the selection.
            oCFLEvento = pVal
            Dim oCFL As SAPbouiCOM.ChooseFromList
            oCFL = SBOForm.ChooseFromLists.Item(oCFLEvento.ChooseFromListUID)

            If Not oCFLEvento.SelectedObjects Is Nothing Then
                Dim oDataTable As SAPbouiCOM.DataTable = oCFLEvento.SelectedObjects
                ' The first column of the first selected row is written into the item that opened
                ' the list. Any error is shown in the status bar.
                Dim valorSelecionado1 As String = CStr(oDataTable.GetValue(0, 0))
                Dim oTextBox As SAPbouiCOM.EditText

                oTextBox = CType(SBOForm.Items.Item(oCFLEvento.ItemUID).Specific, SAPbouiCOM.EditText)
                oTextBox.Value = valorSelecionado1
            End If
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' The menu ID joins this form's UniqueID and the suffix: form "F_12" with "RcAddBalsa" gives
    ''' "F_12_RcAddBalsa", which is what CreateFrmBalsa compares against. Any error from adding or
    ''' removing the entry is discarded.
    ''' </summary>
    Private Sub AddRightClick(ByVal UniqueID As String, ByVal Descricao As String, ByVal UIDItemRef As String, ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)
        Try
            Dim MenuUID = String.Format("{0}_{1}", SBOForm.UniqueID, UniqueID)

            If eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction Then
                Dim PopMenu As SAPbouiCOM.Menus
                PopMenu = _Application.Menus.Item("1280").SubMenus   ' Deve ser "1280" que corresponde ao pai do menu, que no caso é o objeto Menu
                Dim oCreationPackage As SAPbouiCOM.MenuCreationParams
                oCreationPackage = _Application.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_MenuCreationParams)
                oCreationPackage.Type = SAPbouiCOM.BoMenuType.mt_STRING
                oCreationPackage.UniqueID = MenuUID
                oCreationPackage.String = Descricao
                oCreationPackage.Enabled = True
                PopMenu.AddEx(oCreationPackage)
            Else
                _Application.Menus.RemoveEx(MenuUID)
            End If
        Catch
            'Faz nada
        End Try
    End Sub

    ''' <summary>
    ''' The DataTable and grid item are created once per form and reused. The hidden Code column is
    ''' read back on double-click.
    ''' </summary>
    Private _DtBalsa As SAPbouiCOM.DataTable
    Private _ItemGridBalsa As SAPbouiCOM.Item
    Private _GridBalsa As SAPbouiCOM.Grid

    Public Sub LoadGridBalsa()
        SetDataSourceGridBalsa()
        CreateGridBalsa()
    End Sub

    ''' <summary>
    ''' The table is emptied on every load and filled only when an Ide record exists. The stored
    ''' query text is formatted with {0} as DocEntry and {1} as the object code.
    ''' </summary>
    Private Sub SetDataSourceGridBalsa()
        If _DtBalsa Is Nothing Then _DtBalsa = SBOForm.DataSources.DataTables.Add("_DtBalsa")

        _DtBalsa.Clear()

        If _DsIde.Size = 0 Then Exit Sub

        Dim strSql As String = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridBalsa.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)

        _DtBalsa.ExecuteQuery(strSql)
    End Sub

    ''' <summary>
    ''' The grid item is created once, placed 20 units below lblOAq, sharing its left, width and
    ''' panes, and 120 high. The caption, hidden Code, read-only cells and single selection are
    ''' reapplied on every load after the table is refilled. The query result must contain the
    ''' U_xBalsa and Code columns.
    ''' </summary>
    Private Sub CreateGridBalsa()
        Dim oItemRefe As SAPbouiCOM.Item
        If _ItemGridBalsa Is Nothing Then
            oItemRefe = lblOAq.SBOItem
            _ItemGridBalsa = SBOForm.Items.Add("_GridBalsa", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGridBalsa.Visible = True
            _ItemGridBalsa.Top = oItemRefe.Top + 20
            _ItemGridBalsa.Left = oItemRefe.Left
            _ItemGridBalsa.Height = 120
            _ItemGridBalsa.Width = oItemRefe.Width
            _ItemGridBalsa.FromPane = oItemRefe.FromPane
            _ItemGridBalsa.ToPane = oItemRefe.ToPane

            _GridBalsa = _ItemGridBalsa.Specific
            _GridBalsa.DataTable = _DtBalsa
        End If
        _GridBalsa.Columns.Item("U_xBalsa").TitleObject.Caption = "Identificador da Balsa"
        _GridBalsa.Columns.Item("Code").Visible = False

        For index As Integer = 0 To _GridBalsa.Columns.Count - 1
            _GridBalsa.Columns.Item(index).Editable = False
        Next

        _GridBalsa.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Single

        _GridBalsa.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' Opens the Balsa form for a new row, passing "-1" where a double-clicked row's Code otherwise
    ''' goes.
    ''' </summary>
    Private Sub CreateFrmBalsa(MenuUID As String)
        Try

            Dim SubMenu = String.Format("{0}_RcAddBalsa", SBOForm.UniqueID)
            If MenuUID = SubMenu Then
                Dim oform As New AGLCTeBal
                oform.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, "-1")
            End If
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' pVal.Row is used directly as the DataTable row index to read the clicked row's hidden Code.
    ''' Any failure is only shown in the status bar.
    ''' </summary>
    Private Sub LoadFrmBalsa(ByRef pVal As SAPbouiCOM.ItemEvent)
        If pVal.ItemUID = _ItemGridBalsa.UniqueID Then
            Try
                Dim ObjCode As String = _DtBalsa.GetValue("Code", pVal.Row).ToString.Trim

                Dim oform As New AGLCTeBal
                oform.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, ObjCode)

            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as the Balsa grid, applied to DetCont rows.
    ''' </summary>
    Private _DtDetCont As SAPbouiCOM.DataTable
    Private _ItemGridDetCont As SAPbouiCOM.Item
    Private _GridDetCont As SAPbouiCOM.Grid

    Public Sub LoadGridDetCont()
        SetDataSourceGridDetCont()
        CreateGridDetCont()
    End Sub

    ''' <summary>
    ''' Same load rule as the Balsa table: cleared each time, and queried only when Ide has a row.
    ''' </summary>
    Private Sub SetDataSourceGridDetCont()
        If _DtDetCont Is Nothing Then _DtDetCont = SBOForm.DataSources.DataTables.Add("_DtDetCont")

        _DtDetCont.Clear()

        If _DsIde.Size = 0 Then Exit Sub

        Dim strSql As String = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridDetCont.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)

        _DtDetCont.ExecuteQuery(strSql)
    End Sub

    ''' <summary>
    ''' Placed 20 units below lblDetCont and 60 high. The query result must contain the U_nCont and
    ''' Code columns.
    ''' </summary>
    Private Sub CreateGridDetCont()
        Dim oItemRefe As SAPbouiCOM.Item
        If _ItemGridDetCont Is Nothing Then
            oItemRefe = lblDetCont.SBOItem
            _ItemGridDetCont = SBOForm.Items.Add("_GridDeC", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGridDetCont.Visible = True
            _ItemGridDetCont.Top = oItemRefe.Top + 20
            _ItemGridDetCont.Left = oItemRefe.Left
            _ItemGridDetCont.Height = 60
            _ItemGridDetCont.Width = oItemRefe.Width
            _ItemGridDetCont.FromPane = oItemRefe.FromPane
            _ItemGridDetCont.ToPane = oItemRefe.ToPane

            _GridDetCont = _ItemGridDetCont.Specific
            _GridDetCont.DataTable = _DtDetCont
        End If
        _GridDetCont.Columns.Item("U_nCont").TitleObject.Caption = "Identificação do Contêiner"
        _GridDetCont.Columns.Item("Code").Visible = False

        For index As Integer = 0 To _GridDetCont.Columns.Count - 1
            _GridDetCont.Columns.Item(index).Editable = False
        Next

        _GridDetCont.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Single

        _GridDetCont.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' Matches the "RcAddDetCont" entry and opens AGLCTeDetCont with "-1" in place of a row Code.
    ''' </summary>
    Private Sub CreateFrmDetCont(MenuUID As String)
        Try

            Dim SubMenu = String.Format("{0}_RcAddDetCont", SBOForm.UniqueID)
            If MenuUID = SubMenu Then
                Dim oform As New AGLCTeDetCont
                oform.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, "-1")
            End If
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens AGLCTeDetCont for the double-clicked row's Code, only when the item is the DetCont
    ''' grid.
    ''' </summary>
    Private Sub LoadFrmDetCont(ByRef pVal As SAPbouiCOM.ItemEvent)
        If pVal.ItemUID = _ItemGridDetCont.UniqueID Then
            Try
                Dim ObjCode As String = _DtDetCont.GetValue("Code", pVal.Row).ToString.Trim

                Dim oform As New AGLCTeDetCont
                oform.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, ObjCode)

            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub

End Class
End Namespace
