Imports B1.Forms.Adapters
Imports Xunit

''' <summary>
''' The "Gerenciar CT-e" button of the marketing documents, the third-party CT-e key,
''' the CT-e OS screens and the all-in-one CT-e editor, driven through the UI API as a user works in the client,
''' on the company database set up by the add-on's version steps.
''' </summary>
Public Class CTeOSEntryTests
    Implements IDisposable

    ''' <summary>
    ''' Built by Client only when the adapter hands back an application object different from
    ''' _client, so all tests running against one client share a single marketing-document handler.
    ''' The editor test depends on this handler reloading the current CT-e form when the user finds
    ''' another invoice.
    ''' </summary>
    Private Shared _documentForm As Norritec.CTe.SysForms.DocumentForm
    ''' <summary>
    ''' The application that _documentForm was built for. Client compares it by reference to decide
    ''' whether a new handler is needed.
    ''' </summary>
    Private Shared _client As SAPbouiCOM.Application
    ''' <summary>
    ''' Used as the settings row's Code and Name and as each invoice's branch. The two must agree,
    ''' since the settings row is looked up by the branch.
    ''' </summary>
    Private Const Branch As Integer = 1
    ''' <summary>
    ''' UniqueIDs of the windows already open when this instance was built. xUnit creates a new
    ''' instance for each test, so Dispose closes only the windows that one test opened.
    ''' </summary>
    Private ReadOnly _formsBefore As New HashSet(Of String)

    ''' <summary>
    ''' Takes the snapshot before the test body runs, so windows left open by earlier tests are not
    ''' closed again.
    ''' </summary>
    Public Sub New()
        Dim forms = ApplicationAdapter.GetApplication().Forms
        For i = 0 To forms.Count - 1
            _formsBefore.Add(forms.Item(i).UniqueID)
        Next
    End Sub

    ''' <summary>The user closes the windows the test opened, the last one first.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dim forms = ApplicationAdapter.GetApplication().Forms
        ' Walks backwards because closing a window removes it from the collection and shifts the
        ' indexes above it.
        For i = forms.Count - 1 To 0 Step -1
            ' Closing one window can take others with it, so the collection may shrink by more
            ' than one. The bound check skips indexes that no longer exist.
            If i >= forms.Count OrElse _formsBefore.Contains(forms.Item(i).UniqueID) Then Continue For
            ' A failure to close one window is ignored, so the remaining windows are still closed.
            Try
                forms.Item(i).Close()
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>The company of these tests: the issuer (company, address, municipality), the CT-e models and the
    ''' invoice series, a customer, the settings row of the branch, and the add-on's handler of the marketing documents
    ''' as CompleteInitialize sets it up after activation.</summary>
    Private Shared Function Client() As SAPbouiCOM.Application
        ' Prepare returns the DI company whose database the SQL below writes to. Each statement
        ' pair deletes and then inserts, so repeated calls leave exactly one copy of each fixture
        ' row.
        Dim company = AddOnDatabase.Prepare()
        ' SubMain.Main runs the add-on under pt-BR (its amounts are formatted with that culture's separators).
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("pt-BR")
        ' Shorthand for the raw SQL statements that follow; each string may hold several
        ' statements separated by semicolons.
        Dim db = Function(sql As String) SAPbobsCOM.CompanyDatabase.Execute(sql)
        ' Municipality row 8001 carries IBGE code 3550308. Every address below uses County '8001',
        ' so the tomador test expects U_cMun 3550308 to be resolved through this row.
        db("DELETE FROM ""OCNT"" WHERE ""AbsId"" = 8001; INSERT INTO ""OCNT"" (""AbsId"", ""Code"", ""Name"", ""State"", ""Country"", ""IbgeCode"") VALUES (8001, '3550308', 'SAO PAULO', 'SP', 'BR', '3550308')")
        ' All issuer rows are replaced by one. Its TaxIdNum is the text the CT-e and CT-e OS form
        ' titles are asserted to start with.
        db("DELETE FROM ""OADM""; INSERT INTO ""OADM"" (""CompnyName"", ""PrintHeadr"", ""TaxIdNum"", ""TaxIdNum2"") VALUES ('Transportes Teste Ltda', 'Transportes Teste', '11.222.333/0001-81', '111111111111')")
        db("DELETE FROM ""ADM1""; INSERT INTO ""ADM1"" (""Street"", ""StreetNo"", ""Block"", ""ZipCode"", ""County"", ""State"", ""Country"") VALUES ('Rua A', '10', 'Centro', '01001000', '8001', 'SP', 'BR')")
        ' Model entries 8157 and 8167 are the values AddInvoice writes into OINV.Model for models
        ' 57 and 67.
        db("DELETE FROM ""ONFM"" WHERE ""AbsEntry"" IN (8157, 8167); INSERT INTO ""ONFM"" (""AbsEntry"", ""NfmCode"", ""NfmName"") VALUES (8157, '57', 'CT-e'), (8167, '67', 'CT-e OS')")
        ' Series 81 of object 13 is the series AddInvoice writes into OINV.Series.
        db("DELETE FROM ""NNM1"" WHERE ""ObjectCode"" = '13' AND ""Series"" = 81; INSERT INTO ""NNM1"" (""ObjectCode"", ""Series"", ""SeriesName"") VALUES ('13', 81, 'CTE')")
        ' Two customers with a bill-to address (the client keeps addresses and tax IDs in CRD1 and CRD7); only C8001 has its CNPJ.
        For Each code In {"C8001", "C8002"}
            ' A new business-object instance per code, so each GetByKey starts from a clean
            ' object.
            Dim bp As SAPbobsCOM.BusinessPartners = company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oBusinessPartners)
            ' An existing partner is skipped entirely, which keeps its CRD1 address from being
            ' inserted a second time.
            If bp.GetByKey(code) Then Continue For
            bp.CardCode = code
            bp.CardName = "Cliente Tomador " & code
            bp.EmailAddress = "tomador@example.com"
            ' The DI API returns 0 from Add on success. Any other value fails the test here,
            ' before any SQL refers to the partner.
            Assert.Equal(0, bp.Add())
            ' Points the default bill-to at the CRD1 address named COBRANCA, which is inserted
            ' next.
            SAPbobsCOM.CompanyDatabase.Execute("UPDATE ""OCRD"" SET ""BillToDef"" = 'COBRANCA' WHERE ""CardCode"" = @p0", code)
            SAPbobsCOM.CompanyDatabase.Execute("INSERT INTO ""CRD1"" (""CardCode"", ""Address"", ""AdresType"", ""AddrType"", ""Street"", ""StreetNo"", ""Block"", ""ZipCode"", ""County"", ""State"", ""Country"") " &
                                               "VALUES (@p0, 'COBRANCA', 'B', 'Rua', 'das Flores', '100', 'Centro', '01001-000', '8001', 'SP', 'BR')", code)
        Next
        ' ON CONFLICT DO NOTHING keeps the insert repeatable. Because only C8001 gets a CRD7 row,
        ' choosing C8002 as tomador produces the missing-CNPJ message.
        db("INSERT INTO ""CRD7"" (""CardCode"", ""Address"", ""AddrType"", ""TaxId0"", ""TaxId1"") VALUES ('C8001', '', 'S', '33.444.555/0001-81', '222222222222') ON CONFLICT DO NOTHING")
        ' Runs on every call, so the settings row is rewritten to known values even if an earlier
        ' test changed it.
        WriteSettings(company)
        Dim app = ApplicationAdapter.GetApplication()
        ' A different application object means the previous handler belongs to another client, so
        ' a fresh one is built against this one and its company.
        If app IsNot _client Then
            _documentForm = New Norritec.CTe.SysForms.DocumentForm(app, ApplicationAdapter.GetCompany())
            _client = app
        End If
        Return app
    End Function

    ''' <summary>The branch's settings row, written as the settings form (AGLCTeConf) writes it: a UserTable row whose
    ''' Code and Name are the branch.</summary>
    Private Shared Sub WriteSettings(company As SAPbobsCOM.Company)
        ' GetByKey both probes for the branch row and loads it when present. Its result decides
        ' between Update and Add.
        Dim t = Norritec.CTe.Controllers.UserTableController.GetUserTable("@LORLEZA_CTE_CONFIG")
        Dim isUpdate = t.GetByKey(CStr(Branch))
        ' Code and Name are set after the lookup, so an Add creates the row under the branch
        ' number.
        t.Code = CStr(Branch)
        t.Name = CStr(Branch)
        ' Field values are written as literal codes and a start date. They are not interpreted
        ' here, only stored.
        Dim values As New Dictionary(Of String, Object) From {
            {"U_AmbienteCTe", "2"}, {"U_Modal", "01"}, {"U_VersaoCte", "2"}, {"U_VersaoCteOs", "2"}, {"U_Fuso", "0"},
            {"U_SemValidar", "N"}, {"U_EnviaPDFPN", "N"}, {"U_UsaSslNoEmail", "N"}, {"U_InicioOpe", New Date(2020, 1, 1)}}
        For Each v In values
            t.UserFields.Fields.Item(v.Key).Value = v.Value
        Next
        ' Update when the row was found, Add otherwise. Either returns 0 on success.
        Assert.Equal(0, If(isUpdate, t.Update(), t.Add()))
    End Sub

    ''' <summary>An A/R invoice of the branch through the DI API, with the model and series the client sets on it; the
    ''' cancellation document of an invoice ("C") has lines based on it.</summary>
    Private Shared Function AddInvoice(model As Integer, seqCode As Integer, Optional cancels As SAPbobsCOM.Documents = Nothing) As SAPbobsCOM.Documents
        Dim company = AddOnDatabase.Prepare()
        Dim doc As SAPbobsCOM.Documents = company.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oInvoices)
        doc.CardCode = "C8001"
        doc.CardName = "Cliente Tomador C8001"
        doc.DocDate = Date.Today
        doc.TaxDate = Date.Today
        doc.BPL_IDAssignedToInvoice = Branch
        ' A sequence code of -2 makes "Gerenciar CT-e" open the third-party key form (AGLCTeExt).
        ' A value of 1 opens the add-on's own CT-e or CT-e OS screens.
        doc.SequenceCode = seqCode
        ' Gives each model its own serial number, for example 1067 for model 67 and 1057 for model
        ' 57.
        doc.SequenceSerial = 1000 + model
        doc.SeriesString = "1"
        ' A single 150.00 line described "Frete". Saving the CT-e OS identification turns it into
        ' the component that the taxes test reads back as U_vComp 150.
        doc.DocTotal = 150
        doc.Lines.ItemCode = "SERV"
        doc.Lines.ItemDescription = "Frete"
        doc.Lines.LineTotal = 150
        doc.Lines.CFOPCode = "5357"
        Assert.Equal(0, doc.Add())
        ' Relies on the invoice just added being the newest one in OINV.
        Dim docEntry = CInt(SAPbobsCOM.CompanyDatabase.Query("SELECT MAX(""DocEntry"") FROM ""OINV""").Rows(0)(0))
        ' Any model other than 57 maps to entry 8167. A cancelled source document makes this
        ' invoice CANCELED 'C' instead of 'N'.
        SAPbobsCOM.CompanyDatabase.Execute("UPDATE ""OINV"" SET ""Model"" = @p0, ""Series"" = 81, ""CANCELED"" = @p1 WHERE ""DocEntry"" = @p2",
                                           If(model = 57, 8157, 8167), If(cancels Is Nothing, "N", "C"), docEntry)
        ' Links every line of the cancelling invoice to the cancelled one as base type 13. This
        ' link is how the add-on is expected to reach the cancellation screen.
        If cancels IsNot Nothing Then SAPbobsCOM.CompanyDatabase.Execute("UPDATE ""INV1"" SET ""BaseEntry"" = @p0, ""BaseType"" = 13 WHERE ""DocEntry"" = @p1", cancels.DocEntry, docEntry)
        ' Reloads the document so the returned object carries the values written by SQL above
        ' rather than those sent through Add.
        Assert.True(doc.GetByKey(docEntry))
        Return doc
    End Function

    ''' <summary>Opens the A/R invoice (menu 2053, find by number) and presses "Gerenciar CT-e"; returns the form that opens.</summary>
    Private Shared Function PressManageCTe(app As SAPbouiCOM.Application, doc As SAPbobsCOM.Documents) As SAPbouiCOM.Form
        ' Per the summary, menu 2053 opens the A/R invoice and 1281 switches it to find mode.
        app.ActivateMenuItem("2053")
        Dim invoice = app.Forms.ActiveForm
        app.ActivateMenuItem("1281")
        ' Item 8 holds the document number in find mode; item 1 then runs the search and loads the
        ' invoice.
        DirectCast(invoice.Items.Item("8").Specific, SAPbouiCOM.EditText).Value = CStr(doc.DocNum)
        invoice.Items.Item("1").Click()
        invoice.Items.Item("btnCteLorleza").Click()
        Dim opened = app.Forms.ActiveForm
        ' Ensures the button actually opened a new window, rather than leaving focus on the
        ' invoice.
        Assert.NotSame(invoice, opened)
        Return opened
    End Function

    ''' <summary>
    ''' Returns the item's Specific as an EditText. Callers use it only on edit fields.
    ''' </summary>
    Private Shared Function Text(form As SAPbouiCOM.Form, uid As String) As SAPbouiCOM.EditText
        Return form.Items.Item(uid).Specific
    End Function

    ''' <summary>The user types a value into a field: a key press (et_KEY_DOWN), then the new text.</summary>
    Private Shared Sub Type(form As SAPbouiCOM.Form, uid As String, value As String)
        ' The before-action key press comes first. The after-action press follows only when Raise
        ' returns True, meaning the handler did not block the event. value(0) needs a non-empty
        ' value, which is why blanking a field through Type passes a single space.
        If form.Raise(SAPbouiCOM.BoEventTypes.et_KEY_DOWN, uid, True, charPressed:=AscW(value(0))) Then
            form.Raise(SAPbouiCOM.BoEventTypes.et_KEY_DOWN, uid, False, charPressed:=AscW(value(0)))
        End If
        ' The text is set after the key events, so the form already counts as changed when the
        ' value arrives.
        Text(form, uid).Value = value
    End Sub

    Private Shared Function Scalar(sql As String, ParamArray args() As Object) As Object
        Dim t = SAPbobsCOM.CompanyDatabase.Query(sql, args)
        ' Nothing for an empty result lets tests assert that a row is absent with Assert.Null.
        Return If(t.Rows.Count = 0, Nothing, t.Rows(0)(0))
    End Function

    <Fact>
    Public Sub ManageCTe_OpensTheFormForTheDocumentsState()
        Dim app = Client()
        ' Model 67 with sequence 1 opens the CT-e OS identification. Its title names the issuer's
        ' tax ID from OADM.
        Dim doc = AddInvoice(67, 1)
        Dim os = PressManageCTe(app, doc)
        Assert.Equal("LORLEZAFrmCTeOSIde", os.TypeEx)
        Assert.StartsWith("CT-e OS emitido por 11.222.333/0001-81", os.Title)
        ' Sequence -2 marks the invoice as another issuer's CT-e, so only its key is asked for.
        Dim external = PressManageCTe(app, AddInvoice(67, -2))
        Assert.Equal("AGLCTeExt", external.TypeEx)
        ' Passing doc makes the new invoice a cancellation of it, which opens the cancellation
        ' form instead.
        Dim cancel = PressManageCTe(app, AddInvoice(67, 1, doc))
        Assert.Equal("LORLEZACanCTe", cancel.TypeEx)
        Assert.Equal("LORLEZAFrmCTeIde", PressManageCTe(app, AddInvoice(57, 1)).TypeEx)
    End Sub

    <Fact>
    Public Sub ExternalKey_IsStoredOnTheDocumentWith44DigitsOnly()
        Dim app = Client()
        Dim doc = AddInvoice(57, -2)
        Dim ext = PressManageCTe(app, doc)
        ' A 4-character key is rejected before anything is written.
        Text(ext, "txtchCTe").Value = "3520"
        ext.Items.Item("btnUP").Click()
        Assert.Equal("Chave de acesso deve conter 44 digitos.", app.StatusBar.LastText)
        ' COALESCE turns NULL into an empty string, so the check passes whether the column was
        ' never set or was set empty.
        Assert.Equal("", CStr(Scalar("SELECT COALESCE(""U_LORLEZA_CHV_CTE"", '') FROM ""OINV"" WHERE ""DocEntry"" = @p0", doc.DocEntry)))
        ' 44 characters long, the only length the form accepts.
        Dim key = "35200111222333000181570010000010571000010001"
        Text(ext, "txtchCTe").Value = key
        ext.Items.Item("btnUP").Click()
        Assert.Equal(key, CStr(Scalar("SELECT ""U_LORLEZA_CHV_CTE"" FROM ""OINV"" WHERE ""DocEntry"" = @p0", doc.DocEntry)))
        ' The caption changes to OK once the key is stored.
        Assert.Equal("OK", ext.Items.Item("btnUP").Specific.Caption)
    End Sub

    <Fact>
    Public Sub CTeOS_IdentificationIsSavedWithItsKeyAndShownAgain()
        Dim app = Client()
        Dim doc = AddInvoice(67, 1)
        Dim ide = PressManageCTe(app, doc)
        ' Opening the form must leave no message behind.
        Assert.Equal("", app.StatusBar.LastText)
        ' Complementary data is blocked until the identification has been saved. The user stays on
        ' the identification form.
        ide.Items.Item("btnDadComp").Click()
        Assert.Equal("Salvar Identificação antes de prosseguir", app.StatusBar.LastText)
        Assert.Same(ide, app.Forms.ActiveForm)
        Assert.Equal("Atualizar", ide.Items.Item("btnUP").Specific.Caption)
        ' An empty "Natureza da Operação" is rejected, and no identification row is created.
        ide.Items.Item("btnUP").Click()
        Assert.Equal("Campo 'Natureza da Operação' deve ser preenchido.", app.StatusBar.LastText)
        Assert.Null(Scalar("SELECT ""Code"" FROM ""@LORLEZA_CTE_IDE"" WHERE ""U_DocEntry"" = @p0", doc.DocEntry))
        Text(ide, "txt4").Value = "Prestação de serviço de transporte"
        ide.Items.Item("btnUP").Click()
        Assert.Equal("Registro atualizado com sucesso.", app.StatusBar.LastText)
        ' The key is generated on the first successful save.
        Dim key = CStr(Scalar("SELECT ""U_chCte"" FROM ""@LORLEZA_CTE_IDE"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry))
        Assert.Equal(44, key.Length)
        ' Characters 21 and 22 of the key are the model, 67 here.
        Assert.Equal("67", key.Substring(20, 2))
        ' The complementary row is written in the same save as the identification.
        Assert.Equal("manager", CStr(Scalar("SELECT ""U_xEmi"" FROM ""@LORLEZA_CTE_COMPL"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry)))
        ide.Close()
        ' Reopening loads the stored key into txtCA, and the caption shows OK because nothing has
        ' changed yet.
        Dim again = PressManageCTe(app, doc)
        Assert.Equal(key, Text(again, "txtCA").Value)
        Assert.Equal("OK", again.Items.Item("btnUP").Specific.Caption)
    End Sub

    ''' <summary>A CT-e OS invoice whose identification the user has saved (the nature of the operation typed in).</summary>
    Private Shared Function SavedCTeOS(app As SAPbouiCOM.Application, ByRef doc As SAPbobsCOM.Documents) As SAPbouiCOM.Form
        ' doc is ByRef so the caller receives the invoice this helper creates, for use in its own
        ' queries.
        doc = AddInvoice(67, 1)
        Dim ide = PressManageCTe(app, doc)
        Text(ide, "txt4").Value = "Prestação de serviço de transporte"
        ide.Items.Item("btnUP").Click()
        Assert.Equal("Registro atualizado com sucesso.", app.StatusBar.LastText)
        Return ide
    End Function

    <Fact>
    Public Sub CTeOS_RouteDataAndPassageStatesAreSaved()
        Dim app = Client()
        Dim doc As SAPbobsCOM.Documents = Nothing
        Dim ide = SavedCTeOS(app, doc)
        ide.Items.Item("btnDadComp").Click()
        Dim route = app.Forms.ActiveForm
        Assert.Equal("AGLCTeOsFrDadCom", route.TypeEx)
        ' The origin alone fails, because the end-of-service municipality is also required.
        Type(route, "txt56", "Campinas")
        route.Items.Item("btnUP").Click()
        Assert.Equal("Campo 'Mun. término prestação (IBGE)' deve ser preenchido.", app.StatusBar.LastText)
        ' IBGE code, name and state of the end municipality are typed as the user would, each with
        ' a key press.
        Type(route, "txt26", "3106200")
        Type(route, "txt27", "BELO HORIZONTE")
        Type(route, "txt28", "MG")
        route.Items.Item("btnUP").Click()
        Assert.Equal("Registro atualizado com sucesso.", app.StatusBar.LastText)
        ' The origin typed on the route form is stored in the complementary row, not in a row of
        ' its own.
        Assert.Equal("Campinas", CStr(Scalar("SELECT ""U_origCalc"" FROM ""@LORLEZA_CTE_COMPL"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry)))

        ' Context-menu ids are the form's UniqueID plus a suffix. The same pattern opens every
        ' "add row" form below.
        app.RightClick(route.UniqueID, "_GridPercu", route.UniqueID & "_RcAddPercu")
        Dim state = app.Forms.ActiveForm
        Assert.Equal("AGLCTePercur", state.TypeEx)
        Type(state, "txt1", "MG")
        state.Items.Item("btnUP").Click()
        ' The passage state is written at once by the state form's own button.
        Assert.Equal("MG", CStr(Scalar("SELECT ""U_xUFPer"" FROM ""@LORLEZA_CTE_PERCUR"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry)))
        Dim grid As SAPbouiCOM.Grid = route.Items.Item("_GridPercu").Specific
        ' The parent route form's grid is refreshed, and the new state appears in row 0.
        Assert.Equal("MG", CStr(grid.DataTable.GetValue("U_xUFPer", 0)))
        route.Close()
        ' Reopening the route form from the identification shows the stored origin again.
        ide.Items.Item("btnDadComp").Click()
        Assert.Equal("Campinas", Text(app.Forms.ActiveForm, "txt56").Value)
    End Sub

    ''' <summary>The all-in-one CT-e editor is opened by nothing in the add-on; it opens through its own Show for a document
    ''' (it then becomes SubMain.CurrentFrmCTe); its own button saves, and the sub-forms that take it as parent save their rows.</summary>
    <Fact>
    Public Sub CTeEditor_SubFormsSaveTheirRows()
        Dim app = Client()
        Dim doc = AddInvoice(57, 1)
        ' The customer's tax IDs and ship-to address as the client copies them onto the document.
        SAPbobsCOM.CompanyDatabase.Execute("INSERT INTO ""INV12"" (""DocEntry"", ""StreetS"", ""StreetNoS"", ""BlockS"", ""ZipCodeS"", ""CountyS"", ""StateS"", ""CountryS"", ""AddrTypeS"", ""TaxId0"", ""TaxId1"") " &
                                           "VALUES (@p0, 'das Flores', '100', 'Centro', '01001-000', '8001', 'SP', 'BR', 'Rua', '33.444.555/0001-81', '222222222222')", doc.DocEntry)
        ' Reloads the invoice so the document handed to the editor sees the INV12 row inserted by
        ' SQL.
        Assert.True(doc.GetByKey(doc.DocEntry))
        Dim editor As New Norritec.CTe.Forms.LORLEZAFrmCTe()
        editor.Show(doc, 133)
        ' CurrentFrmCTe is read through reflection from the add-on's assembly. The Finally block
        ' resets it the same way.
        Dim current = GetType(Norritec.CTe.Controllers.UIController).Assembly.GetType("Norritec.CTe.SubMain", True).GetProperty("CurrentFrmCTe")
        Try
            Assert.Equal("", app.StatusBar.LastText)
            Assert.StartsWith("CT-e emitido por 11.222.333/0001-81", editor.SBOForm.Title)
            Assert.Same(editor, current.GetValue(Nothing))
            ' A key typed marks it changed; its own button then saves IDE, COMPL and the rows of its tabs.
            Type(editor.SBOForm, "txt4", "Prestação de serviço de transporte")
            ' Both the expeditor and the receiver combos are set to "0" before saving.
            For Each party In {"txtExp", "txtRec"}
                DirectCast(editor.SBOForm.Items.Item(party).Specific, SAPbouiCOM.ComboBox).Select("0", SAPbouiCOM.BoSearchKey.psk_ByValue)
            Next
            ' Choosing C8001 fills the recipient from the document's tax IDs. U_CNPJ is then
            ' stored as 33444555000181, with the dots, slash and dash of 33.444.555/0001-81
            ' removed.
            editor.SBOForm.ChooseFromList("txt187", "C8001")
            ' CST 40 is stored in the ICMS row, and RNTRC 12345678 in the road modal row, by the
            ' same single save.
            DirectCast(editor.SBOForm.Items.Item("txt290").Specific, SAPbouiCOM.ComboBox).Select("40", SAPbouiCOM.BoSearchKey.psk_ByValue)
            Type(editor.SBOForm, "txt470", "12345678")
            editor.SBOForm.Items.Item("btnUP").Click()
            Assert.Equal("Registro atualizado com sucesso.", app.StatusBar.LastText)
            ' verProc is "NRTC CT-e " followed by the full version of the add-on assembly.
            Assert.Equal("NRTC CT-e " & GetType(Norritec.CTe.Forms.LORLEZAFrmCTe).Assembly.GetName().Version.ToString(), CStr(Scalar("SELECT ""U_verProc"" FROM ""@LORLEZA_CTE_IDE"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry)))
            Assert.Equal("manager", CStr(Scalar("SELECT ""U_xEmi"" FROM ""@LORLEZA_CTE_COMPL"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry)))
            Assert.Equal("40", CStr(Scalar("SELECT ""U_CST"" FROM ""@LORLEZA_CTE_ICMS"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry)))
            Assert.Equal("33444555000181", CStr(Scalar("SELECT ""U_CNPJ"" FROM ""@LORLEZA_CTE_DEST"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry)))
            Assert.Equal("12345678", CStr(Scalar("SELECT ""U_RNTRC"" FROM ""@LORLEZA_CTE_RODO"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry)))
            ' A right click on one of its grids offers "Adicionar linha".
            app.RightClick(editor.SBOForm.UniqueID, "_GridObsC", editor.SBOForm.UniqueID & "_RcAddObsCont")
            EditorSubForms(app, editor, doc)
            ' As the current CT-e form, the editor follows the marketing document the user finds next (DocumentForm reloads it).
            Dim other = AddInvoice(57, 1)
            app.ActivateMenuItem("2053")
            Dim invoice = app.Forms.ActiveForm
            app.ActivateMenuItem("1281")
            Text(invoice, "8").Value = CStr(other.DocNum)
            invoice.Items.Item("1").Click()
            ' DocPublic follows the newly found invoice while the editor is the current CT-e form.
            Assert.Equal(other.DocEntry, editor.DocPublic.DocEntry)
            invoice.Close()
        Finally
            ' Closing runs the editor's unload handler, which clears CurrentFrmCTe; cleared here too should the test stop early.
            editor.Close()
            ' Cleared even when Close already cleared it, so a failed test leaves no stale current
            ' form for later tests.
            current.SetValue(Nothing, Nothing)
        End Try
    End Sub

    ''' <summary>
    ''' Each sub-form is shown with the editor as parent, the invoice's DocEntry and object type 13.
    ''' Each save writes a row keyed by U_DocEntry and U_ObjType '13', which the queries read back.
    ''' </summary>
    Private Shared Sub EditorSubForms(app As SAPbouiCOM.Application, editor As Norritec.CTe.Forms.LORLEZAFrmCTe, doc As SAPbobsCOM.Documents)

        Dim seal As New Norritec.CTe.Forms.AGLCTeLRod()
        seal.Show(editor, doc.DocEntry, 13)
        ' A single space blanks the seal number while still raising a key press, and the save
        ' reports it as unfilled.
        Type(seal.SBOForm, "txt1", " ")
        seal.SBOForm.Items.Item("btnUP").Click()
        Assert.Equal("Campo do cadastro de 'Lacres modal rodoviário', 'Número do Lacre' deve ser preenchido.", app.StatusBar.LastText)
        Type(seal.SBOForm, "txt1", "LAC-001")
        seal.SBOForm.Items.Item("btnUP").Click()
        Assert.Equal("LAC-001", CStr(Scalar("SELECT ""U_nLacre"" FROM ""@LORLEZA_CTE_LACRODO"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry)))

        Dim driver As New Norritec.CTe.Forms.AGLCTeMoto()
        driver.Show(editor, doc.DocEntry, 13)
        ' The driver's name alone is rejected, because the CPF is also required.
        Type(driver.SBOForm, "txt1", "Jose Motorista")
        driver.SBOForm.Items.Item("btnUP").Click()
        Assert.Equal("Campo do cadastro de 'Motorista', 'CPF do Motorista' deve ser preenchido.", app.StatusBar.LastText)
        Type(driver.SBOForm, "txt2", "52998224725")
        driver.SBOForm.Items.Item("btnUP").Click()
        Assert.Equal("52998224725", CStr(Scalar("SELECT ""U_CPF"" FROM ""@LORLEZA_CTE_MOTO"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry)))

        Dim truck As New Norritec.CTe.Forms.AGLCTeVeic()
        truck.Show(editor, doc.DocEntry, 13)
        Dim f = truck.SBOForm
        ' Every vehicle field except the owner's CPF is filled. The owner's CNPJ (txt13) is among
        ' them.
        For Each v In {("txt2", "12345678901"), ("txt3", "OSV8A01"), ("txt4", "8000"), ("txt5", "15000"), ("txt6", "60"), ("txt11", "SP"),
                       ("txt13", "33444555000181"), ("txt14", "12345678"), ("txt15", "Locadora Teste"), ("txt16", "222222222222"), ("txt17", "SP")}
            Type(f, v.Item1, v.Item2)
        Next
        For Each c In {("txt7", "T"), ("txt8", "0"), ("txt9", "01"), ("txt10", "02")}
            DirectCast(f.Items.Item(c.Item1).Specific, SAPbouiCOM.ComboBox).Select(c.Item2, SAPbouiCOM.BoSearchKey.psk_ByValue)
        Next
        ' Filling the CPF as well as the CNPJ triggers the "CPF or CNPJ only" rule.
        Type(f, "txt12", "52998224725")
        f.Items.Item("btnUP").Click()
        Assert.Equal("Preencher somente 'CPF ou CNPJ' do cadastro de 'Veículos do CT-e'.", app.StatusBar.LastText)
        ' Set directly rather than through Type, because Type cannot take an empty value.
        Text(f, "txt12").Value = ""
        ' Owner type "2" is chosen before the second save, which then succeeds.
        DirectCast(f.Items.Item("txt18").Specific, SAPbouiCOM.ComboBox).Select("2", SAPbouiCOM.BoSearchKey.psk_ByValue)
        f.Items.Item("btnUP").Click()
        Assert.Equal("Registro atualizado com sucesso.", app.StatusBar.LastText)
        Assert.Equal("OSV8A01", CStr(Scalar("SELECT ""U_placa"" FROM ""@LORLEZA_CTE_VEIC"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry)))

        Dim toll As New Norritec.CTe.Forms.AGLCTeVPed()
        toll.Show(editor, doc.DocEntry, 13)
        Type(toll.SBOForm, "txt1", "55666777000199")
        Type(toll.SBOForm, "txt2", "900123")
        ' Typed as "35.40" and read back as the number 35.4.
        Type(toll.SBOForm, "txt4", "35.40")
        toll.SBOForm.Items.Item("btnUP").Click()
        Assert.Equal(35.4, CDbl(Scalar("SELECT ""U_vValePed"" FROM ""@LORLEZA_CTE_VALEPED"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry)))

        Dim special As New Norritec.CTe.Forms.AGLCTeCEsp()
        special.Show(editor, doc.DocEntry, 13)
        Type(special.SBOForm, "txt3", "509")
        special.SBOForm.Items.Item("btnUP").Click()
        Assert.Equal("Registro atualizado com sucesso.", app.StatusBar.LastText)
        Assert.Equal("509", CStr(Scalar("SELECT ""U_cIMP"" FROM ""@LORLEZA_CTE_CARGAESP"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry)))

        Dim wagon As New Norritec.CTe.Forms.AGLCTeDVag()
        wagon.Show(editor, doc.DocEntry, 13)
        Type(wagon.SBOForm, "txt1", "4455")
        Type(wagon.SBOForm, "txt4", "52.5")
        Type(wagon.SBOForm, "txt5", "50")
        wagon.SBOForm.Items.Item("btnUP").Click()
        ' Trimmed because the stored text is compared without surrounding spaces.
        Assert.Equal("4455", CStr(Scalar("SELECT ""U_nVag"" FROM ""@LORLEZA_CTE_DETVAG"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry)).Trim())

        Dim insurance As New Norritec.CTe.Forms.AGLCTeSeg()
        insurance.Show(editor, doc.DocEntry, 13)
        ' Responsible party "4" is the only field set. Saving succeeds with it alone.
        DirectCast(insurance.SBOForm.Items.Item("txt1").Specific, SAPbouiCOM.ComboBox).Select("4", SAPbouiCOM.BoSearchKey.psk_ByValue)
        insurance.SBOForm.Items.Item("btnUP").Click()
        Assert.Equal("4", CStr(Scalar("SELECT ""U_respSeg"" FROM ""@LORLEZA_CTE_SEG"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry)))

        Dim dangerous As New Norritec.CTe.Forms.AGLCTePeri()
        dangerous.Show(editor, doc.DocEntry, 13)
        Type(dangerous.SBOForm, "txt1", "1203")
        ' Both the UN number and the quantity text are typed before the save.
        Type(dangerous.SBOForm, "txt5", "100 L")
        dangerous.SBOForm.Items.Item("btnUP").Click()
        Assert.Equal("1203", CStr(Scalar("SELECT ""U_nONU"" FROM ""@LORLEZA_CTE_PERI"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry)))
    End Sub

    <Fact>
    Public Sub CTeOS_TomadorComesFromTheChosenBusinessPartner()
        Dim app = Client()
        Dim doc As SAPbobsCOM.Documents = Nothing
        Dim ide = SavedCTeOS(app, doc)
        ide.Items.Item("btnParNeg").Click()
        Dim parties = app.Forms.ActiveForm
        Assert.Equal("AGLCTeOsFrPNs", parties.TypeEx)
        ' C8002 has no CRD7 row, so no CNPJ can be taken, and nothing is written to TOMA4.
        parties.ChooseFromList("txtPNT", "C8002")
        parties.Items.Item("btnUP").Click()
        Assert.Equal("Campo 'CNPJ ou CPF do Tomador' deve ser preenchido.", app.StatusBar.LastText)
        Assert.Null(Scalar("SELECT ""Code"" FROM ""@LORLEZA_CTE_TOMA4"" WHERE ""U_DocEntry"" = @p0", doc.DocEntry))
        ' C8001's CNPJ is stored without punctuation. Its county 8001 resolves through the OCNT
        ' fixture to municipality 3550308.
        parties.ChooseFromList("txtPNT", "C8001")
        parties.Items.Item("btnUP").Click()
        Assert.Equal("Registro atualizado com sucesso.", app.StatusBar.LastText)
        Assert.Equal("33444555000181", CStr(Scalar("SELECT ""U_CNPJ"" FROM ""@LORLEZA_CTE_TOMA4"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry)))
        Assert.Equal("3550308", CStr(Scalar("SELECT ""U_cMun"" FROM ""@LORLEZA_CTE_ENDERTOMA"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry)))
        ' A tomador whose county has no IBGE code must not keep the municipality of the partner chosen before.
        Dim other As SAPbobsCOM.BusinessPartners = ApplicationAdapter.GetCompany().GetBusinessObject(SAPbobsCOM.BoObjectTypes.oBusinessPartners)
        ' Created once. Its county 8099 has no OCNT row, so the add-on finds no IBGE code for it.
        If Not other.GetByKey("C8003") Then
            other.CardCode = "C8003"
            other.CardName = "Cliente Tomador C8003"
            Assert.Equal(0, other.Add())
            SAPbobsCOM.CompanyDatabase.Execute("UPDATE ""OCRD"" SET ""BillToDef"" = 'COBRANCA' WHERE ""CardCode"" = 'C8003'; INSERT INTO ""CRD1"" (""CardCode"", ""Address"", ""AdresType"", ""AddrType"", ""Street"", ""StreetNo"", ""Block"", ""County"", ""State"", ""Country"") VALUES ('C8003', 'COBRANCA', 'B', 'Rua', 'das Flores', '200', 'Centro', '8099', 'SP', 'BR'); INSERT INTO ""CRD7"" (""CardCode"", ""Address"", ""AddrType"", ""TaxId0"") VALUES ('C8003', '', 'S', '44.555.666/0001-81')")
        End If
        parties.ChooseFromList("txtPNT", "C8003")
        parties.Items.Item("btnUP").Click()
        ' The save fails for C8003 instead of keeping the earlier partner's 3550308.
        Assert.Equal("Campo do endereço do tomador 'Município (IBGE)' deve ser preenchido.", app.StatusBar.LastText)
        parties.Close()
        ' The reopened form shows the last saved tomador's street, address type "Rua" joined with
        ' "das Flores". The rejected C8003 did not overwrite it.
        ide.Items.Item("btnParNeg").Click()
        Assert.Equal("Rua das Flores", Text(app.Forms.ActiveForm, "txt43").Value)
    End Sub

    <Fact>
    Public Sub CTeOS_TaxesAreSavedWithTheComponentsOfTheDocument()
        Dim app = Client()
        Dim doc As SAPbobsCOM.Documents = Nothing
        Dim ide = SavedCTeOS(app, doc)
        ' The component was created from the invoice line when the identification was saved:
        ' "Frete", 150.
        Assert.Equal(150.0, CDbl(Scalar("SELECT ""U_vComp"" FROM ""@LORLEZA_CTE_COMP"" WHERE ""U_DocEntry"" = @p0 AND ""U_xNome"" = 'Frete'", doc.DocEntry)))
        ' The invoice's federal taxes (PIS, COFINS) as the client keeps them in INV4.
        SAPbobsCOM.CompanyDatabase.Execute("DELETE FROM ""OSTT"" WHERE ""AbsId"" IN (9120, 9121); INSERT INTO ""OSTT"" (""AbsId"", ""Name"") VALUES (9120, 'PIS'), (9121, 'COFINS')")
        ' PIS at 0.65% of 150 is 0.975, stored as 0.98. COFINS at 3% of 150 is 4.5, the value
        ' later asserted as U_vCOFINS.
        SAPbobsCOM.CompanyDatabase.Execute("INSERT INTO ""INV4"" (""DocEntry"", ""LineNum"", ""StaType"", ""TaxRate"", ""TaxSum"", ""BaseSum"") VALUES (@p0, 0, 9120, 0.65, 0.98, 150), (@p0, 0, 9121, 3, 4.5, 150)", doc.DocEntry)
        ide.Items.Item("btnServImp").Click()
        Dim taxes = app.Forms.ActiveForm
        Assert.Equal("AGLCTeOsFrSer", taxes.TypeEx)
        ' The taxes form must open without any message.
        Assert.Equal("", app.StatusBar.LastText)
        Dim grid As SAPbouiCOM.Grid = taxes.Items.Item("_GridComp").Specific
        Assert.Equal("Frete", CStr(grid.DataTable.GetValue("U_xNome", 0)).Trim())
        ' Saving without a CST is rejected with the ICMS message.
        taxes.Items.Item("btnUP").Click()
        Assert.Equal("Campo do cadastro de 'ICMS', 'CST' deve ser preenchido.", app.StatusBar.LastText)
        DirectCast(taxes.Items.Item("txt290").Specific, SAPbouiCOM.ComboBox).Select("40", SAPbouiCOM.BoSearchKey.psk_ByValue)
        taxes.Items.Item("btnUP").Click()
        Assert.Equal("Registro atualizado com sucesso.", app.StatusBar.LastText)
        Assert.Equal("40", CStr(Scalar("SELECT ""U_CST"" FROM ""@LORLEZA_CTE_ICMS"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry)))
        ' One save writes both the ICMS row and the federal tax row taken from INV4.
        Assert.NotNull(Scalar("SELECT ""Code"" FROM ""@LORLEZA_CTE_IMP_FEDERAL"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry))
        Assert.Equal(4.5, CDbl(Scalar("SELECT ""U_vCOFINS"" FROM ""@LORLEZA_CTE_IMP_FEDERAL"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry)))

        ' A component added through the grid's context menu (AGLCTeCompOS) needs its number.
        app.RightClick(taxes.UniqueID, "_GridComp", taxes.UniqueID & "_RcAddComp")
        Dim component = app.Forms.ActiveForm
        Type(component, "txt260", "Pedagio")
        ' The component's name and value alone are rejected, because its number is also required.
        Type(component, "txt261", "12.30")
        component.Items.Item("btnUP").Click()
        Assert.Equal("Campo do cadastro de 'Componentes do valor prestação', 'Numero do componente' deve ser preenchido.", app.StatusBar.LastText)
        Type(component, "txt262", "2")
        component.Items.Item("btnUP").Click()
        Assert.Equal(12.3, CDbl(Scalar("SELECT ""U_vComp"" FROM ""@LORLEZA_CTE_COMP"" WHERE ""U_DocEntry"" = @p0 AND ""U_xNome"" = 'Pedagio'", doc.DocEntry)))
        ' The grid now holds two rows: Frete and the new Pedagio.
        Assert.Equal(2, grid.DataTable.Rows.Count)
        taxes.Close()
        ide.Items.Item("btnServImp").Click()
        ' Reopening the taxes form shows the stored CST.
        Assert.Equal("40", DirectCast(app.Forms.ActiveForm.Items.Item("txt290").Specific, SAPbouiCOM.ComboBox).Value)
    End Sub

    ''' <summary>The client as SubMain.Main holds it, which UIController asks for the client type (Nothing: none).</summary>
    Private Shared Sub ClientOfSubMain(app As SAPbouiCOM.Application)
        ' Sets the private shared property _SBOApplication through reflection. Passing Nothing
        ' returns it to "no client", as the GTV-e test does in its Finally block.
        Dim subMain = GetType(Norritec.CTe.Controllers.UIController).Assembly.GetType("Norritec.CTe.SubMain", True)
        subMain.GetProperty("_SBOApplication", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).SetValue(Nothing, app)
    End Sub

    <Fact>
    Public Sub CTeOS_ServiceInsuranceReferencedDocumentsAndGtveOfTheTomador()
        Dim app = Client()
        Dim doc As SAPbobsCOM.Documents = Nothing
        Dim ide = SavedCTeOS(app, doc)
        ide.Items.Item("btnParNeg").Click()
        ' C8001 is made the tomador first, because the GTV-e import keeps only rows carrying the
        ' tomador's CNPJ.
        app.Forms.ActiveForm.ChooseFromList("txtPNT", "C8001")
        app.Forms.ActiveForm.Items.Item("btnUP").Click()
        app.Forms.ActiveForm.Close()

        ide.Items.Item("btnFinEmi").Click()
        Dim fin = app.Forms.ActiveForm
        ' A blanked description is rejected before the first successful save.
        Type(fin, "txt10", " ")
        fin.Items.Item("btnUP").Click()
        Assert.Equal("Campo do cadastro de 'Informações OS', 'Descrição do Serviço Prestado' deve ser preenchido.", app.StatusBar.LastText)
        Type(fin, "txt10", "Transporte de valores")
        fin.Items.Item("btnUP").Click()
        Assert.Equal("Registro atualizado com sucesso.", app.StatusBar.LastText)
        Assert.Equal("Transporte de valores", CStr(Scalar("SELECT ""U_DescServ"" FROM ""@LORLEZA_CTE_INF_OS"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry)))

        app.RightClick(fin.UniqueID, "_GridSeg", fin.UniqueID & "_RcAddInfSeg")
        Dim insurance = app.Forms.ActiveForm
        Type(insurance, "txt2", "Seguradora Teste")
        insurance.Items.Item("btnUP").Click()
        ' The insurer's name alone is rejected, because the responsible party is also required.
        Assert.Equal("Campo do cadastro de 'Informações de Seguro da Carga', 'Responsável pelo seguro' deve ser preenchido.", app.StatusBar.LastText)
        DirectCast(insurance.Items.Item("txt1").Specific, SAPbouiCOM.ComboBox).Select("4", SAPbouiCOM.BoSearchKey.psk_ByValue)
        Type(insurance, "txt3", "APOL-77")
        insurance.Items.Item("btnUP").Click()
        Assert.Equal("APOL-77", CStr(Scalar("SELECT ""U_nApol"" FROM ""@LORLEZA_CTE_SEG"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13' AND ""U_respSeg"" = '4'", doc.DocEntry)))
        ' A double click on the listed insurance reopens it, and its Delete removes it.
        insurance.Close()
        DirectCast(fin.Items.Item("_GridSeg").Specific, SAPbouiCOM.Grid).Columns.Item("U_nApol").Click(0, DoubleClick:=True)
        insurance = app.Forms.ActiveForm
        Assert.Equal("APOL-77", Text(insurance, "txt3").Value.Trim())
        ' Queues the answer 1 for the confirmation box that Delete shows.
        app.MessageBoxAnswers.Enqueue(1)
        insurance.Items.Item("btnDel").Click()
        ' With the only insurance row deleted, none remain for this invoice.
        Assert.Null(Scalar("SELECT ""Code"" FROM ""@LORLEZA_CTE_SEG"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry))

        app.RightClick(fin.UniqueID, "_GridDcRf", fin.UniqueID & "_RcAddDcRef")
        Dim reference = app.Forms.ActiveForm
        Type(reference, "txt1", "1")
        Type(reference, "txt2", "4711")
        ' The reference date is typed in yyyyMMdd form.
        Type(reference, "txt4", Date.Today.ToString("yyyyMMdd"))
        Type(reference, "txt5", "150")
        reference.Items.Item("btnUP").Click()
        Assert.Equal("Registro atualizado com sucesso.", app.StatusBar.LastText)
        Assert.Equal("4711", CStr(Scalar("SELECT ""U_nDoc"" FROM ""@LORLEZA_CTE_INFNF"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry)))

        ' GTV-e from a CSV the user uploads (browser client): only the rows of the tomador's CNPJ are taken, values of
        ' 1000 or more with their thousands separator.
        Dim csv = IO.Path.Combine(IO.Path.GetTempPath(), "gtve-" & doc.DocEntry & ".csv")
        ' "35" plus the DocEntry left-padded with zeros to 42 characters gives 44 characters. For
        ' example, DocEntry 12 gives "35", then 40 zeros, then "12".
        Dim key = "35" & doc.DocEntry.ToString().PadLeft(42, "0"c)
        ' Three rows are written. The first and third carry the tomador's CNPJ, with values 12,50
        ' and 1.500,00. The second has another CNPJ and must be skipped. Under pt-BR, 1.500,00 is
        ' 1500.
        IO.File.WriteAllText(csv, "cnpj;chave;tipo;valor;nome" & vbCrLf & "33.444.555/0001-81;" & key & ";1;12,50;Custodia" & vbCrLf &
                                  "99.999.999/0001-99;" & key.Replace("35", "41") & ";2;9,00;Embarque" & vbCrLf &
                                  "33.444.555/0001-81;" & key.Replace("35", "43") & ";1;1.500,00;Custodia" & vbCrLf)
        Try
            ' The browser path needs both the SubMain client and the browser client kind. The
            ' uploaded file is taken from BrowserFiles.
            ClientOfSubMain(app)
            app.ClientKind = SAPbouiCOM.BoClientType.ct_Browser
            app.BrowserFiles.Enqueue(csv)
            fin.Items.Item("btnCsvGTVe").Click()
            Assert.Equal("GTVe's importados com sucesso.", app.StatusBar.LastText)
            ' A file with LF-only line endings is read row by row too.
            IO.File.WriteAllText(csv, "cnpj;chave;tipo;valor;nome" & vbLf & "33.444.555/0001-81;" & key.Replace("35", "31") & ";1;7,00;Custodia" & vbLf)
            app.BrowserFiles.Enqueue(csv)
            fin.Items.Item("btnCsvGTVe").Click()
        Finally
            ' Restored even on failure, so later tests see a desktop client and no SubMain client.
            app.ClientKind = SAPbouiCOM.BoClientType.ct_Desktop
            ClientOfSubMain(Nothing)
            IO.File.Delete(csv)
        End Try
        Dim gtve = SAPbobsCOM.CompanyDatabase.Query("SELECT ""U_chave"", ""U_vComp"" FROM ""@LORLEZA_CTE_INFGTVE"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13' ORDER BY ""U_vComp""", doc.DocEntry)
        ' Three rows: 7,00 from the second file and 12,50 and 1.500,00 from the first. The 9,00
        ' row of the other CNPJ is absent.
        Assert.Equal(3, gtve.Rows.Count)
        ' Ordered by value: 7, then 12.5 (whose key is the unmodified key), then 1500.
        Assert.Equal(7.0, CDbl(gtve.Rows(0)(1)))
        Assert.Equal(key, CStr(gtve.Rows(1)(0)))
        Assert.Equal(12.5, CDbl(gtve.Rows(1)(1)))
        Assert.Equal(1500.0, CDbl(gtve.Rows(2)(1)))

        fin.Close()
        ide.Items.Item("btnFinEmi").Click()
        fin = app.Forms.ActiveForm
        Assert.Equal("Transporte de valores", Text(fin, "txt10").Value)
        ' The reopened form lists the imported GTV-e rows in its data table.
        Assert.Equal(key, CStr(fin.DataSources.DataTables.Item("_DtInfGvte").GetValue("U_chave", 0)).Trim())
        ' A double click on a listed GTV-e opens it with its key.
        DirectCast(fin.Items.Item("_GridGvte").Specific, SAPbouiCOM.Grid).Columns.Item("U_chave").Click(0, DoubleClick:=True)
        Assert.Equal(key, Text(app.Forms.ActiveForm, "txtChGtve").Value.Trim())
    End Sub

    ''' <summary>Road modal of the CT-e OS (AGLCTeOsFrModal): the vehicle comes from the vehicle register through the zoom,
    ''' with its third-party owner; the TAF or state registration is required.</summary>
    <Fact>
    Public Sub CTeOS_RoadModalTakesTheVehicleFromTheRegister()
        Dim app = Client()
        Dim vehicle = Norritec.CTe.Controllers.UserTableController.GetUserTable("@LORLEZA_CTE_CAD_VEIC")
        ' Both vehicles are created once, guarded by the first code.
        If Not vehicle.GetByKey("80001") Then
            vehicle.Code = "80001"
            vehicle.Name = "80001"
            Dim values As New Dictionary(Of String, Object) From {
                {"U_placa", "OSV8A01"}, {"U_RENAVAM", "12345678901"}, {"U_tpProp", "T"}, {"U_UF", "SP"}, {"U_CNPJ", "33444555000181"},
                {"U_xNome", "Locadora Teste"}, {"U_IE", "222222222222"}, {"U_UFP", "SP"}, {"U_tpPropi", "2"}, {"U_RNTRC", "12345678"}}
            For Each v In values
                vehicle.UserFields.Fields.Item(v.Key).Value = v.Value
            Next
            Assert.Equal(0, vehicle.Add())
            ' The same object is reused for the second vehicle. It keeps the first vehicle's
            ' fields except the plate, and becomes the issuer's own vehicle with owner type "P".
            vehicle.Code = "80002"
            vehicle.Name = "80002"
            vehicle.UserFields.Fields.Item("U_placa").Value = "OSV8A02"
            vehicle.UserFields.Fields.Item("U_tpProp").Value = "P"
            Assert.Equal(0, vehicle.Add())
        End If
        Dim doc As SAPbobsCOM.Documents = Nothing
        Dim ide = SavedCTeOS(app, doc)
        ide.Items.Item("btnModal").Click()
        Dim modal = app.Forms.ActiveForm
        ' Opens the zoom, selects the row whose first column, trimmed, equals the plate, and
        ' confirms. First throws if no row matches.
        Dim pick = Sub(plate As String)
                       modal.Items.Item("btnZVeic").Click()
                       Dim zoom = app.Forms.ActiveForm
                       Dim list As SAPbouiCOM.Grid = zoom.Items.Item("_Grid").Specific
                       list.Rows.SelectedRows.Add(Enumerable.Range(0, list.Rows.Count).First(Function(r) CStr(list.DataTable.GetValue(0, r)).Trim() = plate))
                       zoom.Items.Item("btnSel").Click()
                   End Sub
        pick("OSV8A01")
        Assert.Equal("OSV8A01", Text(modal, "txt421").Value)
        ' The third-party owner's CNPJ and RNTRC come from the register row.
        Assert.Equal("33444555000181", Text(modal, "txt431").Value)
        Assert.Equal("12345678", Text(modal, "txt432").Value)
        ' txt433 stays empty because the owner has a CNPJ and no other identifier.
        Assert.Equal("", Text(modal, "txt433").Value)
        modal.Items.Item("btnUP").Click()
        ' The vehicle alone is not enough; the TAF or state registration must be filled.
        Assert.Equal("Campo 'TAF ou Número do Registro Estadual' deve ser preenchido.", app.StatusBar.LastText)
        Type(modal, "txt400", "123456789012")
        modal.Items.Item("btnUP").Click()
        Assert.Equal("Registro atualizado com sucesso.", app.StatusBar.LastText)
        Dim row = SAPbobsCOM.CompanyDatabase.Query("SELECT ""U_Placa"", ""U_TAF"", ""U_NomeProprie"" FROM ""@LORLEZA_CTE_RODO_OS"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry).Rows(0)
        Assert.Equal("OSV8A01", CStr(row(0)))
        Assert.Equal("123456789012", CStr(row(1)))
        ' The owner's name is stored even though it was never typed on the form.
        Assert.Equal("Locadora Teste", CStr(row(2)))
        modal.Close()
        ide.Items.Item("btnModal").Click()
        Assert.Equal("OSV8A01", Text(app.Forms.ActiveForm, "txt421").Value)
        ' The issuer's own vehicle clears the third party's owner fields.
        modal = app.Forms.ActiveForm
        ' With the issuer's own vehicle picked, the owner fields are emptied.
        pick("OSV8A02")
        Assert.Equal("OSV8A02", Text(modal, "txt421").Value)
        Assert.Equal("", Text(modal, "txt431").Value)
    End Sub

    ''' <summary>Who may download the XML (AGLCTeOSFrAutori, AGLCTeAutOS: a CNPJ or a CPF, not both) and the FS-DA contingency
    ''' data (AGLCTeContOS, which opens only when the CT-e OS is issued in contingency, tpEmis 5).</summary>
    <Fact>
    Public Sub CTeOS_XmlDownloadAuthorisationsAndContingency()
        Dim app = Client()
        Dim doc As SAPbobsCOM.Documents = Nothing
        Dim ide = SavedCTeOS(app, doc)
        ide.Items.Item("btnAutori").Click()
        Dim authorised = app.Forms.ActiveForm
        app.RightClick(authorised.UniqueID, "_GridAut", authorised.UniqueID & "_RcAddAutXMl")
        Dim party = app.Forms.ActiveForm
        ' Both a CNPJ and a CPF are typed, which the "CPF or CNPJ only" rule rejects.
        Type(party, "txt1", "33444555000181")
        Type(party, "txt2", "52998224725")
        party.Items.Item("btnUP").Click()
        Assert.Equal("Preencher somente 'CPF ou CNPJ' do cadastro de 'Autorizados p/download do CT-e'.", app.StatusBar.LastText)
        ' Cleared directly, because Type cannot set an empty value.
        Text(party, "txt2").Value = ""
        party.Items.Item("btnUP").Click()
        Assert.Equal("33444555000181", CStr(Scalar("SELECT ""U_CNPJ"" FROM ""@LORLEZA_CTE_AUTXML"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry)))
        Dim grid As SAPbouiCOM.Grid = authorised.Items.Item("_GridAut").Specific
        ' The authorised-parties grid refreshes to show the saved CNPJ.
        Assert.Equal("33444555000181", CStr(grid.DataTable.GetValue("U_CNPJ", 0)).Trim())
        party.Close()
        authorised.Close()

        ' Before the emission type is 5, the contingency button leaves the identification form
        ' active.
        ide.Items.Item("btnCont").Click()
        Assert.Same(ide, app.Forms.ActiveForm)
        ' Emission type 5 must be saved before the contingency form will open.
        DirectCast(ide.Items.Item("txt11").Specific, SAPbouiCOM.ComboBox).Select("5", SAPbouiCOM.BoSearchKey.psk_ByValue)
        ide.Items.Item("btnUP").Click()
        Assert.Equal("Registro atualizado com sucesso.", app.StatusBar.LastText)
        ' After the save, the same button opens a separate form.
        ide.Items.Item("btnCont").Click()
        Dim contingency = app.Forms.ActiveForm
        Assert.NotSame(ide, contingency)
        ' The date is typed as yyyyMMdd and the time as four digits, 0930.
        Type(contingency, "txtd31", Date.Today.ToString("yyyyMMdd"))
        Type(contingency, "txth31", "0930")
        Type(contingency, "txt32", "Falha de comunicacao com a SEFAZ autorizadora")
        contingency.Items.Item("btnUP").Click()
        Assert.Equal("Registro atualizado com sucesso.", app.StatusBar.LastText)
        ' The contingency data is stored in the identification row itself, next to U_tpEmis.
        Dim row = SAPbobsCOM.CompanyDatabase.Query("SELECT ""U_tpEmis"", ""U_xJust"", ""U_dCont"" FROM ""@LORLEZA_CTE_IDE"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", doc.DocEntry).Rows(0)
        Assert.Equal("5", CStr(row(0)))
        Assert.Equal("Falha de comunicacao com a SEFAZ autorizadora", CStr(row(1)))
        Assert.Equal(Date.Today, CDate(row(2)).Date)
    End Sub

End Class
