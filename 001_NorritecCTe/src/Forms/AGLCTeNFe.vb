' Edits one row of the @LORLEZA_CTE_INFNFE user table, keyed by Code, inside a SAP Business One
' form, plus two read-only grids of related transport and cargo units. Show loads or creates the
' row in a DBDataSource, binds the edit fields to it, builds both grids and picks which one to
' display. Button handlers then save, delete or import XML into that same data source. Right-click
' menus and double-clicks on the grids open child forms for the unit rows. After each save or
' delete, the parent AGLCTeFrFinEmi form's list is refreshed. The UI events are only received
' after Show has assigned _Application.
Imports SAPbouiCOM
Imports System.Windows.Forms
Imports B1.Forms
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Entities.Crud.[Interface].CrudUserTable
Imports Norritec.CTe.Helpers
Imports System.Data

Namespace Forms
Public Class AGLCTeNFe
    Inherits B1.Forms.Adapters.FormAdapter
    ''' <summary>
    ''' Parent form; its LoadGridInfNFe is called after each successful save or delete so its list
    ''' matches this table.
    ''' </summary>
    Private _FrmCte As Forms.AGLCTeFrFinEmi
    Private _DocEntry As Integer
    Private _ObjType As String
    ''' <summary>
    ''' Code of the row being edited. The default "-1" is expected to match no row, so a new row is
    ''' prepared.
    ''' </summary>
    Private _Code As String
    ''' <summary>
    ''' Single-row data source shared by the bound fields, the save and delete handlers, the XML
    ''' buttons and the grid queries, which read its Code.
    ''' </summary>
    Private _DsInfNFe As DBDataSource

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
    End Sub

    ''' <summary>
    ''' The steps run in order under a frozen form. The data source must exist before it is bound
    ''' and before the grids read its Code, and both grids must exist before ValidateUTC moves and
    ''' hides them. Any failure is shown in the status bar, and the Finally block always unfreezes
    ''' the form.
    ''' </summary>
    Public Overloads Sub Show(ByRef FrmCte As AGLCTeFrFinEmi, ByVal DocEntry As Integer, ByVal ObjType As Integer, Optional ByVal Code As String = "-1")
        Try
            MyBase.Show()
            MyBase.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            MyBase.SBOForm.Freeze(True)
            _FrmCte = FrmCte
            _DocEntry = DocEntry
            _ObjType = ObjType
            _Code = Code
            ' Assigning the WithEvents field is what hooks up the ItemEvent, RightClickEvent and
            ' MenuEvent handlers below.
            _Application = MyBase.SBOApplication
            Me.LoadDataSourceInfNFe()
            Me.SetDataSourceInfNFe()
            Me.AddValidValuesTiposUT()
            Me.LoadGridInfUnidTransp()
            Me.LoadGridInfUnidCarga()
            Me.ValidateUTC()
            MyBase.SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            MyBase.SBOForm.Freeze(False)
        End Try
    End Sub

#Region "Validações"
    ''' <summary>
    ''' Codes stored in U_tpUT. ValidateUTC maps "T" to the transport grid, "C" to the cargo grid,
    ''' and any other value, "N" included, to neither.
    ''' </summary>
    Private Sub AddValidValuesTiposUT()
        txtTUNT.SBOComboBox.ValidValues.Add("N", "Não informar")
        txtTUNT.SBOComboBox.ValidValues.Add("T", "Unidades de transporte")
        txtTUNT.SBOComboBox.ValidValues.Add("C", "Unidades de carga")
    End Sub

#End Region

