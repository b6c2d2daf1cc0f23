' Shows a help dialog whose text comes from the caller, and offers shared helpers for other forms.
' Show sets the title from the field and form names and fills the text box. ShowHelp adds or
' reuses "?" buttons beside the other form's "txt" items and switches their visibility. It flips
' the caller's flag on each call, so repeated calls alternate. AddRightClick must be called both
' before and after the same context-menu event: the first call adds the entry and the second
' removes it.
Imports B1.Forms.Adapters
Imports SAPbouiCOM
Namespace MyForms
Partial Public Class LORLEZAHelp
    Inherits B1.Forms.Adapters.FormAdapter


    Private _OriginForm As Object
    Private _Code As String


    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The form is frozen while it is filled, and the Finally block unfreezes it even when an error
    ''' is shown instead.
    ''' </summary>
    Public Overloads Sub Show(ByVal Help As String, ByVal Field As String, ByVal Form As String)

        Try

            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", BoMessageTime.bmt_Long, BoStatusBarMessageType.smt_Warning)


            SBOForm.Freeze(True)

            If String.IsNullOrEmpty(Field) Then
                SBOForm.Title = String.Format("Informações do formulário '{0}'", Form)
            Else
                SBOForm.Title = String.Format("Informações do campo '{0}' do formulário '{1}'", Field, Form)
            End If
            ' Each "#" in the help text becomes a line break, so "A#B" shows as two lines.
            txt1.Text = Help.Replace("#", vbCrLf)

            ' Clears the "please wait" message set at the start.
            SBOApplication.StatusBar.SetText("", BoMessageTime.bmt_Long, CType(-1, BoStatusBarMessageType))


        Catch exAll As Exception
            SBOApplication.StatusBar.SetText(exAll.Message, BoMessageTime.bmt_Long, BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try


    End Sub

    Public Shared Sub ShowHelp(ByRef Visible As Boolean, ByRef Form As SAPbouiCOM.Form, Optional IgnoredFields As List(Of String) = Nothing)

        For i = 0 To Form.Items.Count - 1
            Dim oItem As SAPbouiCOM.Item = Form.Items.Item(i)

            Dim Show As Boolean = True
            If Not IgnoredFields Is Nothing Then
                ' The match on UniqueID is exact and case-sensitive.
                If IgnoredFields.IndexOf(oItem.UniqueID) <> -1 Then
                    Show = False
                End If
            End If

            If Mid(oItem.UniqueID, 1, 3) = "txt" AndAlso Show Then
                Dim item As SAPbouiCOM.Item = Form.Items.Item(oItem.UniqueID)
                ' Every "txt" in the ID is replaced, so "txtName" gives "btnHName".
                Dim ItemButtonID As String = oItem.UniqueID.Replace("txt", "btnH")
                Dim ItemButton As SAPbouiCOM.Item

                ' Item lookup throws when the button is missing, so it is created only once. Later
                ' calls reuse it and change only its visibility.
                Try
                    ItemButton = Form.Items.Item(ItemButtonID)
                Catch
                    ItemButton = Form.Items.Add(ItemButtonID, SAPbouiCOM.BoFormItemTypes.it_BUTTON)
                    ItemButton.Left = oItem.Left + oItem.Width + 5
                    ItemButton.Top = oItem.Top
                    ItemButton.Height = oItem.Height
                    ItemButton.Width = 12

                    If Visible Then
                        ItemButton.ToPane = item.ToPane
                        ItemButton.FromPane = item.FromPane
                    Else
                        ' A pane of -9000 keeps a button created while hidden off the form's real
                        ' pane levels.
                        ItemButton.ToPane = -9000
                        ItemButton.FromPane = -9000
                    End If

                    Dim oButtonSpecific As SAPbouiCOM.Button = ItemButton.Specific
                    oButtonSpecific.Caption = "?"
                End Try

                ItemButton.Visible = Visible

            End If
        Next

        If Visible Then
            ' Reassigning PaneLevel reapplies pane filtering to the new buttons. The flag is then
            ' inverted for the next toggle.
            Form.PaneLevel = Form.PaneLevel
            Visible = False
        Else
            Visible = True
        End If

    End Sub

    Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        If pVal.ActionSuccess Then
            SBOForm.Close()
        End If
    End Sub

    Public Shared Sub AddRightClick(ByRef Form As SAPbouiCOM.Form, ByRef App As SAPbouiCOM.Application, ByVal UniqueID As String, ByVal Description As String, ByVal UIDItemRef As String, ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)
        Try
            ' The form UID prefix keeps the menu entry distinct for each form.
            Dim NewUniqueID As String = String.Format("{0}_{1}", Form.UniqueID, UniqueID)

            If eventInfo.ItemUID = UIDItemRef Then
                If eventInfo.BeforeAction Then
                    Dim oMenus As SAPbouiCOM.Menus = App.Menus.Item("1280").SubMenus

                    Dim oCreationPackage As SAPbouiCOM.MenuCreationParams = App.CreateObject(BoCreatableObjectType.cot_MenuCreationParams)
                    oCreationPackage.Type = BoMenuType.mt_STRING
                    oCreationPackage.UniqueID = NewUniqueID
                    oCreationPackage.String = Description
                    oCreationPackage.Enabled = True
                    oMenus.AddEx(oCreationPackage)
                Else
                    ' Removing the entry after the action means it exists only while the menu is
                    ' open. Any error here is silently ignored.
                    App.Menus.RemoveEx(NewUniqueID)
                End If
            End If
        Catch
        End Try
    End Sub
End Class
End Namespace
