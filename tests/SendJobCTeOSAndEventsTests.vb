Imports Norritec.CTe.Forms
Imports Xunit

''' <summary>
''' Beside SendJobTests (whose company, certificate, settings, SEFAZ stand-in and
''' CT-e / CT-e OS entry these tests use): the road modal of an interstate CT-e OS and the OS form's
''' status rule; the CT-e OS e-mail with its DACTe OS attached; the NF-e keys of a delivery failure.
''' </summary>
Public Class SendJobCTeOSAndEventsTests

    ''' <summary>
    ''' The direct-database credentials (the DACTe reads with them), as AGLBDConfig saves them (empty
    ''' password: the marker). Mono's System.Web swaps the configuration system once a web-service
    ''' client has run, and the app settings (portaHANA) are gone after it; the add-on's direct
    ''' session fixes its server at its first use, so that use is made before these tests send.
    ''' </summary>
    Public Sub New()
        SendJobTests.Company()
        Dim vs = Norritec.CTe.Controllers.UserTableController.GetUserTable("LORLEZA_CTE_VS")
        Assert.True(vs.GetByKey("1"))
        vs.UserFields.Fields.Item("U_UserBD").Value = "postgres"
        vs.UserFields.Fields.Item("U_PassBD").Value = New Norritec.CTe.Helpers.PasswordHelper(Norritec.CTe.Helpers.PasswordHelper.enKeyType.PassBD).Crypt("#NULO#")
        Assert.Equal(0, vs.Update())
        Norritec.CTe.Controllers.DirectAccessController.GetSessionAccess()
    End Sub

    Private Shared Function App() As SAPbouiCOM.Application
        Return B1.Forms.Adapters.ApplicationAdapter.GetApplication()
    End Function

    ''' <summary>The user types a value into a field: a key press (et_KEY_DOWN), then the new text.</summary>
    Private Shared Sub Type(form As SAPbouiCOM.Form, uid As String, value As String)
        If form.Raise(SAPbouiCOM.BoEventTypes.et_KEY_DOWN, uid, True, charPressed:=AscW(value(0))) Then
            form.Raise(SAPbouiCOM.BoEventTypes.et_KEY_DOWN, uid, False, charPressed:=AscW(value(0)))
        End If
        DirectCast(form.Items.Item(uid).Specific, SAPbouiCOM.EditText).Value = value
    End Sub

    ''' <summary>SendJobTests' CT-e OS, its service ending in Belo Horizonte (MG) as the route screen keeps it.</summary>
    Private Shared Function InterstateCTeOS(serial As Integer) As LORLEZAFrmCTeOSIde
        Dim frm = SendJobTests.EnteredCTeOS(serial)
        frm.SBOForm.Items.Item("btnDadComp").Click()
        Dim route = App().Forms.ActiveForm
        Type(route, "txt26", "3106200")
        Type(route, "txt27", "BELO HORIZONTE")
        Type(route, "txt28", "MG")
        route.Items.Item("btnUP").Click()
        Assert.Equal("Registro atualizado com sucesso.", App().StatusBar.LastText)
        route.Close()
        Return frm
    End Function

    ' CT-e OS 4.00: an interstate CT-e OS (SP to MG) goes with the road modal's TAF (the
    ' state registration is for a service within one state) and is authorised; the OS form's
    ' status rule then refuses a second send.
    <Fact>
    Public Sub SendOS_InterstateCarriesTaf_SecondPressRefused()
        Dim frm = InterstateCTeOS(711)
        Try
            Dim docEntry = SendJobTests.DocEntryOf(frm)
            App().MessageBoxAnswers.Enqueue(1)
            frm.SBOForm.Items.Item("btnEnv").Click()
            Dim ev = SendJobTests.EventsOf(docEntry, "13")
            Assert.True(ev.Length = 1, String.Join(" | ", App().MessageBoxTexts))
            Assert.True(CInt(ev(0)("U_cStat")) = 100, CStr(ev(0)("U_xMotivo")))
            Dim sent As New Xml.XmlDocument()
            sent.LoadXml(CStr(ev(0)("U_XmlEnv")))
            Assert.Equal("MG", sent.GetElementsByTagName("UFFim")(0).InnerText)
            Assert.Equal("123456789012", sent.GetElementsByTagName("TAF")(0).InnerText)
            Assert.Equal(0, sent.GetElementsByTagName("NroRegEstadual").Count)

            frm.SBOForm.Items.Item("btnEnv").Click()
            Assert.Equal("Status não permite atualização do CT-e OS.", App().MessageBoxTexts.Last())
            Assert.Single(SendJobTests.EventsOf(docEntry, "13"))
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

    ''' <summary>The settings row's e-mail fields (the SMTP stand-in in process) and "send the PDF"; returns the mail folder.</summary>
    Private Shared Function MailSettings(sendPdf As String) As String
        SmtpServer.Program.Start(0, IO.Path.Combine(IO.Path.GetTempPath(), "send2-mail"))
        Dim flags = Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic
        Dim port = CType(CType(GetType(SmtpServer.Program).GetField("_listener", flags).GetValue(Nothing), Net.Sockets.TcpListener).LocalEndpoint, Net.IPEndPoint).Port
        Dim config = Norritec.CTe.Controllers.UserTableController.GetUserTable("@LORLEZA_CTE_CONFIG")
        Assert.True(config.GetByKey("1"))
        For Each kv In {"U_MailHost=127.0.0.1", "U_MailPort=" & port, "U_EMail=cte@transportesteste.com.br", "U_UsaSslNoEmail=N", "U_EnviaPDFPN=" & sendPdf,
                        "U_SenhaEmail=" & New Norritec.CTe.Helpers.PasswordHelper(Norritec.CTe.Helpers.PasswordHelper.enKeyType.Nulo).Crypt("senha")}
            Dim i = kv.IndexOf("="c)
            config.UserFields.Fields.Item(kv.Substring(0, i)).Value = kv.Substring(i + 1)
        Next
        Assert.Equal(0, config.Update())
        SAPbobsCOM.CompanyDatabase.Execute("DELETE FROM ""OCPR"" WHERE ""CntctCode"" = 96201; INSERT INTO ""OCPR"" (""CntctCode"", ""CardCode"", ""Name"", ""E_MailL"", ""U_LORLEZA_CTe_RecebeCTe"") VALUES (96201, 'SND-TOMA', 'Financeiro', 'financeiro@tomador.com.br', 'Y')")
        Return CStr(GetType(SmtpServer.Program).GetField("_folder", flags).GetValue(Nothing))
    End Function

    ' CT-e OS with "send the PDF": "Enviar PN" on the authorisation mails the taker's marked
    ' contact the XML and the DACTe OS the add-on prints for it, and marks the event as sent.
    <Fact>
    Public Sub EmailOS_WithPdfConfigured_AttachesTheDacte()
        Dim mailDir = MailSettings("Y")
        Dim frm = SendJobTests.EnteredCTeOS(712)
        Try
            Dim docEntry = SendJobTests.DocEntryOf(frm)
            App().MessageBoxAnswers.Enqueue(1)
            frm.SBOForm.Items.Item("btnEnv").Click()
            Dim ev = SendJobTests.EventsOf(docEntry, "13").Single()
            DirectCast(frm.SBOForm.Items.Item("_GridEvent").Specific, SAPbouiCOM.Grid).Columns.Item(0).Click(0)
            Dim before = IO.Directory.GetFiles(mailDir, "*.eml")
            App().MessageBoxAnswers.Enqueue(1)
            frm.SBOForm.Items.Item("btnEnvPN").Click()
            Dim sent = IO.Directory.GetFiles(mailDir, "*.eml").Except(before).ToArray()
            Assert.True(sent.Length = 1, String.Join(" | ", App().MessageBoxTexts))
            Dim mail = IO.File.ReadAllText(sent(0))
            Assert.Contains("financeiro@tomador.com.br", mail)
            Assert.Contains(String.Format("CteRecepcaoOS-R-1-{0}-13-{1}.xml", docEntry, ev("Code")), mail)
            Dim key = SAPbobsCOM.CompanyDatabase.Query("SELECT ""U_chCte"" FROM ""@LORLEZA_CTE_IDE"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", docEntry).Rows(0)(0)
            Assert.Contains(String.Format("DACTe-{0}-{1}-13.pdf", key, docEntry), mail)
            Assert.Equal("Y", CStr(SAPbobsCOM.CompanyDatabase.Query("SELECT ""U_EnvPN"" FROM ""@LORLEZA_CTE_RETEVECTE"" WHERE ""Code"" = @p0", ev("Code")).Rows(0)(0)))
        Finally
            MailSettings("N")
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' A CC-e just sent: "Visualizar" prints it at once, and "Enviar PN"
    ' mails the taker's marked contact the CC-e's own event, not another document's.
    <Fact>
    Public Sub CorrectionLetter_PrintedAndMailedRightAfterSend()
        Dim mailDir = MailSettings("N")
        Dim frm = SendJobTests.EnteredCTe(714)
        Dim subMain = GetType(Norritec.CTe.Controllers.UIController).Assembly.GetType("Norritec.CTe.SubMain", True).GetProperty("_SBOApplication", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic)
        Try
            SendJobTests.Send(frm)
            Dim docEntry = SendJobTests.DocEntryOf(frm)
            frm.SBOForm.Items.Item("btnObsCCe").Click()
            Dim obs = App().Forms.ActiveForm
            App().MessageBoxAnswers.Enqueue(1)
            App().RightClick(obs.UniqueID, "_GridCCe", obs.UniqueID & "_RcAddEvCCeCTe")
            Dim cce = App().Forms.ActiveForm
            App().RightClick(cce.UniqueID, "_GridInfC", cce.UniqueID & "_RcAddInfCorrecao")
            Dim cce2 = App().Forms.ActiveForm
            DirectCast(cce2.Items.Item("txt1").Specific, SAPbouiCOM.ComboBox).Select("ide", SAPbouiCOM.BoSearchKey.psk_ByValue)
            cce2.Items.Item("btnCpl").Click()
            DirectCast(App().Forms.ActiveForm.Items.Item("_Grid").Specific, SAPbouiCOM.Grid).Columns.Item("natOp").Click(0, True)
            DirectCast(cce2.Items.Item("txt3").Specific, SAPbouiCOM.EditText).Value = "Transporte de carga"
            cce2.Items.Item("btnUP").Click()
            cce2.Close()
            App().MessageBoxAnswers.Enqueue(1)
            cce.Items.Item("btnEvCCe").Click()
            Dim ev = SendJobTests.EventsOf(docEntry, "13").Last()
            Assert.True(CInt(ev("U_cStat")) = 135, String.Join(" | ", App().MessageBoxTexts))

            ' The browser client, so the printed PDF is handed to it.
            subMain.SetValue(Nothing, App())
            App().ClientKind = SAPbouiCOM.BoClientType.ct_Browser
            cce.Items.Item("btnImpCCe").Click()
            Assert.EndsWith($"-{ev("U_nRec")}-{docEntry}-13.pdf", App().SentToBrowser.LastOrDefault(), StringComparison.Ordinal)

            Dim before = IO.Directory.GetFiles(mailDir, "*.eml")
            App().MessageBoxAnswers.Enqueue(1)
            cce.Items.Item("btnEnvPN").Click()
            Dim sent = IO.Directory.GetFiles(mailDir, "*.eml").Except(before).ToArray()
            Assert.True(sent.Length = 1, String.Join(" | ", App().MessageBoxTexts))
            Assert.Contains(String.Format("CteRecepcaoEvento-E-1-{0}-13-{1}.xml", docEntry, ev("Code")), IO.File.ReadAllText(sent(0)))
        Finally
            App().ClientKind = SAPbouiCOM.BoClientType.ct_Desktop
            subMain.SetValue(Nothing, Nothing)
            frm.SBOForm?.Close()
        End Try
    End Sub

    ' Delivery failure with NF-e keys: the screen takes the NF-e keys of the CT-e's
    ' documents when it opens; the user corrects one through its grid (double-click, AGLCTeInsucNFe),
    ' and event 110190 goes with the corrected key in infEntrega, stored with 135. (The screen
    ' has no "Adicionar linha" menu of its own, so keys are only copied and edited.)
    <Fact>
    Public Sub DeliveryFailure_CarriesTheNFeKeysOfTheCTeAsEdited()
        Dim frm = SendJobTests.EnteredCTe(713)
        Try
            SendJobTests.Send(frm)
            Dim docEntry = SendJobTests.DocEntryOf(frm)
            Dim own = CStr(SAPbobsCOM.CompanyDatabase.Query("SELECT ""U_chave"" FROM ""@LORLEZA_CTE_INFNFE"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'", docEntry).Rows(0)(0))
            Dim f = SendJobTests.OpenInsuc(frm)
            Assert.True(f IsNot Nothing, App().StatusBar.LastText)
            Dim keys = "SELECT ""U_chNFe"" FROM ""@LORLEZA_CTE_INSUCNFE"" WHERE ""U_DocEntry"" = @p0 AND ""U_ObjType"" = '13'"
            Assert.Equal(own, CStr(SAPbobsCOM.CompanyDatabase.Query(keys, docEntry).Rows.Cast(Of DataRow).Single()(0)))

            If f.Raise(SAPbouiCOM.BoEventTypes.et_DOUBLE_CLICK, "_GridObsF", True, row:=0) Then f.Raise(SAPbouiCOM.BoEventTypes.et_DOUBLE_CLICK, "_GridObsF", False, row:=0)
            Dim nfe = App().Forms.ActiveForm
            Assert.True(nfe.UniqueID <> f.UniqueID, App().StatusBar.LastText)
            Assert.Equal(own, DirectCast(nfe.Items.Item("txt1").Specific, SAPbouiCOM.EditText).Value.Trim())
            Dim corrected = "35260399888777000166550010000012341123456780"
            Type(nfe, "txt1", corrected)
            nfe.Items.Item("btnUP").Click()
            Assert.Equal("Registro atualizado com sucesso.", App().StatusBar.LastText)
            nfe.Close()
            Assert.Equal(corrected, CStr(SAPbobsCOM.CompanyDatabase.Query(keys, docEntry).Rows.Cast(Of DataRow).Single()(0)))

            Type(f, "txtDTen", Today.ToString("yyyyMMdd"))
            Type(f, "txtHTen", "1030")
            Type(f, "txtNTen", "1")
            DirectCast(f.Items.Item("txtMotiv").Specific, SAPbouiCOM.ComboBox).Select("2", SAPbouiCOM.BoSearchKey.psk_ByValue)
            Type(f, "txtLatit", "-23.5505")
            Type(f, "txtLongi", "-46.6333")
            App().MessageBoxAnswers.Enqueue(1)
            f.Items.Item("btnEnv").Click()
            Dim r = SendJobTests.EventsOf(docEntry, "13").Last()
            Assert.True(CInt(r("U_cStat")) = 135, App().StatusBar.LastText)
            Dim sent As New Xml.XmlDocument()
            sent.LoadXml(CStr(r("U_XmlEnv")))
            Assert.Equal("110190", sent.GetElementsByTagName("tpEvento")(0).InnerText)
            Assert.Equal({corrected}, sent.GetElementsByTagName("chNFe").Cast(Of Xml.XmlNode).Select(Function(n) n.InnerText).ToArray())
            f.Close()
        Finally
            frm.SBOForm?.Close()
        End Try
    End Sub

End Class