#Region "InfNFe"
    ''' <summary>
    ''' Builds a single Code = _Code equality filter, so the query returns at most the row with that
    ''' key.
    ''' </summary>
    Private Function GetConditionsInfNFe() As Conditions
        GetConditionsInfNFe = New Conditions
        Dim oCond As Condition
        oCond = GetConditionsInfNFe.Add
        oCond.Alias = "Code"
        oCond.Operation = BoConditionOperation.co_EQUAL
        oCond.CondVal = _Code
    End Function

    ''' <summary>
    ''' The data source is added to the form only on the first call. When no row is found, a new row
    ''' is inserted and seeded with the owning document's DocEntry, ObjType and tpUT "N". In that
    ''' case the key field stays editable and delete is hidden. For an existing row the key is
    ''' locked and delete is offered.
    ''' </summary>
    Private Sub LoadDataSourceInfNFe()
        If _DsInfNFe Is Nothing Then
            _DsInfNFe = MyBase.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_INFNFE")
        End If
        _DsInfNFe.Query(Me.GetConditionsInfNFe)
        If _DsInfNFe.Size = 0 Then
            _DsInfNFe.InsertRecord(0)
            _DsInfNFe.SetValue("U_DocEntry", 0, _DocEntry)
            _DsInfNFe.SetValue("U_ObjType", 0, _ObjType)
            _DsInfNFe.SetValue("U_tpUT", 0, "N")
            txt300.String = txt300.String
            txt300.Enabled = True
            btnDel.Visible = False
        Else
            txt301.String = txt301.String
            txt300.Enabled = False
            btnDel.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Binding the fields makes them read and write column values of row 0 of _DsInfNFe, so
    ''' handlers that call SetValue on that row also change what is displayed.
    ''' </summary>
    Private Sub SetDataSourceInfNFe()
        txt300.DataBind.SetBound(True, _DsInfNFe.TableName, "U_chave")
        txt301.DataBind.SetBound(True, _DsInfNFe.TableName, "U_PIN")
        txt302.DataBind.SetBound(True, _DsInfNFe.TableName, "U_dPrev")
        txtXml.DataBind.SetBound(True, _DsInfNFe.TableName, "U_XML")
        txtTUNT.DataBind.SetBound(True, _DsInfNFe.TableName, "U_tpUT")
    End Sub

    ''' <summary>
    ''' Column map handed to both CrudInfNFe and CrudComp, so saving and deleting work from the same
    ''' list of columns and types. Any new bound column must be added here as well.
    ''' </summary>
    Private Function GetFieldsMapInfNFe() As List(Of FieldType)
        GetFieldsMapInfNFe = New List(Of FieldType)
        GetFieldsMapInfNFe.Add(New FieldType("U_chave", GetType(String), True))
        GetFieldsMapInfNFe.Add(New FieldType("U_PIN", GetType(String), False))
        GetFieldsMapInfNFe.Add(New FieldType("U_dPrev", GetType(DateTime), False))
        GetFieldsMapInfNFe.Add(New FieldType("U_DocEntry", GetType(Integer), True))
        GetFieldsMapInfNFe.Add(New FieldType("U_ObjType", GetType(String), True))
        GetFieldsMapInfNFe.Add(New FieldType("U_XML", GetType(String), False))
        GetFieldsMapInfNFe.Add(New FieldType("U_tpUT", GetType(String), False))
    End Function

#End Region

