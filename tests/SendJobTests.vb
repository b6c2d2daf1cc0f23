Imports System.Security.Cryptography.X509Certificates
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Forms
Imports Xunit

''' <summary>
''' A CT-e entered through the identification form of an A/R invoice made
''' through the DI stand-in, sent with the form's buttons through the add-on's senders to the SEFAZ
''' stand-in (in process on the port of Schemas/WS.xml), then its events: cancellation, voiding,
''' correction letter, delivery failure, duplicity review, XML and e-mail.
''' </summary>
Public Class SendJobTests

    Private Const Port As Integer = 8792
    Private Shared _company As SAPbobsCOM.Company
    Private Shared _cert As X509Certificate2
    Private Shared _dir As String

    Friend Shared Function Company() As SAPbobsCOM.Company
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        If _company IsNot Nothing Then
            ' Other test classes hand the signer their own certificate.
            ClientCDController.FuncGetCertificate = Function(serial) If(serial = _cert.SerialNumber, _cert, Nothing)
            Return _company
        End If
        Dim c = AddOnDatabase.Prepare()
        Sql("DELETE FROM ""OCNT"" WHERE ""AbsId"" IN (8001, 9002); INSERT INTO ""OCNT"" (""AbsId"", ""Code"", ""Name"", ""State"", ""Country"", ""IbgeCode"") VALUES (8001, '3550308', 'SAO PAULO', 'SP', 'BR', '3550308'), (9002, '3304557', 'RIO DE JANEIRO', 'RJ', 'BR', '3304557')")
        Sql("DELETE FROM ""OADM""; INSERT INTO ""OADM"" (""CompnyName"", ""PrintHeadr"", ""TaxIdNum"", ""TaxIdNum2"") VALUES ('Transportes Teste Ltda', 'Transportes Teste', '11.222.333/0001-81', '111111111111')")
        Sql("DELETE FROM ""ADM1""; INSERT INTO ""ADM1"" (""Street"", ""StreetNo"", ""Block"", ""ZipCode"", ""County"", ""State"", ""Country"") VALUES ('Rua A', '10', 'Centro', '01001000', '8001', 'SP', 'BR')")
        Sql("DELETE FROM ""ONFM"" WHERE ""AbsEntry"" = 8057; INSERT INTO ""ONFM"" (""AbsEntry"", ""NfmCode"", ""NfmName"") VALUES (8057, '57', 'CT-e')")
        Sql("DELETE FROM ""OCFP"" WHERE ""Code"" = '5353'; INSERT INTO ""OCFP"" (""AbsEntry"", ""Code"", ""Descrip"") VALUES (8001, '5353', 'Prestação de serviço de transporte')")
        Sql("INSERT INTO ""OCRD"" (""CardCode"", ""CardName"", ""BillToDef"", ""ShipToDef"") VALUES ('SND-TOMA', 'Cliente Tomador SA', 'COBR', 'ENTR'), ('SND-DEST', 'Destinatário Ltda', 'COBR', 'ENTR')")
        Sql("INSERT INTO ""CRD1"" (""CardCode"", ""Address"", ""AdresType"", ""Street"", ""StreetNo"", ""Block"", ""ZipCode"", ""City"", ""County"", ""State"", ""Country"") VALUES " &
            "('SND-TOMA', 'COBR', 'B', 'Av. Paulista', '1000', 'Bela Vista', '01310100', 'São Paulo', '8001', 'SP', 'BR'), " &
            "('SND-TOMA', 'ENTR', 'S', 'Av. Paulista', '1000', 'Bela Vista', '01310100', 'São Paulo', '8001', 'SP', 'BR'), " &
            "('SND-DEST', 'COBR', 'B', 'Rua do Ouvidor', '50', 'Centro', '20040030', 'Rio de Janeiro', '9002', 'RJ', 'BR'), " &
            "('SND-DEST', 'ENTR', 'S', 'Rua do Ouvidor', '50', 'Centro', '20040030', 'Rio de Janeiro', '9002', 'RJ', 'BR')")
        Sql("INSERT INTO ""CRD7"" (""CardCode"", ""Address"", ""AddrType"", ""TaxId0"", ""TaxId1"") VALUES ('SND-TOMA', '', 'S', '22.333.444/0001-55', '123456789012'), ('SND-DEST', '', 'S', '44.555.666/0001-81', 'ISENTO')")

        ' A certificate made with openssl (Mono has no CertificateRequest), handed to the signer
        ' through the hook SubMain sets.
        _dir = IO.Path.Combine(IO.Path.GetTempPath(), "send-tests-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(_dir)
        Dim run = Sub(args As String)
                      Using p = Process.Start(New ProcessStartInfo("openssl", args) With {.WorkingDirectory = _dir, .UseShellExecute = False, .RedirectStandardError = True})
                          p.StandardError.ReadToEnd()
                          p.WaitForExit()
                      End Using
                  End Sub
        run("req -x509 -newkey rsa:2048 -nodes -keyout k.pem -out c.pem -days 30 -subj ""/CN=TRANSPORTES TESTE LTDA:11222333000181""")
        run("pkcs12 -export -inkey k.pem -in c.pem -out c.pfx -passout pass:teste -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1")
        _cert = New X509Certificate2(IO.Path.Combine(_dir, "c.pfx"), "teste", X509KeyStorageFlags.Exportable)
        ClientCDController.FuncGetCertificate = Function(serial) If(serial = _cert.SerialNumber, _cert, Nothing)
        ' Another test run may hold the port for a while: wait for it, else use the stand-in it runs.
        For attempt = 1 To 180
            Try
                Type.GetType("SefazServer.Program, SefazServer", True).GetMethod("Start").Invoke(Nothing, New Object() {Port})
                Exit For
            Catch ex As Reflection.TargetInvocationException
                Threading.Thread.Sleep(1000)
            End Try
        Next

        ' The company as SubMain holds it once connected (the event senders read it there).
        GetType(UIController).Assembly.GetType("Norritec.CTe.SubMain", True).GetField("_SBOCompany", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic).SetValue(Nothing, c)
        _company = c
        WriteSettings()
        Return c
    End Function

    ''' <summary>Each test starts from these settings, whatever other test classes left in them.</summary>
    Public Sub New()
        Company()
        WriteSettings()
    End Sub

    ''' <summary>
    ''' The branch's settings as the settings form writes them (a new row): homologation, version
    ''' 4.00, the test certificate and folder.
    ''' </summary>
    Friend Shared Sub WriteSettings()
        Sql("DELETE FROM ""@LORLEZA_CTE_CONFIG"" WHERE ""Code"" = '1'")
        Dim config = UserTableController.GetUserTable("@LORLEZA_CTE_CONFIG")
        config.Code = "1"
        config.Name = "1"
        For Each f In {"U_AmbienteCTe=2", "U_Modal=01", "U_Fuso=-60", "U_SemValidar=N", "U_VersaoCte=2", "U_VersaoCteOs=2",
                       "U_SemExpeRece=Y", "U_SemRemetente=N", "U_EnviaPDFPN=N", "U_VlCrgAverAut=N", "U_ImpFedObs=N", "U_TelefonePN=1",
                       "U_NumSerieCertDig=" & _cert.SerialNumber, "U_DirDacte=" & _dir,
                       "U_CodigoFuso=" & TimeZoneInfo.FindSystemTimeZoneById("America/Sao_Paulo").StandardName}
            Dim kv = f.Split("="c)
            config.UserFields.Fields.Item(kv(0)).Value = kv(1)
        Next
        Assert.Equal(0, config.Add())
    End Sub

    Private Shared Sub Sql(text As String, ParamArray args() As Object)
        SAPbobsCOM.CompanyDatabase.Execute(text, args)
    End Sub

    Private Shared Function Scalar(text As String, ParamArray args() As Object) As Object
        Dim dt = SAPbobsCOM.CompanyDatabase.Query(text, args)
        Return If(dt.Rows.Count = 0, Nothing, dt.Rows(0)(0))
    End Function

    ''' <summary>The last message boxes and the status bar, for a failing assertion.</summary>
    Private Shared Function LastMessages() As String
        Return String.Join(" | ", App().MessageBoxTexts.Skip(Math.Max(0, App().MessageBoxTexts.Count - 3))) & " | " & App().StatusBar.LastText
    End Function

    Private Shared Function App() As SAPbouiCOM.Application
        Return B1.Forms.Adapters.ApplicationAdapter.GetApplication()
    End Function

    ''' <summary>An A/R invoice of model 57 on branch 1: one freight line with CFOP 5353.</summary>
    Private Shared Function NewInvoice(serial As Integer) As SAPbobsCOM.Documents
        Dim c = Company()
        Dim doc As SAPbobsCOM.Documents = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oInvoices)
        doc.CardCode = "SND-TOMA"
        doc.CardName = "Cliente Tomador SA"
        doc.DocDate = Today
        doc.TaxDate = doc.DocDate
        doc.BPL_IDAssignedToInvoice = 1
        doc.SequenceCode = 1
        doc.SequenceSerial = serial
        doc.SeriesString = "3"
        doc.DocTotal = 1000
        doc.Lines.ItemCode = "FRETE"
        doc.Lines.ItemDescription = "Frete peso"
        doc.Lines.LineTotal = 1000
        doc.Lines.CFOPCode = "5353"
        Assert.Equal(0, doc.Add())
        Dim entry = CInt(Scalar("SELECT MAX(""DocEntry"") FROM ""OINV"""))
        Sql("UPDATE ""OINV"" SET ""Model"" = 8057 WHERE ""DocEntry"" = @p0", entry)
        Sql("INSERT INTO ""INV12"" (""DocEntry"", ""StreetS"", ""StreetNoS"", ""BlockS"", ""ZipCodeS"", ""CountyS"", ""StateS"", ""CountryS"", ""AddrTypeS"", ""TaxId0"", ""TaxId1"") " &
            "VALUES (@p0, 'Paulista', '1000', 'Bela Vista', '01310-100', '8001', 'SP', 'BR', 'Av.', '22.333.444/0001-55', '123456789012')", entry)
        doc = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oInvoices)
        Assert.True(doc.GetByKey(entry))
        Return doc
    End Function

    ''' <summary>The CT-e of the invoice entered as a user does: identification saved, then the consignee picked.</summary>
    Friend Shared Function EnteredCTe(serial As Integer) As LORLEZAFrmCTeIde
        Dim doc = NewInvoice(serial)
        Dim frm As New LORLEZAFrmCTeIde
        frm.Show(doc, 133)
        frm.SBOForm.Items.Item("btnUP").Click()
        Dim caption As String = frm.SBOForm.Items.Item("btnUP").Specific.Caption
        Assert.True(caption = "OK", LastMessages())
        frm.SBOForm.Items.Item("btnParNeg").Click()
        Dim pns = App().Forms.ActiveForm
        pns.ChooseFromList("txt187", "SND-DEST")
        pns.Items.Item("btnUP").Click()
        pns.Close()
        ' The fiscal document, cargo and road data the sub-screens write (their rows as the Crud classes keep them).
        Dim docEntry = frm.SBOForm.DataSources.DBDataSources.Item("@LORLEZA_CTE_IDE").GetValue("U_DocEntry", 0).Trim()
        Dim nfe43 = "35260311222333000181" & "55001" & serial.ToString("000000000") & "112345678"
        AddRow("@LORLEZA_CTE_INFNFE", docEntry, "U_chave=" & nfe43 & AccessKeyController.GetCheckDigit(nfe43))
        AddRow("@LORLEZA_CTE_INFQ", docEntry, "U_cUnid=01", "U_tpMed=PESO BRUTO", "U_qCarga=1500")
        AddRow("@LORLEZA_CTE_RODO", docEntry, "U_RNTRC=12345678")
        AddRow("@LORLEZA_CTE_ICMS", docEntry, "U_CST=00", "U_vBC=1000", "U_pICMS=12", "U_vICMS=120")
        Dim ide = UserTableController.GetUserTable("@LORLEZA_CTE_IDE")
        Assert.True(ide.GetByKey(CStr(Scalar("SELECT ""Code"" FROM ""@LORLEZA_CTE_IDE"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", CInt(docEntry)))))
        ide.UserFields.Fields.Item("U_tpDocNf").Value = "0"
        ide.UserFields.Fields.Item("U_vCarga").Value = 25000
        ide.UserFields.Fields.Item("U_proPred").Value = "MAQUINAS"
        Assert.Equal(0, ide.Update())
        Return frm
    End Function

    Private Shared Sub AddRow(table As String, docEntry As String, ParamArray fields() As String)
        Dim t = UserTableController.GetUserTable(table)
        t.Code = (UserTableController.GetMaxCode(table.TrimStart("@"c)) + 1).ToString().PadLeft(8, "0"c)
        t.Name = t.Code
        t.UserFields.Fields.Item("U_DocEntry").Value = docEntry
        t.UserFields.Fields.Item("U_ObjType").Value = "13"
        For Each f In fields
            Dim i = f.IndexOf("="c)
            t.UserFields.Fields.Item(f.Substring(0, i)).Value = f.Substring(i + 1)
        Next
        Assert.Equal(0, t.Add())
    End Sub

    Private Shared Function Events(docEntry As Integer) As DataTable
        Return SAPbobsCOM.CompanyDatabase.Query("SELECT * FROM ""@LORLEZA_CTE_RETEVECTE"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13' ORDER BY ""Code""", docEntry)
    End Function

    Friend Shared Function DocEntryOf(frm As B1.Forms.Adapters.FormAdapter) As Integer
        Return CInt(frm.SBOForm.DataSources.DBDataSources.Item("@LORLEZA_CTE_IDE").GetValue("U_DocEntry", 0))
    End Function

    ''' <summary>Presses the form's send button and confirms.</summary>
    Friend Shared Sub Send(frm As LORLEZAFrmCTeIde)
        App().MessageBoxAnswers.Enqueue(1)
        frm.SBOForm.Items.Item("btnEnv").Click()
    End Sub

    ''' <summary>A CT-e entered and authorised; the form is closed again.</summary>
    Private Shared Function AuthorisedCTe(serial As Integer) As Integer
        Dim frm = EnteredCTe(serial)
        Dim docEntry = DocEntryOf(frm)
        Send(frm)
        frm.SBOForm.Close()
        Assert.True(Events(docEntry).Rows.Cast(Of DataRow).Any(Function(r) CInt(r("U_cStat")) = 100), LastMessages())
        Return docEntry
    End Function

    ''' <summary>A credit memo on the invoice, as the client makes it from the invoice (its lines point at the base).</summary>
    Private Shared Function CreditMemo(invoiceEntry As Integer) As SAPbobsCOM.Documents
        Dim doc As SAPbobsCOM.Documents = Company().GetBusinessObject(SAPbobsCOM.BoObjectTypes.oCreditNotes)
        doc.CardCode = "SND-TOMA"
        doc.DocDate = Today
        doc.BPL_IDAssignedToInvoice = 1
        doc.Lines.ItemCode = "FRETE"
        doc.Lines.LineTotal = 1000
        Assert.Equal(0, doc.Add())
        Dim entry = CInt(Scalar("SELECT MAX(""DocEntry"") FROM ""ORIN"""))
        Sql("UPDATE ""RIN1"" SET ""BaseEntry"" = @p0, ""BaseType"" = 13 WHERE ""DocEntry"" = @p1", invoiceEntry, entry)
        doc = Company().GetBusinessObject(SAPbobsCOM.BoObjectTypes.oCreditNotes)
        Assert.True(doc.GetByKey(entry))
        Return doc
    End Function

    Friend Shared Function EventsOf(docEntry As Integer, objType As String) As DataRow()
        Return SAPbobsCOM.CompanyDatabase.Query("SELECT * FROM ""@LORLEZA_CTE_RETEVECTE"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = @p1 ORDER BY ""Code""", docEntry, objType).Rows.Cast(Of DataRow).ToArray()
    End Function

    ' The send button builds, signs and validates the CT-e 4.00 and sends it through
    ' CTeRecepcaoSincV4; 100 with its protocol, the sent XML and the cteProc are stored; a second
    ' press is refused by the status rule.
    <Fact>
    Public Sub Send_Authorises_SecondPressRefused()
        Dim frm = EnteredCTe(8601)
        Try
            Dim docEntry = DocEntryOf(frm)
            Send(frm)
            Dim ev = Events(docEntry)
            Assert.True(ev.Rows.Count = 1, LastMessages())
            Dim r = ev.Rows(0)
            Assert.Equal(100, CInt(r("U_cStat")))
            Assert.Equal("CteRecepcao", CStr(r("U_tpEvento")))
            Assert.Equal(15, CStr(r("U_nRec")).Length)
            Dim key = CStr(Scalar("SELECT ""U_chCte"" FROM ""@LORLEZA_CTE_IDE"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", docEntry))
            Dim sent As New Xml.XmlDocument()
            sent.LoadXml(CStr(r("U_XmlEnv")))
            Assert.Equal("CTe" & key, CType(sent.GetElementsByTagName("infCte")(0), Xml.XmlElement).GetAttribute("Id"))
            Assert.Equal(1, sent.GetElementsByTagName("Signature").Count)
            Dim proc As New Xml.XmlDocument()
            proc.LoadXml(CStr(r("U_XmlRet")))
            Assert.Equal("cteProc", proc.DocumentElement.Name)
            Assert.Equal(CStr(r("U_nRec")), proc.GetElementsByTagName("nProt")(0).InnerText)

            frm.SBOForm.Items.Item("btnEnv").Click()
            Assert.Equal("Status não permite atualização do CT-e.", App().MessageBoxTexts.Last())
            Assert.Equal(1, Events(docEntry).Rows.Count)
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' A CT-e whose number no longer matches its access key is rejected by SEFAZ (502);
    ' the rejection is stored with the sent XML and no protocol.
    <Fact>
    Public Sub Send_RuleBroken_StoredAsRejected()
        Dim frm = EnteredCTe(8602)
        Try
            Dim docEntry = DocEntryOf(frm)
            Sql("UPDATE ""@LORLEZA_CTE_IDE"" SET ""U_nCT"" = '699' WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", docEntry)
            Send(frm)
            Dim r = Events(docEntry).Rows(0)
            Assert.Equal(502, CInt(r("U_cStat")))
            Assert.StartsWith("Rejeição", CStr(r("U_xMotivo")))
            Assert.Equal("", CStr(r("U_nRec")))
            Assert.DoesNotContain("protCTe", CStr(r("U_XmlRet")))
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' The cancellation form of a credit memo on an authorised CT-e takes the key and the
    ' protocol of the authorisation; without a justification it refuses; with one, event 110111
    ' goes to SEFAZ and 135 with the procEventoCTe is stored for both documents.
    <Fact>
    Public Sub Cancel_StoresEventOnBothDocuments_JustificationRequired()
        Dim invoice = AuthorisedCTe(8603)
        Dim nProt = CStr(EventsOf(invoice, "13")(0)("U_nRec"))
        Dim cm = CreditMemo(invoice)
        Dim frm As New LORLEZACanCTe
        frm.Show(cm, "57")
        Try
            Dim f = frm.SBOForm
            Assert.Equal("1", DirectCast(f.Items.Item("txt1").Specific, SAPbouiCOM.ComboBox).Value.Trim())
            Assert.Equal(nProt, DirectCast(f.Items.Item("txt2").Specific, SAPbouiCOM.EditText).Value.Trim())

            App().MessageBoxAnswers.Enqueue(1)
            f.Items.Item("btnEnv").Click()
            Assert.Contains("'Justificativa' deve ser preenchido", App().StatusBar.LastText)
            Assert.Empty(EventsOf(cm.DocEntry, "14"))
            App().MessageBoxAnswers.Clear()

            DirectCast(f.Items.Item("txt3").Specific, SAPbouiCOM.EditText).Value = "Cliente desistiu do frete contratado"
            App().MessageBoxAnswers.Enqueue(1)
            f.Items.Item("btnEnv").Click()
            For Each r In {EventsOf(cm.DocEntry, "14").Single(), EventsOf(invoice, "13").Last()}
                Assert.Equal(135, CInt(r("U_cStat")))
                Assert.Equal("CteRecepcaoEvento", CStr(r("U_tpEvento")))
                Dim proc As New Xml.XmlDocument()
                proc.LoadXml(CStr(r("U_XmlRet")))
                Assert.Equal("procEventoCTe", proc.DocumentElement.Name)
                Assert.Equal("110111", proc.GetElementsByTagName("tpEvento")(0).InnerText)
            Next
            Assert.Equal("Cliente desistiu do frete contratado", CStr(Scalar("SELECT ""U_xJust"" FROM ""@LORLEZA_CTE_INFCANC"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '14'", cm.DocEntry)))
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' A credit memo on an invoice whose CT-e was entered but never authorised opens as
    ' a voiding (inutilização); the code records status 102 on both documents and sends nothing
    ' to SEFAZ.
    <Fact>
    Public Sub Void_Records102OnBothDocumentsWithoutSefaz()
        Dim entered = EnteredCTe(8604)
        Dim invoice = DocEntryOf(entered)
        entered.SBOForm.Close()
        Dim cm = CreditMemo(invoice)
        Dim frm As New LORLEZACanCTe
        frm.Show(cm, "57")
        Try
            Dim f = frm.SBOForm
            Assert.Equal("2", DirectCast(f.Items.Item("txt1").Specific, SAPbouiCOM.ComboBox).Value.Trim())
            DirectCast(f.Items.Item("txt3").Specific, SAPbouiCOM.EditText).Value = "Numero pulado na emissao do CT-e"
            App().MessageBoxAnswers.Enqueue(1)
            f.Items.Item("btnEnv").Click()
            Assert.True(EventsOf(cm.DocEntry, "14").Length = 1, App().StatusBar.LastText)
            For Each r In {EventsOf(cm.DocEntry, "14").Single(), EventsOf(invoice, "13").Single()}
                Assert.Equal(102, CInt(r("U_cStat")))
                Assert.Equal("CteInutilizacao", CStr(r("U_tpEvento")))
                Assert.Equal("", CStr(r("U_XmlEnv")))
            Next
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' The answer to the first send was lost (the row is gone), so sending again meets
    ' SEFAZ's duplicity (204); the duplicity review consults the key, finds the authorisation and
    ' stores it with the cteProc, after which sending is refused.
    <Fact>
    Public Sub DuplicityReview_FindsAndStoresTheAuthorisation()
        Dim frm = EnteredCTe(8605)
        Try
            Dim docEntry = DocEntryOf(frm)
            Send(frm)
            Dim nProt = CStr(Events(docEntry).Rows(0)("U_nRec"))
            Sql("DELETE FROM ""@LORLEZA_CTE_RETEVECTE"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", docEntry)
            Send(frm)
            Assert.Equal(204, CInt(Events(docEntry).Rows(0)("U_cStat")))

            frm.SBOForm.Items.Item("btnDup").Click()
            Dim dup = App().Forms.ActiveForm
            App().MessageBoxAnswers.Enqueue(1)
            dup.Items.Item("btnSave").Click()
            Dim auth = Events(docEntry).Rows.Cast(Of DataRow).Last()
            Assert.True(CInt(auth("U_cStat")) = 100, LastMessages())
            Assert.Equal(nProt, CStr(auth("U_nRec")))
            Assert.StartsWith("<?xml version=""1.0"" encoding=""UTF-8""?><cteProc", CStr(auth("U_XmlRet")))
            Assert.True(dup.Closed)
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' The correction letter of an authorised CT-e, added from the observations screen's
    ' CC-e grid; a correction is picked from the authorised XML (group "ide", field natOp) and
    ' given a new value, and one of the second infQ item; sending gives event 110110 with
    ' sequence 1 and that item as 02, stored with 135.
    <Fact>
    Public Sub CorrectionLetter_FromAuthorisedXml_Stored135()
        Dim frm = EnteredCTe(8606)
        Try
            AddRow("@LORLEZA_CTE_INFQ", CStr(DocEntryOf(frm)), "U_cUnid=01", "U_tpMed=PESO CUBADO", "U_qCarga=1200")
            Send(frm)
            frm.SBOForm.Items.Item("btnObsCCe").Click()
            Dim obs = App().Forms.ActiveForm
            App().MessageBoxAnswers.Enqueue(1)
            App().RightClick(obs.UniqueID, "_GridCCe", obs.UniqueID & "_RcAddEvCCeCTe")
            Dim cce = App().Forms.ActiveForm
            Assert.True(cce.TypeEx <> obs.TypeEx, App().StatusBar.LastText)
            Dim ev = SAPbobsCOM.CompanyDatabase.Query("SELECT * FROM ""@LORLEZA_CTE_EVCCECTE"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", DocEntryOf(frm)).Rows
            Assert.Equal(1, ev.Count)
            Assert.Equal(1, CInt(ev(0)("U_nSeqEvento")))

            App().RightClick(cce.UniqueID, "_GridInfC", cce.UniqueID & "_RcAddInfCorrecao")
            Dim cce2 = App().Forms.ActiveForm
            DirectCast(cce2.Items.Item("txt1").Specific, SAPbouiCOM.ComboBox).Select("ide", SAPbouiCOM.BoSearchKey.psk_ByValue)
            cce2.Items.Item("btnCpl").Click()
            Dim zoom = App().Forms.ActiveForm
            Assert.True(zoom.TypeEx <> cce2.TypeEx, App().StatusBar.LastText)
            DirectCast(zoom.Items.Item("_Grid").Specific, SAPbouiCOM.Grid).Columns.Item("natOp").Click(0, True)
            Assert.Equal("natOp", DirectCast(cce2.Items.Item("txt2").Specific, SAPbouiCOM.EditText).Value.Trim())
            Assert.Equal("Prestacao de servico de transporte", DirectCast(cce2.Items.Item("txt3").Specific, SAPbouiCOM.EditText).Value.Trim())
            DirectCast(cce2.Items.Item("txt3").Specific, SAPbouiCOM.EditText).Value = "Transporte de carga"
            cce2.Items.Item("btnUP").Click()
            cce2.Close()
            App().RightClick(cce.UniqueID, "_GridInfC", cce.UniqueID & "_RcAddInfCorrecao")
            cce2 = App().Forms.ActiveForm
            DirectCast(cce2.Items.Item("txt1").Specific, SAPbouiCOM.ComboBox).Select("infQ", SAPbouiCOM.BoSearchKey.psk_ByValue)
            cce2.Items.Item("btnCpl").Click()
            ' The second item is picked from the zoom's search for its quantity, where it is the first row.
            zoom = App().Forms.ActiveForm
            DirectCast(zoom.Items.Item("ddlCols").Specific, SAPbouiCOM.ComboBox).Select("qCarga", SAPbouiCOM.BoSearchKey.psk_ByDescription)
            DirectCast(zoom.Items.Item("txtPesq").Specific, SAPbouiCOM.EditText).Active = True
            App().SendKeys("1200")
            DirectCast(zoom.Items.Item("_Grid").Specific, SAPbouiCOM.Grid).Columns.Item("qCarga").Click(0, True)
            DirectCast(cce2.Items.Item("txt3").Specific, SAPbouiCOM.EditText).Value = "1250.0000"
            cce2.Items.Item("btnUP").Click()
            cce2.Close()

            App().MessageBoxAnswers.Enqueue(1)
            cce.Items.Item("btnEvCCe").Click()
            Assert.True(DirectCast(cce.Items.Item("txtStatus").Specific, SAPbouiCOM.EditText).Value = "135", LastMessages())
            Dim r = Events(DocEntryOf(frm)).Rows.Cast(Of DataRow).Last()
            Assert.Equal(135, CInt(r("U_cStat")))
            Dim sent As New Xml.XmlDocument()
            sent.LoadXml(CStr(r("U_XmlEnv")))
            Assert.Equal("110110", sent.GetElementsByTagName("tpEvento")(0).InnerText)
            Assert.Equal("Transporte de carga", sent.GetElementsByTagName("valorAlterado")(0).InnerText)
            Assert.Equal("02", sent.GetElementsByTagName("infCorrecao")(1)("nroItemAlterado")?.InnerText)
            Assert.Equal(CStr(r("Code")), CStr(Scalar("SELECT ""U_CodeRetEveCte"" FROM ""@LORLEZA_CTE_EVCCECTE"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", DocEntryOf(frm))))
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ''' <summary>Opens the delivery-failure screen from the observations screen's grid, as the user's "Adicionar linha" does.</summary>
    Friend Shared Function OpenInsuc(frm As LORLEZAFrmCTeIde) As SAPbouiCOM.Form
        frm.SBOForm.Items.Item("btnObsCCe").Click()
        Dim obs = App().Forms.ActiveForm
        App().MessageBoxAnswers.Enqueue(1)
        App().RightClick(obs.UniqueID, "_GridInsuc", obs.UniqueID & "_RcAddEvInsuc")
        Dim f = App().Forms.ActiveForm
        Return If(f.UniqueID = obs.UniqueID, Nothing, f)
    End Function

    ' A delivery failure of an authorised CT-e (attempt date, time, number, reason and
    ' place) goes as event 110190 and is stored with 135 and its protocol; opened again, the screen
    ' offers its cancellation, which goes as event 110191, also 135.
    <Fact>
    Public Sub DeliveryFailure_AndItsCancellation_Stored135()
        Dim frm = EnteredCTe(8608)
        Try
            Send(frm)
            Dim docEntry = DocEntryOf(frm)
            Dim f = OpenInsuc(frm)
            Assert.True(f IsNot Nothing, App().StatusBar.LastText)
            Assert.Equal("1", DirectCast(f.Items.Item("txtEve").Specific, SAPbouiCOM.ComboBox).Value.Trim())
            DirectCast(f.Items.Item("txtDTen").Specific, SAPbouiCOM.EditText).Value = Today.ToString("yyyyMMdd")
            DirectCast(f.Items.Item("txtHTen").Specific, SAPbouiCOM.EditText).Value = "1030"
            DirectCast(f.Items.Item("txtNTen").Specific, SAPbouiCOM.EditText).Value = "1"
            DirectCast(f.Items.Item("txtMotiv").Specific, SAPbouiCOM.ComboBox).Select("1", SAPbouiCOM.BoSearchKey.psk_ByValue)
            DirectCast(f.Items.Item("txtLatit").Specific, SAPbouiCOM.EditText).Value = "-23.5505"
            DirectCast(f.Items.Item("txtLongi").Specific, SAPbouiCOM.EditText).Value = "-46.6333"
            App().MessageBoxAnswers.Enqueue(1)
            f.Items.Item("btnEnv").Click()
            Dim r = Events(docEntry).Rows.Cast(Of DataRow).Last()
            Assert.True(CInt(r("U_cStat")) = 135, App().StatusBar.LastText)
            Assert.Equal("CteInsucessoEvento", CStr(r("U_tpEvento")))
            Assert.Contains("<tpEvento>110190</tpEvento>", CStr(r("U_XmlEnv")))
            Assert.Equal(CStr(r("U_nRec")), CStr(Scalar("SELECT ""U_nProtIE"" FROM ""@LORLEZA_CTE_INFINSUC"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", docEntry)))
            f.Close()

            f = OpenInsuc(frm)
            Assert.Equal("2", DirectCast(f.Items.Item("txtEve").Specific, SAPbouiCOM.ComboBox).Value.Trim())
            App().MessageBoxAnswers.Enqueue(1)
            f.Items.Item("btnEnv").Click()
            r = Events(docEntry).Rows.Cast(Of DataRow).Last()
            Assert.True(CInt(r("U_cStat")) = 135, App().StatusBar.LastText)
            Assert.Contains("<tpEvento>110191</tpEvento>", CStr(r("U_XmlEnv")))
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' A delivery failure is refused for a CT-e that is not authorised.
    <Fact>
    Public Sub DeliveryFailure_RefusedWhenNotAuthorised()
        Dim frm = EnteredCTe(8609)
        Try
            Assert.Null(OpenInsuc(frm))
            Assert.Equal("Insucesso da entrega será permitido apenas quando CT-e estiver autorizado.", App().StatusBar.LastText)
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ''' <summary>Selects the first row of the identification form's events grid, as the user's click does.</summary>
    Private Shared Sub SelectFirstEvent(frm As LORLEZAFrmCTeIde)
        DirectCast(frm.SBOForm.Items.Item("_GridEvent").Specific, SAPbouiCOM.Grid).Columns.Item(0).Click(0)
    End Sub

    ' "Visualizar XML" on the authorisation (Retorno) writes the cteProc under the
    ' configured folder's LORLEZA-XML with the name the code gives a CteRecepcao event (the
    ' model-57 form calls the 4.00 routine for both versions) and hands it to the (browser) client.
    <Fact>
    Public Sub ViewXml_WritesTheCteProcUnderTheConfiguredFolder()
        Dim frm = EnteredCTe(8610)
        Try
            Send(frm)
            Dim ev = Events(DocEntryOf(frm)).Rows(0)
            Dim file = IO.Path.Combine(_dir, "LORLEZA-XML", String.Format("CteRecepcao-R-1-{0}-13-{1}.xml", DocEntryOf(frm), ev("Code")))
            ViewXml(frm, 0)
            Assert.True(IO.File.Exists(file), LastMessages())
            Assert.Equal(CStr(ev("U_XmlRet")), IO.File.ReadAllText(file))
            Assert.Equal(file.Replace("/", "\"), App().SentToBrowser.Last().Replace("/", "\"))
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ''' <summary>"Visualizar XML" of a row of the events grid, Retorno, in the browser client (the client SubMain holds).</summary>
    Private Shared Sub ViewXml(frm As LORLEZAFrmCTeIde, row As Integer)
        Dim subMain = GetType(UIController).Assembly.GetType("Norritec.CTe.SubMain", True).GetProperty("_SBOApplication", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic)
        DirectCast(frm.SBOForm.Items.Item("_GridEvent").Specific, SAPbouiCOM.Grid).Columns.Item(0).Click(row)
        subMain.SetValue(Nothing, App())
        App().ClientKind = SAPbouiCOM.BoClientType.ct_Browser
        Try
            App().MessageBoxAnswers.Enqueue(1)
            frm.SBOForm.Items.Item("btnXml").Click()
        Finally
            App().ClientKind = SAPbouiCOM.BoClientType.ct_Desktop
            subMain.SetValue(Nothing, Nothing)
        End Try
    End Sub

    ' "Enviar PN" mails the authorised XML to the contacts of the document's partners
    ' marked to receive CT-e (the taker's and the consignee's; not the unmarked one), with the
    ' configured sender in copy, and marks the event as sent.
    <Fact>
    Public Sub EmailToPartners_MarkedContactsGetTheXml()
        Company()
        ' The SMTP stand-in in process (on a free port; another test class may have started it already).
        SmtpServer.Program.Start(0, IO.Path.Combine(_dir, "mail"))
        Dim flags = Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic
        Dim port = CType(CType(GetType(SmtpServer.Program).GetField("_listener", flags).GetValue(Nothing), Net.Sockets.TcpListener).LocalEndpoint, Net.IPEndPoint).Port
        Dim mailDir = CStr(GetType(SmtpServer.Program).GetField("_folder", flags).GetValue(Nothing))
        Dim config = UserTableController.GetUserTable("@LORLEZA_CTE_CONFIG")
        Assert.True(config.GetByKey("1"))
        config.UserFields.Fields.Item("U_MailHost").Value = "127.0.0.1"
        config.UserFields.Fields.Item("U_MailPort").Value = port
        config.UserFields.Fields.Item("U_EMail").Value = "cte@transportesteste.com.br"
        config.UserFields.Fields.Item("U_UsaSslNoEmail").Value = "N"
        config.UserFields.Fields.Item("U_SenhaEmail").Value = New Norritec.CTe.Helpers.PasswordHelper(Norritec.CTe.Helpers.PasswordHelper.enKeyType.Nulo).Crypt("senha")
        ' The complementary text of the settings, with braces, goes into the body as typed.
        config.UserFields.Fields.Item("U_EmailDsCpl").Value = "Portal {cliente}"
        Assert.Equal(0, config.Update())
        Sql("DELETE FROM ""OCPR"" WHERE ""CntctCode"" IN (96101, 96102, 96103); INSERT INTO ""OCPR"" (""CntctCode"", ""CardCode"", ""Name"", ""E_MailL"", ""U_LORLEZA_CTe_RecebeCTe"") VALUES " &
            "(96101, 'SND-TOMA', 'Fiscal', 'fiscal@tomador.com.br', 'Y'), (96102, 'SND-TOMA', 'Compras', 'compras@tomador.com.br', 'N'), (96103, 'SND-DEST', 'Recebimento', 'recebe@destinatario.com.br', 'Y')")
        Dim frm = EnteredCTe(8611)
        Try
            Send(frm)
            Dim ev = Events(DocEntryOf(frm)).Rows(0)
            SelectFirstEvent(frm)
            Dim before = IO.Directory.GetFiles(mailDir, "*.eml")
            App().MessageBoxAnswers.Enqueue(1)
            frm.SBOForm.Items.Item("btnEnvPN").Click()
            Dim sent = IO.Directory.GetFiles(mailDir, "*.eml").Except(before).ToArray()
            Assert.True(sent.Length = 1, LastMessages())
            Dim mail = IO.File.ReadAllText(sent(0))
            Assert.Contains("fiscal@tomador.com.br", mail)
            Assert.Contains("recebe@destinatario.com.br", mail)
            Assert.Contains("cte@transportesteste.com.br", mail)
            Assert.DoesNotContain("compras@tomador.com.br", mail)
            Assert.Contains(String.Format("CteRecepcao-R-1-{0}-13-{1}.xml", DocEntryOf(frm), ev("Code")), mail)
            ' The body: the plain-text part (base64).
            Dim body = mail.Substring(mail.IndexOf("text/plain"))
            body = body.Substring(body.IndexOf(vbCrLf & vbCrLf) + 4)
            body = Text.Encoding.UTF8.GetString(Convert.FromBase64String(body.Substring(0, body.IndexOf(vbCrLf & vbCrLf)).Replace(vbCrLf, "")))
            Assert.EndsWith(vbCrLf & vbCrLf & "Portal {cliente}", body)
            Assert.Equal("Y", CStr(Scalar("SELECT ""U_EnvPN"" FROM ""@LORLEZA_CTE_RETEVECTE"" WHERE ""Code"" = @p0", ev("Code"))))
        Finally
            Sql("UPDATE ""@LORLEZA_CTE_CONFIG"" SET ""U_EmailDsCpl"" = NULL WHERE ""Code"" = '1'")
            frm.SBOForm?.Close()
        End Try
    End Sub

    ''' <summary>A CT-e OS (model 67) of an invoice entered as a user does: identification saved, the taker picked.</summary>
    Friend Shared Function EnteredCTeOS(serial As Integer) As LORLEZAFrmCTeOSIde
        Dim doc = NewInvoice(serial)
        Sql("DELETE FROM ""ONFM"" WHERE ""AbsEntry"" = 8067; INSERT INTO ""ONFM"" (""AbsEntry"", ""NfmCode"", ""NfmName"") VALUES (8067, '67', 'CT-e OS')")
        Sql("UPDATE ""OINV"" SET ""Model"" = 8067 WHERE ""DocEntry"" = @p0", doc.DocEntry)
        Assert.True(doc.GetByKey(doc.DocEntry))
        Dim frm As New LORLEZAFrmCTeOSIde
        frm.Show(doc, 133)
        Dim f = frm.SBOForm
        DirectCast(f.Items.Item("txt4").Specific, SAPbouiCOM.EditText).Value = "Prestação de serviço de transporte"
        f.Items.Item("btnUP").Click()
        Assert.Equal("Registro atualizado com sucesso.", App().StatusBar.LastText)
        ' The service rendered, the road data and the ICMS, as their sub-screens keep them.
        AddRow("@LORLEZA_CTE_INF_OS", CStr(doc.DocEntry), "U_DescServ=Transporte de passageiros", "U_qCarga=1")
        AddRow("@LORLEZA_CTE_ICMS", CStr(doc.DocEntry), "U_CST=00", "U_vBC=1000", "U_pICMS=12", "U_vICMS=120")
        AddRow("@LORLEZA_CTE_RODO_OS", CStr(doc.DocEntry), "U_TAF=123456789012", "U_NroRegEst=1234567890")
        f.Items.Item("btnParNeg").Click()
        Dim parties = App().Forms.ActiveForm
        parties.ChooseFromList("txtPNT", "SND-TOMA")
        parties.Items.Item("btnUP").Click()
        parties.Close()
        Return frm
    End Function

    ' CT-e OS: after a duplicity (204) the OS duplicity review consults the key and stores
    ' the authorisation.
    <Fact>
    Public Sub DuplicityReviewOS_FindsAndStoresTheAuthorisation()
        Dim frm = EnteredCTeOS(8702)
        Try
            Dim docEntry = DocEntryOf(frm)
            App().MessageBoxAnswers.Enqueue(1)
            frm.SBOForm.Items.Item("btnEnv").Click()
            Dim nProt = CStr(Events(docEntry).Rows(0)("U_nRec"))
            Sql("DELETE FROM ""@LORLEZA_CTE_RETEVECTE"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", docEntry)
            App().MessageBoxAnswers.Enqueue(1)
            frm.SBOForm.Items.Item("btnEnv").Click()
            Assert.Equal(204, CInt(Events(docEntry).Rows(0)("U_cStat")))

            frm.SBOForm.Items.Item("btnDup").Click()
            Dim dup = App().Forms.ActiveForm
            App().MessageBoxAnswers.Enqueue(1)
            dup.Items.Item("btnSave").Click()
            Dim auth = Events(docEntry).Rows.Cast(Of DataRow).Last()
            Assert.True(CInt(auth("U_cStat")) = 100, LastMessages())
            Assert.Equal(nProt, CStr(auth("U_nRec")))
            Assert.Contains("<protCTe", CStr(auth("U_XmlRet")))
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' CT-e OS: the OS screens' CC-e (btnCCe, then the grid's "Adicionar linha"): a
    ' correction picked from the authorised CT-e OS goes as event 110110, stored with 135.
    <Fact>
    Public Sub CorrectionLetterOS_FromAuthorisedXml_Stored135()
        Dim frm = EnteredCTeOS(8703)
        Try
            App().MessageBoxAnswers.Enqueue(1)
            frm.SBOForm.Items.Item("btnEnv").Click()
            frm.SBOForm.Items.Item("btnCCe").Click()
            Dim list = App().Forms.ActiveForm
            App().MessageBoxAnswers.Enqueue(1)
            App().RightClick(list.UniqueID, "_GridCCe", list.UniqueID & "_RcAddEvCCeCTe")
            Dim cce = App().Forms.ActiveForm
            Assert.True(cce.UniqueID <> list.UniqueID, App().StatusBar.LastText)
            App().RightClick(cce.UniqueID, "_GridInfC", cce.UniqueID & "_RcAddInfCorrecao")
            Dim cce2 = App().Forms.ActiveForm
            DirectCast(cce2.Items.Item("txt1").Specific, SAPbouiCOM.ComboBox).Select("ide", SAPbouiCOM.BoSearchKey.psk_ByValue)
            cce2.Items.Item("btnCpl").Click()
            Dim zoom = App().Forms.ActiveForm
            Assert.True(zoom.UniqueID <> cce2.UniqueID, App().StatusBar.LastText)
            DirectCast(zoom.Items.Item("_Grid").Specific, SAPbouiCOM.Grid).Columns.Item("natOp").Click(0, True)
            Assert.Equal("natOp", DirectCast(cce2.Items.Item("txt2").Specific, SAPbouiCOM.EditText).Value.Trim())
            DirectCast(cce2.Items.Item("txt3").Specific, SAPbouiCOM.EditText).Value = "Transporte de passageiros"
            cce2.Items.Item("btnUP").Click()
            cce2.Close()

            App().MessageBoxAnswers.Enqueue(1)
            cce.Items.Item("btnEvCCe").Click()
            Assert.True(DirectCast(cce.Items.Item("txtStatus").Specific, SAPbouiCOM.EditText).Value = "135", LastMessages())
            Dim r = Events(DocEntryOf(frm)).Rows.Cast(Of DataRow).Last()
            Assert.Equal(135, CInt(r("U_cStat")))
            Assert.Contains("<tpEvento>110110</tpEvento>", CStr(r("U_XmlEnv")))
            Assert.Contains("<valorAlterado>Transporte de passageiros</valorAlterado>", CStr(r("U_XmlEnv")))
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ''' <summary>The settings' CT-e version (1 = 3.00, 2 = 4.00), as the settings form writes it.</summary>
    Private Shared Sub SetVersion(version As String)
        Dim config = UserTableController.GetUserTable("@LORLEZA_CTE_CONFIG")
        Assert.True(config.GetByKey("1"))
        config.UserFields.Fields.Item("U_VersaoCte").Value = version
        Assert.Equal(0, config.Update())
    End Sub

    ' Version 3.00: the batch goes through CteRecepcao (103 with the receipt), then the
    ' receipt is consulted through CteRetRecepcao, which stores 100 with the cteProc; its XML and
    ' its cancellation (envCancCTe300) follow.
    <Fact>
    Public Sub SendV300_ReceiptConsultedAndAuthorised()
        Company()
        SetVersion("1")
        Dim frm As LORLEZAFrmCTeIde = Nothing
        Try
            frm = EnteredCTe(8612)
            Send(frm)
            Dim ev = Events(DocEntryOf(frm)).Rows.Cast(Of DataRow).ToArray()
            Assert.True(ev.Length = 2, LastMessages())
            Assert.Equal("CteRecepcao", CStr(ev(0)("U_tpEvento")))
            Assert.Equal(103, CInt(ev(0)("U_cStat")))
            Assert.Equal("CteRetRecepcao", CStr(ev(1)("U_tpEvento")))
            Assert.Equal(100, CInt(ev(1)("U_cStat")))
            Assert.Contains("<cteProc", CStr(ev(1)("U_XmlRet")))
            ' With version 3.00, the form's XML button (the 4.00 routine) names the authorised XML after the key.
            ViewXml(frm, 1)
            Dim key = CStr(Scalar("SELECT ""U_chCte"" FROM ""@LORLEZA_CTE_IDE"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", DocEntryOf(frm)))
            Assert.Equal(CStr(ev(1)("U_XmlRet")), IO.File.ReadAllText(IO.Path.Combine(_dir, "LORLEZA-XML", "CTe" & key & ".xml")))
            ' With version 3.00, the cancellation goes through envCancCTe300 (CteRecepcaoEvento).
            Dim cancel As New LORLEZACanCTe
            cancel.Show(CreditMemo(DocEntryOf(frm)), "57")
            DirectCast(cancel.SBOForm.Items.Item("txt3").Specific, SAPbouiCOM.EditText).Value = "Cliente desistiu do frete contratado"
            App().MessageBoxAnswers.Enqueue(1)
            cancel.SBOForm.Items.Item("btnEnv").Click()
            cancel.SBOForm.Close()
            Dim canc = Events(DocEntryOf(frm)).Rows.Cast(Of DataRow).Last()
            Assert.True(CInt(canc("U_cStat")) = 135, App().StatusBar.LastText)
            Assert.Contains("<tpEvento>110111</tpEvento>", CStr(canc("U_XmlEnv")))
        Finally
            SetVersion("2")
            frm?.SBOForm?.Close()
        End Try
    End Sub

    ' A CC-e on a CT-e that is not authorised is refused and nothing is stored.
    <Fact>
    Public Sub CorrectionLetter_RefusedWhenNotAuthorised()
        Dim frm = EnteredCTe(8607)
        Try
            frm.SBOForm.Items.Item("btnObsCCe").Click()
            Dim obs = App().Forms.ActiveForm
            App().MessageBoxAnswers.Enqueue(1)
            App().RightClick(obs.UniqueID, "_GridCCe", obs.UniqueID & "_RcAddEvCCeCTe")
            Assert.Equal("CC-e será permitido apenas quando CT-e estiver autorizado.", App().StatusBar.LastText)
            Assert.Equal(0, SAPbobsCOM.CompanyDatabase.Query("SELECT * FROM ""@LORLEZA_CTE_EVCCECTE"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", DocEntryOf(frm)).Rows.Count)
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' A CT-e whose parties screen saved an empty sender and that has no ICMS in
    ' imp is refused by the schema validation with its message; nothing goes to SEFAZ.
    <Fact>
    Public Sub Send_EmptySender_RefusedBySchemaBeforeSending()
        Dim frm = EnteredCTe(8625)
        Try
            Dim docEntry = DocEntryOf(frm)
            Sql("UPDATE ""@LORLEZA_CTE_REM"" SET ""U_CNPJ"" = '', ""U_CPF"" = '', ""U_IE"" = '', ""U_xNome"" = '', ""U_xLgr"" = '', ""U_nro"" = '', ""U_xBairro"" = '', ""U_cMun"" = '', ""U_xMun"" = '', ""U_CEP"" = '', ""U_UF"" = '', ""U_cPais"" = '', ""U_xPais"" = '' WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", docEntry)
            Send(frm)
            Assert.StartsWith("Mensagem: ", App().MessageBoxTexts.Last())
            Assert.Contains("enderReme", App().MessageBoxTexts.Last())
            Assert.Equal(0, Events(docEntry).Rows.Count)
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' A CT-e whose services/taxes screen was never filled has no ICMS in imp; it
    ' is refused by the schema validation with its message, in 4.00 and 3.00; nothing goes to SEFAZ.
    <Fact>
    Public Sub Send_NoTaxes_RefusedBySchemaBeforeSending()
        For Each version In {"2", "1"}
            SetVersion(version)
            Dim frm = EnteredCTe(If(version = "2", 8626, 8627))
            Try
                Dim docEntry = DocEntryOf(frm)
                Sql("DELETE FROM ""@LORLEZA_CTE_ICMS"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", docEntry)
                Send(frm)
                Assert.StartsWith("Mensagem: ", App().MessageBoxTexts.Last())
                Assert.Contains("'ICMS'", App().MessageBoxTexts.Last())
                Assert.Equal(0, Events(docEntry).Rows.Count)
            Finally
                SetVersion("2")
                frm.SBOForm?.Close()
            End Try
        Next
    End Sub

End Class
