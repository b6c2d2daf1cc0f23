' Edits one cargo-unit record of a user table in an SAP Business One form and lists the seal
' records tied to it in a grid. Show stores the caller's keys, queries the record by Code, inserts
' a blank record prefilled with the parent keys when none matches, binds three fields and then
' fills the seal grid. btnUP saves through a CRUD entity and refreshes the caller's grid through a
' late-bound call on the caller form, and btnDel removes the record along with the seal table.
' Seals are added from a grid context menu, opened by double-click or imported from the caller's
' XML, and each of these paths needs the record to be saved first because it reads the record's
' Code. Application events reach the form through a WithEvents field that is cleared when the form
' unloads.
Imports B1.Forms.Adapters
Imports SAPbouiCOM
Imports System.Data
Imports System.Reflection
Imports Norritec.CTe.Entities

Namespace Forms
Partial Public Class AGLCTeUC

    ''' <summary>
    ''' Caller form, held as Object so LoadGridInfUnidCarga can be called late-bound after a save or
    ''' delete.
    ''' </summary>
    Dim _FrmDoc As Object
    ''' <summary>
    ''' _Code selects the record to edit, while _CodeDoc, _ModDoc and _CodeUT are the parent keys
    ''' written into a new record.
    ''' </summary>
    Dim _Code, _CodeDoc, _ModDoc, _CodeUT, _XML As String
    Dim _DsInfUnidCarga As DBDataSource

    Public Sub New()
        InitializeComponent()
    End Sub

