Imports B1.Forms.Adapters
Imports Xunit

''' <summary>The add-on's handlers of SAP's own forms, driven through the UI API stand-in as a user works in the client.</summary>
Public Class UiApiTests

    Private Shared _documentForm As Norritec.CTe.SysForms.DocumentForm
    Private Shared _client As SAPbouiCOM.Application

    ''' <summary>The client with the add-on's handler of marketing documents, as CompleteInitialize sets it up after activation;
    ''' the company has three A/R invoices of this test's own: a CT-e (model 57), a CT-e OS (67) and an NF-e (55).</summary>
    Private Shared Function Client() As SAPbouiCOM.Application
        TestEnvironment.Prepare()
        SAPbobsCOM.CompanyDatabase.Execute("DELETE FROM ""OINV"" WHERE ""DocEntry"" BETWEEN 9101 AND 9103; DELETE FROM ""ONFM"" WHERE ""AbsEntry"" BETWEEN 9157 AND 9167")
        SAPbobsCOM.CompanyDatabase.Execute("INSERT INTO ""ONFM"" (""AbsEntry"", ""NfmCode"", ""NfmName"") VALUES (9157, '57', 'CT-e'), (9155, '55', 'NF-e'), (9167, '67', 'CT-e OS')")
        SAPbobsCOM.CompanyDatabase.Execute("INSERT INTO ""OINV"" (""DocEntry"", ""DocNum"", ""ObjType"", ""Model"", ""SeqCode"", ""CANCELED"") VALUES " &
                                           "(9101, 9101, '13', 9157, 1, 'N'), (9102, 9102, '13', 9155, 1, 'N'), (9103, 9103, '13', 9167, 1, 'N')")
        Dim app = ApplicationAdapter.GetApplication()
        If app IsNot _client Then
            _documentForm = New Norritec.CTe.SysForms.DocumentForm(app, ApplicationAdapter.GetCompany())
            _client = app
        End If
        Return app
    End Function

    ''' <summary>Opens the A/R invoice form (menu 2053) and finds the invoice by its number, as the user does.</summary>
    Private Shared Function OpenInvoice(app As SAPbouiCOM.Application, docNum As Integer) As SAPbouiCOM.Form
        app.ActivateMenuItem("2053")
        Dim form = app.Forms.ActiveForm
        FindInvoice(app, form, docNum)
        Return form
    End Function

    Private Shared Sub FindInvoice(app As SAPbouiCOM.Application, form As SAPbouiCOM.Form, docNum As Integer)
        app.ActivateMenuItem("1281")
        Dim number As SAPbouiCOM.EditText = form.Items.Item(7).Specific
        number.Value = CStr(docNum)
        form.Items.Item(0).Click()
    End Sub

    <Fact>
    Public Sub InvoiceWithCTeModel_ShowsTheManageCTeButton()
        Dim app = Client()
        Dim form = OpenInvoice(app, 9101)
        Try
            Assert.Equal(133, form.Type)
            Assert.Equal("9101", form.DataSources.DBDataSources.Item(0).GetValue("DocEntry", 0))
            Dim btn = form.Items.Item("btnCteLorleza")
            Assert.True(btn.Visible)
            Assert.Equal("Gerenciar CT-e", btn.Specific.Caption)
            Dim cancel = form.Items.Item("2")
            Assert.Equal(cancel.Left + cancel.Width + 6, btn.Left)
        Finally
            form.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ButtonFollowsTheModelOfEachLoadedDocument()
        Dim app = Client()
        Dim form = OpenInvoice(app, 9102)
        Try
            Dim btn = form.Items.Item("btnCteLorleza")
            Assert.False(btn.Visible)
            FindInvoice(app, form, 9103)
            Assert.True(btn.Visible)
            Assert.Equal("Gerenciar CT-e OS", btn.Specific.Caption)
        Finally
            form.Close()
        End Try
    End Sub

End Class