#Region "Eventos"

    Private WithEvents _Application As SAPbouiCOM.Application

    ''' <summary>
    ''' Only before-action events of this form are handled. Any key except Tab, or any combo
    ''' selection, switches the update button back to "Atualizar", which marks the form as having
    ''' unsaved changes. A double-click is offered to both grid loaders, and each one checks whether
    ''' the click was on its own grid.
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = MyBase.SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                If pVal.EventType = BoEventTypes.et_KEY_DOWN Or pVal.EventType = BoEventTypes.et_COMBO_SELECT Then
                    If pVal.CharPressed <> vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                ElseIf pVal.EventType = BoEventTypes.et_DOUBLE_CLICK Then
                    Me.LoadFrmInfUnidTransp(pVal)
                    Me.LoadFrmInfUnidCarga(pVal)
                ElseIf pVal.EventType = BoEventTypes.et_FORM_UNLOAD Then
                    ' Releasing _Application detaches every WithEvents handler, so a closed form
                    ' stops reacting to application-wide events.
                    DisposeFRM()
                End If
            End If
        End If
    End Sub

    Private Sub _Application_RightClickEvent(ByRef eventInfo As SAPbouiCOM.ContextMenuInfo, ByRef BubbleEvent As Boolean) Handles _Application.RightClickEvent
        If eventInfo.FormUID = MyBase.SBOForm.UniqueID Then
            ' Both calls run on every right-click on this form, so each menu entry is added or
            ' removed depending on which item was clicked.
            AddRightClick("RcAddInfUnidTransp", "Adicionar linha", _ItemGridInfUnidTransp.UniqueID, eventInfo)
            AddRightClick("RcAddInfUnidCarga", "Adicionar linha", _ItemGridInfUnidCarga.UniqueID, eventInfo)
        End If
    End Sub

    ''' <summary>
    ''' The menu UID is the form UID plus the given suffix, for example "F_1_RcAddInfUnidTransp",
    ''' and MenuEvent rebuilds the same string to recognise the click. The entry is added under menu
    ''' "1280" only before the action and only on the referenced item. Every other call removes it.
    ''' Any exception is swallowed.
    ''' </summary>
    Private Sub AddRightClick(ByVal UniqueID As String, ByVal Descricao As String, ByVal UIDItemRef As String, ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)
        Try
            Dim RequestForPaymentUID = String.Format("{0}_{1}", MyBase.SBOForm.UniqueID, UniqueID)
            If eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction = True Then
                Dim menus = _Application.Menus.Item("1280").SubMenus
                Dim oCreationParams As MenuCreationParams = _Application.CreateObject(BoCreatableObjectType.cot_MenuCreationParams)
                oCreationParams.Type = BoMenuType.mt_STRING
                oCreationParams.UniqueID = RequestForPaymentUID
                oCreationParams.String = Descricao
                oCreationParams.Enabled = True
                menus.AddEx(oCreationParams)
            Else
                _Application.Menus.RemoveEx(RequestForPaymentUID)
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Both creators receive every menu click after the action, and each one ignores any UID that
    ''' is not its own.
    ''' </summary>
    Private Sub SBO_Application_MenuEvent(ByRef pVal As SAPbouiCOM.MenuEvent, ByRef BubbleEvent As Boolean) Handles _Application.MenuEvent
        If pVal.BeforeAction = False Then
            CreateFrmInfUnidTransp(pVal.MenuUID)
            CreateFrmInfUnidCarga(pVal.MenuUID)
        End If
    End Sub

    Private Sub DisposeFRM()
        _DsInfNFe = Nothing
        _Application = Nothing
        _DtInfUnidTransp = Nothing
        _DtInfUnidCarga = Nothing
    End Sub

    ''' <summary>
    ''' The caption works as a state flag. "OK" means nothing has changed since the last save, so
    ''' clicking closes the form. Anything else triggers a save. If Validate or Save throws, the
    ''' caption stays "Atualizar" and the error goes to the status bar.
    ''' </summary>
    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.ActionSuccess Then
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    Me.SaveInfNFe()
                    txt302.String = txt302.String
                    ' Once saved, the key can no longer be edited and the row can now be deleted.
                    txt300.Enabled = False
                    btnDel.Visible = True
                    _FrmCte.LoadGridInfNFe()
                    btnUP.SBOButton.Caption = "OK"
                    MyBase.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch ex As Exception
            MyBase.SBOApplication.SetStatusBarMessage(ex.Message)
        End Try
    End Sub

    Private Sub SaveInfNFe()
        ' Validate runs before Save, so an exception from Validate prevents the write.
        Dim crud = New CrudInfNFe(_DsInfNFe, Me.GetFieldsMapInfNFe, MyBase.SBOCompany)
        crud.Validate()
        crud.Save()
    End Sub

    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' MessageBox returns 1 for the first button, "Sim". Any other answer leaves
                ' everything untouched.
                If MyBase.SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then
                    ' The unit data tables are registered as relationships before Remove, so the
                    ' delete considers the related transport and cargo rows.
                    Dim crud As New CrudComp(_DsInfNFe, Me.GetFieldsMapInfNFe, MyBase.SBOCompany)
                    crud.AddRelationship(_DtInfUnidTransp, "Unidades de Transporte")
                    crud.AddRelationship(_DtInfUnidCarga, "Unidades de Carga")
                    crud.Remove()
                    MyBase.SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    _FrmCte.LoadGridInfNFe()
                    MyBase.SBOForm.Close()
                End If
            End If
        Catch ex As Exception
            MyBase.SBOApplication.SetStatusBarMessage(ex.Message)
        End Try
    End Sub

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            MyBase.SBOForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' Imports an NF-e XML into the data source only, and the user must click update to save it.
    ''' The file is read as UTF-8 and copied to a temp file named after the user name (special
    ''' characters stripped) and a timestamp such as yyyy-MM-ddTHHmmss. That copy is loaded into a
    ''' DataSet and then deleted.
    ''' </summary>
    Private Sub btnXml_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnXml.et_CLICK
        If pVal.ActionSuccess Then
            Try
                Dim Dialog As New SBOOpenFileDialogHelper
                If Dialog.ShowDialog() = DialogResult.OK Then
                    Try
                        Dim Xml As String = My.Computer.FileSystem.ReadAllText(Dialog.SelectedFile, System.Text.Encoding.UTF8)
                        Dim FileXml As String = $"{My.Computer.FileSystem.SpecialDirectories.Temp}\{StringHelper.RemoveSpecialChars(MyBase.SBOCompany.UserName, Nothing)}-{Now.ToString("yyyy-MM-ddTHHmmss")}-nfe.xml"
                        My.Computer.FileSystem.WriteAllText(FileXml, Xml, False)
                        Dim ds = New DataSet
                        ds.ReadXml(FileXml)
                        My.Computer.FileSystem.DeleteFile(FileXml)
                        ' Takes 44 characters starting at position 4 of the Id attribute of the
                        ' first infNFe row. A 47-character Id yields everything after its first
                        ' three characters.
                        Dim Chave As String = Mid(ds.Tables("infNFe").Rows(0)("Id"), 4, 44)
                        ' When a key has already been entered, the XML must carry the same key.
                        ' When the field is empty, the key is taken from the XML.
                        If Not String.IsNullOrEmpty(txt300.Value) Then
                            If Chave <> txt300.Value Then Throw New Exception("Chave de acesso do XML diferente do informado.")
                        End If
                        _DsInfNFe.SetValue("U_chave", 0, Chave)
                        _DsInfNFe.SetValue("U_XML", 0, Xml)
                        MyBase.SBOApplication.SetStatusBarMessage("XML importado com sucesso. Atualize para salvar.", SAPbouiCOM.BoMessageTime.bmt_Short, False)
                        btnUP.SBOButton.Caption = "Atualizar"

                    Catch ex As Exception
                        ' Any failure in reading, parsing or checking the key is rewrapped with an
                        ' "XML inválido." prefix and shown by the outer Catch.
                        Throw New Exception($"XML inválido. {ex.Message}")
                    End Try

                Else
                    MyBase.SBOApplication.SetStatusBarMessage("XML não importado.", SAPbouiCOM.BoMessageTime.bmt_Short)
                End If
            Catch ex As Exception
                MyBase.SBOApplication.SetStatusBarMessage(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes the stored XML to a temp file named after the current key, overwriting any earlier
    ''' copy, then passes the path to UIController.OpenFile.
    ''' </summary>
    Private Sub btnVXml_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnVXml.et_CLICK
        If pVal.ActionSuccess Then
            Try
                If String.IsNullOrEmpty(txtXml.Value) Then Throw New Exception("XML não importado.")

                Dim FileXml As String = $"{My.Computer.FileSystem.SpecialDirectories.Temp}\{txt300.Value}-nfe.xml"
                My.Computer.FileSystem.WriteAllText(FileXml, txtXml.Value, False)
                UIController.OpenFile(FileXml)
            Catch ex As Exception
                MyBase.SBOApplication.SetStatusBarMessage(ex.Message)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Clears U_XML only in the data source. The button caption is reset so that the removal is
    ''' saved on the next update.
    ''' </summary>
    Private Sub btnRXML_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnRXML.et_CLICK
        If pVal.ActionSuccess Then
            Try
                If String.IsNullOrEmpty(txtXml.Value) Then Throw New Exception("XML não importado.")

                If MyBase.SBOApplication.MessageBox("Confirma exclusão do XML?", 2, "Sim", "Não") = 1 Then
                    _DsInfNFe.SetValue("U_XML", 0, String.Empty)
                    btnUP.SBOButton.Caption = "Atualizar"
                End If
            Catch ex As Exception
                MyBase.SBOApplication.SetStatusBarMessage(ex.Message)
            End Try
        End If
    End Sub

#End Region

#Region "InfUnidTransp"
    ''' <summary>
    ''' The transport grid's data table and its item and grid objects are created once and reused,
    ''' and DisposeFRM releases the data table.
    ''' </summary>
    Private _DtInfUnidTransp As SAPbouiCOM.DataTable
    Private _ItemGridInfUnidTransp As Item
    Private _GridInfUnidTransp As Grid

    ''' <summary>
    ''' Safe to call again: the query reruns into the existing data table, and the grid item is only
    ''' created the first time.
    ''' </summary>
    Public Sub LoadGridInfUnidTransp()
        Me.SetDataSourceGridInfUnidTransp()
        Me.CreateGridInfUnidTransp()
    End Sub

    ''' <summary>
    ''' The query text comes from QueryController. Placeholder {0} receives the saved Code with
    ''' single quotes doubled, so O'B becomes O''B, and {1} receives "55". For a new unsaved row the
    ''' Code is empty.
    ''' </summary>
    Private Sub SetDataSourceGridInfUnidTransp()
        If _DtInfUnidTransp Is Nothing Then _DtInfUnidTransp = MyBase.SBOForm.DataSources.DataTables.Add("_DtInfUT")
        _DtInfUnidTransp.Clear()
        Dim _Chv As String = _DsInfNFe.GetValue("Code", 0).Trim
        Dim query As String = String.Format(QueryController.GetQuery("AGLCTeNFe.SetDataSourceGridInfUnidTransp.R"),
                                            _Chv.Replace("'", "''"), "55")
        _DtInfUnidTransp.ExecuteQuery(query)
    End Sub

    ''' <summary>
    ''' The grid is placed 20 units below its label, is 275 high and is the form width less 70 wide,
    ''' on the label's panes. The captions assume the query returns U_tpUnidTransp, U_idUnidTransp,
    ''' U_qtdRat and Code. Code is hidden but is still read on double-click. All columns are
    ''' read-only, because edits happen in the child form.
    ''' </summary>
    Private Sub CreateGridInfUnidTransp()
        If _ItemGridInfUnidTransp Is Nothing Then
            Dim LabelItem As Item = lblUT.SBOItem
            _ItemGridInfUnidTransp = MyBase.SBOForm.Items.Add("_GridInfUT", BoFormItemTypes.it_GRID)
            _ItemGridInfUnidTransp.Visible = True
            _ItemGridInfUnidTransp.Top = LabelItem.Top + 20
            _ItemGridInfUnidTransp.Left = LabelItem.Left
            _ItemGridInfUnidTransp.Height = 275
            _ItemGridInfUnidTransp.Width = Me.Width - 70
            _ItemGridInfUnidTransp.FromPane = LabelItem.FromPane
            _ItemGridInfUnidTransp.ToPane = LabelItem.ToPane
            _GridInfUnidTransp = _ItemGridInfUnidTransp.Specific
            _GridInfUnidTransp.DataTable = _DtInfUnidTransp
        End If
        With _GridInfUnidTransp
            .Columns.Item("U_tpUnidTransp").TitleObject.Caption = "Tipo da Unidade de Transporte"
            .Columns.Item("U_idUnidTransp").TitleObject.Caption = "Identificação da Unidade"
            .Columns.Item("U_qtdRat").TitleObject.Caption = "Qtde rateada (Peso,Volume)"
            .Columns.Item("Code").Visible = False
            For c As Integer = 0 To .Columns.Count - 1
                .Columns.Item(c).Editable = False
            Next
            .SelectionMode = BoMatrixSelect.ms_Auto
            .AutoResizeColumns()
        End With
    End Sub

    ''' <summary>
    ''' Opens AGLCTeUT for a new unit ("-1") only when the NF-e row already has a saved Code, which
    ''' the unit rows need as their parent key.
    ''' </summary>
    Private Sub CreateFrmInfUnidTransp(ByVal MenuUID As String)
        Try
            Dim UIDFrm = String.Format("{0}_{1}", MyBase.SBOForm.UniqueID, "RcAddInfUnidTransp")
            If MenuUID = UIDFrm Then
                Dim _Chv As String = _DsInfNFe.GetValue("Code", 0).Trim
                Dim _ObjType = "55"
                If String.IsNullOrEmpty(_Chv) Then Throw New Exception("Salvar primeiro as informações da NF-e")
                Dim FrmGridInfUnidTransp As New Forms.AGLCTeUT With {
                    .Title = $"Unidade de transporte da NF-e {txt300.Value}"
                }
                FrmGridInfUnidTransp.Show(Me, _Chv, _ObjType, "-1", txtXml.Value)
            End If
        Catch ex As Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    Private Sub LoadFrmInfUnidTransp(ByRef pVal As SAPbouiCOM.ItemEvent)
        Try
            If pVal.ItemUID = _ItemGridInfUnidTransp.UniqueID Then
                Dim _Chv As String = _DsInfNFe.GetValue("Code", 0).Trim
                Dim _ObjType = "55"
                If String.IsNullOrEmpty(_Chv) Then Throw New Exception("Salvar primeiro as informações da NF-e")
                ' The clicked row's hidden Code picks the unit row that the child form opens.
                Dim code As String = _DtInfUnidTransp.GetValue("Code", pVal.Row).ToString.Trim
                Dim FrmGridInfUnidTrasp = New Forms.AGLCTeUT With {
                    .Title = $"Unidade de transporte da NF-e {txt300.Value}"
                }
                FrmGridInfUnidTrasp.Show(Me, _Chv, _ObjType, code, txtXml.Value)
            End If
        Catch ex As Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

#End Region

#Region "InfUnidCarga"
    ''' <summary>
    ''' Same pattern as the transport grid, backed by the _DtInfUC table.
    ''' </summary>
    Private _DtInfUnidCarga As SAPbouiCOM.DataTable
    Private _ItemGridInfUnidCarga As Item
    Private _GridInfUnidCarga As Grid

    Public Sub LoadGridInfUnidCarga()
        Me.SetDataSourceGridInfUnidCarga()
        Me.CreateGridInfUnidCarga()
    End Sub

    Private Sub SetDataSourceGridInfUnidCarga()
        If _DtInfUnidCarga Is Nothing Then _DtInfUnidCarga = MyBase.SBOForm.DataSources.DataTables.Add("_DtInfUC")
        _DtInfUnidCarga.Clear()
        Dim _Chv As String = _DsInfNFe.GetValue("Code", 0).Trim
        Dim query As String = String.Format(QueryController.GetQuery("AGLCTeNFe.SetDataSourceGridInfUnidCarga.R"),
                                            _Chv.Replace("'", "''"), "55")
        _DtInfUnidCarga.ExecuteQuery(query)
    End Sub

    ''' <summary>
    ''' Same layout and rules as the transport grid, but for the cargo columns U_tpUnidCarga,
    ''' U_idUnidCarga, U_qtdRat and Code.
    ''' </summary>
    Private Sub CreateGridInfUnidCarga()
        If _ItemGridInfUnidCarga Is Nothing Then
            Dim LabelItem As Item = lblUC.SBOItem
            _ItemGridInfUnidCarga = MyBase.SBOForm.Items.Add("_GridUC", BoFormItemTypes.it_GRID)
            _ItemGridInfUnidCarga.Visible = True
            _ItemGridInfUnidCarga.Top = LabelItem.Top + 20
            _ItemGridInfUnidCarga.Left = LabelItem.Left
            _ItemGridInfUnidCarga.Height = 275
            _ItemGridInfUnidCarga.Width = Me.Width - 70
            _ItemGridInfUnidCarga.FromPane = LabelItem.FromPane
            _ItemGridInfUnidCarga.ToPane = LabelItem.ToPane
            _GridInfUnidCarga = _ItemGridInfUnidCarga.Specific
            _GridInfUnidCarga.DataTable = _DtInfUnidCarga
        End If

        With _GridInfUnidCarga
            .Columns.Item("U_tpUnidCarga").TitleObject.Caption = "Tipo da Unidade de Carga"
            .Columns.Item("U_idUnidCarga").TitleObject.Caption = "Identificação Unidade"
            .Columns.Item("U_qtdRat").TitleObject.Caption = "Qtde rateada (Peso,Volume)"
            .Columns.Item("Code").Visible = False
            For c As Integer = 0 To .Columns.Count - 1
                .Columns.Item(c).Editable = False
            Next
            .SelectionMode = BoMatrixSelect.ms_Auto
            .AutoResizeColumns()
        End With
    End Sub

    ''' <summary>
    ''' Like the transport version, but AGLCTeUC receives the extra argument "*" before the code
    ''' "-1".
    ''' </summary>
    Private Sub CreateFrmInfUnidCarga(ByVal MenuUID As String)
        Try
            Dim UIDFrm = String.Format("{0}_{1}", MyBase.SBOForm.UniqueID, "RcAddInfUnidCarga")
            If MenuUID = UIDFrm Then
                Dim _Chv As String = _DsInfNFe.GetValue("Code", 0).Trim
                Dim _ObjType = "55"
                If String.IsNullOrEmpty(_Chv) Then Throw New Exception("Salvar primeiro as informações da NF-e")
                Dim FrmGridInfUnidCarga As New Forms.AGLCTeUC With {
                    .Title = $"Unidade de carga da NF-e {txt300.Value}"
                }
                FrmGridInfUnidCarga.Show(Me, _Chv, _ObjType, "*", "-1", txtXml.Value)
            End If
        Catch ex As Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    Private Sub LoadFrmInfUnidCarga(ByRef pVal As SAPbouiCOM.ItemEvent)
        ' This compares _ItemGridInfUnidCarga's UniqueID, so the grid must already have been
        ' created by Show.
        If pVal.ItemUID = _ItemGridInfUnidCarga.UniqueID Then
            Try
                Dim _Chv As String = _DsInfNFe.GetValue("Code", 0).Trim
                Dim _ObjType = "55"
                If String.IsNullOrEmpty(_Chv) Then Throw New Exception("Salvar primeiro as informações da NF-e")
                Dim code As String = _DtInfUnidCarga.GetValue("Code", pVal.Row).ToString.Trim
                Dim FrmGridInfUnidCarga = New Forms.AGLCTeUC With {
                    .Title = $"Unidade de carga da NF-e {txt300.Value}"
                }
                FrmGridInfUnidCarga.Show(Me, _Chv, _ObjType, "*", code, txtXml.Value)
            Catch ex As Exception
                MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub

    Private Sub txtTUNT_et_COMBO_SELECT(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles txtTUNT.et_COMBO_SELECT
        If pVal.ActionSuccess Then
            Try
                ' Reapplies visibility right after the combo changes U_tpUT, before anything is
                ' saved.
                Me.ValidateUTC()
            Catch ex As Exception
                MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub


    ''' <summary>
    ''' Both labels are moved to top 93 and both grids to 113, so they share one spot and at most
    ''' one pair is shown. Both are hidden first, then the pair matching U_tpUT is made visible.
    ''' This needs both grid items to exist already.
    ''' </summary>
    Private Sub ValidateUTC()
        Try
            MyBase.SBOForm.Freeze(True)
            lblUT.SBOItem.Top = 93
            _ItemGridInfUnidTransp.Top = lblUT.SBOItem.Top + 20
            lblUT.SBOItem.Visible = False
            _ItemGridInfUnidTransp.Visible = False
            lblUC.SBOItem.Top = 93
            _ItemGridInfUnidCarga.Top = lblUC.SBOItem.Top + 20
            lblUC.SBOItem.Visible = False
            _ItemGridInfUnidCarga.Visible = False
            Dim Tunt As String = _DsInfNFe.GetValue("U_tpUT", 0).Trim
            Select Case Tunt
                Case "T"
                    lblUT.SBOItem.Visible = True
                    _ItemGridInfUnidTransp.Visible = True
                Case "C"
                    lblUC.SBOItem.Visible = True
                    _ItemGridInfUnidCarga.Visible = True
            End Select
        Catch ex As Exception
            Throw ex
        Finally
            MyBase.SBOForm.Freeze(False)
        End Try
    End Sub
#End Region

End Class
End Namespace
