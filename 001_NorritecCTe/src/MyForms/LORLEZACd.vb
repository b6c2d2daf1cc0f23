' Lists the records of the @LORLEZA_CD user table in a read-only grid and opens a LORLEZACdDet
' detail form for them. Show hooks the application's events through _Application and loads the
' grid. Because those events arrive for every form, each handler first filters on this form's
' UniqueID. A double-click on a grid row opens the detail form for that row's Code. Right-clicking
' the grid adds an "Adicionar linha" context entry, and choosing it opens an empty detail form.
' Unloading the form drops the data table and the event hook.
Imports SAPbouiCOM
Imports Norritec.CTe.Controllers

Namespace MyForms
Public Class LORLEZACd
    Inherits B1.Forms.Adapters.FormAdapter

    Sub New()

        'Carrega as INFORMAÇÕES DO FORMULÁRIO
        InitializeComponent()

    End Sub

    '##################################################################
    Public Overloads Sub Show()

        Try

            ' The base form must be shown before SBOForm is used. Freezing stops redraws while the
            ' grid is built, and the Finally block always unfreezes, even after an error.
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Warning)
            SBOForm.Freeze(True)
            ' Assigning the WithEvents field is what starts the menu, right-click and item
            ' handlers below.
            _Application = SBOApplication
            Me.lblTitle.Caption = Me.Title

            LoadGridCd()

            'Re-seta o status bar
            SBOApplication.StatusBar.SetText("", BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_None)

        Catch ex As Exception

            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)

        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub
    '##################################################################

    Private WithEvents _Application As Application

    ''' <summary>
    ''' The table name is filled into the {0} placeholder of the stored query in
    ''' SetDataSourceGridCd.
    ''' </summary>
    Dim _CdTableName As String = "@LORLEZA_CD"

    Private Sub _Application_MenuEvent(ByRef pVal As SAPbouiCOM.MenuEvent, ByRef BubbleEvent As Boolean) Handles _Application.MenuEvent

        ' Acts only after the menu action has run.
        If pVal.BeforeAction Then Exit Sub

        CreateFrmCd(pVal.MenuUID)

    End Sub

    Private _ItemGridCd As Item
    Private _GridCd As Grid

    Private Sub _Application_RightClickEvent(ByRef eventInfo As SAPbouiCOM.ContextMenuInfo, ByRef BubbleEvent As Boolean) Handles _Application.RightClickEvent
        If SBOForm Is Nothing Then Exit Sub
        If Not eventInfo.FormUID = SBOForm.UniqueID Then Exit Sub
        ' The menu ID is built per form, so a form with UniqueID "F_12" gets "F_12_RcAddCd".
        ' CreateFrmCd rebuilds the same ID to recognise the click.
        Me.AddRightClick("RcAddCd", "Adicionar linha", _ItemGridCd.UniqueID, eventInfo)
    End Sub

    Private Sub AddRightClick(UniqueID As String, Descricao As String, UIDItemRef As String, ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)

        Try

            Dim _UidRC As String
            _UidRC = String.Format("{0}_{1}", SBOForm.UniqueID, UniqueID)

            ' The entry is added under menu "1280" only before the right-click on the grid item is
            ' handled. Any other right-click event on this form removes it again, so it does not
            ' linger for other items. Errors from adding or removing are swallowed.
            If eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction = True Then

                Dim oMenus As SAPbouiCOM.Menus
                Dim oMenuItem As SAPbouiCOM.MenuItem
                Dim oCreationPackage As SAPbouiCOM.MenuCreationParams
                oMenus = _Application.Menus.Item("1280").SubMenus
                oCreationPackage = CType(_Application.CreateObject(BoCreatableObjectType.cot_MenuCreationParams), SAPbouiCOM.MenuCreationParams)

                'Adiciona Menu ao Right Click
                With oCreationPackage
                    .Type = BoMenuType.mt_STRING
                    .UniqueID = _UidRC
                    .String = Descricao
                    .Enabled = True
                End With
                oMenus.AddEx(oCreationPackage)

            Else
                _Application.Menus.RemoveEx(_UidRC)

            End If
        Catch
        End Try
    End Sub

    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent

        If SBOForm Is Nothing Then Exit Sub
        If Not FormUID = SBOForm.UniqueID Then Exit Sub
        ' Only the before-action pass of each event is handled.
        If Not pVal.BeforeAction Then Exit Sub

        If pVal.EventType = BoEventTypes.et_KEY_DOWN Or pVal.EventType = BoEventTypes.et_COMBO_SELECT Then
            ' Any key other than Tab, or any combo change, relabels btnUP to "Atualizar".
            If Not pVal.CharPressed = vbKeyTab Then
                Me.btnUP.SBOButton.Caption = "Atualizar"
            End If

        ElseIf pVal.EventType = BoEventTypes.et_DOUBLE_CLICK Then
            LoadFrmCd(pVal)

        ElseIf pVal.EventType = BoEventTypes.et_FORM_UNLOAD Then
            ' Clearing _Application detaches the WithEvents handlers, so no further events reach
            ' this instance after unload.
            DisposeFRM()

        End If

    End Sub

    Private Sub DisposeFRM()

        _DtCd = Nothing
        _Application = Nothing

    End Sub

    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            SBOForm.Close()

        End If

    End Sub

    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK

        If pVal.ActionSuccess Then
            ' This button only closes the form; it saves nothing itself.
            btnUP.SBOForm.Close()

        End If

    End Sub

    Dim _DtCd As DataTable

    Public Sub LoadGridCd()

        SetDataSourceGridCd()
        CreateGridCd()

    End Sub

    Private Sub SetDataSourceGridCd()

        If _DtCd Is Nothing Then
            ' The data table is added to the form only once. Later reloads clear and refill the
            ' same table.
            _DtCd = SBOForm.DataSources.DataTables.Add("_DtCd")
        End If
        _DtCd.Clear()

        ' The query text comes from QueryController under this key, with the user table name
        ' substituted.
        Dim _Query As String = String.Format(QueryController.GetQuery("MyForms.N.SetDataSourceParentGrid.R"), _CdTableName)

        _DtCd.ExecuteQuery(_Query)

    End Sub

    Private Sub CreateGridCd()

        ' The grid item is created only on the first load. It sits 20 units below the title label
        ' and copies the label's left edge, width and panes. Column captions and visibility are
        ' reapplied on every load.
        If _ItemGridCd Is Nothing Then
            Dim _ItemSource As Item = Me.lblTitle.SBOItem

            _ItemGridCd = SBOForm.Items.Add("_GdCd", BoFormItemTypes.it_GRID)
            _ItemGridCd.Visible = True
            _ItemGridCd.Top = _ItemSource.Top + 20
            _ItemGridCd.Left = _ItemSource.Left
            _ItemGridCd.Height = 320
            _ItemGridCd.Width = _ItemSource.Width
            _ItemGridCd.FromPane = _ItemSource.FromPane
            _ItemGridCd.ToPane = _ItemSource.ToPane

            _GridCd = _ItemGridCd.Specific
            _GridCd.DataTable = _DtCd
        End If

        _GridCd.Columns.Item("U_NS").TitleObject.Caption = "Nº Série CD"
        _GridCd.Columns.Item("U_DV").TitleObject.Caption = "Data de expiração"
        _GridCd.Columns.Item("U_Apelido").TitleObject.Caption = "Apelido"
        _GridCd.Columns.Item("U_Senha").TitleObject.Caption = "Senha"
        _GridCd.Columns.Item("U_CD").TitleObject.Caption = "Conteúdo do CD"
        _GridCd.Columns.Item("U_EN").TitleObject.Caption = "Codificação do CD"
        _GridCd.Columns.Item("U_InstId").TitleObject.Caption = "Nº da instalação"

        ' Code stays in the data table while hidden, because LoadFrmCd reads it from there.
        _GridCd.Columns.Item("Code").Visible = False
        _GridCd.Columns.Item("Name").Visible = False
        _GridCd.Columns.Item("U_Senha").Visible = False
        _GridCd.Columns.Item("U_CD").Visible = False
        _GridCd.Columns.Item("U_EN").Visible = False
        _GridCd.Columns.Item("U_InstId").Visible = False

        ' Every column is locked, so changes are made only through the detail form.
        For i As Integer = 0 To _GridCd.Columns.Count - 1
            _GridCd.Columns.Item(i).Editable = False
        Next

        _GridCd.SelectionMode = BoMatrixSelect.ms_Auto
        _GridCd.AutoResizeColumns()

    End Sub

    Private Sub CreateFrmCd(MenuUID As String)

        Try

            Dim _UidRC As String = String.Format("{0}_RcAddCd", SBOForm.UniqueID)

            If MenuUID = _UidRC Then
                ' Passing Nothing as the code opens the detail form for a new record.
                Dim _LORLEZACd As New LORLEZACdDet
                _LORLEZACd.Show(Me, Nothing)

            End If

        Catch ex As Exception

            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)

        End Try

    End Sub

    Private Sub LoadFrmCd(ByRef pVal As SAPbouiCOM.ItemEvent)

        Try

            If pVal.ItemUID = _ItemGridCd.UniqueID Then
                ' pVal.Row is used directly as the data table row index to fetch the record's
                ' Code, which is trimmed before it is passed to the detail form.
                Dim _CodeLORLEZACd As String = _DtCd.GetValue("Code", pVal.Row).ToString.Trim
                Dim _LORLEZACdDet As New LORLEZACdDet
                _LORLEZACdDet.Show(Me, _CodeLORLEZACd)

            End If

        Catch ex As Exception

            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)

        End Try

    End Sub

End Class
End Namespace
