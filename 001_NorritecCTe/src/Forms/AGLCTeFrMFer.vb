' Shows and edits the rail-transport data linked to one SAP Business One document, on a form built
' over the base form adapter. Show or Reload takes the document and loads the configuration for
' the document's branch. It then queries the IDE and rail user tables, both filtered by the
' document's entry and object code, binds the rail fields to edit boxes and fills a grid of
' involved railways. LoadDataSources must run before SetDataSources, and the IDE load must come
' before the rail load, because the rail load reuses the conditions object the IDE load builds.
' The update button saves the rail row after a status check and then reloads. A right-click menu
' or a double-click on the grid opens an AGLCTeFEnv form to add or edit railways for the same
' document.
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Entities
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.[Interface]
Imports Norritec.CTe.Models

Namespace Forms
    Partial Public Class AGLCTeFrMFer
        Inherits B1.Forms.Adapters.FormAdapter

        ''' <summary>
        ''' Loaded for the document's branch on every Show and Reload; its SemValidar flag decides
        ''' whether SaveFerrov validates before saving.
        ''' </summary>
        Private _Config As ConfigCTeModel
        Private _CTeVersion As enCTeVersion
        ''' <summary>
        ''' Its DocEntry and DocObjectCodeEx key every query, every seeded record and every child
        ''' form this form opens.
        ''' </summary>
        Private _Doc As SAPbobsCOM.Documents
        Private _DocFormType As Integer
        ''' <summary>
        ''' Built lazily by GetConditionsDoc and cached. Reload sets it to Nothing so the filter is
        ''' rebuilt for the new document.
        ''' </summary>
        Private _ConditionsDoc As SAPbouiCOM.Conditions
        ''' <summary>
        ''' Each is added to the form once and queried again on every load.
        ''' </summary>
        Private _DsIde, _DsFerrov As SAPbouiCOM.DBDataSource
        ''' <summary>
        ''' Declared WithEvents so the handlers below receive application-wide events. Each handler
        ''' filters by this form's UID, and DisposeFRM sets the field to Nothing.
        ''' </summary>
        Private WithEvents _Application As SAPbouiCOM.Application

        Public Sub New()
            MyBase.New()
            InitializeComponent()
        End Sub

        Public ReadOnly Property Config As ConfigCTeModel
            Get
                Return _Config
            End Get
        End Property

        Public ReadOnly Property DocPublic As SAPbobsCOM.Documents
            Get
                Return _Doc
            End Get
        End Property

        ''' <summary>
        ''' Calls MyBase.Show first so SBOForm exists before the form is frozen and filled. Any
        ''' exception goes to the status bar, and Finally always unfreezes the form.
        ''' </summary>
        Public Shadows Sub Show(ByRef Doc As SAPbobsCOM.Documents, DocFormType As Integer)
            Try
                MyBase.Show()
                SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
                SBOForm.Freeze(True)

                _Doc = Doc
                _DocFormType = DocFormType
                _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

                ' Assigning the WithEvents field is what starts item, right-click and menu event
                ' delivery to this instance.
                Me._Application = Me.SBOApplication

                Me.LoadDataSources()
                Me.SetDataSources()
                Me.AddValidValuesCombos(False)

                Me.LoadGrids()

                SBOApplication.StatusBar.SetText(String.Empty, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_None)
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            Finally
                SBOForm.Freeze(False)
            End Try
        End Sub

        ''' <summary>
        ''' Repoints the already open form at another document. Combo valid values are not added
        ''' again, so each combo keeps the single set of values that Show added.
        ''' </summary>
        Public Shadows Sub Reload(ByRef Doc As SAPbobsCOM.Documents, DocFormType As Integer)
            Try
                SBOForm.Freeze(True)

                _ConditionsDoc = Nothing
                _Doc = Doc
                _DocFormType = DocFormType
                _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

                Me.LoadDataSources()
                Me.SetDataSources()
                Me.AddValidValuesCombos(True)

                Me.LoadGrids()
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            Finally
                SBOForm.Freeze(False)
            End Try
        End Sub

#Region "Métodos"

        Private Sub LoadDataSources()
            Me.LoadDataSourceIde()
            Me.LoadDataSourceFerrov()
        End Sub

        Private Sub SetDataSources()
            Me.SetDataSourceIde()
            Me.SetDataSourceFerrov()
        End Sub

        ''' <summary>
        ''' Reload is True only when called from Reload, which skips adding the combo values.
        ''' </summary>
        Private Sub AddValidValuesCombos(Reload As Boolean)
            If Not Reload Then
                Me.AddValidValuesTpTraf()
                Me.AddValidValuesRespFat()
                Me.AddValidValuesFerrEmi()
            End If
        End Sub

        Private Sub LoadGrids()
            Me.LoadGridFerroEnv()
        End Sub

        ''' <summary>
        ''' Builds two conditions joined by AND: U_DocEntry equals the document entry, and U_ObjType
        ''' equals its object code. For example, entry 15 with object code "13" matches only rows
        ''' where U_DocEntry is 15 and U_ObjType is "13".
        ''' </summary>
        Private Function GetConditionsDoc() As SAPbouiCOM.Conditions
            If (Me._ConditionsDoc Is Nothing) Then
                Me._ConditionsDoc = New SAPbouiCOM.Conditions

                Dim cond As SAPbouiCOM.Condition = Me._ConditionsDoc.Add()
                cond.Alias = "U_DocEntry"
                cond.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
                cond.CondVal = Me._Doc.DocEntry
                ' The relationship set on the first condition is what links it to the next one.
                cond.Relationship = SAPbouiCOM.BoConditionRelationship.cr_AND

                cond = Me._ConditionsDoc.Add()
                cond.Alias = "U_ObjType"
                cond.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
                cond.CondVal = Me._Doc.DocObjectCodeEx
            End If

            Return Me._ConditionsDoc
        End Function

        Private Sub LoadDataSourceIde()
            If (_DsIde Is Nothing) Then
                ' Added only on the first load; later loads reuse the same data source and just
                ' query it again.
                Me._DsIde = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_IDE")
            End If
            Me._DsIde.Query(Me.GetConditionsDoc)
        End Sub

        Private Sub SetDataSourceIde()
            ' Looked up again from the document keys on every load.
            Me._CTeVersion = CTeVersionController.GetCTeVersion(Me._Doc.DocEntry, Me._Doc.DocObjectCodeEx)
        End Sub

        Private Sub LoadDataSourceFerrov()
            If (_DsFerrov Is Nothing) Then
                Me._DsFerrov = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_FERROV")
            End If

            ' With no IDE row for the document, the rail table is emptied and neither queried nor seeded.
            If (Me._DsIde.Size = 0) Then
                Me._DsFerrov.Clear()
                Return
            End If

            ' Reads the field directly rather than calling GetConditionsDoc. It relies on
            ' LoadDataSourceIde having built the conditions earlier in the same LoadDataSources
            ' call.
            Me._DsFerrov.Query(Me._ConditionsDoc)

            ' When the document has no rail row yet, a blank record is inserted at position 0 and
            ' stamped with the document keys. The bound fields then have a row to edit, and the
            ' save has its keys.
            If (Me._DsFerrov.Size = 0) Then
                Me._DsFerrov.InsertRecord(0)
                Me._DsFerrov.SetValue("U_DocEntry", 0, Me._Doc.DocEntry)
                Me._DsFerrov.SetValue("U_ObjType", 0, Me._Doc.DocObjectCodeEx)
            End If
        End Sub

        Private Sub SetDataSourceFerrov()
            ' The bindings use _DsFerrov.TableName, so the data source must already exist. Because
            ' the binding is to the DBDataSource, edits land directly in the row that SaveFerrov
            ' saves.
            Me.txt550.DataBind.SetBound(True, Me._DsFerrov.TableName, "U_tpTraf")
            Me.txt551.DataBind.SetBound(True, Me._DsFerrov.TableName, "U_fluxo")
            Me.txt553.DataBind.SetBound(True, Me._DsFerrov.TableName, "U_vFrete")
            Me.txt554.DataBind.SetBound(True, Me._DsFerrov.TableName, "U_respFat")
            Me.txt555.DataBind.SetBound(True, Me._DsFerrov.TableName, "U_ferrEmi")
        End Sub

        ''' <summary>
        ''' Field map handed to CrudFerrov: column name, .NET type and a flag. The flag is True only
        ''' for U_DocEntry and U_ObjType, the two keys written when the row is seeded. U_idTrem is
        ''' mapped here although no edit box is bound to it.
        ''' </summary>
        Private Function GetFieldsMapFerrov() As List(Of CrudUserTable.FieldType)
            Dim lstFerroy As New List(Of CrudUserTable.FieldType)

            lstFerroy.Add(New CrudUserTable.FieldType("U_tpTraf", GetType(String), False))
            lstFerroy.Add(New CrudUserTable.FieldType("U_fluxo", GetType(String), False))
            lstFerroy.Add(New CrudUserTable.FieldType("U_idTrem", GetType(String), False))
            lstFerroy.Add(New CrudUserTable.FieldType("U_vFrete", GetType(Double), False))
            lstFerroy.Add(New CrudUserTable.FieldType("U_respFat", GetType(String), False))
            lstFerroy.Add(New CrudUserTable.FieldType("U_ferrEmi", GetType(String), False))
            lstFerroy.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
            lstFerroy.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

            Return lstFerroy
        End Function

        ''' <summary>
        ''' The first argument is the stored key (0 to 3) and the second is the text shown. Both
        ''' later combos offer the same two keys, 1 and 2.
        ''' </summary>
        Private Sub AddValidValuesTpTraf()
            Me.txt550.SBOComboBox.ValidValues.Add("0", "Próprio")
            Me.txt550.SBOComboBox.ValidValues.Add("1", "Mútuo")
            Me.txt550.SBOComboBox.ValidValues.Add("2", "Rodoferroviário")
            Me.txt550.SBOComboBox.ValidValues.Add("3", "Rodoviário")
        End Sub

        Private Sub AddValidValuesRespFat()
            Me.txt554.SBOComboBox.ValidValues.Add("1", "Ferrovia de origem")
            Me.txt554.SBOComboBox.ValidValues.Add("2", "Ferrovia de destino")
        End Sub

        Private Sub AddValidValuesFerrEmi()
            Me.txt555.SBOComboBox.ValidValues.Add("1", "Ferrovia de origem")
            Me.txt555.SBOComboBox.ValidValues.Add("2", "Ferrovia de destino")
        End Sub

