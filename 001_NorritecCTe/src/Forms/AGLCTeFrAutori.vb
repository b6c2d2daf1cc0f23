' Shows, for one document, its header rows from the user table @LORLEZA_CTE_IDE and a grid of
' related entries loaded through a stored query. Double-clicking a grid row, or the context-menu
' entry added over the grid, opens AGLCTeAut to edit or add an entry. Show and Reload both store
' the document, fetch the branch configuration, then load the data source before the grid. The
' grid step reads the data source's row count, so that order matters. The application-level event
' handlers compare form UIDs, and unloading the form clears the shared references.
Imports Norritec.CTe.Models
Imports Norritec.CTe.Controllers


Namespace Forms
Public Class AGLCTeFrAutori
    Inherits B1.Forms.Adapters.FormAdapter

    Public Sub New()

        MyBase.New()
        InitializeComponent()

    End Sub
    ''' <summary>
    ''' Fetched again on every Show and Reload from the document's assigned branch
    ''' (BPL_IDAssignedToInvoice).
    ''' </summary>
    Private _Config As ConfigCTeModel
    Public ReadOnly Property Config() As ConfigCTeModel
        Get
            Return _Config
        End Get
    End Property
    Private _CTeVersion As enCTeVersion

    ''' <summary>
    ''' DocEntry and DocObjectCodeEx of this document key both the data-source filter and the grid
    ''' query.
    ''' </summary>
    Private _Doc As SAPbobsCOM.Documents
    Public ReadOnly Property DocPublic() As SAPbobsCOM.Documents
        Get
            Return _Doc
        End Get
    End Property
    Private _DocFormType As Integer
    ''' <summary>
    ''' Built lazily by GetConditionsDoc and then reused, so it must be reset whenever _Doc changes.
    ''' </summary>
    Private _ConditionsDoc As SAPbouiCOM.Conditions
    Private _DsIde As SAPbouiCOM.DBDataSource

#Region "Métodos públicos"
    ''' <summary>
    ''' Freeze is undone in Finally, so a failed load still leaves the form usable, with the error
    ''' shown on the status bar.
    ''' </summary>
    Public Sub Show(ByRef Doc As SAPbobsCOM.Documents, ByVal DocFormType As Integer)
        Try
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)

            Me.SBOForm.Freeze(True)
            _Doc = Doc
            _DocFormType = DocFormType
            _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)
            ' Assigning the WithEvents field attaches the item, right-click and menu handlers
            ' below; Reload does not reassign it.
            _Application = Me.SBOApplication

            LoadDataSources()
            LoadGrids()
            ' An empty text replaces the "Aguarde" warning once loading has finished.
            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_None)

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)

        Finally
            Me.SBOForm.Freeze(False)

        End Try
    End Sub

    ''' <summary>
    ''' Unlike Show, this neither reopens the form nor rewires events; it only swaps the document
    ''' and reloads the data.
    ''' </summary>
    Public Sub Reload(ByRef Doc As SAPbobsCOM.Documents, ByVal DocFormType As Integer)
        Try
            Me.SBOForm.Freeze(True)

            ' Discarding the cached conditions makes GetConditionsDoc rebuild them with the new
            ' document's keys.
            _ConditionsDoc = Nothing
            _Doc = Doc
            _DocFormType = DocFormType
            _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

            LoadDataSources()
            LoadGrids()

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)

        Finally
            Me.SBOForm.Freeze(False)

        End Try
    End Sub
#End Region

#Region "Forms.LoadDataSources"
    ''' <summary>
    ''' Must run before LoadGrids, because SetDataSourceGridAutXMl checks _DsIde.Size.
    ''' </summary>
    Private Sub LoadDataSources()
        LoadDataSourceIde()
    End Sub

    Private Sub LoadGrids()
        LoadGridAutXMl()
    End Sub

    ''' <summary>
    ''' Two equality conditions joined by the AND set on the first. For DocEntry 120, only rows with
    ''' U_DocEntry 120 and U_ObjType equal to the document's object code match.
    ''' </summary>
    Private Function GetConditionsDoc() As SAPbouiCOM.Conditions
        If _ConditionsDoc Is Nothing Then
            _ConditionsDoc = New SAPbouiCOM.Conditions
            Dim oCon1 As SAPbouiCOM.Condition = _ConditionsDoc.Add
            oCon1.Alias = "U_DocEntry"
            oCon1.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
            oCon1.CondVal = _Doc.DocEntry
            oCon1.Relationship = SAPbouiCOM.BoConditionRelationship.cr_AND

            Dim oCon2 As SAPbouiCOM.Condition = _ConditionsDoc.Add
            oCon2.Alias = "U_ObjType"
            oCon2.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
            oCon2.CondVal = _Doc.DocObjectCodeEx
        End If
        Return _ConditionsDoc
    End Function

    Private Sub LoadDataSourceIde()
        ' The data source is added to the form once; later loads only re-query it.
        If _DsIde Is Nothing Then
            _DsIde = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_IDE")
        End If

        _DsIde.Query(GetConditionsDoc)
        _CTeVersion = CTeVersionController.GetCurrentCTeVersion

    End Sub
