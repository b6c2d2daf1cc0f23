' Lets the user view and change a 44-character key stored in the document user field
' U_LORLEZA_CHV_CTE. Show must run first: it keeps the parent form and document, hooks the
' application events, and fills the text box. The button caption is the form's only save state.
' Typing sets it to "Atualizar"; a click then validates the key, updates the document, reloads it
' and refreshes the parent form. A successful save sets the caption to "OK", and the next click
' closes the form.
Imports Norritec.CTe.Controllers
Imports B1.Forms.Adapters

Namespace Forms
Public Class AGLCTeExt
    Inherits FormAdapter

    ''' <summary>
    ''' After each successful update this is replaced by a freshly loaded copy of the same document.
    ''' </summary>
    Private _Doc As SAPbobsCOM.Documents
    Private _Parent As SAPbouiCOM.Form

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Setting _Application here connects the item-event handler. The Finally block unfreezes the
    ''' form even when reading the field throws.
    ''' </summary>
    Public Overloads Sub Show(ByRef Parent As SAPbouiCOM.Form, ByRef Doc As SAPbobsCOM.Documents)
        Try
            MyBase.Show()
            SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)

            SBOForm.Freeze(True)

            _Application = SBOApplication
            _Parent = Parent
            _Doc = Doc
            txtchCTe.Value = CStr(_Doc.UserFields.Fields.Item("U_LORLEZA_CHV_CTE").Value)
            SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

#Region "SBOAppEvents"

    ''' <summary>
    ''' The handler receives events from every form, so it filters on this form's UniqueID.
    ''' </summary>
    Dim WithEvents _Application As SAPbouiCOM.Application

    Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If FormUID = SBOForm.UniqueID Then
            If pVal.BeforeAction Then
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Then
                    ' Any key except Tab marks the text as unsaved.
                    If pVal.CharPressed <> vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_CLOSE Then
                    DisposeFRM()
                End If
            Else
                ' For after-action events, a caption of "OK" paired with text that no longer
                ' matches the stored field returns the button to "Atualizar".
                If btnUP.SBOButton.Caption = "OK" AndAlso _Doc.UserFields.Fields.Item("U_LORLEZA_CHV_CTE").Value <> txtchCTe.Value Then
                    btnUP.SBOButton.Caption = "Atualizar"
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Called on form close so the closed form stops receiving application events.
    ''' </summary>
    Private Sub DisposeFRM()
        _Application = Nothing
    End Sub

#End Region

    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try
            If pVal.ActionSuccess Then
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else
                    UpdateChaveCTe()
                End If
            End If
        Catch ex As Exception
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, True)
        End Try
    End Sub

    Private Sub UpdateChaveCTe()
        Try
            ' Only presence and length are checked. Content is not.
            If String.IsNullOrEmpty(txtchCTe.Value) Then Throw New Exception("Informe a chave de acesso.")
            If txtchCTe.Value.Length <> 44 Then Throw New Exception("Chave de acesso deve conter 44 digitos.")
            _Doc.UserFields.Fields.Item("U_LORLEZA_CHV_CTE").Value = txtchCTe.Value

            ' These values are captured before Update because _Doc is replaced once the update
            ' succeeds.
            Dim DocNum As String = CStr(_Doc.DocNum)
            Dim DocEntry As Integer = _Doc.DocEntry
            Dim DocType As SAPbobsCOM.BoObjectTypes = _Doc.DocObjectCode

            ' Update returns 0 on success. Any other result raises the company's last error
            ' description.
            If _Doc.Update() = 0 Then
                _Doc = DocumentController.GetDocument(DocType)
                _Doc.GetByKey(DocEntry)
                Try
                    ' Puts the parent into find mode, enters the document number in item "8" and
                    ' clicks item "1" to reload it. Failures here are ignored, so the update still
                    ' reports success.
                    _Parent.Select()
                    Dim icoNovo As SAPbouiCOM.Item = _Parent.Items.Item("1")
                    Dim tx_numero As SAPbouiCOM.EditText = CType(_Parent.Items.Item("8").Specific, SAPbouiCOM.EditText)

                    _Parent.Mode = SAPbouiCOM.BoFormMode.fm_FIND_MODE
                    tx_numero.Value = DocNum
                    icoNovo.Click(SAPbouiCOM.BoCellClickType.ct_Regular)
                    _Parent.Select()
                Catch
                End Try
                SBOForm.Select()
                SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

                ' Marks the saved state. The next click on this button closes the form.
                btnUP.SBOButton.Caption = "OK"
            Else
                Throw New Exception(SBOCompany.GetLastErrorDescription)
            End If

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' Closes the form without writing anything.
    ''' </summary>
    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            SBOForm.Close()
        End If
    End Sub
End Class

End Namespace