#End Region

#Region "Aplicação"

        ''' <summary>
        ''' Item events from every open form arrive here, so the UID check keeps only this form's
        ''' events. Before the action, any key press except Tab, or a combo choice, sets the button
        ''' caption to "Atualizar", which tells btnUP to save instead of close. A double-click opens
        ''' the railway editor, and unloading releases references. After the action, a
        ''' choose-from-list selection is written into its field.
        ''' </summary>
        Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
            If FormUID = Me.SBOForm.UniqueID Then
                If pVal.BeforeAction Then
                    If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                        If pVal.CharPressed <> vbKeyTab Then
                            Me.btnUP.SBOButton.Caption = "Atualizar"
                        End If
                    ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_DOUBLE_CLICK Then
                        LoadFrmFerroEnv(pVal)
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
        ''' Offers the "Adicionar linha" entry only for right-clicks on the involved-railways grid;
        ''' AddRightClick decides whether to add or remove it.
        ''' </summary>
        Private Sub _Application_RightClickEvent(ByRef eventInfo As SAPbouiCOM.ContextMenuInfo, ByRef BubbleEvent As Boolean) Handles _Application.RightClickEvent
            If eventInfo.FormUID = Me.SBOForm.UniqueID Then
                AddRightClick("RcAddFerroEnv", "Adicionar linha", Me._ItemGridFerroEnv.UniqueID, eventInfo)
            End If
        End Sub

        ''' <summary>
        ''' Menu events are not filtered by form here; CreateFrmFerroEnv compares the menu UID with
        ''' this form's own prefixed UID.
        ''' </summary>
        Private Sub SBO_Application_MenuEvent(ByRef pVal As SAPbouiCOM.MenuEvent, ByRef BubbleEvent As Boolean) Handles _Application.MenuEvent
            If Not pVal.BeforeAction Then
                CreateFrmFerroEnv(pVal.MenuUID)
            End If
        End Sub

