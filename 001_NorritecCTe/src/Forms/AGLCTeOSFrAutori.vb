' Shows, in a SAP Business One form, a read-only grid of rows tied to one document, filtered by
' the document's entry and object code, and lets the user open an AGLCTeAutOS form to add or edit
' a row. Show or Reload takes the document, loads the configuration for its branch and refills the
' grid. Show must run first, because only it assigns _Application, and that assignment attaches
' the event handlers below. Those handlers turn a right-click on the grid into a context-menu
' entry and send that entry and grid double-clicks to AGLCTeAutOS. On unload they call DisposeFRM,
' which releases the document and detaches the handlers.
Imports System.ComponentModel
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Models
Imports SBO = SAPbouiCOM

Namespace Forms
    Public Class AGLCTeOSFrAutori
        Inherits B1.Forms.Adapters.FormAdapter

        ''' <summary>
        ''' Loaded for the document's branch in Show and Reload and exposed through the Config
        ''' property.
        ''' </summary>
        Private _Config As ConfigCTeModel
        Private _CTeVersion As enCTeVersion
        Private _Doc As SAPbobsCOM.Documents
        Private _DocFormType As Integer
        ''' <summary>
        ''' Filter conditions built lazily from _Doc, so they must be cleared whenever _Doc changes.
        ''' </summary>
        Private _ConditionsDoc As SBO.Conditions

        ''' <summary>
        ''' Declared WithEvents, so assigning it hooks the ItemEvent, RightClickEvent and MenuEvent
        ''' handlers, and setting it to Nothing unhooks them.
        ''' </summary>
        Private WithEvents _Application As SBO.Application
        ''' <summary>
        ''' Created once per form and re-queried on every load; the grid stays bound to this same
        ''' table.
        ''' </summary>
        Private _DtAutXMl As SBO.DataTable
        Private _ItemGridAutXMl As SBO.Item
        Private _GridAutXMl As SBO.Grid

        Public Sub New()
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

        '--------EVENTOS--------'
        Overloads Sub Show(ByRef Doc As SAPbobsCOM.Documents, DocFormType As Integer)
            Try
                ' The base form is shown before freezing, so SBOForm exists for the Freeze call
                ' and the grid setup that follows.
                MyBase.Show()
                Me.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SBO.BoMessageTime.bmt_Short, SBO.BoStatusBarMessageType.smt_Warning)
                Me.SBOForm.Freeze(True)

                _Doc = Doc
                _DocFormType = DocFormType
                ' BPL_IDAssignedToInvoice is the document's branch, so each branch can have its
                ' own configuration.
                _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

                ' Hooking events here, and not in Reload, means Reload on a form never shown
                ' through Show gets no event handling.
                _Application = SBOApplication

                LoadGrids()

                Me.SBOApplication.StatusBar.SetText("", SBO.BoMessageTime.bmt_Long, SBO.BoStatusBarMessageType.smt_None)

            Catch ex As Exception
                Me.SBOApplication.StatusBar.SetText(ex.Message, SBO.BoMessageTime.bmt_Long, SBO.BoStatusBarMessageType.smt_Error)
            Finally
                ' Unfreezes in Finally so that a failed load still leaves a usable form.
                Me.SBOForm.Freeze(False)
            End Try
        End Sub
        Overloads Sub Reload(ByRef Doc As SAPbobsCOM.Documents, DocFormType As Integer)
            Try
                Me.SBOForm.Freeze(True)
                ' Cleared so that GetConditionsDoc rebuilds its filter from the new document and
                ' does not keep the previous one.
                _ConditionsDoc = Nothing
                _Doc = Doc
                _DocFormType = DocFormType
                _Config = ConfigCTeController.GetConfigCTe(_Doc.BPL_IDAssignedToInvoice)

                LoadGrids()

            Catch ex As Exception
                Me.SBOApplication.StatusBar.SetText(ex.Message, SBO.BoMessageTime.bmt_Long, SBO.BoStatusBarMessageType.smt_Error)
            Finally
                Me.SBOForm.Freeze(False)
            End Try
        End Sub

        Private Sub LoadGrids()
            LoadGridAutXMl()
        End Sub

        Private Function GetConditionsDoc() As SBO.Conditions
            ' Built only on the first call, then reused until Reload or DisposeFRM clears it.
            If _ConditionsDoc Is Nothing Then
                Dim oCondition As SBO.Condition
                Dim FilterType As SBO.BoConditionOperation
                Dim Param As String

                _ConditionsDoc = New SBO.ConditionsClass

                Param = "U_DocEntry" 'Chave Primária
                FilterType = SBO.BoConditionOperation.co_EQUAL
                oCondition = _ConditionsDoc.Add
                oCondition.Alias = Param
                oCondition.Operation = FilterType
                oCondition.CondVal = CStr(_Doc.DocEntry)
                ' The AND relationship joins this condition to the next one, so a row must match
                ' both the document entry and the object type.
                oCondition.Relationship = SBO.BoConditionRelationship.cr_AND
                Param = "U_ObjType" 'Chave Secundária/Terciária
                FilterType = SBO.BoConditionOperation.co_EQUAL
                oCondition = _ConditionsDoc.Add
                oCondition.Alias = Param
                oCondition.Operation = FilterType
                oCondition.CondVal = _Doc.DocObjectCodeEx
            End If
            Return _ConditionsDoc
        End Function

        Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SBO.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
            ' The application raises events for every open form, so only this form's events are
            ' handled.
            If FormUID = SBOForm.UniqueID Then
                If pVal.BeforeAction Then
                    If pVal.EventType = SBO.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SBO.BoEventTypes.et_COMBO_SELECT Then
                        ' Any key except Tab, or any combo selection, changes the button caption
                        ' to "Atualizar". Tab only moves focus.
                        If Not pVal.CharPressed = vbKeyTab Then
                            btnUP.SBOButton.Caption = "Atualizar"
                        End If
                    ElseIf pVal.EventType = SBO.BoEventTypes.et_DOUBLE_CLICK Then
                        LoadFrmAutXMl(pVal)
                    ElseIf pVal.EventType = SBO.BoEventTypes.et_FORM_UNLOAD Then
                        DisposeFRM()
                    End If
                End If
            End If
        End Sub
        ''' <summary>
        ''' Runs for every right-click on this form, so the context entry is added or removed each
        ''' time, depending on where the click lands.
        ''' </summary>
        Private Sub _Application_RightClickEvent(ByRef eventInfo As SBO.ContextMenuInfo, ByRef BubbleEvent As Boolean) Handles _Application.RightClickEvent
            If eventInfo.FormUID = SBOForm.UniqueID Then
                AddRightClick("RcAddAutXMl", "Adicionar linha", _ItemGridAutXMl.UniqueID, eventInfo)
            End If
        End Sub
        Private Sub SBO_Application_MenuEvent(ByRef pVal As SBO.MenuEvent, ByRef BubbleEvent As Boolean) Handles _Application.MenuEvent
            ' Not filtered by form. CreateFrmAutXMl only acts when the menu ID carries this form's
            ' unique ID as a prefix.
            If Not pVal.BeforeAction Then
                CreateFrmAutXMl(pVal.MenuUID)
            End If
        End Sub

        Private Sub DisposeFRM()
            _Doc = Nothing
            _ConditionsDoc = Nothing
            ' Releasing _Application detaches every handler, so a closed form stops reacting to
            ' application events.
            _Application = Nothing
            If Not CurrentFrmCTe Is Nothing Then
                ' The shared CurrentFrmCTe reference is cleared only when it points to this form,
                ' leaving any other open form registered.
                If CurrentFrmCTe.UniqueID = SBOForm.UniqueID Then
                    CurrentFrmCTe = Nothing
                End If
            End If
        End Sub
        Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SBO.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
            If pVal.ActionSuccess Then
                SBOForm.Close()
            End If
        End Sub
        Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As SBO.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
            Try
                If pVal.Action_Success Then
                    btnUP.SBOForm.Close()
                End If
            Catch ex As Exception
                SBOApplication.MessageBox(ex.Message, 1, "Ok", "", "")
                SBOApplication.SetStatusBarMessage(ex.Message, SBO.BoMessageTime.bmt_Long, True)
            End Try
        End Sub


        '--------FUNCTIONS--------'

        Private Sub AddRightClick(UniqueID As String, Descricao As String, UIDItemRef As String, ByRef eventInfo As SBO.ContextMenuInfo)
            Try
                ' Prefixing the form's unique ID keeps entries from several open instances apart,
                ' for example form "F_45" gives "F_45_RcAddAutXMl".
                Dim UniqueIDControl As String = SBOForm.UniqueID & "_" & UniqueID
                ' The entry is added only before the action of a right-click on the given item.
                ' Every other right-click event on this form removes it.
                If eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction Then
                    Dim menus As SBO.Menus
                    Dim menuCreationParams As SBO.MenuCreationParams

                    ' The entry goes into the submenus of menu "1280".
                    menus = _Application.Menus.Item("1280").SubMenus
                    menuCreationParams = _Application.CreateObject(SBO.BoCreatableObjectType.cot_MenuCreationParams)
                    menuCreationParams.Type = SBO.BoMenuType.mt_STRING
                    menuCreationParams.UniqueID = UniqueIDControl
                    menuCreationParams.String = Descricao
                    menuCreationParams.Enabled = True
                    menus.AddEx(menuCreationParams)
                Else
                    _Application.Menus.RemoveEx(UniqueIDControl)
                End If
            Catch ex As Exception

            End Try
        End Sub
        '--------GRIDS--------'

        Public Sub LoadGridAutXMl()
            ' The data table is filled before the grid is created, because the grid binds to that
            ' table on first creation.
            SetDataSourceGridAutXMl()
            CreateGridAutXMl()
        End Sub
        Private Sub SetDataSourceGridAutXMl()
            If _DtAutXMl Is Nothing Then
                _DtAutXMl = SBOForm.DataSources.DataTables.Add("_DtAutXml")
            End If
            _DtAutXMl.Clear()

            Dim Query As String = QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridAutXMl.R")

            ' The stored query gets the document entry as {0} and the object code as {1}. For
            ' example, DocEntry 152 and object code "13" fill the two placeholders with 152 and
            ' 13.
            Query = String.Format(Query, _Doc.DocEntry, _Doc.DocObjectCodeEx)

            ' Re-executing replaces the table's rows and columns, and the bound grid follows.
            _DtAutXMl.ExecuteQuery(Query)
        End Sub
        Private Sub CreateGridAutXMl()
            ' The grid item is added only once. Reloads reuse it and only reset its column
            ' settings.
            If _ItemGridAutXMl Is Nothing Then
                Dim ItemStr As SBO.Item = lblOAut.SBOItem
                _ItemGridAutXMl = SBOForm.Items.Add("_GridAut", SBO.BoFormItemTypes.it_GRID)
                _ItemGridAutXMl.Visible = True
                ' Placed 20 pixels below the lblOAut label, on the same panes, so it shows and
                ' hides with the label's tab.
                _ItemGridAutXMl.Top = ItemStr.Top + 20
                _ItemGridAutXMl.Left = ItemStr.Left
                _ItemGridAutXMl.Height = 250
                _ItemGridAutXMl.Width = 300
                _ItemGridAutXMl.FromPane = ItemStr.FromPane
                _ItemGridAutXMl.ToPane = ItemStr.ToPane

                _GridAutXMl = _ItemGridAutXMl.Specific
                _GridAutXMl.DataTable = _DtAutXMl
            End If

            ' Captions, the hidden Code column and read-only columns are applied again on every
            ' load, after the table has been re-queried. Rows are edited through AGLCTeAutOS, not
            ' in the grid.
            CType(_GridAutXMl.Columns.Item("U_CNPJ").TitleObject, SBO.ColumnTitle).Caption = "CNPJ"
            CType(_GridAutXMl.Columns.Item("U_CPF").TitleObject, SBO.ColumnTitle).Caption = "CPF"
            _GridAutXMl.Columns.Item("Code").Visible = False
            For Col As Integer = 0 To _GridAutXMl.Columns.Count - 1
                _GridAutXMl.Columns.Item(Col).Editable = False
            Next
            _GridAutXMl.SelectionMode = SBO.BoMatrixSelect.ms_Auto
            _GridAutXMl.AutoResizeColumns()
        End Sub

        Private Sub CreateFrmAutXMl(MenuUID As String)
            Try
                Dim UniqueIDControl As String = SBOForm.UniqueID & "_" & "RcAddAutXMl"
                ' Acts only on this form's own context entry, because MenuEvent fires for every
                ' menu in the application.
                If MenuUID = UniqueIDControl Then
                    Dim Autorizados As New AGLCTeAutOS
                    ' Passes "-1" where a double-click passes the selected row's Code. CInt fails
                    ' if the object code is not numeric, and the error goes to the status bar.
                    Autorizados.Show(Me, _Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), "-1")
                End If
            Catch ex As Exception
                Me.SBOApplication.StatusBar.SetText(ex.Message, SBO.BoMessageTime.bmt_Long, SBO.BoStatusBarMessageType.smt_Error)
            End Try
        End Sub
        Private Sub LoadFrmAutXMl(ByRef pVal As SBO.ItemEvent)
            'AutorizadosDoc
            If pVal.ItemUID = _ItemGridAutXMl.UniqueID Then
                Try
                    Dim Code As String
                    ' Reads the hidden Code column of the double-clicked row to say which row
                    ' AGLCTeAutOS opens.
                    Code = _DtAutXMl.GetValue("Code", pVal.Row).ToString.Trim
                    Dim Autorizados As New AGLCTeAutOS
                    Autorizados.Show(Me, _Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), Code)
                Catch ex As Exception
                    Me.SBOApplication.StatusBar.SetText(ex.Message, SBO.BoMessageTime.bmt_Long, SBO.BoStatusBarMessageType.smt_Error)
                End Try
            End If
        End Sub
    End Class
End Namespace
