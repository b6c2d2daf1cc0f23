' Maintains one transport-unit record of a freight document inside the SAP Business One UI. Show
' stores the document keys and the record code, loads or starts the record, binds the three header
' fields to it and fills two read-only grids of child rows (seals and cargo units). Save and
' delete go through the CRUD entity classes, then ask the calling form to reload its own grid.
' Double-clicking a grid row, or choosing that grid's right-click entry, opens a child form for
' that row or for a new one; both paths require the header to be saved first, since its Code keys
' the child rows. Seals can also be bulk-imported from the XML passed to Show, and application
' events reach the handlers only while _Application is set, from Show until unload.
Imports SAPbouiCOM
Imports B1.Forms.Adapters
Imports Norritec.CTe.Enumerations
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.[Interface]
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Forms
Imports System.Xml

Namespace Forms
Partial Public Class AGLCTeUT
    Inherits B1.Forms.Adapters.FormAdapter

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Calling form, held as Object so LoadGridInfUnidTransp is called late-bound after a save or
    ''' delete; whatever is passed must expose that method.
    ''' </summary>
    Dim _FrmDoc As Object


    ''' <summary>
    ''' Code of the record to load; Show defaults it to "-1", and when the query finds no row with
    ''' that Code a new blank record is started.
    ''' </summary>
    Dim _Code As String
    ''' <summary>
    ''' Document keys written into a new record and used to filter the cargo-unit grid; both are
    ''' also passed on to the cargo-unit child form.
    ''' </summary>
    Dim _CodeDoc As String
    Dim _ModDoc As String


    ''' <summary>
    ''' Raw XML text given to Show; only the seal import reads it, and the import refuses to run
    ''' when it is empty.
    ''' </summary>
    Dim _XML As String

    ''' <summary>
    ''' Header data source; row 0 is the only row this form reads or writes, and its Code is the key
    ''' for both grids and all child forms.
    ''' </summary>
    Dim _DsInfUnidTransp As DBDataSource
    ''' <summary>
    ''' Declared WithEvents, so assigning it in Show hooks the item, right-click and menu handlers
    ''' below, and setting it to Nothing in DisposeFRM unhooks them.
    ''' </summary>
    Private WithEvents _Application As Application

    ''' <summary>
    ''' Used only by the seal import, and created on the import's first run.
    ''' </summary>
    Dim _DsLUTC As DBDataSource
    ''' <summary>
    ''' Each grid keeps its data table, form item and Grid object; the item and Grid are created on
    ''' the first load and reused on every reload.
    ''' </summary>
    Dim _DtLacUnidTransp As DataTable
    Dim _ItemGridLacUnidTransp As Item
    Dim _GridLacUnidTransp As Grid

    Dim _DtInfUnidCarga As DataTable
    Dim _ItemGridInfUnidCarga As Item
    Dim _GridInfUnidCarga As Grid


    Public Overloads Sub Show(ByRef FrmDoc As Object, CodeDoc As String, ModDoc As String, Optional Code As String = "-1", Optional XML As String = "")
        Try
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Warning)

            'Congela tela
            SBOForm.Freeze(True)

            'Carrega informações recebidas por parameto
            _CodeDoc = CodeDoc
            _ModDoc = ModDoc
            _Code = Code
            _FrmDoc = FrmDoc
            _XML = XML
            ' Handlers start receiving events only from this assignment on.
            _Application = SBOApplication

            'Carrega informações
            LoadDataSourceInfUnidTransp()
            SetDataSourceInfUnidTransp()
            AddValidValuesCombos()
            LoadGridLacUnidTransp()
            LoadGridInfUnidCarga()

            SBOApplication.StatusBar.SetText("", BoMessageTime.bmt_Medium, CType(-1, BoStatusBarMessageType))

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
        Finally
            ' Placed in Finally so the form is unfrozen even when loading throws.
            SBOForm.Freeze(False)
        End Try
    End Sub

#Region "DataSource InfUnidTransp"

    ''' <summary>
    ''' Matches the Code column against _Code, so the query returns at most the single record named
    ''' by Show.
    ''' </summary>
    Private Function GetConditionsInfUnidTransp() As SAPbouiCOM.Conditions
        Dim oCons As SAPbouiCOM.Conditions
        Dim oCon As SAPbouiCOM.Condition

        oCons = New SAPbouiCOM.Conditions
        oCon = oCons.Add
        oCon.Alias = "Code"
        oCon.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        oCon.CondVal = _Code

        Return oCons

    End Function

    Private Sub LoadDataSourceInfUnidTransp()
        ' Added to the form only once; later calls reuse the same data source.
        If _DsInfUnidTransp Is Nothing Then
            _DsInfUnidTransp = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_INFUNIDTRAN")
        End If
        _DsInfUnidTransp.Query(GetConditionsInfUnidTransp)

        ' With no match (for example Code "-1"), a blank row 0 is inserted and stamped with the
        ' document keys, the type and identifier stay editable, and delete is hidden. A found
        ' record instead has those two key fields locked and delete shown.
        If _DsInfUnidTransp.Size = 0 Then
            _DsInfUnidTransp.InsertRecord(0)
            _DsInfUnidTransp.SetValue("U_CodeDoc", 0, _CodeDoc)
            _DsInfUnidTransp.SetValue("U_ModDoc", 0, _ModDoc)
            txt1.SBOComboBox.Active = True '#77902 - Número do documento criado em branco 
            txt1.Enabled = True
            txt2.Enabled = True
            btnDel.Visible = False
        Else
            txt3.String = txt3.String
            txt1.Enabled = False
            txt2.Enabled = False
            btnDel.Visible = True
        End If

    End Sub

    Private Sub SetDataSourceInfUnidTransp()
        ' Binding happens after the load, so the controls show row 0 of whichever record was
        ' loaded or inserted.
        txt1.DataBind.SetBound(True, _DsInfUnidTransp.TableName, "U_tpUnidTransp")
        txt2.DataBind.SetBound(True, _DsInfUnidTransp.TableName, "U_idUnidTransp")
        txt3.DataBind.SetBound(True, _DsInfUnidTransp.TableName, "U_qtdRat")
    End Sub

    ''' <summary>
    ''' Column map handed to the CRUD entity on save and delete; U_qtdRat is the only Double and the
    ''' only entry with the flag set to False.
    ''' </summary>
    Private Function GetFieldsMapInfUnidTransp() As List(Of CrudUserTable.FieldType)
        Dim mapField As New List(Of CrudUserTable.FieldType)
        mapField.Add(New CrudUserTable.FieldType("U_tpUnidTransp", GetType(String), True))
        mapField.Add(New CrudUserTable.FieldType("U_idUnidTransp", GetType(String), True))
        mapField.Add(New CrudUserTable.FieldType("U_qtdRat", GetType(Double), False))
        mapField.Add(New CrudUserTable.FieldType("U_CodeDoc", GetType(String), True))
        mapField.Add(New CrudUserTable.FieldType("U_ModDoc", GetType(String), True))

        Return mapField
    End Function

#End Region

    Private Sub AddValidValuesCombos()
        AddValidValuesTpUnidTransp()
    End Sub

#Region "ValidValues"
    ''' <summary>
    ''' The stored value is the digit and the description is what the user sees; ValidValues.Add
    ''' appends, so this must run once per form instance.
    ''' </summary>
    Private Sub AddValidValuesTpUnidTransp()
        With txt1.SBOComboBox.ValidValues
            .Add("1", "Rodoviário Tração")
            .Add("2", "Rodoviário Reboque")
            .Add("3", "Navio")
            .Add("4", "Balsa")
            .Add("5", "Aeronave")
            .Add("6", "Vagão")
            .Add("7", "Outros")
        End With
    End Sub
#End Region

    ''' <summary>
    ''' Handles only this form's before-action events. Any key or combo choice other than Tab
    ''' renames the header button to "Atualizar", which btnUP reads as save rather than close. A
    ''' double-click is offered to both grid openers, each of which ignores items that are not its
    ''' own grid, and unload drops the references.
    ''' </summary>
    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                If pVal.EventType = BoEventTypes.et_KEY_DOWN Or pVal.EventType = BoEventTypes.et_COMBO_SELECT Then
                    If Not pVal.CharPressed = vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                ElseIf pVal.EventType = BoEventTypes.et_DOUBLE_CLICK Then
                    LoadFrmLacUnidTransp(pVal)
                    LoadFrmInfUnidCarga(pVal)
                ElseIf pVal.EventType = BoEventTypes.et_FORM_UNLOAD Then
                    DisposeFRM()
                End If
            End If
        End If
    End Sub

#Region "Menu Events"
    ''' <summary>
    ''' Handles right-clicks on this form only. Each call adds its entry when the click is on its
    ''' own grid and removes it otherwise, so a right-click on the seal grid adds the seal entry and
    ''' removes the cargo-unit one.
    ''' </summary>
    Private Sub _Application_RightClickEvent(ByRef eventInfo As SAPbouiCOM.ContextMenuInfo, ByRef BubbleEvent As Boolean) Handles _Application.RightClickEvent
        If eventInfo.FormUID = SBOForm.UniqueID Then
            AddRightClick("RcAddLacUnidTransp", "Adicionar linha", _ItemGridLacUnidTransp.UniqueID, eventInfo)
            AddRightClick("RcAddInfUnidCarga", "Adicionar linha", _ItemGridInfUnidCarga.UniqueID, eventInfo)
        End If
    End Sub

    Private Sub AddRightClick(UniqueID As String, Descricao As String, UIDItemRef As String, ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)
        ' Any error from adding or removing the menu entry is ignored by the empty Catch.
        Try

            ' Prefixing with the form UID keeps the entries of several open instances apart; it is
            ' the same string the Create methods compare against.
            Dim RcUID As String = $"{SBOForm.UniqueID}_{UniqueID}"

            ' Only the before-action phase on the referenced item adds the entry; every other
            ' call, including the after-action phase, removes it.
            If eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction Then
                Dim oMenuItem As SAPbouiCOM.MenuItem
                Dim oMenus As SAPbouiCOM.Menus
                Dim oCreationPackage As SAPbouiCOM.MenuCreationParams
                oMenuItem = _Application.Menus.Item("1280") 'Data'
                oMenus = oMenuItem.SubMenus
                oCreationPackage = _Application.CreateObject(BoCreatableObjectType.cot_MenuCreationParams)
                'Create sub menu
                oCreationPackage.Type = SAPbouiCOM.BoMenuType.mt_STRING
                oCreationPackage.UniqueID = RcUID
                oCreationPackage.String = Descricao
                oCreationPackage.Enabled = True
                oMenus.AddEx(oCreationPackage)
            Else
                _Application.Menus.RemoveEx(RcUID)
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Not filtered by form. After the action, each Create method compares the menu UID with its
    ''' own form-prefixed entry, so only this instance's two entries act.
    ''' </summary>
    Private Sub SBO_Application_MenuEvent(ByRef pVal As SAPbouiCOM.MenuEvent, ByRef BubbleEvent As Boolean) Handles _Application.MenuEvent
        If pVal.BeforeAction = False Then
            CreateFrmLacUnidTransp(pVal.MenuUID)
            CreateFrmInfUnidCarga(pVal.MenuUID)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Clearing _Application detaches all WithEvents handlers; the data sources and tables are
    ''' dropped along with it.
    ''' </summary>
    Private Sub DisposeFRM()
        _DsInfUnidTransp = Nothing
        _DtLacUnidTransp = Nothing
        _DtInfUnidCarga = Nothing

        _DsLUTC = Nothing

        _Application = Nothing
    End Sub