#End Region

#Region "Eventos dos Itens"

        ''' <summary>
        ''' Drops the references held by this instance. It clears SubMain.CurrentFrmCTe only when
        ''' that points to this form, so another form's registration is left alone.
        ''' </summary>
        Private Sub DisposeFRM()
            _Doc = Nothing
            _DsIde = Nothing
            _ConditionsDoc = Nothing
            _DsFerrov = Nothing
            _DtFerroEnv = Nothing
            _Application = Nothing

            If SubMain.CurrentFrmCTe IsNot Nothing Then
                If SubMain.CurrentFrmCTe.UniqueID = Me.SBOForm.UniqueID Then
                    SubMain.CurrentFrmCTe = Nothing
                End If
            End If
        End Sub

        ''' <summary>
        ''' Closes only after the click has completed successfully.
        ''' </summary>
        Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
            If pVal.ActionSuccess Then
                Me.SBOForm.Close()
            End If
        End Sub

        ''' <summary>
        ''' A caption of "OK" means there is nothing to save, so the click closes the form.
        ''' Otherwise the last recorded status for the document and CT-e version is fetched, and any
        ''' of the six listed codes blocks the update with an exception. That exception is shown in
        ''' a message box and on the status bar.
        ''' </summary>
        Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
            Try
                If pVal.Action_Success Then
                    If btnUP.SBOButton.Caption = "OK" Then
                        btnUP.SBOForm.Close()
                    Else
                        ' An empty U_verCte in the IDE row is treated as version "1"; any other
                        ' value is trimmed before use.
                        Dim VersaoCTE As String = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim())
                        Dim LastStatus As Integer = Controllers.LastStatusController.GetLastStatus(_Doc.DocEntry, _Doc.DocObjectCodeEx, MyBase.SBOCompany, VersaoCTE)
                        If LastStatus = 100 Or LastStatus = 101 Or LastStatus = 102 Or LastStatus = 134 Or LastStatus = 135 Or LastStatus = 136 Then
                            Throw New Exception("Status não permite atualização do CT-e.")
                        End If

                        ' Once saved, the data sources are queried again inside a freeze, so the
                        ' form shows what was stored, including a newly seeded row.
                        Me.SaveFerrov()

                        MyBase.SBOForm.Freeze(True)
                        Me.LoadDataSources()
                        Me.SetDataSources()
                        MyBase.SBOForm.Freeze(False)
                        ' Setting the caption back to "OK" makes the next click close the form
                        ' until another edit sets it to "Atualizar" again.
                        btnUP.SBOButton.Caption = "OK"
                        SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    End If
                End If
            Catch ex As Exception
                SBOApplication.MessageBox(ex.Message, 1, "Ok", "", "")
                SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, True)
            End Try
        End Sub

#End Region

#Region "Salvar dados Ferroviária"

        ''' <summary>
        ''' Saves only when the IDE row's U_modal is "04". For any other modal nothing is written,
        ''' and the caller still reports success.
        ''' </summary>
        Private Sub SaveFerrov()
            Dim Modal As String = _DsIde.GetValue("U_modal", 0).Trim()
            If (Modal = "04") Then
                Dim ferro As New CrudFerrov(Me._DsFerrov, GetFieldsMapFerrov(), MyBase.SBOCompany)
                If Not _Config.SemValidar Then
                    ' Validation runs before Save unless the branch configuration sets SemValidar;
                    ' an exception from either call reaches btnUP's handler.
                    ferro.Validate()
                End If
                ferro.Save()
            End If
        End Sub

#End Region

#Region "Eventos de Formulário"

        ''' <summary>
        ''' Takes the first column of the first selected row and writes it into the EditText that
        ''' raised the event. When nothing was selected the field is left as it is, and any error is
        ''' ignored.
        ''' </summary>
        Private Sub ChooseFromList(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)
            Try
                Dim oCFLEvento As SAPbouiCOM.IChooseFromListEvent = pVal
                Dim oCFL As SAPbouiCOM.ChooseFromList
                Dim oDataTable As SAPbouiCOM.DataTable

                oCFL = SBOForm.ChooseFromLists.Item(oCFLEvento.ChooseFromListUID)

                If Not oCFLEvento.SelectedObjects Is Nothing Then
                    oDataTable = oCFLEvento.SelectedObjects
                    Dim Id As String = oDataTable.GetValue(0, 0)

                    Dim texto As SAPbouiCOM.EditText
                    texto = SBOForm.Items.Item(oCFLEvento.ItemUID).Specific
                    texto.Value = Id
                End If
            Catch
            End Try
        End Sub

        ''' <summary>
        ''' The menu UID is the form UID joined to the given ID, for example form "F_5" gives
        ''' "F_5_RcAddFerroEnv". This is the UID CreateFrmFerroEnv checks for. The entry is added
        ''' under menu "1280" only before the action on the given item. Every other right-click
        ''' event removes it, with errors ignored, including when it does not exist.
        ''' </summary>
        Private Sub AddRightClick(UniqueID As String, Descricao As String, UIDItemRef As String, ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)
            Try
                Dim menuItemCreationParam As SAPbouiCOM.MenuCreationParams
                Dim UID As String = String.Format("{0}_{1}", Me.SBOForm.UniqueID, UniqueID)
                If eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction Then
                    Dim subMenus As SAPbouiCOM.Menus = _Application.Menus.Item("1280").SubMenus

                    menuItemCreationParam = CType(_Application.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_MenuCreationParams), SAPbouiCOM.MenuCreationParams)
                    menuItemCreationParam.Type = SAPbouiCOM.BoMenuType.mt_STRING
                    menuItemCreationParam.UniqueID = UID
                    menuItemCreationParam.String = Descricao
                    menuItemCreationParam.Enabled = True

                    subMenus.AddEx(menuItemCreationParam)
                Else
                    _Application.Menus.RemoveEx(UID)
                End If
            Catch
            End Try
        End Sub

