' Edits one record of the "@LORLEZA_CTE_INFOUTROS" user table for a parent document identified by
' DocEntry and ObjType, and shows two read-only grids of the transport-unit and cargo-unit rows
' linked to that record. Show must run first: it loads or starts the record in _DsInfOutros, binds
' the fields to it, fills the combos, builds both grids from queries keyed on the record's Code
' and U_tpDoc, and then lets ValidaUTC choose which grid is visible. Application-wide item,
' right-click and menu events are filtered to this form. A right-click menu entry opens AGLCTeUT
' or AGLCTeUC for a new row, and a grid double-click opens the same forms for the clicked row.
' Saving or deleting goes through CrudInfOutros and then makes the calling AGLCTeFrFinEmi reload
' its own grid.
Imports System.Xml
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.Interface


Namespace Forms
Public Class AGLCTeOut
    Inherits B1.Forms.Adapters.FormAdapter

    ''' <summary>
    ''' Caller form, kept so that save and delete can make it reload its grid through
    ''' LoadGridInfOutros.
    ''' </summary>
    Private _FrmCte As AGLCTeFrFinEmi
    Private _DocEntry As Integer
    ''' <summary>
    ''' Held as text because it is written into the U_ObjType column of a new record.
    ''' </summary>
    Private _ObjType As String
    ''' <summary>
    ''' Code of the record to edit; GetConditionsInfOutros filters on it, and when nothing matches a
    ''' new record is started instead.
    ''' </summary>
    Private _Code As String

    ''' <summary>
    ''' Data source for the edited record; every read and write uses row 0.
    ''' </summary>
    Private _DsInfOutros As SAPbouiCOM.DBDataSource

    ''' <summary>
    ''' Declared WithEvents so the three application event handlers below attach to it; setting it
    ''' to Nothing in DisposeFRM detaches them.
    ''' </summary>
    Private WithEvents _Application As SAPbouiCOM.Application

    Sub New()
        ' Chamada necessária para o designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Order matters: the grid queries read Code and U_tpDoc from _DsInfOutros, so it is loaded
    ''' first, and ValidaUTC moves the grid items, so both grids must exist before it runs. The form
    ''' stays frozen during setup, and Freeze(False) in Finally undoes that even when a step throws;
    ''' the error is shown in the status bar instead of being raised.
    ''' </summary>
    Public Overloads Sub Show(ByRef FrmCte As AGLCTeFrFinEmi, DocEntry As Integer, ObjType As Integer, Optional Code As String = "-1")
        Try
            MyBase.Show()
            MyBase.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)
            MyBase.SBOForm.Freeze(True)

            _FrmCte = FrmCte
            _DocEntry = DocEntry
            _ObjType = CStr(ObjType)
            _Code = Code
            ' Assigning here hooks the WithEvents handlers, so events only start arriving after
            ' the fields above are set.
            _Application = MyBase.SBOApplication

            LoadDataSourceInfOutros()
            SetDataSourceInfOutros()
            AddValidValuesCombos()

            LoadGridInfUnidTransp()
            LoadGridInfUnidCarga()
            ValidaUTC()

            ' Clears the "please wait" message set above.
            MyBase.SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            MyBase.SBOForm.Freeze(False)
        End Try
    End Sub