#End Region

#Region "Form.Events"
    ''' <summary>
    ''' These events fire for every form in the application, so each handler filters by this form's
    ''' UID or menu ID.
    ''' </summary>
    Private WithEvents _Application As SAPbouiCOM.Application

    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = Me.SBOForm.UniqueID Then
            ' Only before-action events are handled here.
            If pVal.BeforeAction Then
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                    ' Any key except Tab, or a combo change, relabels btnUP to "Atualizar".
                    If pVal.CharPressed <> vbKeyTab Then
                        Me.btnUP.SBOButton.Caption = "Atualizar"
                    End If
                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_DOUBLE_CLICK Then
                    ' LoadFrmAutXMl does nothing unless the double click was on the grid item.
                    LoadFrmAutXMl(pVal)

                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    DisposeFRM()

                End If
            End If
        End If
    End Sub
    Private Sub _Application_RightClickEvent(ByRef eventInfo As SAPbouiCOM.ContextMenuInfo, ByRef BubbleEvent As Boolean) Handles _Application.RightClickEvent
        If eventInfo.FormUID = Me.SBOForm.UniqueID Then
            ' Adds the entry before the menu opens over the grid and removes it otherwise; see
            ' AddRightClick.
            AddRightClick("RcAddAutXMl", "Adicionar linha", _ItemGridAutXMl.UniqueID, eventInfo)
        End If
    End Sub
    Private Sub SBO_Application_MenuEvent(ByRef pVal As SAPbouiCOM.MenuEvent, ByRef BubbleEvent As Boolean) Handles _Application.MenuEvent
        If pVal.BeforeAction = False Then
            ' No form check is done here; CreateFrmAutXMl acts only when the menu ID carries this
            ' form's UID prefix.
            CreateFrmAutXMl(pVal.MenuUID)
        End If
    End Sub
    ''' <summary>
    ''' Setting _Application to Nothing detaches the WithEvents handlers. CurrentFrmCTe is cleared
    ''' only when it points at this form.
    ''' </summary>
    Private Sub DisposeFRM()
        _Doc = Nothing
        _DsIde = Nothing
        _ConditionsDoc = Nothing
        _Application = Nothing

        If CurrentFrmCTe IsNot Nothing Then
            If CurrentFrmCTe.UniqueID = Me.SBOForm.UniqueID Then CurrentFrmCTe = Nothing
        End If
    End Sub
    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        ' ActionSuccess is true only after the click has completed.
        If pVal.ActionSuccess Then Me.SBOForm.Close()
    End Sub

    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try

            If pVal.ActionSuccess Then
                ' Like Cancel, this button closes the form once the click succeeds.
                btnUP.SBOForm.Close()
            End If
        Catch ex As Exception
            SBOApplication.MessageBox(ex.Message)
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, True)
        End Try
    End Sub
#End Region