#Region "Grid Ferrovias Envolvidas"

        ''' <summary>
        ''' Created once per form and kept across Reload; DisposeFRM clears only the DataTable
        ''' reference.
        ''' </summary>
        Private _DtFerroEnv As SAPbouiCOM.DataTable
        Private _ItemGridFerroEnv As SAPbouiCOM.Item
        Private _GridFerroEnv As SAPbouiCOM.Grid

        Public Sub LoadGridFerroEnv()
            Me.SetDataSourceGridFerroEnv()
            Me.CreateGridFerroEnv()
        End Sub

        ''' <summary>
        ''' Each call clears the table and queries it again only when an IDE row exists. The stored
        ''' query text is formatted with {0} as the document entry and {1} as its object code.
        ''' </summary>
        Private Sub SetDataSourceGridFerroEnv()
            If (Me._DtFerroEnv Is Nothing) Then Me._DtFerroEnv = SBOForm.DataSources.DataTables.Add("_DtFEnv")
            Me._DtFerroEnv.Clear()
            If (Me._DsIde.Size = 0) Then Return

            Dim sQueryFerroEnv As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridFerroEnv.R"), Me._Doc.DocEntry, Me._Doc.DocObjectCodeEx)
            Me._DtFerroEnv.ExecuteQuery(sQueryFerroEnv)
        End Sub

        ''' <summary>
        ''' The grid item is created once and placed 20 units below label lblOFE, with the label's
        ''' left edge, width and panes and a height of 120.
        ''' </summary>
        Private Sub CreateGridFerroEnv()
            Dim bound As SAPbouiCOM.Item
            If (Me._ItemGridFerroEnv Is Nothing) Then
                bound = lblOFE.SBOItem
                Me._ItemGridFerroEnv = SBOForm.Items.Add("_GridFEnv", SAPbouiCOM.BoFormItemTypes.it_GRID)
                Me._ItemGridFerroEnv.Visible = True
                Me._ItemGridFerroEnv.Top = bound.Top + 20
                Me._ItemGridFerroEnv.Left = bound.Left
                Me._ItemGridFerroEnv.Height = 120
                Me._ItemGridFerroEnv.Width = bound.Width
                Me._ItemGridFerroEnv.FromPane = bound.FromPane
                Me._ItemGridFerroEnv.ToPane = bound.ToPane

                Me._GridFerroEnv = Me._ItemGridFerroEnv.Specific
                Me._GridFerroEnv.DataTable = Me._DtFerroEnv
            End If

            ' With no IDE row the cleared DataTable has no columns, so the grid stays empty.
            If (Me._DsIde.Size = 0) Then Return

            'Header
            Me._GridFerroEnv.Columns.Item("U_CNPJ").TitleObject.Caption = "Número do CNPJ"
            ' These column names, and the Code column, must come back from the stored query, or
            ' the lookups here fail.
            Me._GridFerroEnv.Columns.Item("U_cInt").TitleObject.Caption = "Parceiro de negócio"
            Me._GridFerroEnv.Columns.Item("U_xNome").TitleObject.Caption = "Razão Social ou Nome"
            ' Code stays in the DataTable although hidden; LoadFrmFerroEnv reads it to choose the
            ' row to edit.
            Me._GridFerroEnv.Columns.Item("Code").Visible = False

            ' Every column is read-only. Rows are added or changed only through the AGLCTeFEnv
            ' form.
            For i As Integer = 0 To Me._GridFerroEnv.Columns.Count - 1
                Me._GridFerroEnv.Columns.Item(i).Editable = False
            Next

            Me._GridFerroEnv.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto

            Me._GridFerroEnv.AutoResizeColumns()
        End Sub

        ''' <summary>
        ''' Opens the railway form in add mode by passing "-1" as the row code, where
        ''' LoadFrmFerroEnv passes an existing row's Code.
        ''' </summary>
        Private Sub CreateFrmFerroEnv(MenuUID As String)
            Try
                Dim rClickUID As String = String.Format("{0}_RcAddFerroEnv", Me.SBOForm.UniqueID)

                If MenuUID = rClickUID Then
                    Dim frmFEnv As New AGLCTeFEnv
                    frmFEnv.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, "-1")
                End If
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End Sub
        ''' <summary>
        ''' Handles double-clicks only on the grid and reads Code from the DataTable row under the
        ''' click. Any failure, such as a row outside the table, goes to the status bar.
        ''' </summary>
        Private Sub LoadFrmFerroEnv(ByRef pVal As SAPbouiCOM.ItemEvent)
            If pVal.ItemUID = _ItemGridFerroEnv.UniqueID Then
                Try
                    Dim rowCode As String = _DtFerroEnv.GetValue("Code", pVal.Row).ToString.Trim

                    Dim frmFEnv As New AGLCTeFEnv
                    frmFEnv.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, rowCode)
                Catch ex As Exception
                    SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
                End Try
            End If
        End Sub

#End Region

#End Region

    End Class
End Namespace