#Region " Informaçoes Diversas - Outros Documentos"

    ''' <summary>
    ''' Builds the single condition Code = _Code used by DBDataSource.Query.
    ''' </summary>
    Private Function GetConditionsInfOutros() As SAPbouiCOM.Conditions
        Dim oCons As SAPbouiCOM.Conditions
        Dim oCon As SAPbouiCOM.Condition
        oCons = New SAPbouiCOM.Conditions
        oCon = oCons.Add
        oCon.Alias = "Code"
        oCon.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        oCon.CondVal = _Code
        Return oCons
    End Function

    Private Sub LoadDataSourceInfOutros()
        If _DsInfOutros Is Nothing Then _DsInfOutros = MyBase.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_INFOUTROS")

        ' Query replaces the data source contents with the matching rows.
        _DsInfOutros.Query(GetConditionsInfOutros)

        ' No match: row 0 is started with the parent keys and "N" for the unit-type combo, U_tpDoc
        ' and U_nDoc stay editable, and delete is hidden because nothing is stored. A found record
        ' gets those two key fields locked and delete offered.
        If _DsInfOutros.Size = 0 Then
            _DsInfOutros.InsertRecord(0)
            _DsInfOutros.SetValue("U_DocEntry", 0, CStr(_DocEntry))
            _DsInfOutros.SetValue("U_ObjType", 0, _ObjType)
            _DsInfOutros.SetValue("U_tpUT", 0, "N")
            txt1.SBOComboBox.Active = True
            txt1.Enabled = True
            txt3.Enabled = True
            btnDel.Visible = False
        Else
            txt2.String = txt2.String
            txt1.Enabled = False
            txt3.Enabled = False
            btnDel.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Each item writes straight into its column of row 0, which is what SaveInfOutros later hands
    ''' to CrudInfOutros.
    ''' </summary>
    Private Sub SetDataSourceInfOutros()
        txt1.DataBind.SetBound(True, _DsInfOutros.TableName, "U_tpDoc")
        txt2.DataBind.SetBound(True, _DsInfOutros.TableName, "U_descOutros")
        txt3.DataBind.SetBound(True, _DsInfOutros.TableName, "U_nDoc")
        txt4.DataBind.SetBound(True, _DsInfOutros.TableName, "U_dEmi")
        txt5.DataBind.SetBound(True, _DsInfOutros.TableName, "U_vDocFisc")
        txt6.DataBind.SetBound(True, _DsInfOutros.TableName, "U_dPrev")
        txtTUNT.DataBind.SetBound(True, _DsInfOutros.TableName, "U_tpUT")
    End Sub

    ''' <summary>
    ''' Column map given to CrudInfOutros: name, .NET type, and a flag that is True only for
    ''' U_tpDoc, U_nDoc, U_DocEntry and U_ObjType.
    ''' </summary>
    Private Function GetFieldsMapInfOutros() As List(Of CrudUserTable.FieldType)
        Dim FieldsMap As New List(Of CrudUserTable.FieldType)
        FieldsMap.Add(New CrudUserTable.FieldType("U_tpDoc", GetType(String), True))
        FieldsMap.Add(New CrudUserTable.FieldType("U_descOutros", GetType(String), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_nDoc", GetType(String), True))
        FieldsMap.Add(New CrudUserTable.FieldType("U_dEmi", GetType(Date), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_vDocFisc", GetType(Double), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_dPrev", GetType(Date), False))
        FieldsMap.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
        FieldsMap.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))
        FieldsMap.Add(New CrudUserTable.FieldType("U_tpUT", GetType(String), False))
        Return FieldsMap
    End Function

    Private Sub AddValidValuesCombos()
        AddValidValuesTiposUT()
        AddValidValuesTpDoc()
    End Sub

    Private Sub AddValidValuesTpDoc()
        '00=Declaração;10=Dutoviário;59=CF-e SAT;65=NFC-e;99=Outros
        txt1.SBOComboBox.ValidValues.Add("00", "Declaração")
        txt1.SBOComboBox.ValidValues.Add("10", "Dutoviário")
        txt1.SBOComboBox.ValidValues.Add("59", "CF-e SAT")
        txt1.SBOComboBox.ValidValues.Add("65", "NFC-e")
        txt1.SBOComboBox.ValidValues.Add("99", "Outros")
    End Sub

    Private Sub AddValidValuesTiposUT()
        'Tipo de unidade de transporte N=Não informar;T=Unidades de transporte;C=Unidades de carga
        txtTUNT.SBOComboBox.ValidValues.Add("N", "Não informar")
        txtTUNT.SBOComboBox.ValidValues.Add("T", "Unidades de transporte")
        txtTUNT.SBOComboBox.ValidValues.Add("C", "Unidades de carga")
    End Sub

    ''' <summary>
    ''' Application-wide handler; the FormUID check keeps it to this form, and only the before-phase
    ''' of each event is handled.
    ''' </summary>
    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = MyBase.SBOForm.UniqueID Then
            If pVal.BeforeAction Then

                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                    ' Any key other than Tab, or a combo choice, switches the caption to
                    ' "Atualizar", which btnUP_et_CLICK reads as pending changes; Tab is excluded
                    ' so moving between fields does not mark the form as changed.
                    If pVal.CharPressed <> vbKeyTab Then btnUP.SBOButton.Caption = "Atualizar"

                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_DOUBLE_CLICK Then
                    ' Both run on every double-click; each one acts only when the item is its own
                    ' grid.
                    LoadFrmInfUnidTransp(pVal)
                    LoadFrmInfUnidCarga(pVal)

                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    ' Drops the references before the form goes away, including _Application,
                    ' which stops further events.
                    DisposeFRM()

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Offers "Adicionar linha" for both grids; AddRightClick adds the entry for the grid under the
    ''' cursor and removes the other one.
    ''' </summary>
    Private Sub _Application_RightClickEvent(ByRef eventInfo As SAPbouiCOM.ContextMenuInfo, ByRef BubbleEvent As Boolean) Handles _Application.RightClickEvent
        If eventInfo.FormUID = MyBase.SBOForm.UniqueID Then
            AddRightClick("RcAddInfUnidTransp", "Adicionar linha", _ItemGridInfUnidTransp.UniqueID, eventInfo)
            AddRightClick("RcAddInfUnidCarga", "Adicionar linha", _ItemGridInfUnidCarga.UniqueID, eventInfo)
        End If
    End Sub

    ''' <summary>
    ''' The menu UID is the form UID plus the suffix, e.g. form "F_5" with "RcAddInfUnidCarga" gives
    ''' "F_5_RcAddInfUnidCarga", the same string CreateFrmInfUnidCarga compares against, so entries
    ''' from different open forms stay apart.
    ''' </summary>
    Private Sub AddRightClick(UniqueID As String, Descricao As String, UIDItemRef As String, ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)
        Dim MenuUID As String
        Try
            MenuUID = String.Format("{0}_{1}", MyBase.SBOForm.UniqueID, UniqueID)

            ' Added only in the before-phase of a right-click on the referenced item, under the
            ' menu with UID 1280; every other right-click on this form, including the after-phase,
            ' removes it.
            If eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction Then
                With _Application.Menus.Item("1280").SubMenus
                    Dim oMenuPackage As SAPbouiCOM.MenuCreationParams
                    oMenuPackage = _Application.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_MenuCreationParams)
                    oMenuPackage.Type = SAPbouiCOM.BoMenuType.mt_STRING
                    oMenuPackage.UniqueID = MenuUID
                    oMenuPackage.String = Descricao
                    oMenuPackage.Enabled = True
                    .AddEx(oMenuPackage)
                End With
            Else
                ' Any error from AddEx or RemoveEx is discarded by the empty Catch, so the
                ' right-click handling always finishes.
                _Application.Menus.RemoveEx(MenuUID)
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Not filtered by form; each Create method compares the menu UID against its own form-prefixed
    ''' UID, so only this form's entries act, and only after the menu action.
    ''' </summary>
    Private Sub SBO_Application_MenuEvent(ByRef pVal As SAPbouiCOM.MenuEvent, ByRef BubbleEvent As Boolean) Handles _Application.MenuEvent
        If Not pVal.BeforeAction Then
            CreateFrmInfUnidTransp(pVal.MenuUID)
            CreateFrmInfUnidCarga(pVal.MenuUID)
        End If
    End Sub

    Private Sub DisposeFRM()
        _DsInfOutros = Nothing
        _DtInfUnidTransp = Nothing
        _DtInfUnidCarga = Nothing
        _Application = Nothing
    End Sub

    ''' <summary>
    ''' Two-state button: caption "OK" closes the form; any other caption saves, locks U_tpDoc and
    ''' U_nDoc, shows delete, refreshes the caller's grid and sets the caption back to "OK", so a
    ''' second click closes.
    ''' </summary>
    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.ActionSuccess Then
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    ' If Validate or Save throws, the steps after it are skipped and the caption
                    ' stays "Atualizar", so the user can retry.
                    SaveInfOutros()
                    txt2.String = txt2.String
                    txt1.Enabled = False
                    txt3.Enabled = False
                    btnDel.Visible = True
                    _FrmCte.LoadGridInfOutros()
                    btnUP.SBOButton.Caption = "OK"
                    MyBase.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                End If
            End If
        Catch ex As Exception
            MyBase.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, True)
        End Try
    End Sub

    ''' <summary>
    ''' Validate runs before Save so a failing check throws before anything is written; the data
    ''' used is whatever is bound in row 0 of _DsInfOutros.
    ''' </summary>
    Private Sub SaveInfOutros()
        Dim Obj As New CrudInfOutros(_DsInfOutros, GetFieldsMapInfOutros, MyBase.SBOCompany)
        Obj.Validate()
        Obj.Save()
    End Sub

    Private Sub btnDel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                ' MessageBox returns 1 for the first button, "Sim"; any other answer leaves the
                ' record untouched.
                If MyBase.SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não", "") = 1 Then
                    Dim Obj As New CrudInfOutros(_DsInfOutros, GetFieldsMapInfOutros, MyBase.SBOCompany)
                    ' Both grid tables are registered as relationships, each with a readable name,
                    ' before Remove is called; after a successful removal the caller reloads and
                    ' this form closes.
                    Obj.AddRelationship(_DtInfUnidTransp, "Unidades de Transporte")
                    Obj.AddRelationship(_DtInfUnidCarga, "Unidades de Carga")
                    Obj.Remove()
                    MyBase.SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    _FrmCte.LoadGridInfOutros()
                    MyBase.SBOForm.Close()
                End If
            End If
        Catch ex As Exception
            MyBase.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, True)
        End Try
    End Sub

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            MyBase.SBOForm.Close()
        End If
    End Sub

#End Region

#Region " Informaçoes Diversas - UT"
    ''' <summary>
    ''' The query runs first so the grid built next has its columns.
    ''' </summary>
    Public Sub LoadGridInfUnidTransp()
        SetDataSourceGridInfUnidTransp()
        CreateGridInfUnidTransp()
    End Sub

    Private _DtInfUnidTransp As SAPbouiCOM.DataTable

    ''' <summary>
    ''' The data table is created once per form and cleared on every reload. The query text is a
    ''' template with {0} as the record Code and {1} as U_tpDoc.
    ''' </summary>
    Private Sub SetDataSourceGridInfUnidTransp()
        If _DtInfUnidTransp Is Nothing Then _DtInfUnidTransp = MyBase.SBOForm.DataSources.DataTables.Add("_DtInfUT")

        _DtInfUnidTransp.Clear()

        Dim Code As String = _DsInfOutros.GetValue("Code", 0).Trim
        Dim tpDoc As String = _DsInfOutros.GetValue("U_tpDoc", 0).Trim
        Dim Sql As String = String.Format(QueryController.GetQuery("AGLCTeOut.SetDataSourceGridInfUnidTransp.R"), Code, tpDoc)
        _DtInfUnidTransp.ExecuteQuery(Sql)
    End Sub

    Private _ItemGridInfUnidTransp As SAPbouiCOM.Item
    Private _GridInfUnidTransp As SAPbouiCOM.Grid
    ''' <summary>
    ''' The grid item is created once, 20 below lblUT, 275 high and 70 narrower than the form, on
    ''' the same panes as the label so it appears with it. Captions, the hidden Code column and
    ''' read-only columns are reapplied on every load, and the query must return Code,
    ''' U_tpUnidTransp, U_idUnidTransp and U_qtdRat or Columns.Item fails.
    ''' </summary>
    Private Sub CreateGridInfUnidTransp()
        If _ItemGridInfUnidTransp Is Nothing Then
            Dim Item As SAPbouiCOM.Item = lblUT.SBOItem

            _ItemGridInfUnidTransp = Me.SBOForm.Items.Add("_GridInfUT", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGridInfUnidTransp.Visible = True
            _ItemGridInfUnidTransp.Top = Item.Top + 20
            _ItemGridInfUnidTransp.Left = Item.Left
            _ItemGridInfUnidTransp.Height = 275
            _ItemGridInfUnidTransp.Width = Me.Width - 70
            _ItemGridInfUnidTransp.FromPane = Item.FromPane
            _ItemGridInfUnidTransp.ToPane = Item.ToPane

            _GridInfUnidTransp = _ItemGridInfUnidTransp.Specific
            _GridInfUnidTransp.DataTable = _DtInfUnidTransp
        End If

        _GridInfUnidTransp.Columns.Item("U_tpUnidTransp").TitleObject.Caption = "Tipo da Unidade de Transporte"
        _GridInfUnidTransp.Columns.Item("U_idUnidTransp").TitleObject.Caption = "Identificação da Unidade"
        _GridInfUnidTransp.Columns.Item("U_qtdRat").TitleObject.Caption = "Qtde rateada (Peso,Volume)"
        _GridInfUnidTransp.Columns.Item("Code").Visible = False

        ' All columns are read-only; rows change only through the form opened by double-click or
        ' by the context menu.
        For col As Integer = 0 To _GridInfUnidTransp.Columns.Count - 1
            _GridInfUnidTransp.Columns.Item(col).Editable = False
        Next

        _GridInfUnidTransp.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Single
        _GridInfUnidTransp.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' Acts only for this form's "add line" entry. A record without a Code cannot own child rows,
    ''' so the user is told to save first; otherwise AGLCTeUT opens with this form as owner and "-1"
    ''' as the row code, the value passed here for a new row.
    ''' </summary>
    Private Sub CreateFrmInfUnidTransp(ByVal MenuUID As String)
        Try
            Dim RcAddInfUnidTransp As String = String.Format("{0}_RcAddInfUnidTransp", MyBase.SBOForm.UniqueID)

            If MenuUID = RcAddInfUnidTransp Then
                Dim Code As String = _DsInfOutros.GetValue("Code", 0).Trim
                Dim tpDoc As String = _DsInfOutros.GetValue("U_tpDoc", 0).Trim

                If String.IsNullOrEmpty(Code) Then
                    Throw New Exception("Salvar primeiro as informações do documento.")
                End If

                Dim Obj As New AGLCTeUT
                Obj.Title = String.Format("Unidade de transporte do documento {0}", txt3.Value)
                Obj.Show(Me, Code, tpDoc, "-1", "")
            End If
        Catch ex As Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' pVal.Row indexes _DtInfUnidTransp, and its hidden Code column gives the row key passed to
    ''' AGLCTeUT in place of "-1".
    ''' </summary>
    Private Sub LoadFrmInfUnidTransp(ByRef pVal As SAPbouiCOM.ItemEvent)
        Try
            If pVal.ItemUID = _ItemGridInfUnidTransp.UniqueID Then

                Dim Code As String = _DsInfOutros.GetValue("Code", 0).Trim
                Dim tpDoc As String = _DsInfOutros.GetValue("U_tpDoc", 0).Trim

                If String.IsNullOrEmpty(Code) Then
                    Throw New Exception("Salvar primeiro as informações do documento.")
                End If

                Dim CodeUT As String = _DtInfUnidTransp.GetValue("Code", pVal.Row).ToString.Trim

                Dim Obj As New AGLCTeUT
                Obj.Title = String.Format("Unidade de transporte do documento {0}", txt3.Value)
                Obj.Show(Me, Code, tpDoc, CodeUT, "")
            End If
        Catch ex As Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

#End Region

#Region " Informaçoes Diversas - UC"
    ''' <summary>
    ''' Same sequence as LoadGridInfUnidTransp, for cargo units.
    ''' </summary>
    Public Sub LoadGridInfUnidCarga()
        SetDataSourceGridInfUnidCarga()
        CreateGridInfUnidCarga()
    End Sub

    Private _DtInfUnidCarga As SAPbouiCOM.DataTable
    ''' <summary>
    ''' Same pattern as the transport-unit query: one data table per form, cleared each time,
    ''' template filled with {0} Code and {1} U_tpDoc.
    ''' </summary>
    Private Sub SetDataSourceGridInfUnidCarga()
        If _DtInfUnidCarga Is Nothing Then _DtInfUnidCarga = MyBase.SBOForm.DataSources.DataTables.Add("_DtInfUC")

        _DtInfUnidCarga.Clear()

        Dim Code As String = _DsInfOutros.GetValue("Code", 0).Trim
        Dim tpDoc As String = _DsInfOutros.GetValue("U_tpDoc", 0).Trim
        Dim Sql As String = String.Format(QueryController.GetQuery("AGLCTeOutr.SetDataSourceGridInfUnidCarga.R"), Code, tpDoc)
        _DtInfUnidCarga.ExecuteQuery(Sql)
    End Sub

    Private _ItemGridInfUnidCarga As SAPbouiCOM.Item
    Private _GridInfUnidCarga As SAPbouiCOM.Grid
    ''' <summary>
    ''' Mirrors CreateGridInfUnidTransp, anchored to lblUC; the query must return Code,
    ''' U_tpUnidCarga, U_idUnidCarga and U_qtdRat.
    ''' </summary>
    Private Sub CreateGridInfUnidCarga()
        If _ItemGridInfUnidCarga Is Nothing Then
            Dim Item As SAPbouiCOM.Item = lblUC.SBOItem

            _ItemGridInfUnidCarga = Me.SBOForm.Items.Add("_GridUC", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGridInfUnidCarga.Visible = True
            _ItemGridInfUnidCarga.Top = Item.Top + 20
            _ItemGridInfUnidCarga.Left = Item.Left
            _ItemGridInfUnidCarga.Height = 275
            _ItemGridInfUnidCarga.Width = Me.Width - 70
            _ItemGridInfUnidCarga.FromPane = Item.FromPane
            _ItemGridInfUnidCarga.ToPane = Item.ToPane

            _GridInfUnidCarga = _ItemGridInfUnidCarga.Specific
            _GridInfUnidCarga.DataTable = _DtInfUnidCarga
        End If

        _GridInfUnidCarga.Columns.Item("U_tpUnidCarga").TitleObject.Caption = "Tipo da Unidade de Carga"
        _GridInfUnidCarga.Columns.Item("U_idUnidCarga").TitleObject.Caption = "Identificação Unidade"
        _GridInfUnidCarga.Columns.Item("U_qtdRat").TitleObject.Caption = "Qtde rateada (Peso,Volume)"
        _GridInfUnidCarga.Columns.Item("Code").Visible = False

        For col As Integer = 0 To _GridInfUnidCarga.Columns.Count - 1
            _GridInfUnidCarga.Columns.Item(col).Editable = False
        Next

        _GridInfUnidCarga.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Single
        _GridInfUnidCarga.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' Same checks as CreateFrmInfUnidTransp; AGLCTeUC takes an extra "*" argument before the row
    ''' code "-1".
    ''' </summary>
    Private Sub CreateFrmInfUnidCarga(ByVal MenuUID As String)
        Try
            Dim RcAddInfUnidCarga As String = String.Format("{0}_RcAddInfUnidCarga", MyBase.SBOForm.UniqueID)

            If MenuUID = RcAddInfUnidCarga Then
                Dim Code As String = _DsInfOutros.GetValue("Code", 0).Trim
                Dim tpDoc As String = _DsInfOutros.GetValue("U_tpDoc", 0).Trim

                If String.IsNullOrEmpty(Code) Then
                    Throw New Exception("Salvar primeiro as informações do documento.")
                End If

                Dim Obj As New AGLCTeUC
                Obj.Title = String.Format("Unidade de carga do documento {0}", txt3.Value)
                Obj.Show(Me, Code, tpDoc, "*", "-1", "")
            End If
        Catch ex As Exception
            MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' The clicked row's hidden Code is passed to AGLCTeUC in place of "-1", with the same "*"
    ''' argument as for a new row.
    ''' </summary>
    Private Sub LoadFrmInfUnidCarga(ByRef pVal As SAPbouiCOM.ItemEvent)
        If pVal.ItemUID = _ItemGridInfUnidCarga.UniqueID Then
            Try
                Dim Code As String = _DsInfOutros.GetValue("Code", 0).Trim
                Dim tpDoc As String = _DsInfOutros.GetValue("U_tpDoc", 0).Trim

                If String.IsNullOrEmpty(Code) Then
                    Throw New Exception("Salvar primeiro as informações do documento.")
                End If

                Dim CodeUC As String = _DtInfUnidCarga.GetValue("Code", pVal.Row).ToString.Trim

                Dim Obj As New AGLCTeUC
                Obj.Title = String.Format("Unidade de carga do documento {0}", txt3.Value)
                Obj.Show(Me, Code, tpDoc, "*", CodeUC, "")
            Catch ex As Exception
                MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Runs in the after-phase of the selection on the combo bound to U_tpUT, then re-decides which
    ''' grid is shown.
    ''' </summary>
    Private Sub txtTUNT_et_COMBO_SELECT(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles txtTUNT.et_COMBO_SELECT
        If pVal.ActionSuccess Then
            Try
                ValidaUTC()
            Catch ex As Exception
                MyBase.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Both labels go to Top 156 with their grids 20 below, so the two blocks share one spot and at
    ''' most one is shown: U_tpUT "C" gives lblUC at 156 and its grid visible at 176, "T" does the
    ''' same for transport units, and "N" or any other value leaves both hidden. Both grid items
    ''' must already exist, so this runs only after LoadGridInfUnidTransp and LoadGridInfUnidCarga.
    ''' </summary>
    Private Sub ValidaUTC()
        Try
            MyBase.SBOForm.Freeze(True)

            lblUT.SBOItem.Top = 156
            _ItemGridInfUnidTransp.Top = lblUT.SBOItem.Top + 20
            lblUT.SBOItem.Visible = False
            _ItemGridInfUnidTransp.Visible = False

            lblUC.SBOItem.Top = 156
            _ItemGridInfUnidCarga.Top = lblUC.SBOItem.Top + 20
            lblUC.SBOItem.Visible = False
            _ItemGridInfUnidCarga.Visible = False

            Dim stTUNT As String = _DsInfOutros.GetValue("U_tpUT", 0).Trim

            If stTUNT = "T" Then
                lblUT.SBOItem.Visible = True
                _ItemGridInfUnidTransp.Visible = True
            ElseIf stTUNT = "C" Then
                lblUC.SBOItem.Visible = True
                _ItemGridInfUnidCarga.Visible = True
            End If
        Catch ex As Exception
            Throw ex
        Finally
            MyBase.SBOForm.Freeze(False)
        End Try
    End Sub

End Class
End Namespace
