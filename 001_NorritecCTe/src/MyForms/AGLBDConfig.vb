' Shows and edits the database login settings for the current company connection. Show fills
' server and database from the company object; when UseTrusted is off, it also loads the stored
' user from record 1 of a user table and masks the password with a placeholder. The save button's
' caption doubles as state: typing in either field sets it to save mode, and after a successful
' save it reads "OK" so the next click closes the form. Save encrypts a changed password and hands
' it to SaveTB, which writes both values back to that same record.
Imports SAPbobsCOM
Imports SAPbouiCOM

Namespace MyForms
Public Class AGLBDConfig
    Inherits B1.Forms.Adapters.FormAdapter


    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Public Overloads Sub Show()
        Try
            MyBase.Show()

            txtSv.Value = SBOCompany.Server
            txtBD.Value = SBOCompany.CompanyDB

            ' The checkbox mirrors UseTrusted as "Y"/"N"; with UseTrusted set, no credentials are
            ' edited here, so the save button is hidden.
            SBOForm.DataSources.UserDataSources.Item("DSckAut").ValueEx = IIf(SBOCompany.UseTrusted, "Y", "N")
            If SBOCompany.UseTrusted Then
                Me.btnSave.Visible = False
            Else
                Me.btnSave.Visible = True
                Dim tb As SAPbobsCOM.UserTable = Norritec.CTe.Controllers.UserTableController.GetUserTable("LORLEZA_CTE_VS", Nothing)
                If tb.GetByKey(1) Then
                    txtUsr.Value = tb.UserFields.Fields.Item("U_UserBD").Value
                End If
                ' Save compares the field against this exact placeholder text to tell an untouched
                ' password from a newly typed one.
                txtPass.Value = "****"

            End If
        Catch ex As Exception
            SBOApplication.MessageBox(ex.Message)

        End Try

    End Sub

    Private Sub btnSave_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnSave.et_CLICK
        If pVal.ActionSuccess Then
            ' The caption is only "OK" after a save with no keystroke since, so the click closes
            ' the form instead of saving again.
            If btnSave.SBOButton.Caption = "OK" Then
                SBOForm.Close()
            Else
                Me.Save()
            End If
        End If
    End Sub

    Private Sub Save()
        Try
            btnSave.Enabled = False
            Dim Ps As String = txtPass.Value
            If Ps = "****" Then
                ' The placeholder was left untouched, so the stored password is kept.
                Ps = Nothing
            ElseIf String.IsNullOrEmpty(Ps) Then
                ' An emptied field becomes a marker string rather than Nothing, so clearing the
                ' password still overwrites the stored one.
                Ps = "#NULO#"
            End If
            ' Nothing means "keep the stored password", and SaveTB then leaves that column alone.
            If Ps IsNot Nothing Then Ps = New Norritec.CTe.Helpers.PasswordHelper(Norritec.CTe.Helpers.PasswordHelper.enKeyType.PassBD).Crypt(Ps)
            Me.SaveTB(Ps)
            ' Restoring the placeholder makes a later save without typing keep the value just
            ' written.
            txtPass.Value = "****"
            btnSave.Caption = "OK"
            SBOApplication.StatusBar.SetText("Configurações atualizadas com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)

        Finally
            btnSave.Enabled = True
        End Try
    End Sub

    Private Sub SaveTB(Pass As String)
        Dim tb As SAPbobsCOM.UserTable = Norritec.CTe.Controllers.UserTableController.GetUserTable("LORLEZA_CTE_VS", Nothing)
        ' Only the record with key 1 is read or written; if it is absent, the error reaches the
        ' status bar through Save.
        If tb.GetByKey(1) Then
            tb.UserFields.Fields.Item("U_UserBD").Value = txtUsr.String
            If Pass IsNot Nothing Then tb.UserFields.Fields.Item("U_PassBD").Value = Pass
            ' A nonzero result is a failure, reported with the company's last error text.
            If tb.Update <> 0 Then
                Throw New Exception(SBOCompany.GetLastErrorDescription)
            End If
        Else
            Throw New Exception("Tabela LORLEZA_CTE_VS não encontrada")
        End If


    End Sub

    Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            SBOForm.Close()
        End If
    End Sub

    Private Sub txtPass_et_KEY_DOWN(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles txtPass.et_KEY_DOWN
        If pVal.ActionSuccess Then
            btnSave.Caption = "Atualizar"
        End If
    End Sub

    Private Sub txtUsr_et_KEY_DOWN(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles txtUsr.et_KEY_DOWN
        If pVal.ActionSuccess Then
            btnSave.Caption = "Atualizar"
        End If
    End Sub

End Class
End Namespace