#Region "Header Buttons"
    ''' <summary>
    ''' The caption holds the state: "OK" closes the form, while anything else saves row 0, locks
    ''' the key fields, shows delete, refreshes the calling form and switches back to "OK" until the
    ''' next edit.
    ''' </summary>
    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.ActionSuccess Then

                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    SaveInfUnidTransp()
                    txt3.String = txt3.String
                    txt1.Enabled = False
                    txt2.Enabled = False
                    btnDel.Visible = True
                    _FrmDoc.LoadGridInfUnidTransp()
                    btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    ''' <summary>
    ''' Save is reached only if Validate returns without throwing; any exception goes to btnUP's
    ''' status bar message and leaves the caption and controls unchanged.
    ''' </summary>
    Private Sub SaveInfUnidTransp()
        Dim crudInfUnidTransp As New Entities.Crud.CrudInfUnidTransp(_DsInfUnidTransp, GetFieldsMapInfUnidTransp(), SBOCompany)
        crudInfUnidTransp.Validate()
        crudInfUnidTransp.Save()

    End Sub

#End Region
    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            SBOForm.Close()
        End If
    End Sub

    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then

                ' MessageBox returns 1 for the first button, "Sim".
                If SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then
                    Dim crudInfUnidTransp As New Entities.Crud.CrudInfUnidTransp(_DsInfUnidTransp, GetFieldsMapInfUnidTransp(), SBOCompany)
                    ' The currently loaded seal and cargo-unit rows are handed to the entity, with
                    ' labels, before Remove.
                    crudInfUnidTransp.AddRelationship(_DtLacUnidTransp, "Lacres")
                    crudInfUnidTransp.AddRelationship(_DtInfUnidCarga, "Unidades de Carga")
                    crudInfUnidTransp.Remove()

                    SBOApplication.StatusBar.SetText("Registro removido com sucesso.", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Success)
                    ' The calling form is refreshed before this one closes.
                    _FrmDoc.LoadGridInfUnidTransp()
                    SBOForm.Close()
                End If

            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    Private Sub btnLXml_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnLXml.et_CLICK
        If pVal.ActionSuccess Then
            Try

                ' Seals are keyed by the header Code, so an unsaved header (empty Code) stops the
                ' import.
                Dim cdUnidTrans As String = _DsInfUnidTransp.GetValue("Code", 0).Trim()
                If String.IsNullOrEmpty(cdUnidTrans) Then
                    Throw New Exception("Salvar primeiro a unidade de transporte.")
                End If
                If String.IsNullOrEmpty(_XML) Then
                    Throw New Exception("XML não encontrado.")
                End If

                If SBOApplication.MessageBox("Confirma importação?", 2, "Sim", "Não") = 1 Then

                    '@LORLEZA_CTE_LACUNIDTRAN
                    If _DsLUTC Is Nothing Then
                        _DsLUTC = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_LACUNIDTRAN")
                    End If

                    ' The file name combines the cleaned user name with a timestamp to the second,
                    ' in the form <user>-<yyyy-MM-ddTHHmmss>-nfe.xml.
                    Dim pathTempFile As String = String.Format("{0}\{1}-{2}-nfe.xml", My.Computer.FileSystem.SpecialDirectories.Temp, SBOCompany.UserName.RemoveSpecialChars, Now.ToString("yyyy-MM-ddTHHmmss"))
                    My.Computer.FileSystem.WriteAllText(pathTempFile, _XML, False)

                    Dim ds As New DataSet
                    Dim readerSettings As New XmlReaderSettings()
                    ' DTDs are skipped and no resolver is set, so the reader does not fetch
                    ' external resources while parsing.
                    readerSettings.DtdProcessing = DtdProcessing.Ignore
                    readerSettings.XmlResolver = Nothing
                    Try
                        Using reader As XmlReader = XmlReader.Create(pathTempFile, readerSettings)
                            ds.ReadXml(reader)
                        End Using
                    Finally
                        ' Deleted in Finally so the temp file is removed even when parsing fails.
                        My.Computer.FileSystem.DeleteFile(pathTempFile)
                    End Try
                    ' ReadXml infers one table "lacres" (one row a seal) only when the XML holds
                    ' seals; its column "nLacre" is stored as the seal number.
                    If Not ds.Tables.Contains("lacres") Then
                        Throw New Exception("Lacres não encontrados no XML.")
                    End If

                    ' Each seal row is saved as its own record: the data source is cleared and
                    ' refilled as a single row 0 on every pass, so three seal rows mean three Save
                    ' calls. An exception stops the loop and skips the grid reload and the success
                    ' message.
                    For i As Integer = 0 To ds.Tables("lacres").Rows.Count - 1
                        _DsLUTC.Clear()
                        If _DsLUTC.Size = 0 Then
                            _DsLUTC.InsertRecord(0)
                        End If

                        Dim dr As DataRow = ds.Tables("lacres").Rows(i)

                        _DsLUTC.SetValue("U_CodeUT", 0, cdUnidTrans)
                        ' Imported seals get "*" here, the same literal this form passes as the
                        ' second argument to AGLCTeLUT.Show.
                        _DsLUTC.SetValue("U_CodeUC", 0, "*")
                        _DsLUTC.SetValue("U_nLacre", 0, CStr(dr("nLacre")))

                        ' The field map comes from the seal form's Shared function, so the import
                        ' and manual entry save the same columns.
                        Dim crud As New CrudLacUnidTransp(_DsLUTC, AGLCTeLUT.GetFieldsMapLacUnidTransp, SBOCompany)
                        crud.Validate()
                        crud.Save()
                    Next

                    Call LoadGridLacUnidTransp()

                    SBOApplication.SetStatusBarMessage("Registros importados com sucesso.", , False)

                End If
            Catch ex As Exception
                SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Public; also run after the seal import so the new rows appear.
    ''' </summary>
    Public Sub LoadGridLacUnidTransp()
        SetDataSourceGridLacUnidTransp()
        CreateGridLacUnidTransp()
    End Sub

    Private Sub SetDataSourceGridLacUnidTransp()
        ' The data table is registered on the form once under "_DtLUT", and Clear empties it
        ' before each refill.
        If _DtLacUnidTransp Is Nothing Then
            _DtLacUnidTransp = SBOForm.DataSources.DataTables.Add("_DtLUT")
        End If
        _DtLacUnidTransp.Clear()

        Dim Code As String = _DsInfUnidTransp.GetValue("Code", 0).Trim

        ' The stored query has one placeholder for the header Code; doubling single quotes keeps a
        ' value such as A'B a valid SQL literal (A''B).
        Dim sql As String = String.Format(QueryController.GetQuery("AGLCTeUT.SetDataSourceGridLacUnidTransp.R"), Code.Replace("'", "''"))
        _DtLacUnidTransp.ExecuteQuery(sql)
    End Sub

    ''' <summary>
    ''' The grid is built on the first call only, placed 20 below the seal label, on the same panes,
    ''' and 70 narrower than the form.
    ''' </summary>
    Private Sub CreateGridLacUnidTransp()
        If _ItemGridLacUnidTransp Is Nothing Then
            Dim ItemReference = CType(lblOL.SBOItem, Item)

            _ItemGridLacUnidTransp = SBOForm.Items.Add("_GridLUT", BoFormItemTypes.it_GRID)
            _ItemGridLacUnidTransp.Visible = True
            _ItemGridLacUnidTransp.Top = ItemReference.Top + 20
            _ItemGridLacUnidTransp.Left = ItemReference.Left
            _ItemGridLacUnidTransp.Height = 130
            _ItemGridLacUnidTransp.Width = Me.Width - 70
            _ItemGridLacUnidTransp.FromPane = ItemReference.FromPane
            _ItemGridLacUnidTransp.ToPane = ItemReference.ToPane

            _GridLacUnidTransp = CType(_ItemGridLacUnidTransp.Specific, Grid)
            _GridLacUnidTransp.DataTable = _DtLacUnidTransp
        End If

        ' Runs on every load, after each refill, so the query must return U_nLacre and Code. Code
        ' stays hidden, but it is what a double-click reads to open the row.
        _GridLacUnidTransp.Columns.Item("U_nLacre").TitleObject.Caption = "Número do lacre"
        _GridLacUnidTransp.Columns.Item("Code").Visible = False

        ' All columns are read-only; rows change only through the child form.
        For i As Integer = 0 To _GridLacUnidTransp.Columns.Count - 1
            _GridLacUnidTransp.Columns.Item(i).Editable = False
        Next

        _GridLacUnidTransp.SelectionMode = BoMatrixSelect.ms_Auto

        _GridLacUnidTransp.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' Acts only on this instance's seal entry and opens an empty seal form for the saved header,
    ''' with "-1" as the record code.
    ''' </summary>
    Private Sub CreateFrmLacUnidTransp(MenuUID As String)
        Try
            Dim RcAddLacUnidTransp As String = $"{SBOForm.UniqueID}_RcAddLacUnidTransp"
            If MenuUID = RcAddLacUnidTransp Then

                Dim cdUnidTrans As String = _DsInfUnidTransp.GetValue("Code", 0).Trim()
                If String.IsNullOrEmpty(cdUnidTrans) Then
                    Throw New Exception("Salvar primeiro as informações da Unidade de transporte")
                End If

                Dim FrmAGLCTeLUT As New AGLCTeLUT
                FrmAGLCTeLUT.Show(Me, cdUnidTrans, "*", "-1")
            End If
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the double-clicked seal row by passing its hidden Code, read from the data table at
    ''' pVal.Row, as the record to load.
    ''' </summary>
    Private Sub LoadFrmLacUnidTransp(ByRef pVal As SAPbouiCOM.ItemEvent)
        Try
            If pVal.ItemUID = _ItemGridLacUnidTransp.UniqueID Then

                Dim cdUnidTrans As String = _DsInfUnidTransp.GetValue("Code", 0).Trim()
                If String.IsNullOrEmpty(cdUnidTrans) Then
                    Throw New Exception("Salvar primeiro as informações da Unidade de transporte")
                End If

                Dim CodeIt = _DtLacUnidTransp.GetValue("Code", pVal.Row).ToString.Trim()

                Dim FrmAGLCTeUT As New AGLCTeLUT
                FrmAGLCTeUT.Show(Me, cdUnidTrans, "*", CodeIt)

            End If

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    Public Sub LoadGridInfUnidCarga()
        SetDataSourceGridInfUnidCarga()
        CreateGridInfUnidCarga()
    End Sub

    ''' <summary>
    ''' Same pattern as the seal grid, registered once under "_DtInfUC" and emptied before each
    ''' refill.
    ''' </summary>
    Private Sub SetDataSourceGridInfUnidCarga()
        If _DtInfUnidCarga Is Nothing Then
            _DtInfUnidCarga = SBOForm.DataSources.DataTables.Add("_DtInfUC")
        End If

        _DtInfUnidCarga.Clear()

        Dim Code As String = _DsInfUnidTransp.GetValue("Code", 0).Trim

        ' Placeholders are filled in order: {0} _CodeDoc, {1} _ModDoc, {2} header Code. If(...,"")
        ' turns Nothing into an empty string so Replace does not throw on a missing key.
        Dim sql As String = String.Format(QueryController.GetQuery("AGLCTeUT.SetDataSourceGridInfUnidCarga.R"), If(_CodeDoc, "").Replace("'", "''"), If(_ModDoc, "").Replace("'", "''"), Code.Replace("'", "''"))
        _DtInfUnidCarga.ExecuteQuery(sql)
    End Sub

    ''' <summary>
    ''' Same layout as the seal grid, anchored to lblUC. Captions and hiding are reapplied on every
    ''' load, so the query must return U_tpUnidCarga, U_idUnidCarga, U_qtdRat and Code.
    ''' </summary>
    Private Sub CreateGridInfUnidCarga()
        If _ItemGridInfUnidCarga Is Nothing Then
            Dim ItemReference = CType(lblUC.SBOItem, Item)

            _ItemGridInfUnidCarga = SBOForm.Items.Add("_GridUC", BoFormItemTypes.it_GRID)
            _ItemGridInfUnidCarga.Visible = True
            _ItemGridInfUnidCarga.Top = ItemReference.Top + 20
            _ItemGridInfUnidCarga.Left = ItemReference.Left
            _ItemGridInfUnidCarga.Height = 130
            _ItemGridInfUnidCarga.Width = Me.Width - 70
            _ItemGridInfUnidCarga.FromPane = ItemReference.FromPane
            _ItemGridInfUnidCarga.ToPane = ItemReference.ToPane

            _GridInfUnidCarga = CType(_ItemGridInfUnidCarga.Specific, Grid)
            _GridInfUnidCarga.DataTable = _DtInfUnidCarga
        End If
        _GridInfUnidCarga.Columns.Item("U_tpUnidCarga").TitleObject.Caption = "Tipo da Unidade de Carga"
        _GridInfUnidCarga.Columns.Item("U_idUnidCarga").TitleObject.Caption = "Identificação Unidade"
        _GridInfUnidCarga.Columns.Item("U_qtdRat").TitleObject.Caption = "Qtde rateada (Peso,Volume)"
        _GridInfUnidCarga.Columns.Item("Code").Visible = False

        For i As Integer = 0 To _GridInfUnidCarga.Columns.Count - 1
            _GridInfUnidCarga.Columns.Item(i).Editable = False
        Next

        _GridInfUnidCarga.SelectionMode = BoMatrixSelect.ms_Auto

        _GridInfUnidCarga.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' Opens a new cargo unit ("-1"), passing the document keys and the saved header Code to the
    ''' child form.
    ''' </summary>
    Private Sub CreateFrmInfUnidCarga(MenuUID As String)
        Try
            Dim RcAddInfUnidCarga As String = $"{SBOForm.UniqueID}_RcAddInfUnidCarga"
            If MenuUID = RcAddInfUnidCarga Then

                Dim cdUnidTrans As String = _DsInfUnidTransp.GetValue("Code", 0).Trim()
                If String.IsNullOrEmpty(cdUnidTrans) Then
                    Throw New Exception("Salvar primeiro as informações da Unidade de Transporte.")
                End If

                Dim FrmAGLCTeUC As New AGLCTeUC
                FrmAGLCTeUC.Show(Me, _CodeDoc, _ModDoc, cdUnidTrans, "-1", "")

            End If
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' Passes the double-clicked row's hidden Code so the cargo-unit form loads that record; items
    ''' other than this grid are ignored.
    ''' </summary>
    Private Sub LoadFrmInfUnidCarga(ByRef pVal As SAPbouiCOM.ItemEvent)

        If pVal.ItemUID = _ItemGridInfUnidCarga.UniqueID Then
            Try
                Dim cdUnidTrans As String = _DsInfUnidTransp.GetValue("Code", 0).Trim()
                If String.IsNullOrEmpty(cdUnidTrans) Then
                    Throw New Exception("Salvar primeiro as informações da Unidade de Transporte.")
                End If


                Dim CodeIt = _DtInfUnidCarga.GetValue("Code", pVal.Row).ToString.Trim()

                Dim FrmAGLCTeUC As New AGLCTeUC
                FrmAGLCTeUC.Show(Me, _CodeDoc, _ModDoc, cdUnidTrans, CodeIt, "")

            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub

End Class
End Namespace