#Region " Controles elementos Objeto "
    ''' <summary>
    ''' With the default Code "-1", the query matches no row unless one has that Code, so the form
    ''' opens on a new blank record.
    ''' </summary>
    Public Sub Show(ByRef FrmDoc As Object, CodeDoc As String, ModDoc As String, CodeUT As String, Optional ByVal Code As String = "-1", Optional XML As String = "")
        Try
            MyBase.Show()

            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Warning)

            ' Freezing stops redraws while fields, combos and the grid are built, and the Finally
            ' block unfreezes the form even if loading fails.
            SBOForm.Freeze(True)

            _CodeDoc = CodeDoc
            _ModDoc = ModDoc
            _CodeUT = CodeUT
            _Code = Code
            _FrmDoc = FrmDoc
            _XML = XML
            ' Assigning the WithEvents field is what wires up the item, right-click and menu
            ' handlers below.
            _Application = SBOApplication

            ' The order matters: the data source must exist before binding, and the seal grid
            ' query reads Code from the loaded record.
            LoadDataSourceInfUnidCarga()
            SetDataSourceInfUnidCarga()
            AddValidValuesCombos()

            LoadGridLacUnidTransp()

            SBOApplication.StatusBar.SetText("", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub
#End Region

#Region "Dataset Inf Unidade Carga"

    ''' <summary>
    ''' Builds a single Code = _Code filter, so the query returns at most the record with that key.
    ''' </summary>
    Private Function GetConditionsInfUnidCarga() As SAPbouiCOM.Conditions
        Dim oCons As SAPbouiCOM.Conditions = New SAPbouiCOM.Conditions
        Dim oCon As SAPbouiCOM.Condition

        oCon = oCons.Add()
        oCon.Alias = "Code"
        oCon.Operation = BoConditionOperation.co_EQUAL
        oCon.CondVal = _Code

        Return oCons
    End Function

    Private Sub LoadDataSourceInfUnidCarga()

        ' The data source is added once and then reused, so later calls only re-run the query.
        If _DsInfUnidCarga Is Nothing Then
            _DsInfUnidCarga = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_INFUNIDCARG")
        End If

        _DsInfUnidCarga.Query(GetConditionsInfUnidCarga)

        ' Size 0 means no stored record matched, so row 0 is created and given the parent keys
        ' that Save will persist.
        If _DsInfUnidCarga.Size = 0 Then
            _DsInfUnidCarga.InsertRecord(0)
            _DsInfUnidCarga.SetValue("U_CodeDoc", 0, _CodeDoc)
            _DsInfUnidCarga.SetValue("U_ModDoc", 0, _ModDoc)
            _DsInfUnidCarga.SetValue("U_CodeUT", 0, _CodeUT)

            ' For a new record the type and id fields stay editable and the combo takes focus.
            ' Delete stays hidden because there is nothing stored to remove.
            txt1.SBOComboBox.Active = True
            txt1.Enabled = True
            txt2.Enabled = True
            btnDel.Visible = False
        Else
            txt3.String = txt3.String
            ' For a stored record the bound type and id are locked and Delete is offered.
            txt1.Enabled = False
            txt2.Enabled = False
            btnDel.Visible = True
        End If

    End Sub

    ''' <summary>
    ''' Binds the type combo, id and quantity controls to row 0 of the data source, so user edits go
    ''' straight into the record that Save reads.
    ''' </summary>
    Private Sub SetDataSourceInfUnidCarga()
        txt1.DataBind.SetBound(True, _DsInfUnidCarga.TableName, "U_tpUnidCarga")
        txt2.DataBind.SetBound(True, _DsInfUnidCarga.TableName, "U_idUnidCarga")
        txt3.DataBind.SetBound(True, _DsInfUnidCarga.TableName, "U_qtdRat")
    End Sub

    ''' <summary>
    ''' Describes the six columns the CRUD entity reads from the data source. U_qtdRat is the only
    ''' Double and the only field passed False.
    ''' </summary>
    Private Function GetFieldsMapInfUnidCarga() As List(Of Entities.Crud.Interface.CrudUserTable.FieldType)
        Dim fieldsMap As List(Of Entities.Crud.Interface.CrudUserTable.FieldType) = New List(Of Entities.Crud.Interface.CrudUserTable.FieldType)

        fieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_tpUnidCarga", GetType(String), True))
        fieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_idUnidCarga", GetType(String), True))
        fieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_qtdRat", GetType(Double), False))
        fieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_CodeDoc", GetType(String), True))
        fieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_ModDoc", GetType(String), True))
        fieldsMap.Add(New Entities.Crud.Interface.CrudUserTable.FieldType("U_CodeUT", GetType(String), True))


        Return fieldsMap
    End Function
#End Region

#Region "Combos Valid Values"
    Private Sub AddValidValuesCombos()
        AddValidValuesTpUnidCarga()
    End Sub

    ''' <summary>
    ''' Adds the fixed unit types "1" to "4" to the combo bound to U_tpUnidCarga.
    ''' </summary>
    Private Sub AddValidValuesTpUnidCarga()
        'Add Valid Values
        txt1.SBOComboBox.ValidValues.Add("1", "Container")
        txt1.SBOComboBox.ValidValues.Add("2", "ULD")
        txt1.SBOComboBox.ValidValues.Add("3", "Pallet")
        txt1.SBOComboBox.ValidValues.Add("4", "Outros")
    End Sub
#End Region

#Region "Eventos"
    ''' <summary>
    ''' This receives events for every open form, so each handler first checks that the event
    ''' belongs to this form.
    ''' </summary>
    Private WithEvents _Application As SAPbouiCOM.Application

    ''' <summary>
    ''' Only before-action events are handled. Typing other than Tab, or choosing a combo value,
    ''' switches btnUP to "Atualizar", which makes its next click save instead of close.
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = Me.SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                If pVal.EventType = BoEventTypes.et_KEY_DOWN Or pVal.EventType = BoEventTypes.et_COMBO_SELECT Then
                    If pVal.CharPressed <> vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                ElseIf pVal.EventType = BoEventTypes.et_DOUBLE_CLICK Then
                    ' A double-click opens the seal form only when it lands on the seal grid.
                    LoadFrmLacUnidTransp(pVal)
                ElseIf pVal.EventType = BoEventTypes.et_FORM_UNLOAD Then
                    ' On unload the references are dropped and the WithEvents field is cleared,
                    ' which detaches these handlers.
                    DisposeFRM()
                End If
            End If
        End If
    End Sub

    Private Sub _Application_RightClickEvent(ByRef eventInfo As SAPbouiCOM.ContextMenuInfo, ByRef BubbleEvent As Boolean) Handles _Application.RightClickEvent
        If eventInfo.FormUID = Me.SBOForm.UniqueID Then
            ' The menu ID is prefixed with this form's UniqueID, so each open instance adds and
            ' removes its own entry.
            AddRightClick("RcAddLacUnidTransp", "Adicionar linha", _ItemGridLacUnidTransp.UniqueID, eventInfo)
        End If
    End Sub

    ''' <summary>
    ''' On a before-action right-click over the reference item, a string entry is added under menu
    ''' "1280". Any other right-click event removes it. Errors from either step are ignored.
    ''' </summary>
    Private Sub AddRightClick(ByVal UniqueID As String, ByVal Descricao As String, UIDItemRef As String, ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)
        Try
            Dim _UniqueID As String = String.Format("{0}_{1}", Me.SBOForm.UniqueID, UniqueID)
            If eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction = True Then
                Dim oMenus As SAPbouiCOM.Menus = _Application.Menus.Item("1280").SubMenus
                Dim oCreationPackage As MenuCreationParams
                oCreationPackage = _Application.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_MenuCreationParams)
                oCreationPackage.Type = BoMenuType.mt_STRING
                oCreationPackage.UniqueID = _UniqueID
                oCreationPackage.String = Descricao
                oCreationPackage.Enabled = True
                oMenus.AddEx(oCreationPackage)
            Else
                _Application.Menus.RemoveEx(_UniqueID)
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Every after-action menu click is forwarded, and CreateFrmLacUnidTransp ignores any ID other
    ''' than this form's entry.
    ''' </summary>
    Private Sub SBO_Application_MenuEvent(ByRef pVal As SAPbouiCOM.MenuEvent, ByRef BubbleEvent As Boolean) Handles _Application.MenuEvent
        If pVal.BeforeAction = False Then
            CreateFrmLacUnidTransp(pVal.MenuUID)

        End If

    End Sub

    Private Sub DisposeFRM()
        _DsInfUnidCarga = Nothing
        _DtLacUnidTransp = Nothing
        _DsLUTC = Nothing

        _Application = Nothing
    End Sub

    ''' <summary>
    ''' The caption acts as state: "OK" closes the form, and any other caption saves. If Save
    ''' throws, the caption stays unchanged and the message goes to the status bar.
    ''' </summary>
    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.Action_Success Then
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    SaveInfUnidCarga()
                    ' After a successful save the form switches to stored-record mode, matching
                    ' what LoadDataSourceInfUnidCarga does for an existing record.
                    txt3.String = txt3.String
                    txt1.Enabled = False
                    txt2.Enabled = False
                    btnDel.Visible = True
                    _FrmDoc.LoadGridInfUnidCarga()
                    btnUP.SBOButton.Caption = "OK"
                    SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Success)
                End If

            End If
        Catch ex As Exception
            Me.SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Medium)
        End Try
    End Sub

    ''' <summary>
    ''' Validate runs before Save, so a validation exception stops the write and reaches the
    ''' caller's Catch.
    ''' </summary>
    Private Sub SaveInfUnidCarga()

        Dim InfUnidCarga As Entities.Crud.CrudInfUnidCarga
        InfUnidCarga = New Entities.Crud.CrudInfUnidCarga(_DsInfUnidCarga, GetFieldsMapInfUnidCarga, Me.SBOCompany)
        InfUnidCarga.Validate()
        InfUnidCarga.Save()

    End Sub

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            SBOForm.Close()

        End If
    End Sub

    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' MessageBox returns the 1-based index of the pressed button, so 1 means "Sim".
                If Me.SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não") = 1 Then
                    Dim Carga As Entities.Crud.CrudInfUnidCarga
                    Carga = New Entities.Crud.CrudInfUnidCarga(_DsInfUnidCarga, GetFieldsMapInfUnidCarga, Me.SBOCompany)
                    ' The seal data table is attached as relationship "Lacres" before Remove is
                    ' called.
                    Carga.AddRelationship(_DtLacUnidTransp, "Lacres")
                    Carga.Remove()
                    SBOApplication.StatusBar.SetText("Registro removido com sucesso.", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Success)
                    _FrmDoc.LoadGridInfUnidCarga()
                    SBOForm.Close()
                End If
            End If
        Catch ex As Exception
            Me.SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Medium)
        End Try


    End Sub

    Private Sub btnLXml_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnLXml.et_CLICK
        If pVal.ActionSuccess Then
            Try
                ' An empty Code means the record has not been saved yet, and imported seals would
                ' have no unit to reference.
                Dim CodeUC As String = _DsInfUnidCarga.GetValue("Code", 0).Trim

                If String.IsNullOrEmpty(CodeUC) Then
                    Throw New Exception("Salvar primeiro a unidade de carga.")
                End If

                If String.IsNullOrEmpty(_XML) Then
                    Throw New Exception("XML não encontrado.")
                End If

                If Me.SBOApplication.MessageBox("Confirma importação?", 2, "Sim", "Não") = 1 Then
                    ' This data source is created on the first import and then reused.
                    If _DsLUTC Is Nothing Then
                        _DsLUTC = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_LACUNIDTRAN")
                    End If

                    ' The file name joins the sanitised user name with a timestamp to the second,
                    ' for example "user-2024-01-31T154502-nfe.xml". The file is deleted once the
                    ' XML has been read.
                    Dim strFilePath As String = String.Format("{0}\{1}-{2}-nfe.xml", My.Computer.FileSystem.SpecialDirectories.Temp, Helpers.StringHelper.RemoveSpecialChars(Me.SBOCompany.UserName, Nothing), Now.ToString("yyyy-MM-ddTHHmmss"))
                    My.Computer.FileSystem.WriteAllText(strFilePath, _XML, False)
                    Dim Ds As New DataSet

                    ' ReadXml infers one table per repeated element, so the seals appear as table
                    ' "lacres", and its column "nLacre" holds the seal number.
                    Try
                        Ds.ReadXml(strFilePath)
                    Finally
                        My.Computer.FileSystem.DeleteFile(strFilePath)
                    End Try

                    If Not Ds.Tables.Contains("lacres") Then
                        Throw New Exception("Lacres não encontrados no XML.")
                    End If

                    ' For each seal the buffer is cleared and row 0 re-created, so each save
                    ' writes one fresh record. If a save throws, seals already saved in this loop
                    ' stay stored.
                    For Row As Integer = 0 To Ds.Tables("lacres").Rows.Count - 1
                        _DsLUTC.Clear()
                        If _DsLUTC.Size = 0 Then
                            _DsLUTC.InsertRecord(0)
                        End If
                        Dim dtR As DataRow = Ds.Tables("lacres").Rows(Row)
                        ' Imported seals store the literal "*" as U_CodeUT rather than _CodeUT.
                        _DsLUTC.SetValue("U_CodeUT", 0, "*")
                        _DsLUTC.SetValue("U_CodeUC", 0, CodeUC)
                        _DsLUTC.SetValue("U_nLacre", 0, CStr(dtR("nLacre")))

                        Dim LUT As Entities.Crud.CrudLacUnidTransp
                        LUT = New Entities.Crud.CrudLacUnidTransp(_DsLUTC, AGLCTeLUT.GetFieldsMapLacUnidTransp, Me.SBOCompany)
                        LUT.Validate()
                        LUT.Save()

                    Next
                    ' The grid is reloaded only after every row has been saved.
                    LoadGridLacUnidTransp()
                    SBOApplication.SetStatusBarMessage("Registros importados com sucesso.", BoMessageTime.bmt_Short, False)
                End If
            Catch ex As Exception
                Me.SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Medium)
            End Try

        End If
    End Sub

#End Region

#Region "Grid - lacres unidade carga"
    ''' <summary>
    ''' Buffer used only by the XML import to write seal records.
    ''' </summary>
    Dim _DsLUTC As DBDataSource
    Dim _DtLacUnidTransp As SAPbouiCOM.DataTable, _ItemGridLacUnidTransp As Item, _GridLacUnidTransp As Grid

    ''' <summary>
    ''' The table must be filled before the grid is created, because CreateGridLacUnidTransp reads
    ''' its columns.
    ''' </summary>
    Public Sub LoadGridLacUnidTransp()
        SetDataSourceGridLacUnidTransp()
        CreateGridLacUnidTransp()
    End Sub

    Private Sub SetDataSourceGridLacUnidTransp()
        Dim query As String

        ' The data table is added once, and later calls refill the same table, so the bound grid
        ' shows the new rows.
        If _DtLacUnidTransp Is Nothing Then
            _DtLacUnidTransp = SBOForm.DataSources.DataTables.Add("_DtLUT")
        End If
        'Clear
        _DtLacUnidTransp.Clear()
        Dim CodeInfUC As String = _DsInfUnidCarga.GetValue("Code", 0).Trim

        ' The query takes the unit's Code as {0} and _CodeUT as {1}. Single quotes are doubled so
        ' each value fits inside a SQL string literal, so O'Neil becomes O''Neil.
        query = String.Format(Controllers.QueryController.GetQuery("AGLCTeUC.SetDataSourceGridLacUnidTransp.R"), Replace(CodeInfUC, "'", "''"), Replace(_CodeUT, "'", "''"))
        _DtLacUnidTransp.ExecuteQuery(query)

    End Sub

    Private Sub CreateGridLacUnidTransp()
        ' The grid item is created and bound only on the first call. Later calls only reapply
        ' captions, visibility and read-only columns.
        If _ItemGridLacUnidTransp Is Nothing Then
            Dim ItmRef As Item = lblOL.SBOItem

            _ItemGridLacUnidTransp = SBOForm.Items.Add("_GridLUT", BoFormItemTypes.it_GRID)
            _ItemGridLacUnidTransp.Visible = True
            ' Placed 20 points below lblOL in the same panes. With a form width of 500, the grid
            ' would be 430 wide.
            _ItemGridLacUnidTransp.Top = ItmRef.Top + 20
            _ItemGridLacUnidTransp.Left = ItmRef.Left
            _ItemGridLacUnidTransp.Height = 130
            _ItemGridLacUnidTransp.Width = Me.Width - 70
            _ItemGridLacUnidTransp.FromPane = ItmRef.FromPane
            _ItemGridLacUnidTransp.ToPane = ItmRef.ToPane

            _GridLacUnidTransp = _ItemGridLacUnidTransp.Specific
            _GridLacUnidTransp.DataTable = _DtLacUnidTransp
        End If

        ' These lookups require the query to return columns U_nLacre and Code. Code is hidden but
        ' still read on double-click.
        _GridLacUnidTransp.Columns.Item("U_nLacre").TitleObject.Caption = "Número do lacre"
        _GridLacUnidTransp.Columns.Item("Code").Visible = False
        'Set all as non-editable
        For i As Integer = 0 To _GridLacUnidTransp.Columns.Count - 1
            _GridLacUnidTransp.Columns.Item(i).Editable = False
        Next

        ' Auto selection mode combined with all columns read-only makes the grid a pick list, so
        ' editing happens in the seal form.
        _GridLacUnidTransp.SelectionMode = BoMatrixSelect.ms_Auto
        _GridLacUnidTransp.AutoResizeColumns()

    End Sub

    ''' <summary>
    ''' Acts only on this form's own context-menu ID, and passes "-1" as the seal Code to open a new
    ''' seal.
    ''' </summary>
    Private Sub CreateFrmLacUnidTransp(MenuUID As String)
        Try
            Dim _UniqueID As String = String.Format("{0}_RcAddLacUnidTransp", Me.SBOForm.UniqueID)
            If MenuUID = _UniqueID Then
                Dim CodeInfUC As String = _DsInfUnidCarga.GetValue("Code", 0).Trim

                If String.IsNullOrEmpty(CodeInfUC) Then
                    Throw New Exception("Salvar primeiro as informações da Unidade de carga")
                End If
                Dim FrmLacUnidTransp As AGLCTeLUT = New AGLCTeLUT()
                FrmLacUnidTransp.Show(Me, _CodeUT, CodeInfUC, "-1")
            End If
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' The clicked row index is used to read the hidden Code column, and that seal opens for
    ''' editing with this form as its caller.
    ''' </summary>
    Private Sub LoadFrmLacUnidTransp(ByRef pVal As ItemEvent)
        Try
            If pVal.ItemUID = _ItemGridLacUnidTransp.UniqueID Then

                Dim CodeUC As String = _DsInfUnidCarga.GetValue("Code", 0).Trim
                Dim CodeLT As String

                If String.IsNullOrEmpty(CodeUC) Then
                    Throw New Exception("Salvar primeiro as informações da Unidade de carga")
                End If

                CodeLT = _DtLacUnidTransp.GetValue("Code", pVal.Row).ToString.Trim

                Dim FrmLacUnidTransp As AGLCTeLUT = New AGLCTeLUT()
                FrmLacUnidTransp.Show(Me, _CodeUT, CodeUC, CodeLT)
            End If
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
        End Try
    End Sub
#End Region

End Class
End Namespace