#Region "Adiciona_Right_Click"
    ''' <summary>
    ''' The menu ID is the form UID plus "_" plus UniqueID, e.g. "F_5" gives "F_5_RcAddAutXMl", the
    ''' ID CreateFrmAutXMl expects. It is added only before-action over UIDItemRef; any other
    ''' right-click removes it. Exceptions, such as removing an entry that is absent, are ignored.
    ''' </summary>
    Private Sub AddRightClick(UniqueID As String, Descricao As String, UIDItemRef As String, ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)
        Try
            Dim sIdMenu = String.Format("{0}_{1}", Me.SBOForm.UniqueID, UniqueID)
            If eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction = True Then
                ' The entry goes under the submenus of menu "1280".
                Dim oMenus As SAPbouiCOM.Menus = _Application.Menus.Item("1280").SubMenus
                Dim oMenuItem As SAPbouiCOM.MenuCreationParams = _Application.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_MenuCreationParams)
                With oMenuItem
                    .Type = SAPbouiCOM.BoMenuType.mt_STRING
                    .UniqueID = sIdMenu
                    .String = Descricao
                    .Enabled = True
                    oMenus.AddEx(oMenuItem)
                End With
            Else
                _Application.Menus.RemoveEx(sIdMenu)
            End If

        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "FrmAutorizacoes_XMLs"
    Private _DtAutXMl As SAPbouiCOM.DataTable
    Private _ItemGridAutXMl As SAPbouiCOM.Item
    Private _GridAutXMl As SAPbouiCOM.Grid

    Public Sub LoadGridAutXMl()
        SetDataSourceGridAutXMl()
        CreateGridAutXMl()
    End Sub

    Private Sub SetDataSourceGridAutXMl()
        Dim Query As String

        ' The data table is created once per form and then cleared and refilled on each load.
        If _DtAutXMl Is Nothing Then
            _DtAutXMl = SBOForm.DataSources.DataTables.Add("_DtAutXml")
        End If

        _DtAutXMl.Clear()

        ' With no IDE row the table stays empty and column-less, so CreateGridAutXMl skips the
        ' caption step.
        If _DsIde.Size = 0 Then
            Return
        End If

        ' The stored query text receives DocEntry as {0} and the object code as {1}.
        Query = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridAutXMl.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
        _DtAutXMl.ExecuteQuery(Query)
    End Sub

    Private Sub CreateGridAutXMl()
        Dim ItemRef As SAPbouiCOM.Item

        ' The grid item is created once, placed 20 units below lblOAut and in the same panes.
        If _ItemGridAutXMl Is Nothing Then
            ItemRef = lblOAut.SBOItem
            _ItemGridAutXMl = SBOForm.Items.Add("_GridAut", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGridAutXMl.Visible = True
            _ItemGridAutXMl.Top = ItemRef.Top + 20
            _ItemGridAutXMl.Left = ItemRef.Left
            _ItemGridAutXMl.Height = 250
            _ItemGridAutXMl.Width = 300
            _ItemGridAutXMl.FromPane = ItemRef.FromPane
            _ItemGridAutXMl.ToPane = ItemRef.ToPane
            _GridAutXMl = _ItemGridAutXMl.Specific
            _GridAutXMl.DataTable = _DtAutXMl

        End If

        ' When a query has run, its result must supply the columns U_CNPJ, U_CPF and Code, or these lookups throw.
        If _DtAutXMl.Columns.Count > 0 Then
            _GridAutXMl.Columns.Item("U_CNPJ").TitleObject.Caption = "CNPJ"
            _GridAutXMl.Columns.Item("U_CPF").TitleObject.Caption = "CPF"
            _GridAutXMl.Columns.Item("Code").Visible = False
        End If

        ' Every column is read-only; changes go through the AGLCTeAut form instead.
        For index As Integer = 0 To _GridAutXMl.Columns.Count - 1
            _GridAutXMl.Columns.Item(index).Editable = False
        Next

        _GridAutXMl.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto
        _GridAutXMl.AutoResizeColumns()
    End Sub

    Private Sub CreateFrmAutXMl(MenuUID As String)
        Try
            ' Matches the ID built in AddRightClick for "RcAddAutXMl".
            Dim UniqueId = String.Format("{0}_RcAddAutXMl", Me.SBOForm.UniqueID)

            If MenuUID = UniqueId Then
                Dim FrmAutXMl As New AGLCTeAut
                ' "-1" is passed as the code for a new entry, whereas a double click passes an
                ' existing Code. CInt throws for a non-numeric object code, and the Catch shows
                ' that on the status bar.
                FrmAutXMl.Show(Me, _Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), "-1")
            End If

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    Private Sub LoadFrmAutXMl(ByRef pVal As SAPbouiCOM.ItemEvent)
        If pVal.ItemUID = _ItemGridAutXMl.UniqueID Then
            Try

                ' Code comes from the hidden column at the double-clicked row.
                Dim Code As String = _DtAutXMl.GetValue("Code", pVal.Row).ToString.Trim
                Dim FrmAutXMl As New AGLCTeAut
                FrmAutXMl.Show(Me, _Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), Code)
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If

    End Sub
#End Region

End Class
End Namespace
