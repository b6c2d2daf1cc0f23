Imports System.Reflection
Imports B1.Forms.Adapters
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Helpers
Imports Xunit

''' <summary>
''' Settings and master data, each from its menu through the add-on's own forms,
''' controllers and queries, on the company database set up by the add-on's version steps.
''' </summary>
Public Class ConfigJobTests

    Private Shared ReadOnly SubMainType As Type = GetType(UIController).Assembly.GetType("Norritec.CTe.SubMain", True)
    Private Const Flags As BindingFlags = BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public
    Private Shared _culture As Globalization.CultureInfo
    Private Shared _formsBefore As List(Of String)

    ''' <summary>The client as CompleteInitialize leaves it after activation: SubMain holds the client and the company
    ''' (its menu handler is connected) and the add-on's menus are loaded. Release undoes the connection.</summary>
    Private Shared Function Client() As SAPbouiCOM.Application
        Dim company = AddOnDatabase.Prepare()
        ' The database credentials as AGLBDConfig stores them, which the direct-access queries need.
        SAPbobsCOM.CompanyDatabase.Execute("UPDATE ""@LORLEZA_CTE_VS"" SET ""U_UserBD"" = 'postgres', ""U_PassBD"" = @p0 WHERE ""Code"" = '1'",
                                           New PasswordHelper(PasswordHelper.enKeyType.PassBD).Crypt("#NULO#"))
        Dim app = ApplicationAdapter.GetApplication()
        ' The culture SubMain.Main sets for the client's thread.
        _culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        SubMainType.GetProperty("_SBOApplication", Flags).SetValue(Nothing, app)
        SubMainType.GetField("_SBOCompany", Flags).SetValue(Nothing, company)
        SubMainType.GetMethod("LoadMenusFromXML", Flags).Invoke(Nothing, Nothing)
        app.MessageBoxAnswers.Clear()
        app.ClientKind = SAPbouiCOM.BoClientType.ct_Desktop
        _formsBefore = app.Forms.Cast(Of SAPbouiCOM.Form)().Select(Function(f) f.UniqueID).ToList()
        Return app
    End Function

    Private Shared Sub Release(app As SAPbouiCOM.Application)
        app.ClientKind = SAPbouiCOM.BoClientType.ct_Desktop
        app.MessageBoxAnswers.Clear()
        For Each f In app.Forms.Cast(Of SAPbouiCOM.Form)().Where(Function(x) Not _formsBefore.Contains(x.UniqueID)).ToList()
            f.Close()
        Next
        SubMainType.GetProperty("_SBOApplication", Flags).SetValue(Nothing, Nothing)
        Threading.Thread.CurrentThread.CurrentCulture = _culture
    End Sub

    ''' <summary>The user clicks into the field and types.</summary>
    Private Shared Sub TypeInto(app As SAPbouiCOM.Application, form As SAPbouiCOM.Form, itemUID As String, text As String)
        CType(form.Items.Item(itemUID).Specific, SAPbouiCOM.EditText).Active = True
        app.SendKeys(text)
    End Sub

    Private Shared Function Db(sql As String, ParamArray args() As Object) As System.Data.DataTable
        Return SAPbobsCOM.CompanyDatabase.Query(sql, args)
    End Function

    Private Shared Function SelectOneThroughTheDirectSession() As Integer
        Dim sa = DirectAccessController.GetSessionAccess()
        sa.Open()
        Try
            Return CInt(sa.GetValue(New ToSleepFramework.Predicate With {.CommandText = "SELECT 1", .CommandType = CommandType.Text}))
        Finally
            sa.Close()
        End Try
    End Function

    ' User and password typed and saved go to row 1 of @LORLEZA_CTE_VS, the password encrypted
    ' with the PassBD key; DirectAccessController then opens its HANA session with them, and a user
    ' the database does not know is refused. An empty password is stored as "#NULO#".
    <Fact>
    Public Sub DatabaseCredentials_AreSavedEncryptedAndOpenTheDirectSession()
        Dim app = Client()
        Try
            app.ActivateMenuItem("MN_LORLEZA_CTE_CONFIG_BD")
            Dim form = app.Forms.ActiveForm
            Assert.Equal("****", form.Items.Item("txtPass").Specific.Value)
            CType(form.Items.Item("txtUsr").Specific, SAPbouiCOM.EditText).Value = ""
            CType(form.Items.Item("txtPass").Specific, SAPbouiCOM.EditText).Value = ""
            TypeInto(app, form, "txtUsr", "postgres")
            TypeInto(app, form, "txtPass", "segredo")
            Assert.Equal("Atualizar", form.Items.Item("btnSave").Specific.Caption)
            form.Items.Item("btnSave").Click()

            Dim row = Db("SELECT ""U_UserBD"", ""U_PassBD"" FROM ""@LORLEZA_CTE_VS"" WHERE ""Code"" = '1'").Rows(0)
            Assert.Equal("postgres", row("U_UserBD"))
            Assert.NotEqual("segredo", row("U_PassBD"))
            Assert.Equal("segredo", New PasswordHelper(PasswordHelper.enKeyType.PassBD).DeCrypt(CStr(row("U_PassBD"))))
            Assert.Equal("segredo", DirectAccessController.GetDBPassword())
            Assert.Equal(1, SelectOneThroughTheDirectSession())

            ' Only the user retyped, the password left as its placeholder "****": the stored one stays.
            CType(form.Items.Item("txtUsr").Specific, SAPbouiCOM.EditText).Value = ""
            TypeInto(app, form, "txtUsr", "postgres")
            form.Items.Item("btnSave").Click()
            Assert.Equal("segredo", DirectAccessController.GetDBPassword())

            ' Empty password: the marker, which the session hands on as an empty password.
            Assert.Equal("OK", form.Items.Item("btnSave").Specific.Caption)
            CType(form.Items.Item("txtPass").Specific, SAPbouiCOM.EditText).Value = ""
            TypeInto(app, form, "txtUsr", "x")
            form.Items.Item("btnSave").Click()
            Assert.Equal("#NULO#", New PasswordHelper(PasswordHelper.enKeyType.PassBD).DeCrypt(CStr(Db("SELECT ""U_PassBD"" FROM ""@LORLEZA_CTE_VS"" WHERE ""Code"" = '1'").Rows(0)(0))))
            Assert.Equal("", DirectAccessController.GetDBPassword())
            Assert.ThrowsAny(Of Exception)(Function() SelectOneThroughTheDirectSession())
        Finally
            Release(app)
        End Try
    End Sub

    ' The proxy typed and saved is one row (Code 00000001) that ProxyController reads back with
    ' the password as typed (encrypted once); Remover deletes the row after the confirmation.
    <Fact>
    Public Sub Proxy_IsSavedReadBackAndRemoved()
        Dim app = Client()
        Dim previous = Net.WebRequest.DefaultWebProxy
        Try
            app.ActivateMenuItem("MN_LORLEZA_CTE_PROXY")
            Dim form = app.Forms.ActiveForm
            Assert.False(form.Items.Item("btnRemover").Visible)
            TypeInto(app, form, "txt1", "127.0.0.1")
            TypeInto(app, form, "txt3", "3128")
            TypeInto(app, form, "txt4", "usuario")
            TypeInto(app, form, "txt2", "segredo")
            Assert.Equal("Atualizar", form.Items.Item("btnUP").Specific.Caption)
            form.Items.Item("btnUP").Click()

            Assert.Equal("Registro atualizado com sucesso.", app.StatusBar.LastText)
            Assert.Equal("00000001", CStr(Db("SELECT ""Code"" FROM ""@LORLEZA_PROXY""").Rows(0)(0)))
            Dim proxy = ProxyController.GetProxy()
            Assert.Equal(New Uri("http://127.0.0.1:3128"), proxy.Address)
            Dim cred = proxy.Credentials.GetCredential(New Uri("http://localhost"), "Basic")
            Assert.Equal("usuario", cred.UserName)
            Assert.Equal("segredo", cred.Password)
            Assert.True(UIController.IsProxyConfigured())

            Assert.True(form.Items.Item("btnRemover").Visible)
            app.MessageBoxAnswers.Enqueue(1)
            form.Items.Item("btnRemover").Click()
            Assert.Equal(0, Db("SELECT ""Code"" FROM ""@LORLEZA_PROXY""").Rows.Count)
            Assert.Null(ProxyController.GetProxy())
            Assert.Null(Net.WebRequest.DefaultWebProxy)
        Finally
            Net.WebRequest.DefaultWebProxy = previous
            Release(app)
        End Try
    End Sub

    ' The menus open the client's own window of the user table, found by its caption under
    ' Tools > User-Defined Windows.
    <Fact>
    Public Sub VehicleAndPortMenus_OpenTheUserTableWindows()
        Dim app = Client()
        Try
            app.ActivateMenuItem("MN_LORLEZA_CTE_VEIC")
            Dim form = app.Forms.ActiveForm
            Assert.Equal("LORLEZA_CTE_CAD_VEIC - Cadastro de Veículos para CT-e", form.Title)
            Assert.Equal("@LORLEZA_CTE_CAD_VEIC", form.DataSources.DBDataSources.Item(0).TableName)
            form.Close()

            app.ActivateMenuItem("MN_LORLEZA_CTE_PORTOS")
            form = app.Forms.ActiveForm
            Assert.Equal("LORLEZA_CTE_PORTOS - Cadastro de Portos", form.Title)
            form.Close()
        Finally
            Release(app)
        End Try
    End Sub

    ' In the browser client the address from the resources goes to the browser as a .url
    ' shortcut file named by the menu.
    <Fact>
    Public Sub ManualAndNews_GoToTheBrowserAsShortcutFiles()
        Dim app = Client()
        Try
            app.ClientKind = SAPbouiCOM.BoClientType.ct_Browser
            Dim sent = app.SentToBrowser.Count
            app.ActivateMenuItem("MN_LORLEZA_CTE_Manual")
            app.ActivateMenuItem("MN_LORLEZA_CTE_LORLEZA_Noticias")
            Dim files = app.SentToBrowser.Skip(sent).ToList()
            Assert.Equal({"BC-Norritec-CTe.url", "Versoes-Norritec-CTe.url"}, files.Select(Function(f) f.Substring(f.LastIndexOfAny({"\"c, "/"c}) + 1)))
            Assert.Equal("[InternetShortcut]" & vbNewLine & "URL=http://localhost/norritec-cte/manual", IO.File.ReadAllText(files(0)))
            Assert.Equal("[InternetShortcut]" & vbNewLine & "URL=http://localhost/norritec-cte/versoes", IO.File.ReadAllText(files(1)))
        Finally
            Release(app)
        End Try
    End Sub

    ' A CSV in the IBPT layout, uploaded in the browser client after the confirmation, replaces
    ' that state's rows of @LORLEZA_IBPT (other states keep theirs); the rates then give the
    ' approximate taxes of an item by its NCM. The table's window opens at the end.
    <Fact>
    Public Sub IbptImport_ReplacesTheStateRowsAndGivesTheTaxes()
        Dim app = Client()
        Try
            SAPbobsCOM.CompanyDatabase.Execute("DELETE FROM ""@LORLEZA_IBPT""; DELETE FROM ""ONCM"" WHERE ""AbsEntry"" = 7001; DELETE FROM ""OITM"" WHERE ""ItemCode"" = 'IBPT-ITEM'")
            SAPbobsCOM.CompanyDatabase.Execute("INSERT INTO ""ONCM"" (""AbsEntry"", ""NcmCode"") VALUES (7001, '01012100'); INSERT INTO ""OITM"" (""ItemCode"", ""ItemName"", ""NCMCode"") VALUES ('IBPT-ITEM', 'Cavalo', 7001)")
            SAPbobsCOM.CompanyDatabase.Execute("INSERT INTO ""@LORLEZA_IBPT"" (""Code"", ""Name"", ""U_NCM_NBS"", ""U_UF"", ""U_AliqNac"") VALUES ('00009001', '00009001', '01012100', 'RJ', 1), ('00009002', '00009002', '01012100', 'SP', 99)")
            Dim header = "codigo;ex;tipo;descricao;nacionalfederal;importadosfederal;estadual;municipal;vigenciainicio;vigenciafim;chave;versao;fonte"
            Dim file = WriteCsv("TabelaIBPTaxSP24.1.A.csv", header,
                                "01012100;;0;Cavalos reprodutores;13.45;15.45;18.00;0.00;01/01/2024;30/06/2024;A1B2C3;24.1.A;IBPT/empresometro",
                                "02011000;;0;Carcacas;4.20;6.20;7.00;0.00;01/01/2024;30/06/2024;A1B2C3;24.1.A;IBPT/empresometro")
            app.ClientKind = SAPbouiCOM.BoClientType.ct_Browser
            app.MessageBoxAnswers.Enqueue(1)
            app.BrowserFiles.Enqueue(file)
            app.ActivateMenuItem("MN_LORLEZA_CTE_IBPT")

            Assert.Equal("Registros atualizados com sucesso.", app.StatusBar.LastText)
            Dim rows = Db("SELECT ""U_UF"", ""U_NCM_NBS"", ""U_Vs"", ""U_Fonte"" FROM ""@LORLEZA_IBPT"" ORDER BY ""Code""")
            Assert.Equal({"RJ", "SP", "SP"}, rows.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("U_UF"))).ToArray())
            Assert.Equal("02011000", rows.Rows(2)("U_NCM_NBS"))
            Assert.Equal("IBPT/empresometro", rows.Rows(2)("U_Fonte"))
            Assert.Equal("LORLEZA_IBPT - IBPTax De Olho no Imposto", app.Forms.ActiveForm.Title)
            Assert.Equal(62.9, DocumentController.GetIBPTValue("BR", "IBPT-ITEM", 200, "SP"), 6)
            Assert.Equal(66.9, DocumentController.GetIBPTValue("US", "IBPT-ITEM", 200, "SP"), 6)

            ' A file whose header is not the IBPT layout is refused and changes nothing.
            app.MessageBoxAnswers.Enqueue(1)
            app.BrowserFiles.Enqueue(WriteCsv("TabelaIBPTaxRJ24.1.A.csv", "codigo;descricao;aliquota", "01012100;Cavalos;10"))
            app.ActivateMenuItem("MN_LORLEZA_CTE_IBPT")
            Assert.StartsWith("O arquivo selecionado não parece conter a estrutura correta.", app.StatusBar.LastText)
            Assert.Equal(1, Db("SELECT ""Code"" FROM ""@LORLEZA_IBPT"" WHERE ""U_UF"" = 'RJ'").Rows.Count)

            ' A file with LF-only line endings is read line by line too.
            Dim lfFile = WriteCsv("TabelaIBPTaxRJ24.1.A.csv")
            IO.File.WriteAllText(lfFile, header & vbLf & "01012100;;0;Cavalos reprodutores;11.00;12.00;13.00;0.00;01/01/2024;30/06/2024;A1B2C3;24.1.A;IBPT" & vbLf, Text.Encoding.Default)
            app.MessageBoxAnswers.Enqueue(1)
            app.BrowserFiles.Enqueue(lfFile)
            app.ActivateMenuItem("MN_LORLEZA_CTE_IBPT")
            Assert.Equal("Registros atualizados com sucesso.", app.StatusBar.LastText)
            Assert.Equal({"01012100"}, Db("SELECT ""U_NCM_NBS"" FROM ""@LORLEZA_IBPT"" WHERE ""U_UF"" = 'RJ'").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r(0))).ToArray())
        Finally
            Release(app)
        End Try
    End Sub

    ' The IBPT import on the desktop client: the file dialog opens (without an owner, as user32 cannot be had
    ' here), the user types the CSV's path into its focused field and accepts, and the file is imported.
    <Fact>
    Public Sub IbptImport_OnTheDesktop_TakesTheFilePickedInTheDialog()
        Dim app = Client()
        Try
            SAPbobsCOM.CompanyDatabase.Execute("DELETE FROM ""@LORLEZA_IBPT"" WHERE ""U_UF"" = 'MG'")
            Dim file = WriteCsv("TabelaIBPTaxMG24.1.A.csv", "codigo;ex;tipo;descricao;nacionalfederal;importadosfederal;estadual;municipal;vigenciainicio;vigenciafim;chave;versao;fonte",
                                "01012100;;0;Cavalos reprodutores;13.45;15.45;18.00;0.00;01/01/2024;30/06/2024;A1B2C3;24.1.A;IBPT")
            app.MessageBoxAnswers.Enqueue(1)
            ' As the user, on the dialog's own thread, once it shows with a field focused; again while it stays open,
            ' and after a minute it is cancelled, so that a dialog not taking the path fails the test.
            Dim picked = False
            Dim limit = Now.AddMinutes(1)
            Dim user As New Threading.Thread(
                Sub()
                    Do Until picked
                        Threading.Thread.Sleep(200)
                        Try
                            Dim dialog = Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form)().FirstOrDefault(Function(f) f.AcceptButton IsNot Nothing AndAlso f.Visible)
                            If dialog Is Nothing Then Continue Do
                            dialog.BeginInvoke(Sub()
                                                   If Now > limit Then
                                                       dialog.Close()
                                                   ElseIf dialog.ActiveControl IsNot Nothing Then
                                                       dialog.ActiveControl.Text = file
                                                       dialog.AcceptButton.PerformClick()
                                                   End If
                                               End Sub).AsyncWaitHandle.WaitOne(5000)
                        Catch ex As InvalidOperationException
                            ' The open forms or the dialog's window changed while they were read.
                        End Try
                    Loop
                End Sub) With {.IsBackground = True}
            user.Start()
            Try
                app.ActivateMenuItem("MN_LORLEZA_CTE_IBPT")
            Finally
                picked = True
            End Try

            Assert.Equal("Registros atualizados com sucesso.", app.StatusBar.LastText)
            Assert.Equal("01012100", Db("SELECT ""U_NCM_NBS"" FROM ""@LORLEZA_IBPT"" WHERE ""U_UF"" = 'MG'").Rows.Cast(Of DataRow)().Single()(0))
        Finally
            Release(app)
        End Try
    End Sub

    Private Shared Function WriteCsv(name As String, ParamArray lines() As String) As String
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "ibpt-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim path = IO.Path.Combine(dir, name)
        IO.File.WriteAllText(path, String.Join(vbCrLf, lines) & vbCrLf, Text.Encoding.Default)
        Return path
    End Function

    ' Only a superuser opens the table browser; typing filters the add-on's tables by name and
    ' a double-click opens the table's window. Anyone else gets the handler's message.
    <Fact>
    Public Sub TableBrowser_SuperuserFiltersAndOpensOthersAreRefused()
        Dim app = Client()
        Try
            SAPbobsCOM.CompanyDatabase.Execute("UPDATE ""OUSR"" SET ""SUPERUSER"" = 'N' WHERE ""USER_CODE"" = @p0", app.Company.UserName)
            Dim formsBefore = app.Forms.Count
            app.ActivateMenuItem("MN_LORLEZA_CTE_AB_TBL")
            Assert.Equal("Somente super usuários poderão visualizar a estrutura de tabelas deste produto.", app.StatusBar.LastText)
            Assert.Equal(formsBefore, app.Forms.Count)

            SAPbobsCOM.CompanyDatabase.Execute("UPDATE ""OUSR"" SET ""SUPERUSER"" = 'Y' WHERE ""USER_CODE"" = @p0", app.Company.UserName)
            app.ActivateMenuItem("MN_LORLEZA_CTE_AB_TBL")
            Dim form = app.Forms.ActiveForm
            Dim dt = form.DataSources.DataTables.Item("_Dt")
            Assert.True(dt.Rows.Count > 30)
            TypeInto(app, form, "txtNomeTab", "CAD_VEIC")
            Assert.Equal(1, dt.Rows.Count)
            Assert.Equal("LORLEZA_CTE_CAD_VEIC", dt.GetValue("NmTbl", 0))
            If form.Raise(SAPbouiCOM.BoEventTypes.et_DOUBLE_CLICK, "_Grid", True, row:=0) Then form.Raise(SAPbouiCOM.BoEventTypes.et_DOUBLE_CLICK, "_Grid", False, row:=0)
            Assert.Equal("LORLEZA_CTE_CAD_VEIC - Cadastro de Veículos para CT-e", app.Forms.ActiveForm.Title)
        Finally
            Release(app)
        End Try
    End Sub

    ' The branch's settings typed into the form and saved are one row of @LORLEZA_CTE_CONFIG
    ' (Code = the branch) that ConfigCTeController reads back, the e-mail password encrypted, a flag
    ' left alone at its field's default; production with a key that is not valid is refused; the
    ' logo chosen is copied under the company's bitmap folder; "test e-mail" sends with the saved
    ' settings to the mail server.
    <Fact>
    Public Sub BranchSettings_AreSavedReadBackAndUsedForTheTestMail()
        Dim app = Client()
        ' The mail server stand-in in process on a free port (when another test started it already, its port and folder).
        SmtpServer.Program.Start(0, IO.Path.Combine(IO.Path.GetTempPath(), "norritec-smtp"))
        Dim listening = CType(CType(GetType(SmtpServer.Program).GetField("_listener", Flags).GetValue(Nothing), Net.Sockets.TcpListener).LocalEndpoint, Net.IPEndPoint).Port
        Dim spool = CStr(GetType(SmtpServer.Program).GetField("_folder", Flags).GetValue(Nothing))
        SAPbobsCOM.CompanyDatabase.Execute("DELETE FROM ""OADM""; INSERT INTO ""OADM"" (""CompnyName"", ""PrintHeadr"", ""TaxIdNum"", ""TaxIdNum2"") VALUES ('Transportes Teste Ltda', 'Transportes Teste', '11.222.333/0001-81', '111111111111')")
        SAPbobsCOM.CompanyDatabase.Execute("DELETE FROM ""OCNT"" WHERE ""AbsId"" = 8001; INSERT INTO ""OCNT"" (""AbsId"", ""Code"", ""Name"", ""State"", ""Country"", ""IbgeCode"") VALUES (8001, '3550308', 'SAO PAULO', 'SP', 'BR', '3550308')")
        SAPbobsCOM.CompanyDatabase.Execute("DELETE FROM ""ADM1""; INSERT INTO ""ADM1"" (""Street"", ""StreetNo"", ""County"", ""State"", ""Country"") VALUES ('Rua A', '10', '8001', 'SP', 'BR')")
        SAPbobsCOM.CompanyDatabase.Execute("DELETE FROM ""@LORLEZA_CTE_CONFIG""")
        Try
            app.ActivateMenuItem("MN_LORLEZA_CTE_CONFIG_INI")
            Dim form = app.Forms.ActiveForm
            Assert.Equal("1", form.Items.Item("ddlFil").Specific.Selected.Value)
            Assert.Equal("2", form.Items.Item("ddlAmb").Specific.Selected.Value)
            CType(form.Items.Item("ddlMod").Specific, SAPbouiCOM.ComboBox).Select("01", SAPbouiCOM.BoSearchKey.psk_ByValue)
            TypeInto(app, form, "txtCertDig", "0A1B2C3D")
            TypeInto(app, form, "txtDtIni", "20240301")
            TypeInto(app, form, "txtHost", "127.0.0.1")
            CType(form.Items.Item("txtPorta").Specific, SAPbouiCOM.EditText).Value = CStr(listening)
            TypeInto(app, form, "txtEmail", "cte@transportes.com.br")
            TypeInto(app, form, "txtUsr", "cte")
            CType(form.Items.Item("txtSEmail").Specific, SAPbouiCOM.EditText).Value = ""
            TypeInto(app, form, "txtSEmail", "segredo")
            TypeInto(app, form, "txtDirD", "/tmp/dacte")
            Dim zone = TimeZoneInfo.GetSystemTimeZones().First(Function(z) z.Id = "America/Sao_Paulo").StandardName
            CType(form.Items.Item("txtCodFuso").Specific, SAPbouiCOM.EditText).Value = ""
            TypeInto(app, form, "txtCodFuso", zone)
            CType(form.Items.Item("txtFuso").Specific, SAPbouiCOM.EditText).Value = "-180"
            Assert.Equal("Atualizar", form.Items.Item("btnUP").Specific.Caption)
            form.Items.Item("btnUP").Click()

            Assert.Equal("Configurações da empresa Transportes Teste Ltda atualizadas com sucesso.", app.StatusBar.LastText)
            Assert.Equal("OK", form.Items.Item("btnUP").Specific.Caption)
            Dim row = Db("SELECT * FROM ""@LORLEZA_CTE_CONFIG""").Rows.Cast(Of DataRow)().Single()
            Assert.Equal("1", row("Code"))
            Assert.Equal("N", row("U_SemValidar"))
            Assert.NotEqual("segredo", row("U_SenhaEmail"))
            Dim config = ConfigCTeController.GetConfigCTe(1)
            Assert.Equal("2", config.AmbienteCTe)
            Assert.Equal("01", config.ModalPadrao)
            Assert.Equal("0A1B2C3D", config.NumSerieCertDig)
            Assert.Equal(New Date(2024, 3, 1), config.InicioOpe)
            Assert.Equal("127.0.0.1", config.MailHost)
            Assert.Equal(listening, config.MailPort)
            Assert.Equal("cte", config.UserEmail)
            Assert.Equal("segredo", config.SenhaEmail)
            Assert.Equal("/tmp/dacte", config.DirDacte)
            Assert.Equal(zone, config.TimeZone.StandardName)
            Assert.Equal(-180, CInt(config.FusoHorario))
            Assert.False(config.ChaveAddOnValida)
            Assert.False(config.SemValidar)

            ' Production needs a valid licence key: the settings stay as they were.
            CType(form.Items.Item("ddlAmb").Specific, SAPbouiCOM.ComboBox).Select("1", SAPbouiCOM.BoSearchKey.psk_ByValue)
            TypeInto(app, form, "txtKey", "CHAVE-QUALQUER")
            form.Items.Item("btnUP").Click()
            Assert.Equal("Para usar o ambiente de produção é necessário informar uma licença chave válida.", app.StatusBar.LastText)
            Assert.Equal("2", ConfigCTeController.GetConfigCTe(1).AmbienteCTe)

            ' The logo, uploaded in the browser client, is kept per branch in the bitmap folder.
            Dim logo = IO.Path.Combine(IO.Path.GetTempPath(), "logo-" & Guid.NewGuid().ToString("N") & ".jpg")
            IO.File.WriteAllBytes(logo, {&HFF, &HD8, &HFF, &HE0, 1, 2, 3})
            app.ClientKind = SAPbouiCOM.BoClientType.ct_Browser
            app.BrowserFiles.Enqueue(logo)
            form.Items.Item("btnlgDNFe").Click()
            Dim copied = IO.Path.Combine(ApplicationAdapter.GetCompany().BitMapPath, "LOGO_LORLEZA_DACTE_EMITENTE_1.jpg")
            Assert.Equal(IO.File.ReadAllBytes(logo), IO.File.ReadAllBytes(copied))
            Assert.Equal("Logo salvo com sucesso.", app.StatusBar.LastText)
            app.ClientKind = SAPbouiCOM.BoClientType.ct_Desktop

            ' The test mail goes out with the saved settings to the address typed beside the button.
            Dim recipient = "destino-" & Guid.NewGuid().ToString("N").Substring(0, 8) & "@cliente.com.br"
            TypeInto(app, form, "txtPassoI", recipient)
            form.Items.Item("btnEmailT").Click()
            Dim mail = IO.Directory.GetFiles(spool, "*.eml").Select(Function(f) IO.File.ReadAllText(f)).Single(Function(t) t.Contains(recipient))
            Assert.Contains("Teste de e-mail", mail)
            Assert.Contains("cte@transportes.com.br", mail)
            form.Items.Item("btnCancel").Click()
            Assert.Throws(Of ArgumentException)(Function() app.Forms.Item(form.UniqueID))
        Finally
            Release(app)
        End Try
    End Sub

    ''' <summary>A .pfx with its password, made with openssl (Mono here has no CertificateRequest).</summary>
    Private Shared Function MakePfx(password As String) As String
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "cd-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        For Each args In {"req -x509 -newkey rsa:2048 -nodes -keyout k.pem -out c.pem -days 30 -subj ""/CN=TRANSPORTES TESTE LTDA:11222333000181""",
                          "pkcs12 -export -inkey k.pem -in c.pem -out c.pfx -passout pass:" & password & " -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1"}
            Using p = Process.Start(New ProcessStartInfo("openssl", args) With {.WorkingDirectory = dir, .UseShellExecute = False, .RedirectStandardError = True})
                p.StandardError.ReadToEnd()
                p.WaitForExit()
            End Using
        Next
        Return IO.Path.Combine(dir, "c.pfx")
    End Function

    ' A certificate file with its password and alias is registered from the list's context
    ' menu, the current (super)user authorised; CDController then hands that certificate to this user
    ' only. Saving needs a superuser. A double-click on the list opens it again, and it is deleted
    ' with its authorisations. The field help opens from the "?" buttons.
    <Fact>
    Public Sub Certificates_AreRegisteredAuthorisedHandedToTheUserAndDeleted()
        Dim app = Client()
        Dim company = ApplicationAdapter.GetCompany()
        Dim user = company.UserName
        SAPbobsCOM.CompanyDatabase.Execute("DELETE FROM ""@LORLEZA_CD""; DELETE FROM ""@LORLEZA_CD1""; UPDATE ""OUSR"" SET ""SUPERUSER"" = 'Y' WHERE ""USER_CODE"" = @p0", app.Company.UserName)
        SAPbobsCOM.CompanyDatabase.Execute("INSERT INTO ""OUSR"" (""USERID"", ""USER_CODE"", ""U_NAME"", ""SUPERUSER"") VALUES (9002, 'ana', 'Ana', 'N'), (9003, 'bia', 'Bia', 'N') ON CONFLICT DO NOTHING")
        Dim pfx = MakePfx("teste")
        Dim cert As New Security.Cryptography.X509Certificates.X509Certificate2(pfx, "teste")
        Dim signer = ClientCDController.FuncGetCertificate
        Try
            app.ActivateMenuItem("MN_LORLEZA_CTE_CD")
            Dim list = app.Forms.ActiveForm
            app.RightClick(list.UniqueID, "_GdCd", list.UniqueID & "_RcAddCd")
            Dim det = app.Forms.ActiveForm
            Assert.NotEqual(list.UniqueID, det.UniqueID)
            Assert.False(det.Items.Item("btnDel").Visible)
            app.ClientKind = SAPbouiCOM.BoClientType.ct_Browser
            app.BrowserFiles.Enqueue(pfx)
            det.Items.Item("btnCD").Click()
            app.ClientKind = SAPbouiCOM.BoClientType.ct_Desktop
            Assert.Equal("c.pfx", det.Items.Item("txt3").Specific.Value)
            CType(det.Items.Item("txt3").Specific, SAPbouiCOM.EditText).Value = ""
            TypeInto(app, det, "txt3", "Certificado Teste")
            TypeInto(app, det, "txt4", "teste")
            ' The current superuser comes ticked; the user ticks Ana too.
            Dim users = det.DataSources.DataTables.Item("DtGrid")
            Dim ana = Enumerable.Range(0, users.Rows.Count).Single(Function(i) CStr(users.GetValue("Usuário", i)) = "ana")
            Assert.Equal("Y", users.GetValue("Autorizado", Enumerable.Range(0, users.Rows.Count).Single(Function(i) CStr(users.GetValue("Usuário", i)) = user)))
            users.SetValue("Autorizado", ana, "Y")
            det.Items.Item("btnUP").Click()

            Assert.Equal("Registro atualizado com sucesso.", app.StatusBar.LastText)
            Dim row = Db("SELECT ""U_NS"", ""U_Apelido"", ""U_Senha"" FROM ""@LORLEZA_CD""").Rows.Cast(Of DataRow)().Single()
            Assert.Equal(cert.SerialNumber, row("U_NS"))
            Assert.Equal("Certificado Teste", row("U_Apelido"))
            Assert.NotEqual("teste", row("U_Senha"))
            Dim auth = Db("SELECT ""U_UA"", ""U_AA"" FROM ""@LORLEZA_CD1"" WHERE ""U_NS"" = @p0", cert.SerialNumber).Rows.Cast(Of DataRow)().
                Select(Function(r) CDController.DeCryptWithDate(CStr(r("U_UA"))) & "/" & CDController.DeCryptWithDate(CStr(r("U_AA")))).OrderBy(Function(x) x).ToList()
            Assert.Equal({"ana/" & user, user & "/" & user}.OrderBy(Function(x) x), auth)
            Assert.Equal(1, list.DataSources.DataTables.Item("_DtCd").Rows.Count)
            ' The signer gets it through the function CompleteInitialize sets.
            ClientCDController.FuncGetCertificate = AddressOf CDController.GetCertificate
            Dim doc As New Xml.XmlDocument()
            doc.LoadXml("<CTe xmlns=""http://www.portalfiscal.inf.br/cte""><infCte Id=""CTe1""><ide/></infCte></CTe>")
            ClientCDController.SignXmlDocument(doc, "CTe", "infCte", cert.SerialNumber)
            Dim signed As New Security.Cryptography.Xml.SignedXml(doc)
            signed.LoadXml(CType(doc.GetElementsByTagName("Signature", "http://www.w3.org/2000/09/xmldsig#")(0), Xml.XmlElement))
            Assert.True(signed.CheckSignature(cert, True))
            company.UserName = "ana"
            Try
                Assert.Equal(cert.Thumbprint, CDController.GetCertificate(cert.SerialNumber).Thumbprint)
                company.UserName = "bia"
                Dim refused = Assert.ThrowsAny(Of Exception)(Function() ClientCDController.GetCertificate(cert.SerialNumber))
                Assert.StartsWith("Usuário não autorizado a utilizar o certificado", refused.Message)
            Finally
                company.UserName = user
            End Try

            ' Field help: the "?" beside the password field.
            det.Items.Item("btnCHelp").Click()
            det.Items.Item("btnH4").Click()
            Dim help = app.Forms.ActiveForm
            Assert.Equal(String.Format("Informações do campo 'Senha' do formulário '{0}'", det.Title), help.Title)
            Assert.StartsWith("Senha do Certificado Digital.", CStr(help.Items.Item("txt1").Specific.Value))
            help.Items.Item("btnUP").Click()

            ' Only a superuser saves.
            SAPbobsCOM.CompanyDatabase.Execute("UPDATE ""OUSR"" SET ""SUPERUSER"" = 'N' WHERE ""USER_CODE"" = @p0", app.Company.UserName)
            TypeInto(app, det, "txt3", " 2")
            det.Items.Item("btnUP").Click()
            Assert.Equal("Somente super usuários poderão atualizar informações de certificados digitais.", app.StatusBar.LastText)
            Assert.Equal("Certificado Teste", CStr(Db("SELECT ""U_Apelido"" FROM ""@LORLEZA_CD""").Rows(0)(0)))
            SAPbobsCOM.CompanyDatabase.Execute("UPDATE ""OUSR"" SET ""SUPERUSER"" = 'Y' WHERE ""USER_CODE"" = @p0", app.Company.UserName)
            det.Close()

            If list.Raise(SAPbouiCOM.BoEventTypes.et_DOUBLE_CLICK, "_GdCd", True, row:=0) Then list.Raise(SAPbouiCOM.BoEventTypes.et_DOUBLE_CLICK, "_GdCd", False, row:=0)
            det = app.Forms.ActiveForm
            Assert.Equal("****", det.Items.Item("txt4").Specific.Value)
            app.MessageBoxAnswers.Enqueue(1)
            det.Items.Item("btnDel").Click()
            Assert.Equal("Registro removido com sucesso.", app.StatusBar.LastText)
            Assert.Equal(0, Db("SELECT ""Code"" FROM ""@LORLEZA_CD""").Rows.Count)
            Assert.Equal(0, Db("SELECT ""Code"" FROM ""@LORLEZA_CD1""").Rows.Count)
            Assert.Equal("", list.DataSources.DataTables.Item("_DtCd").GetValue("Code", 0))
            Assert.ThrowsAny(Of Exception)(Function() CDController.GetCertificate(cert.SerialNumber))
        Finally
            ClientCDController.FuncGetCertificate = signer
            SAPbobsCOM.CompanyDatabase.Execute("UPDATE ""OUSR"" SET ""SUPERUSER"" = 'Y' WHERE ""USER_CODE"" = @p0", app.Company.UserName)
            Release(app)
        End Try
    End Sub

    ' The chooser lists the Crystal runtimes installed where the code looks (the Windows
    ' folder's assembly cache, here the stand-in's runtime placed there as its set-up does) and opens
    ' with it selected, as it exports the shipped RptTeste.rpt; the one chosen replaces the configured
    ' version in the add-on's .exe.config (setting and binding redirects), and the add-on is asked to
    ' restart.
    <Fact>
    Public Sub ReportRuntimeChooser_ListsTheInstalledRuntimeAndWritesTheChosenOneIntoTheConfig()
        Dim app = Client()
        Dim runtime = GetType(CrystalDecisions.CrystalReports.Engine.ReportDocument).Assembly
        Dim version = runtime.GetName().Version.ToString()
        Dim gac = String.Format("{0}\assembly\GAC_MSIL\CrystalDecisions.CrystalReports.Engine\{1}__692fbea5521e1304", Environment.GetFolderPath(Environment.SpecialFolder.Windows), version)
        IO.Directory.CreateDirectory(gac)
        IO.File.Copy(runtime.Location, IO.Path.Combine(gac, "CrystalDecisions.CrystalReports.Engine.dll"), True)
        Dim configured = CStr(SubMainType.GetMethod("GetAppSettings", Flags).Invoke(Nothing, {"CrystalReportCurrentVersion"}))
        Dim configFile = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(UIController).Assembly.Location), "NorritecCTe.exe.config")
        Dim original = IO.File.ReadAllText(configFile)
        Try
            ' The add-on's config file says what this process's settings say.
            IO.File.WriteAllText(configFile, original.Replace("13.0.3500.0", configured))
            Dim chooser As New Norritec.CTe.Forms.AGLCRVChooser()
            Dim restart = False
            AddHandler chooser.OnCloseAddon, Sub() restart = True
            chooser.Show()
            Dim form = app.Forms.ActiveForm
            Dim combo = CType(form.Items.Item("ddlV").Specific, SAPbouiCOM.ComboBox)
            Assert.Contains(version, combo.ValidValues.Cast(Of SAPbouiCOM.ValidValue)().Select(Function(v) v.Description))
            Assert.Equal(version, combo.Selected.Description)
            combo.Select(version, SAPbouiCOM.BoSearchKey.psk_ByDescription)
            form.Items.Item("btnSave").Click()

            Assert.True(restart)
            Dim written = IO.File.ReadAllText(configFile)
            Assert.Contains(String.Format("<add key=""CrystalReportCurrentVersion"" value=""{0}"" />", version), written)
            Assert.Equal(3, written.Split({String.Format("newVersion=""{0}""", version)}, StringSplitOptions.None).Length - 1)
            ' Under Mono the appSettings read empty once a web-service call has run in this process
            ' (System.Web takes over the configuration); the old version is then the empty value.
            If configured IsNot Nothing Then Assert.DoesNotContain(configured, written)
        Finally
            IO.File.WriteAllText(configFile, original)
            SubMainType.GetProperty("SBOShutDown", Flags).SetValue(Nothing, False)
            Release(app)
        End Try
    End Sub

End Class
