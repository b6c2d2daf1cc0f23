Imports B1.Forms.Adapters
Imports Norritec.CTe.Forms
Imports Xunit

''' <summary>
''' Who may download the XML, through the form library: AGLCTeAut opened for a document as AGLCTeFrAutori opens it, a
''' CNPJ typed into its field and OK clicked, all through the UI API as a user does.
''' </summary>
Public Class FormLibraryTests

    ' As AGLCTeFrAutori.CreateFrmAutXMl: a new AGLCTeAut shown with the caller, the document's key
    ' and Code "-1"; the form is then the client's active form.
    Private Shared Function OpenAutXml(docEntry As Integer) As SAPbouiCOM.Form
        AddOnDatabase.Prepare()
        Dim frmAutXml As New AGLCTeAut()
        frmAutXml.Show(New AGLCTeFrAutori(), docEntry, 13, "-1")
        Return ApplicationAdapter.GetApplication().Forms.ActiveForm
    End Function

    ' The user clicks into the field and types.
    Private Shared Sub TypeInto(form As SAPbouiCOM.Form, itemUID As String, text As String)
        CType(form.Items.Item(itemUID).Specific, SAPbouiCOM.EditText).Active = True
        ApplicationAdapter.GetApplication().SendKeys(text)
    End Sub

    Private Shared Function SavedRows(docEntry As Integer) As System.Data.DataTable
        Return SAPbobsCOM.CompanyDatabase.Query("SELECT ""U_CNPJ"", ""U_CPF"", ""U_ObjType"" FROM ""@LORLEZA_CTE_AUTXML"" WHERE ""U_DocEntry"" = @p0", docEntry)
    End Function

    <Fact>
    Public Sub TypedCnpj_IsSavedForTheDocumentWhenOkIsClicked()
        Dim docEntry = 2701
        Dim form = OpenAutXml(docEntry)
        Dim ok = CType(form.Items.Item("btnUP").Specific, SAPbouiCOM.Button)
        Assert.Equal("OK", ok.Caption)

        TypeInto(form, "txt1", "12345678000195")
        ' A key other than Tab is an edit: OK becomes the save button.
        Assert.Equal("Atualizar", ok.Caption)
        form.Items.Item("btnUP").Click()

        Dim rows = SavedRows(docEntry)
        Assert.Equal(1, rows.Rows.Count)
        Assert.Equal("12345678000195", rows.Rows(0)("U_CNPJ").ToString().Trim())
        Assert.Equal("13", rows.Rows(0)("U_ObjType").ToString().Trim())
    End Sub

    ' CrudAutXMl.Validate: a row with both a CNPJ and a CPF is refused; the message goes to the
    ' status bar and nothing is stored.
    <Fact>
    Public Sub CnpjAndCpfTogether_AreRefusedAndNothingIsSaved()
        Dim docEntry = 2702
        Dim form = OpenAutXml(docEntry)

        TypeInto(form, "txt1", "12345678000195")
        TypeInto(form, "txt2", "12345678909")
        form.Items.Item("btnUP").Click()

        Assert.Equal(0, SavedRows(docEntry).Rows.Count)
        Assert.Contains("Preencher somente 'CPF ou CNPJ'", ApplicationAdapter.GetApplication().StatusBar.LastText)
        ' The form stays open with the save button, so the user can correct the entry.
        Assert.Equal("Atualizar", CType(form.Items.Item("btnUP").Specific, SAPbouiCOM.Button).Caption)
    End Sub

End Class
