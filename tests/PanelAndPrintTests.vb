Imports System.Reflection
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Forms
Imports UglyToad.PdfPig
Imports Xunit

''' <summary>
''' Report templates, DACTe and CC-e print, the control panel and the XML restore.
''' The test's own data: the single-branch issuer (OADM, ADM1), the CT-e settings of branch 1 with the
''' DACTe folder, a partner, and A/R invoices with model 57 with the CT-e rows the entry forms save.
''' </summary>
Public Class PanelAndPrintTests

    Private Shared _company As SAPbobsCOM.Company
    Private Shared _dir As String

    Private Shared Function Company() As SAPbobsCOM.Company
        If _company IsNot Nothing Then Return _company
        Dim c = AddOnDatabase.Prepare()
        Sql("DELETE FROM ""OCNT"" WHERE ""AbsId"" = 8001; INSERT INTO ""OCNT"" (""AbsId"", ""Code"", ""Name"", ""State"", ""Country"", ""IbgeCode"") VALUES (8001, '3550308', 'SAO PAULO', 'SP', 'BR', '3550308')")
        Sql("DELETE FROM ""OADM""; INSERT INTO ""OADM"" (""CompnyName"", ""PrintHeadr"", ""TaxIdNum"", ""TaxIdNum2"") VALUES ('Transportes Teste Ltda', 'Transportes Teste', '11.222.333/0001-81', '111111111111')")
        Sql("DELETE FROM ""ADM1""; INSERT INTO ""ADM1"" (""Street"", ""StreetNo"", ""Block"", ""ZipCode"", ""County"", ""State"", ""Country"") VALUES ('Rua A', '10', 'Centro', '01001000', '8001', 'SP', 'BR')")
        Sql("DELETE FROM ""ONFM"" WHERE ""AbsEntry"" = 8057; INSERT INTO ""ONFM"" (""AbsEntry"", ""NfmCode"", ""NfmName"") VALUES (8057, '57', 'CT-e')")
        Sql("DELETE FROM ""OCFP"" WHERE ""Code"" = '5353'; INSERT INTO ""OCFP"" (""AbsEntry"", ""Code"", ""Descrip"") VALUES (8001, '5353', 'Prestação de serviço de transporte')")
        Sql("DELETE FROM ""OCRD"" WHERE ""CardCode"" = 'PNL-TOMA'; INSERT INTO ""OCRD"" (""CardCode"", ""CardName"", ""BillToDef"", ""ShipToDef"") VALUES ('PNL-TOMA', 'Cliente Painel SA', 'COBR', 'ENTR')")
        Sql("DELETE FROM ""CRD1"" WHERE ""CardCode"" = 'PNL-TOMA'; INSERT INTO ""CRD1"" (""CardCode"", ""Address"", ""AdresType"", ""Street"", ""StreetNo"", ""Block"", ""ZipCode"", ""City"", ""County"", ""State"", ""Country"") VALUES " &
            "('PNL-TOMA', 'COBR', 'B', 'Av. Paulista', '1000', 'Bela Vista', '01310100', 'São Paulo', '8001', 'SP', 'BR'), " &
            "('PNL-TOMA', 'ENTR', 'S', 'Av. Paulista', '1000', 'Bela Vista', '01310100', 'São Paulo', '8001', 'SP', 'BR')")
        Sql("DELETE FROM ""CRD7"" WHERE ""CardCode"" = 'PNL-TOMA'; INSERT INTO ""CRD7"" (""CardCode"", ""Address"", ""AddrType"", ""TaxId0"", ""TaxId1"") VALUES ('PNL-TOMA', '', 'S', '44.555.666/0001-81', '123456789012')")
        _dir = IO.Path.Combine(IO.Path.GetTempPath(), "panel-tests-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(_dir)

        ' The branch's CT-e settings as the settings form writes them, with the DACTe folder.
        Dim config = UserTableController.GetUserTable("@LORLEZA_CTE_CONFIG")
        Dim isUpdate = config.GetByKey("1")
        config.Code = "1"
        config.Name = "1"
        For Each f In {"U_AmbienteCTe=2", "U_Modal=01", "U_Fuso=-60", "U_SemValidar=N", "U_VersaoCte=2", "U_VersaoCteOs=2",
                       "U_SemExpeRece=N", "U_SemRemetente=N", "U_EnviaPDFPN=N", "U_VlCrgAverAut=N", "U_ImpFedObs=N", "U_TelefonePN=1"}
            Dim kv = f.Split("="c)
            config.UserFields.Fields.Item(kv(0)).Value = kv(1)
        Next
        config.UserFields.Fields.Item("U_DirDacte").Value = _dir
        config.UserFields.Fields.Item("U_InicioOpe").Value = New Date(2026, 1, 1)
        Assert.Equal(0, If(isUpdate, config.Update(), config.Add()))
        ' The direct-database credentials as the settings form AGLBDConfig saves them (empty password: the marker).
        Dim vs = UserTableController.GetUserTable("LORLEZA_CTE_VS")
        Assert.True(vs.GetByKey("1"))
        vs.UserFields.Fields.Item("U_UserBD").Value = "postgres"
        vs.UserFields.Fields.Item("U_PassBD").Value = New Norritec.CTe.Helpers.PasswordHelper(Norritec.CTe.Helpers.PasswordHelper.enKeyType.PassBD).Crypt("#NULO#")
        Assert.Equal(0, vs.Update())
        _company = c
        Return c
    End Function

    Private Shared Sub Sql(text As String, ParamArray args() As Object)
        SAPbobsCOM.CompanyDatabase.Execute(text, args)
    End Sub

    Private Shared Function Scalar(text As String, ParamArray args() As Object) As Object
        Dim dt = SAPbobsCOM.CompanyDatabase.Query(text, args)
        Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0)(0))
    End Function

    Private Shared ReadOnly SubMainType As Type = GetType(UIController).Assembly.GetType("Norritec.CTe.SubMain", True)
    Private Const Flags As BindingFlags = BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>The client as CompleteInitialize leaves it after activation: SubMain holds the client and the
    ''' company, and the add-on's menus are loaded. Release undoes the connection.</summary>
    Friend Shared Function Client() As SAPbouiCOM.Application
        Dim c = Company()
        Dim app = B1.Forms.Adapters.ApplicationAdapter.GetApplication()
        SubMainType.GetProperty("_SBOApplication", Flags).SetValue(Nothing, app)
        SubMainType.GetField("_SBOCompany", Flags).SetValue(Nothing, c)
        SubMainType.GetMethod("LoadMenusFromXML", Flags).Invoke(Nothing, Nothing)
        app.MessageBoxAnswers.Clear()
        app.MessageBoxTexts.Clear()
        app.ClientKind = SAPbouiCOM.BoClientType.ct_Desktop
        Return app
    End Function

    Friend Shared Sub Release(app As SAPbouiCOM.Application)
        app.ClientKind = SAPbouiCOM.BoClientType.ct_Desktop
        app.MessageBoxAnswers.Clear()
        For Each f In app.Forms.Cast(Of SAPbouiCOM.Form)().ToList()
            If f.UniqueID.StartsWith("LORLEZA_") OrElse f.UniqueID.StartsWith("F_") Then f.Close()
        Next
        SubMainType.GetProperty("_SBOApplication", Flags).SetValue(Nothing, Nothing)
    End Sub

    ''' <summary>An A/R invoice of branch 1, model 57, made through the DI stand-in, with the CT-e rows that the
    ''' identification form saves (IDE with the access key, COMPL); returns the DocEntry.</summary>
    Private Shared Function NewCTe(serial As Integer, Optional tpEmis As String = "1", Optional docDate As Date = #2026-03-10#, Optional model As String = "57") As Integer
        Dim c = Company()
        Dim doc As SAPbobsCOM.Documents = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oInvoices)
        doc.CardCode = "PNL-TOMA"
        doc.CardName = "Cliente Painel SA"
        doc.DocDate = docDate
        doc.TaxDate = doc.DocDate
        doc.BPL_IDAssignedToInvoice = 1
        doc.SequenceCode = 1
        doc.SequenceSerial = serial
        doc.SeriesString = "3"
        doc.DocTotal = 1234.56
        doc.Lines.ItemCode = "FRETE"
        doc.Lines.ItemDescription = "Frete peso"
        doc.Lines.LineTotal = 1234.56
        doc.Lines.CFOPCode = "5353"
        Assert.Equal(0, doc.Add())
        Dim entry = CInt(Scalar("SELECT MAX(""DocEntry"") FROM ""OINV"""))
        Sql("UPDATE ""OINV"" SET ""Model"" = 8057 WHERE ""DocEntry"" = @p0", entry)
        Dim cDV As String = ""
        Dim chave = AccessKeyController.GetCTeAccessKey("35", "2603", "11222333000181", model, "3", CStr(serial), tpEmis, "1234567", cDV)
        AddRow("@LORLEZA_CTE_IDE", entry, "U_chCte=" & chave, "U_cDV=" & cDV, "U_cCT=1234567", "U_mod=" & model, "U_serie=3", "U_nCT=" & serial,
               "U_tpAmb=2", "U_tpEmis=" & tpEmis, "U_toma=0", "U_modal=01", "U_CFOP=5353", "U_natOp=Prestação de serviço de transporte",
               "U_vTPrest=1234.56", "U_vRec=1234.56", "U_vTotTrib=0", "U_CteImp=N", "U_verCte=2", "U_dEmi=2026-03-10")
        AddRow("@LORLEZA_CTE_COMPL", entry, "U_xObs=Observação do CT-e", "U_xEmi=manager")
        Return entry
    End Function

    ''' <summary>A row of an add-on table of the document, written through the DI UserTable with the next
    ''' eight-digit code, as the entry forms' Crud classes write it; returns the code.</summary>
    Private Shared Function AddRow(table As String, entry As Integer, ParamArray fields() As String) As String
        Dim t = UserTableController.GetUserTable(table)
        Dim code = (UserTableController.GetMaxCode(table) + 1).ToString().PadLeft(8, "0"c)
        t.Code = code
        t.Name = code
        If entry > 0 Then
            t.UserFields.Fields.Item("U_DocEntry").Value = entry
            t.UserFields.Fields.Item("U_ObjType").Value = "13"
        End If
        For Each f In fields
            Dim i = f.IndexOf("="c)
            t.UserFields.Fields.Item(f.Substring(0, i)).Value = f.Substring(i + 1)
        Next
        Assert.Equal(0, t.Add())
        Return code
    End Function

    Private Shared Function Key(entry As Integer) As String
        Return CStr(Scalar("SELECT ""U_chCte"" FROM ""@LORLEZA_CTE_IDE"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", entry))
    End Function

    ''' <summary>SEFAZ's answer as the sender saves it: a RETEVECTE row with its status, protocol and time.</summary>
    Private Shared Function AddReturn(entry As Integer, tpEvento As String, cStat As String, nRec As String) As String
        Return AddRow("@LORLEZA_CTE_RETEVECTE", entry, "U_tpEvento=" & tpEvento, "U_cStat=" & cStat, "U_nRec=" & nRec, "U_dhRecbto=2026-03-10T10:20:30", "U_Ordenador=1")
    End Function

    Private Shared Function PdfText(path As String) As String
        Using pdf = PdfDocument.Open(path)
            Return String.Join(vbLf, pdf.GetPages().Select(Function(p) p.Text))
        End Using
    End Function

    ' The DACTe of an authorised CT-e saved in the add-on's tables.
    <Fact>
    Public Sub DACTe_PrintsKeyIssuerAndValue_AndMarksPrinted()
        Dim entry = NewCTe(701)
        AddReturn(entry, "CteRecepcao", "100", "135260000000701")
        Dim k = Key(entry)
        Using dacte As New DACTeCreatorBySa(entry, "13", 1, "57", "2")
            dacte.Generate(False)
            Assert.Equal(IO.Path.Combine(_dir, "LORLEZA-DACTe", $"DACTe-{k}-{entry}-13.pdf"), dacte.PathPDFDACTe.Replace("\", "/"))
            Dim text = PdfText(dacte.PathPDFDACTe)
            Assert.Contains(k, text)
            Assert.Contains("11.222.333/0001-81", text)
            Assert.Contains("1234.56", text.Replace(",", "."))
            Assert.Contains("PROTOCOLO DE AUTORIZACAO DE USO 135260000000701 - 10/03/2026 10:20", text)
        End Using
        Assert.Equal("Y", CStr(Scalar("SELECT ""U_CteImp"" FROM ""@LORLEZA_CTE_IDE"" WHERE ""U_DocEntry"" = @p0", entry)))
    End Sub

    ' FS-DA contingency: the DACTe carries the contingency key made from the sender's UF and
    ' CNPJ, the value, the ICMS service type and the day, with its modulo-11 check digit.
    <Fact>
    Public Sub DACTe_InFsdaContingency_PrintsTheSecurityKey()
        Dim entry = NewCTe(703, "5")
        AddRow("@LORLEZA_CTE_REM", entry, "U_CNPJ=44555666000181", "U_xNome=Cliente Painel SA", "U_cMun=3550308", "U_UF=SP")
        AddRow("@LORLEZA_CTE_ICMS", entry, "U_CST=00", "U_vBC=1234.56", "U_pICMS=12", "U_vICMS=148.15")
        Using dacte As New DACTeCreatorBySa(entry, "13", 1, "57", "2")
            dacte.Generate(False)
            Assert.Contains("DADOS DO CT-E 3554.4555.6660.0018.1000.0000.0123.4561.2100", PdfText(dacte.PathPDFDACTe))
        End Using
    End Sub

    ' A template exported and customised in the folder of the settings is the one printed.
    <Fact>
    Public Sub DACTe_UsesTheCustomisedTemplateOfTheSettings()
        Dim app = Client()
        Dim custom = IO.Path.Combine(_dir, "custom")
        IO.Directory.CreateDirectory(custom)
        DACTeCreatorBySa.ExportRPT(custom, "DACTe-R-CUS.rpt", False)
        Dim rpt = IO.Path.Combine(custom, "DACTe-R-CUS.rpt")
        IO.File.WriteAllText(rpt, IO.File.ReadAllText(rpt).Replace("Title=""DACTe""", "Title=""DACTe Transportes Teste"""))
        Assert.Throws(Of Exception)(Sub() DACTeCreatorBySa.ExportRPT(custom, "DACTe-R-CUS.rpt", False))
        Sql("UPDATE ""@LORLEZA_CTE_CONFIG"" SET ""U_DirDacteCus"" = @p0 WHERE ""Code"" = '1'", custom)
        Try
            Dim entry = NewCTe(704)
            Using dacte As New DACTeCreatorBySa(entry, "13", 1, "57", "2")
                dacte.Generate(False)
                Dim text = PdfText(dacte.PathPDFDACTe)
                Assert.StartsWith("DACTe Transportes Teste", text)
                Assert.Contains(Key(entry), text)
            End Using
        Finally
            Sql("UPDATE ""@LORLEZA_CTE_CONFIG"" SET ""U_DirDacteCus"" = NULL WHERE ""Code"" = '1'")
            Release(app)
        End Try
    End Sub

    ' CT-e OS (model 67): the DACTe OS prints the route, the vehicle's CPF in place of a missing
    ' CNPJ and, when the settings ask for it, the federal taxes above zero in the observation.
    <Fact>
    Public Sub DACTeOS_PrintsRouteVehicleAndFederalTaxes()
        Dim entry = NewCTe(705, model:="67")
        AddRow("@LORLEZA_CTE_PERCUR", entry, "U_xUFPer=MG")
        AddRow("@LORLEZA_CTE_PERCUR", entry, "U_xUFPer=RJ")
        AddRow("@LORLEZA_CTE_RODO_OS", entry, "U_CPF=12345678909", "U_Placa=ABC1D23")
        AddRow("@LORLEZA_CTE_IMP_FEDERAL", entry, "U_vPIS=10.5", "U_vCOFINS=48.3", "U_vIRRF=0", "U_vINSS=0", "U_vCSLL=12")
        Sql("UPDATE ""@LORLEZA_CTE_CONFIG"" SET ""U_ImpFedObs"" = 'Y' WHERE ""Code"" = '1'")
        Try
            Using dacte As New DACTeCreatorBySa(entry, "13", 1, "67", "2")
                dacte.Generate(False)
                Dim text = PdfText(dacte.PathPDFDACTe)
                Assert.StartsWith("DACTe OS", text)
                Assert.Contains(Key(entry), text)
                Assert.Contains("U_xUFPer=MG,RJ", text)
                Assert.Contains("U_CNPJ=12345678909", text)
                Assert.Contains("Observacao do CT-e Impostos Federais:PIS(R$10", text)
                Assert.Contains("CSLL(R$12", text)
                Assert.DoesNotContain("IR(R$", text)
            End Using
        Finally
            Sql("UPDATE ""@LORLEZA_CTE_CONFIG"" SET ""U_ImpFedObs"" = 'N' WHERE ""Code"" = '1'")
        End Try
    End Sub

    ' The CC-e of an authorised CT-e, with its corrections, printed from the saved event rows.
    <Fact>
    Public Sub CCe_PrintsKeyIssuerAndCorrections()
        Dim entry = NewCTe(702)
        AddReturn(entry, "CteRecepcao", "100", "135260000000702")
        Dim ev = AddReturn(entry, "110110", "135", "135260000000799")
        Dim k = Key(entry)
        Dim cce = AddRow("@LORLEZA_CTE_EVCCECTE", entry, "U_tpAmb=2", "U_chCTe=" & k, "U_nSeqEvento=1", "U_CodeRetEveCte=" & ev)
        AddRow("@LORLEZA_CTE_INFCORRECAO", 0, "U_CodeCCeCTe=" & cce, "U_grupoAlterado=ide", "U_campoAlterado=xObs", "U_valorAlterado=Carga paletizada", "U_nroItemAlterado=1")
        AddRow("@LORLEZA_CTE_INFCORRECAO", 0, "U_CodeCCeCTe=" & cce, "U_grupoAlterado=compl", "U_campoAlterado=xCaracAd", "U_valorAlterado=Entrega agendada", "U_nroItemAlterado=1")
        Using creator As New CCeCreatorBySa(entry, "13", 1, "57", cce, ev, "2")
            creator.Generate(False)
            Assert.Equal(IO.Path.Combine(_dir, "LORLEZA-DACTe", $"CCe-{k}-135260000000799-{entry}-13.pdf"), creator.PathPDFDACTe.Replace("\", "/"))
            Dim text = PdfText(creator.PathPDFDACTe)
            Assert.Contains(k, text)
            Assert.Contains("11.222.333/0001-81", text)
            Assert.Contains("U_campoAlterado=xObs", text)
            Assert.Contains("U_valorAlterado=Carga paletizada", text)
            Assert.Contains("U_valorAlterado=Entrega agendada", text)
            Assert.Contains("135260000000799 - 10/03/2026 10:20", text)
        End Using
    End Sub

    ' The settings form's export buttons write the report templates and the DataSets' schemas to
    ' the folder chosen (in the browser client the folder is a new temporary one, shown in the field).
    <Fact>
    Public Sub ExportTemplates_WritesRptAndXsdToTheChosenFolder()
        Dim app = Client()
        Try
            app.ActivateMenuItem("MN_LORLEZA_CTE_CONFIG_INI")
            Dim form = app.Forms.ActiveForm
            app.ClientKind = SAPbouiCOM.BoClientType.ct_Browser
            For Each t In {("btnDirCU", "txtDirCU", "DACTe-R-CUS.rpt", "DACTe.xsd"), ("btnDirOSCU", "txtDirOSCU", "DACTeOS-R-CUS.rpt", "DACTe.xsd"), ("btnDirCCu", "txtDirCCu", "CCe-R-CUS.rpt", "CCe.xsd")}
                app.MessageBoxAnswers.Enqueue(1)
                form.Items.Item(t.Item1).Click()
                Dim folder = CStr(form.Items.Item(t.Item2).Specific.Value).Replace("\", "/")
                Assert.True(IO.File.Exists(IO.Path.Combine(folder, t.Item3)), "[" & folder & "] " & app.StatusBar.LastText)
                Assert.True(IO.File.Exists(IO.Path.Combine(folder, t.Item4)))
                Assert.Equal(SAPbouiCOM.BoStatusBarMessageType.smt_Success, app.StatusBar.LastType)
                ' The exported template is a report the print loads again.
                Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument()
                rpt.Load(IO.Path.Combine(folder, t.Item3))
                Assert.Contains(rpt.DataDefinition.ParameterFields, Function(p) p.Name = "DocEntry")
            Next
            Assert.Contains("LORLEZA_CTE_IDE", IO.File.ReadAllText(IO.Path.Combine(CStr(form.Items.Item("txtDirCU").Specific.Value).Replace("\", "/"), "DACTe.xsd")))
        Finally
            Release(app)
        End Try
    End Sub

    ' The panel's nine counts follow the CT-es in the database; from the list of authorised CT-es
    ' without a printed DACTe, exporting the PDFs prints each row, collects a failing row's error in the
    ' log and goes on; "open document" opens the A/R invoice in SAP's own form in find mode; the
    ' e-mail of unsent events hands each row's event to the sender.
    <Fact>
    Public Sub ControlPanel_CountsLists_ExportsPdfsCollectingRowErrors_OpensDocument()
        Dim app = Client()
        Try
            app.ActivateMenuItem("MN_LORLEZA_CTE_CTRL")
            Dim panel = app.Forms.ActiveForm
            Dim boxes = {"txtAE", "txtEPR", "txtCCD", "txtCSD", "txtASD", "txtAPN", "txtCanc", "txtREJ", "txtExt"}
            Dim counts = Function() boxes.Select(Function(b) CInt("0" & panel.Items.Item(b).Specific.Value)).ToArray()
            Dim model = Sub(m As String)
                            CType(panel.Items.Item("ddlMod").Specific, SAPbouiCOM.ComboBox).Select(m, SAPbouiCOM.BoSearchKey.psk_ByValue)
                            panel.Items.Item("btnUP").Click()
                        End Sub
            model("2")
            Dim before67 = counts()
            model("3")
            Dim before = counts()

            NewCTe(711)
            Dim good = NewCTe(712)
            AddReturn(good, "CteRecepcao", "100", "135260000000712")
            Dim bad = NewCTe(713, "5")
            AddReturn(bad, "CteRecepcao", "100", "135260000000713")
            AddReturn(NewCTe(714), "CteRecepcao", "204", "")
            AddReturn(NewCTe(715), "CteRecepcao", "103", "")
            NewCTe(716, "5")
            panel.Items.Item("btnUP").Click()
            Dim after = counts()
            Assert.Equal({1, 1, 0, 1, 2, 2, 0, 1, 0}, after.Zip(before, Function(x, y) x - y).ToArray())
            ' Model 67 only: none of these CT-es (model 57) is counted (the rejected list takes no model).
            model("2")
            Assert.Equal({0, 0, 0, 0, 0, 0, 0, 0}, counts().Zip(before67, Function(x, y) x - y).Where(Function(d, i) i <> 7).ToArray())
            model("3")

            panel.Items.Item("btnASD").Click()
            Dim list = app.Forms.ActiveForm
            Dim grid As SAPbouiCOM.Grid = list.Items.Item("GridAvisos").Specific
            Assert.Equal(after(4), grid.Rows.Count)
            ' The user picks the two CT-es of this test (Ctrl+Click) and exports their PDFs.
            Dim rowOf = Function(e As Integer) Enumerable.Range(0, grid.Rows.Count).First(Function(r) CInt(grid.DataTable.GetValue("Numerador", r)) = e)
            grid.Columns.Item("Numerador").Click(rowOf(good))
            grid.Columns.Item("Numerador").Click(rowOf(bad), Modifiers:=SAPbouiCOM.BoModifiersEnum.mt_CTRL)
            list.Items.Item("btnExpPDF").Click()
            Dim log = Function() CStr(list.Items.Item("txtLog").Specific.Value)
            Dim waited = Stopwatch.StartNew()
            ' The lot runs on a pool thread; at its end it writes the log, then refreshes the list and the panel's counts.
            While Not (log().Contains("Processamento dos documentos finalizado.") AndAlso counts()(4) = after(4) - 1) AndAlso waited.Elapsed.TotalSeconds < 60
                Threading.Thread.Sleep(100)
            End While
            Dim docNum = CInt(Scalar("SELECT ""DocNum"" FROM ""OINV"" WHERE ""DocEntry"" = @p0", bad))
            Assert.Contains($"Documento: {docNum} Tipo: 13 Mensagem: Remetente e Destinatário não encontrados neste CT-e.", log())
            Assert.True(IO.File.Exists(IO.Path.Combine(_dir, "LORLEZA-DACTe", $"DACTe-{Key(good)}-{good}-13.pdf")))
            Assert.Equal("Y", CStr(Scalar("SELECT ""U_CteImp"" FROM ""@LORLEZA_CTE_IDE"" WHERE ""U_DocEntry"" = @p0", good)))
            Assert.Equal("N", CStr(Scalar("SELECT ""U_CteImp"" FROM ""@LORLEZA_CTE_IDE"" WHERE ""U_DocEntry"" = @p0", bad)))
            ' The list and the panel were refreshed after the lot: the printed CT-e left them.
            Assert.Equal(after(4) - 1, grid.Rows.Count)
            Assert.Equal(after(4) - 1, counts()(4))

            ' Open document: the remaining row is the failing CT-e.
            grid.Rows.SelectedRows.Clear()
            grid.Rows.SelectedRows.Add(rowOf(bad))
            list.Items.Item("btnOpenDoc").Click()
            Dim invoice = app.Forms.ActiveForm
            Try
                Assert.Equal(133, invoice.Type)
                Assert.Equal(CStr(bad), invoice.DataSources.DBDataSources.Item(0).GetValue("DocEntry", 0).Trim())
            Finally
                invoice.Close()
            End Try

            ' E-mail of unsent events: each selected row hands its first unsent event to the sender; here
            ' the partner has no contact that receives CT-es, which is the row's error in the log.
            panel.Items.Item("btnAPN").Click()
            Dim events = app.Forms.ActiveForm
            Dim egrid As SAPbouiCOM.Grid = events.Items.Item("GridAvisos").Specific
            egrid.Rows.SelectedRows.Add(Enumerable.Range(0, egrid.Rows.Count).First(Function(r) CInt(egrid.DataTable.GetValue("Numerador", r)) = good))
            events.Items.Item("btnExec").Click()
            Dim elog = Function() CStr(events.Items.Item("txtLog").Specific.Value)
            waited.Restart()
            While Not elog().Contains("Processamento dos documentos finalizado.") AndAlso waited.Elapsed.TotalSeconds < 60
                Threading.Thread.Sleep(100)
            End While
            Dim goodNum = CInt(Scalar("SELECT ""DocNum"" FROM ""OINV"" WHERE ""DocEntry"" = @p0", good))
            Assert.Contains($"Documento: {goodNum} Tipo: 13 Mensagem: Não foi encontrado e-mails válidos para o envio do CT-e.", elog())
        Finally
            Release(app)
        End Try
    End Sub

    ' For branch 1 and a date range, the XML restore refuses an empty range with its message,
    ' "juntar XML" rebuilds the missing cteProc record, then writes <key>-CTe.xml and <key>-CancCTe.xml
    ' into year/month/day folders (a CC-e is no cancellation file), logs a row that cannot be restored
    ' and goes on, and overwrites a file only when asked, with and without the folders. Once it is
    ' closed, the control panel still answers.
    <Fact>
    Public Sub RestoreXml_WritesAuthorisedAndCancellationXmls_JoinsMissingProc_RefusesEmptyRange()
        Dim app = Client()
        Dim dir = IO.Path.Combine(_dir, "restore")
        IO.Directory.CreateDirectory(dir)
        Dim day = New Date(2026, 5, 4)
        Dim ns = "xmlns=""http://www.portalfiscal.inf.br/cte"""
        Dim env = Function(k As String) $"<enviCTe {ns} versao=""4.00""><CTe><infCte Id=""CTe{k}"" versao=""4.00""/></CTe></enviCTe>"
        Dim prot = Function(k As String) $"<protCTe versao=""4.00""><infProt><chCTe>{k}</chCTe><cStat>100</cStat></infProt></protCTe>"
        Dim aut = NewCTe(721, docDate:=day)
        AddRow("@LORLEZA_CTE_RETEVECTE", aut, "U_tpEvento=CteRecepcao", "U_cStat=100", "U_Ordenador=1", "U_XmlEnv=" & env(Key(aut)),
               "U_XmlRet=" & $"<cteProc versao=""4.00"" {ns}><CTe><infCte Id=""CTe{Key(aut)}""/></CTe>{prot(Key(aut))}</cteProc>")
        Dim join = NewCTe(722, docDate:=day)
        Dim joinCode = AddRow("@LORLEZA_CTE_RETEVECTE", join, "U_tpEvento=CteRecepcao", "U_cStat=100", "U_Ordenador=1", "U_XmlEnv=" & env(Key(join)),
               "U_XmlRet=" & $"<retCTe {ns} versao=""4.00"">{prot(Key(join))}</retCTe>")
        Dim canc = NewCTe(723, docDate:=day)
        AddRow("@LORLEZA_CTE_RETEVECTE", canc, "U_tpEvento=CteRecepcao", "U_cStat=100", "U_Ordenador=1", "U_XmlEnv=" & env(Key(canc)),
               "U_XmlRet=" & $"<cteProc versao=""4.00"" {ns}><CTe><infCte Id=""CTe{Key(canc)}""/></CTe>{prot(Key(canc))}</cteProc>")
        AddRow("@LORLEZA_CTE_RETEVECTE", canc, "U_tpEvento=CteRecepcaoEvento", "U_cStat=135", "U_Ordenador=2", "U_XmlEnv=<eventoCTe><infEvento><tpEvento>110111</tpEvento></infEvento></eventoCTe>",
               "U_XmlRet=<procEventoCTe><retEventoCTe><infEvento><cStat>135</cStat></infEvento></retEventoCTe></procEventoCTe>")
        Dim cce = Sub(entry As Integer, ord As String) AddRow("@LORLEZA_CTE_RETEVECTE", entry, "U_tpEvento=CteRecepcaoEvento", "U_cStat=135", "U_Ordenador=" & ord,
                                      "U_XmlEnv=<eventoCTe><infEvento><tpEvento>110110</tpEvento></infEvento></eventoCTe>",
                                      "U_XmlRet=<procEventoCTe><retEventoCTe><infEvento><tpEvento>110110</tpEvento><cStat>135</cStat></infEvento></retEventoCTe></procEventoCTe>")
        cce(canc, "3")
        Dim corr = NewCTe(725, docDate:=day)
        AddRow("@LORLEZA_CTE_RETEVECTE", corr, "U_tpEvento=CteRecepcao", "U_cStat=100", "U_Ordenador=1", "U_XmlEnv=" & env(Key(corr)),
               "U_XmlRet=" & $"<cteProc versao=""4.00"" {ns}><CTe><infCte Id=""CTe{Key(corr)}""/></CTe>{prot(Key(corr))}</cteProc>")
        cce(corr, "2")
        Dim inut = NewCTe(724, docDate:=day)
        AddRow("@LORLEZA_CTE_RETEVECTE", inut, "U_tpEvento=CteInutilizacao", "U_cStat=102", "U_Ordenador=1", "U_XmlEnv=<inutCTe><infInut/></inutCTe>", "U_XmlRet=<retInutCTe/>")
        Try
            app.ActivateMenuItem("MN_LORLEZA_CTE_REST_XML")
            Dim form = app.Forms.ActiveForm
            Dim text = Sub(uid As String, v As String) CType(form.Items.Item(uid).Specific, SAPbouiCOM.EditText).Value = v
            Dim check = Sub(uid As String, v As Boolean) CType(form.Items.Item(uid).Specific, SAPbouiCOM.CheckBox).Checked = v

            form.Items.Item("btnRest").Click()
            Assert.Equal("Campo 'Lançandos-de' deve ser preenchido corretamente.", app.MessageBoxTexts.Last())

            text("txtDe", "20260504")
            text("txtAte", "20260504")
            text("txtDir", dir)
            check("ckNFS", True)
            check("ckJuntaXml", True)
            form.Items.Item("btnRest").Click()
            Assert.Equal("Foram corrigidos 1 Xml's.", app.MessageBoxTexts.Last())
            Dim rebuilt = CStr(Scalar("SELECT ""U_XmlRet"" FROM ""@LORLEZA_CTE_RETEVECTE"" WHERE ""Code"" = @p0", joinCode))
            Assert.StartsWith("<?xml version=""1.0"" encoding=""UTF-8""?><cteProc versao=""4.00""", rebuilt)
            Assert.Contains("<infCte", rebuilt)
            Assert.Contains("<protCTe", rebuilt)

            check("ckJuntaXml", False)
            check("ckAllDiv", True)
            form.Items.Item("btnRest").Click()
            Assert.Equal($"5 arquivo(s) gerado(s) com sucesso. 1 arquivo(s) com falha(s). Veja as falhas no arquivo [{dir}].", app.MessageBoxTexts.Last())
            Dim folder = IO.Path.Combine(dir, "Ano 2026", "Mes 5", "Dia 4")
            Dim autFile = IO.Path.Combine(folder, Key(aut) & "-CTe.xml")
            Assert.Contains("<protCTe", IO.File.ReadAllText(autFile))
            Assert.Equal(rebuilt, IO.File.ReadAllText(IO.Path.Combine(folder, Key(join) & "-CTe.xml")))
            Assert.True(IO.File.Exists(IO.Path.Combine(folder, Key(canc) & "-CTe.xml")))
            Assert.Contains("<cStat>135</cStat>", IO.File.ReadAllText(IO.Path.Combine(folder, Key(canc) & "-CancCTe.xml")))
            Assert.DoesNotContain("110110", IO.File.ReadAllText(IO.Path.Combine(folder, Key(canc) & "-CancCTe.xml")))
            Assert.True(IO.File.Exists(IO.Path.Combine(folder, Key(corr) & "-CTe.xml")))
            Assert.False(IO.File.Exists(IO.Path.Combine(folder, Key(corr) & "-CancCTe.xml")))
            Assert.Empty(IO.Directory.GetFiles(dir, "*.xml"))
            Dim log = IO.File.ReadAllText(IO.Path.Combine(dir, "Log.txt"))
            Assert.Contains($"Doc: {inut} Tipo: ", log)
            Assert.Contains("Falha: O arquivo só poderá ser visualizado caso o CT-e esteja com status = 101, 135 ou 136", log)

            ' Without "sobrepor" an existing file stays; with it, the file is written again.
            IO.File.WriteAllText(autFile, "antigo")
            form.Items.Item("btnRest").Click()
            Assert.Equal("antigo", IO.File.ReadAllText(autFile))
            check("ckSob", True)
            form.Items.Item("btnRest").Click()
            Assert.Contains("<protCTe", IO.File.ReadAllText(autFile))
            ' The same straight into the chosen folder.
            check("ckAllDiv", False)
            form.Items.Item("btnRest").Click()
            Dim rootFile = IO.Path.Combine(dir, Key(aut) & "-CTe.xml")
            IO.File.WriteAllText(rootFile, "antigo")
            check("ckSob", False)
            form.Items.Item("btnRest").Click()
            Assert.Equal("antigo", IO.File.ReadAllText(rootFile))
            check("ckSob", True)
            form.Items.Item("btnRest").Click()
            Assert.Contains("<protCTe", IO.File.ReadAllText(rootFile))

            ' Once the screen is closed, the control panel still answers.
            form.Close()
            app.ActivateMenuItem("MN_LORLEZA_CTE_CTRL")
            Dim panel = app.Forms.ActiveForm
            panel.Items.Item("btnUP").Click()
            Assert.NotEqual("", CStr(panel.Items.Item("txtAE").Specific.Value))
        Finally
            Release(app)
        End Try
    End Sub

End Class
