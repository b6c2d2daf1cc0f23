Imports System.Reflection
Imports B1.Forms.Adapters
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Forms
Imports Npgsql
Imports Xunit

''' <summary>
''' The add-on started as the client starts it (a process of its own, over
''' the restarts its version steps ask for) up to the registration form; then, in this process, the
''' registration form against the licence stand-in, the licence warnings and the form cache.
''' </summary>
Public Class StartTests

    Private Shared ReadOnly SubMainType As Type = GetType(UIController).Assembly.GetType("Norritec.CTe.SubMain", True)
    Private Const Flags As BindingFlags = BindingFlags.Static Or BindingFlags.NonPublic Or BindingFlags.Public

    Private Shared Function DbName() As String
        Return SAPbobsCOM.CompanyDatabase.Setting("COMPANY_DB_NAME", "SBO_COMPANY")
    End Function

    Private Shared Function Query(database As String, sql As String) As System.Data.DataTable
        Using c As New NpgsqlConnection(SAPbobsCOM.CompanyDatabase.ConnectionString(database)), cmd As New NpgsqlCommand(sql, c)
            c.Open()
            Dim dt As New System.Data.DataTable()
            Using r = cmd.ExecuteReader()
                dt.Load(r)
            End Using
            Return dt
        End Using
    End Function

    ''' <summary>The last step saved in @LORLEZA_CTE_VS (-1 without a row, -2 without the table).</summary>
    Private Shared Function LastStep(database As String) As Integer
        If Query(database, "SELECT 1 FROM information_schema.tables WHERE table_name = '@LORLEZA_CTE_VS'").Rows.Count = 0 Then Return -2
        Return CInt(Query(database, "SELECT COALESCE(MAX(""U_NumUltimoPasso""), -1) FROM ""@LORLEZA_CTE_VS""").Rows(0)(0))
    End Function

    ''' <summary>What the version steps make, by table: the user tables' columns and the user fields of SAP tables,
    ''' the metadata records (OUTB, CUFD), the query category, its queries and the formatted searches.</summary>
    Private Shared Function Schema(database As String) As Dictionary(Of String, String)
        Dim d As New Dictionary(Of String, List(Of String))
        For Each statement In {"SELECT table_name, column_name || ' ' || data_type || COALESCE('(' || character_maximum_length || ')', '') FROM information_schema.columns WHERE table_schema = current_schema() AND (table_name LIKE '@%' OR column_name LIKE 'U\_%')",
                               "SELECT 'OUTB ' || ""TableName"", COALESCE(""Descr"", '') FROM ""OUTB""",
                               "SELECT 'CUFD ' || ""TableID"", ""AliasID"" || ' ' || ""TypeID"" || COALESCE(""EditSize"", 0) FROM ""CUFD""",
                               "SELECT 'OQCN', ""CatName"" FROM ""OQCN""",
                               "SELECT 'OUQR', ""QName"" FROM ""OUQR""",
                               "SELECT 'CSHS', ""FormID"" || '.' || ""ItemID"" || '.' || ""ColID"" FROM ""CSHS"""}
            For Each r As System.Data.DataRow In Query(database, statement).Rows
                If Not d.ContainsKey(CStr(r(0))) Then d(CStr(r(0))) = New List(Of String)
                d(CStr(r(0))).Add(CStr(r(1)))
            Next
        Next
        Return d.ToDictionary(Function(e) e.Key, Function(e) String.Join(", ", e.Value.OrderBy(Function(x) x, StringComparer.Ordinal)))
    End Function

    ''' <summary>Each table of the result is as in the reference (to which other tests may have added tables).</summary>
    Private Shared Sub AssertAsIn(reference As Dictionary(Of String, String), actual As Dictionary(Of String, String))
        For Each e In actual
            Assert.True(reference.ContainsKey(e.Key), e.Key)
            Assert.Equal(reference(e.Key), e.Value)
        Next
    End Sub

    Private Shared Function TopLevelWindows() As String
        Dim p = Process.Start(New ProcessStartInfo("xwininfo", "-root -children") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim text = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return text
    End Function

    Private Const RegistrationTitle As String = """Ativação de AddOns"""

    ''' <summary>Starts the add-on's exe as the client does, on the given company database; returns its exit code, or
    ''' Nothing when it stays up (it is ended once the registration form's window shows, or after the time limit).</summary>
    Private Shared Function Count(text As String, part As String) As Integer
        Return (text.Length - text.Replace(part, "").Length) \ part.Length
    End Function

    Private Shared Function StartAddOn(database As String, ByRef windows As String, Optional ByRef output As String = Nothing) As Integer?
        Dim exe = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "NorritecCTe.exe")
        Dim psi As New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False, .WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory, .RedirectStandardError = True}
        psi.EnvironmentVariables("COMPANY_DB_NAME") = database
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        For attempt = 1 To 3
            ' Registration windows already open (this process's own tests show the form too).
            Dim shown = Count(TopLevelWindows(), RegistrationTitle)
            Using p = Process.Start(psi)
                Dim errors = p.StandardError.ReadToEndAsync()
                Dim limit = Now.AddMinutes(2)
                Do
                    If p.WaitForExit(1000) Then
                        output = errors.Result
                        ' Now and then the X server turns a new client away; the client is then started again.
                        If p.ExitCode <> 0 AndAlso output.Contains("Could not open display") Then Exit Do
                        Return p.ExitCode
                    End If
                    windows = TopLevelWindows()
                Loop Until Count(windows, RegistrationTitle) > shown OrElse Now > limit
                If p.HasExited Then Continue For
                p.Kill()
                p.WaitForExit()
                Return Nothing
            End Using
        Next
        Return 1
    End Function

    ' On an empty company database the add-on, started again each time it has the client closed, makes
    ' the version table (1st start), runs steps 0-79 (2nd) and 80-107 (3rd), each start ending (code 0) with the client's
    ' AppEvent shutdown that menu 526 brings; the 4th start skips the steps and stays up with the registration form. The
    ' result is what the steps make when each runs once in order (the database of AddOnDatabase.Prepare), and the
    ' 4th start changed nothing.
    <Fact>
    Public Sub Start_RunsTheVersionStepsOverRestarts_ThenShowsTheRegistrationForm()
        AddOnDatabase.Prepare()
        Dim reference = Schema(DbName())
        Dim database = DbName() & "_STEPS"
        Dim setup = New ProcessStartInfo("bash", """" & IO.Path.Combine(AddOnDatabase.RepoRoot, "stubs", "db", "setup.sh") & """ --reset") With {.UseShellExecute = False}
        setup.EnvironmentVariables("COMPANY_DB_NAME") = database
        Using p = Process.Start(setup)
            p.WaitForExit()
            Assert.Equal(0, p.ExitCode)
        End Using

        Dim windows As String = Nothing
        Dim saved As New List(Of Integer)
        For i = 1 To 3
            Dim output As String = Nothing
            Dim exitCode = StartAddOn(database, windows, output)
            Assert.True(exitCode = 0, output)
            saved.Add(LastStep(database))
        Next
        Assert.Equal(New Integer() {-1, 79, 107}, saved.ToArray())
        Dim made = Schema(database)
        AssertAsIn(reference, made)
        ' A mandatory user field needs a default value, so the fields that have none are made optional and do get added.
        For Each field In {"@LORLEZA_CTE_CAD_VEIC placa", "@LORLEZA_CTE_EXPED CardCode", "@LORLEZA_CD Senha", "@LORLEZA_CD1 UA", "@LORLEZA_IBPT Tabela"}
            Assert.Contains(field.Split(" "c)(1) & " ", made("CUFD " & field.Split(" "c)(0)))
        Next
        Assert.True(made.Keys.Where(Function(k) k.StartsWith("@LORLEZA_")).Count() >= 70, made.Count.ToString())

        Dim updated = Query(database, "SELECT ""U_DataUP"" FROM ""@LORLEZA_CTE_VS""").Rows(0)(0)
        Dim lastOutput As String = Nothing
        Assert.True(StartAddOn(database, windows, lastOutput) Is Nothing, lastOutput)
        Assert.Contains(RegistrationTitle, windows)
        Assert.Equal(updated, Query(database, "SELECT ""U_DataUP"" FROM ""@LORLEZA_CTE_VS""").Rows(0)(0))
        Assert.Equal(made, Schema(database))
    End Sub

    ''' <summary>The licence stand-in on the port the add-on's settings name (when another test run serves it already,
    ''' that one answers).</summary>
    Private Shared Sub LicenceStandIn()
        Try
            LicenseServer.Program.Start(8791)
        Catch ex As Net.Sockets.SocketException
        End Try
    End Sub

    ''' <summary>The registration form as CompleteInitialize opens it when no activation code is stored.</summary>
    Private Shared Function Registration() As LORLEZAAtiv
        AddOnDatabase.Prepare()
        LicenceStandIn()
        Assert.False(LORLEZAAtiv.ActivatedVersion())
        Dim frm As New LORLEZAAtiv()
        frm.Show()
        Return frm
    End Function

    ''' <summary>Closing the registration form ends the add-on (its unload handler); the test leaves it unhooked first.</summary>
    Private Shared Sub Release(frm As LORLEZAAtiv)
        GetType(LORLEZAAtiv).GetProperty("_SBOApplication", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(frm, Nothing)
        If frm.SBOForm IsNot Nothing Then frm.SBOForm.Close()
        ApplicationAdapter.GetApplication().MessageBoxAnswers.Clear()
    End Sub

    Private Shared Function StoredCode() As Object
        Return SAPbobsCOM.CompanyDatabase.Query("SELECT ""U_Ativacao"" FROM ""@LORLEZA_CTE_VS"" WHERE ""Code"" = '1'").Rows(0)(0)
    End Function

    ' "Request code" asks the licence stand-in twice (directly, then through the activation proxy);
    ' both refusals are reported on the status bar and in a message, no code is shown or stored, and the add-on stays
    ' up with the form open and the button enabled again.
    <Fact>
    Public Sub RequestCode_ReportsTheRefusal_AndTheAddOnStaysUp()
        Dim frm = Registration()
        Dim app = ApplicationAdapter.GetApplication()
        Try
            Dim shown = app.MessageBoxTexts.Count
            frm.SBOForm.Items.Item("btnCA").Click()
            Assert.Equal(SAPbouiCOM.BoStatusBarMessageType.smt_Error, app.StatusBar.LastType)
            Assert.StartsWith("Ocorreu um erro ao tentar ativar. 1ª Tentativa.", app.StatusBar.LastText)
            Assert.Contains("2ª Tentativa.", app.StatusBar.LastText)
            ' The stand-in answered (no answer at all gives an empty code, refused as blank).
            Assert.DoesNotContain("Código de ativação em branco.", app.StatusBar.LastText)
            Assert.Equal(app.StatusBar.LastText, app.MessageBoxTexts.Last())
            Assert.Equal(shown + 1, app.MessageBoxTexts.Count)
            Assert.Equal("", frm.SBOForm.Items.Item("txtCA").Specific.Value)
            Assert.True(frm.SBOForm.Items.Item("btnCA").Enabled)
            Assert.Same(frm.SBOForm, app.Forms.Item(frm.SBOForm.UniqueID))
            Assert.True(TypeOf StoredCode() Is DBNull OrElse CStr(StoredCode()) = "")
            Assert.False(CBool(SubMainType.GetProperty("SBOShutDown", Flags).GetValue(Nothing)))
        Finally
            Release(frm)
        End Try
    End Sub

    ' "Save" refuses a blank code, a text that is no code, and the form's own key 1 pasted as the
    ' code (its second field is no server status "A"), each with ValidateActivationCode's message; nothing is stored.
    <Fact>
    Public Sub SaveCode_RefusesBlankAndMalformedCodes()
        Dim frm = Registration()
        Dim app = ApplicationAdapter.GetApplication()
        Try
            For Each entry In {("", "Código de ativação em branco."),
                               ("isto não é um código", Nothing),
                               (CStr(frm.SBOForm.Items.Item("txtC1").Specific.Value), "Erro ao gerar código de ativação. Servidor da Norritec Informa: ")}
                CType(frm.SBOForm.Items.Item("txtCA").Specific, SAPbouiCOM.EditText).Value = entry.Item1
                Dim shown = app.MessageBoxTexts.Count
                frm.SBOForm.Items.Item("btnSave").Click()
                Assert.Equal(shown + 1, app.MessageBoxTexts.Count)
                Assert.Equal(app.StatusBar.LastText, app.MessageBoxTexts.Last())
                Assert.Equal(SAPbouiCOM.BoStatusBarMessageType.smt_Error, app.StatusBar.LastType)
                If entry.Item2 IsNot Nothing Then Assert.StartsWith(entry.Item2, app.StatusBar.LastText)
                Assert.DoesNotContain("Ativação realizada com sucesso", app.StatusBar.LastText)
                Assert.True(TypeOf StoredCode() Is DBNull OrElse CStr(StoredCode()) = "")
                Assert.False(LORLEZAAtiv.ActivatedVersion())
            Next
        Finally
            Release(frm)
        End Try
    End Sub

    ' "Cancelar" closes the registration form, and its unload ends the add-on, without an error.
    <Fact>
    Public Sub Cancel_ClosesTheFormAndEndsTheAddOn()
        Dim frm = Registration()
        Try
            frm.SBOForm.Items.Item("btnCancel").Click()
            Assert.Null(frm.SBOForm)
            Assert.True(CBool(SubMainType.GetProperty("SBOShutDown", Flags).GetValue(Nothing)))
        Finally
            SubMainType.GetField("_SBOShutDown", Flags).SetValue(Nothing, False)
            Release(frm)
        End Try
    End Sub

    Private Shared Function Warnings() As System.Data.DataTable
        Return SAPbobsCOM.CompanyDatabase.Query("SELECT A.""Subject"", A.""UserText"" FROM ""OALR"" A INNER JOIN ""OAIB"" B ON B.""AlertCode"" = A.""Code"" " &
                                                "INNER JOIN ""OUSR"" U ON U.""USERID"" = B.""UserSign"" WHERE U.""USER_CODE"" = @p0 AND A.""Subject"" LIKE 'Aviso importante%' ORDER BY A.""Code""",
                                                ApplicationAdapter.GetCompany().UserName)
    End Function

    ' CheckLicenses, as CompleteInitialize runs it, reads each branch's key from
    ' @LORLEZA_CTE_CONFIG; a key that is no valid key counts as expired and puts one warning in the current user's
    ' SAP inbox, sent once per text (a second check sends nothing); a branch without a key gets none. The renewal
    ' that follows asks the licence stand-in, which refuses, and asks again only after six hours.
    <Fact>
    Public Sub CheckLicenses_WarnsOnceAboutAnExpiredKey_AndRenewalAsksAtMostEverySixHours()
        AddOnDatabase.Prepare()
        LicenceStandIn()
        Dim keys = CType(SubMainType.GetField("_LicensesKeys", Flags).GetValue(Nothing), System.Collections.IDictionary)
        Dim branch As String = Nothing
        Dim keptKey As Object = DBNull.Value
        Dim addedRow As Boolean
        Try
            ' The issuer as the single-branch company, as the other tests have it; its CT-e settings row keeps its key.
            SAPbobsCOM.CompanyDatabase.Execute("DELETE FROM ""OCNT"" WHERE ""AbsId"" = 8001; INSERT INTO ""OCNT"" (""AbsId"", ""Code"", ""Name"", ""State"", ""Country"", ""IbgeCode"") VALUES (8001, '3550308', 'SAO PAULO', 'SP', 'BR', '3550308')")
            SAPbobsCOM.CompanyDatabase.Execute("DELETE FROM ""OADM""; INSERT INTO ""OADM"" (""CompnyName"", ""PrintHeadr"", ""TaxIdNum"", ""TaxIdNum2"") VALUES ('Transportes Teste Ltda', 'Transportes Teste', '11.222.333/0001-81', '111111111111')")
            SAPbobsCOM.CompanyDatabase.Execute("DELETE FROM ""ADM1""; INSERT INTO ""ADM1"" (""Street"", ""StreetNo"", ""Block"", ""ZipCode"", ""County"", ""State"", ""Country"") VALUES ('Rua A', '10', 'Centro', '01001000', '8001', 'SP', 'BR')")
            branch = CStr(CompanyController.GetCompanies().Rows(0)("Id"))
            Dim row = SAPbobsCOM.CompanyDatabase.Query("SELECT ""U_ChaveAddOn"" FROM ""@LORLEZA_CTE_CONFIG"" WHERE ""Code"" = @p0", branch)
            If row.Rows.Count = 0 Then
                SAPbobsCOM.CompanyDatabase.Execute("INSERT INTO ""@LORLEZA_CTE_CONFIG"" (""Code"", ""Name"") VALUES (@p0, @p0)", branch)
                addedRow = True
            Else
                keptKey = row.Rows(0)(0)
            End If
            SAPbobsCOM.CompanyDatabase.Execute("UPDATE ""@LORLEZA_CTE_CONFIG"" SET ""U_ChaveAddOn"" = NULL WHERE ""Code"" = @p0", branch)
            SAPbobsCOM.CompanyDatabase.Execute("UPDATE ""@LORLEZA_CTE_VS"" SET ""U_UTRL"" = NULL WHERE ""Code"" = '1'")
            Dim before = Warnings().Rows.Count
            keys.Clear()
            SubMainType.GetMethod("CheckLicenses", Flags).Invoke(Nothing, Nothing)
            Assert.Equal(before, Warnings().Rows.Count)
            Assert.Equal(0, keys.Count)

            SAPbobsCOM.CompanyDatabase.Execute("UPDATE ""@LORLEZA_CTE_CONFIG"" SET ""U_ChaveAddOn"" = 'CHAVE-QUE-NAO-E-CHAVE' WHERE ""Code"" = @p0", branch)
            SubMainType.GetMethod("CheckLicenses", Flags).Invoke(Nothing, Nothing)
            Dim w = Warnings()
            Assert.Equal(before + 1, w.Rows.Count)
            Assert.Equal("Aviso importante Norritec", w.Rows(w.Rows.Count - 1)("Subject"))
            Assert.Equal("A licença chave do add-on 'CT-e' venceu em 01/01/1900 - 00:00:00 ou é inválida. Empresa: 11222333000181 - Transportes Teste Ltda.", w.Rows(w.Rows.Count - 1)("UserText"))
            SubMainType.GetMethod("CheckLicenses", Flags).Invoke(Nothing, Nothing)
            Assert.Equal(before + 1, Warnings().Rows.Count)
            Assert.Equal(1, keys.Count)

            Dim refusal = Assert.ThrowsAny(Of Exception)(Sub() LORLEZAAtiv.LicensesRenew(CType(keys, Dictionary(Of List(Of Norritec.CTe.Helpers.PasswordHelper.enKeyType), String))))
            Assert.Equal("Resposta do servidor: Licença não encontrada para este cliente.", refusal.Message)
            LORLEZAAtiv.LicensesRenew(CType(keys, Dictionary(Of List(Of Norritec.CTe.Helpers.PasswordHelper.enKeyType), String)))
            Assert.Equal("CHAVE-QUE-NAO-E-CHAVE", SAPbobsCOM.CompanyDatabase.Query("SELECT ""U_ChaveAddOn"" FROM ""@LORLEZA_CTE_CONFIG"" WHERE ""Code"" = @p0", branch).Rows(0)(0))
        Finally
            keys.Clear()
            If addedRow Then
                SAPbobsCOM.CompanyDatabase.Execute("DELETE FROM ""@LORLEZA_CTE_CONFIG"" WHERE ""Code"" = @p0", branch)
            ElseIf branch IsNot Nothing Then
                SAPbobsCOM.CompanyDatabase.Execute("UPDATE ""@LORLEZA_CTE_CONFIG"" SET ""U_ChaveAddOn"" = @p1 WHERE ""Code"" = @p0", branch, keptKey)
            End If
        End Try
    End Sub

    ' With an empty cache table, FormCacheController.Init stores the settings form's layout; a form shown
    ' afterwards is stored once through the persistence delegate; the next Init loads the stored layouts (rejoined
    ' from the three XML fields), and a form is then built from its stored layout.
    <Fact>
    Public Sub FormCache_StoresAFormAndLoadsItAgain()
        AddOnDatabase.Prepare()
        LicenceStandIn()
        SAPbobsCOM.CompanyDatabase.Execute("DELETE FROM ""@LORLEZA_FRM_CACHE""")
        FormCacheController.Init()
        Dim rows = SAPbobsCOM.CompanyDatabase.Query("SELECT ""Code"", ""U_FormName"", ""U_Namespace"", ""U_Version"" FROM ""@LORLEZA_FRM_CACHE""")
        Assert.Equal(1, rows.Rows.Count)
        Assert.Equal("AGLCTeConf", rows.Rows(0)("U_FormName"))
        Assert.Equal("Norritec.CTe", rows.Rows(0)("U_Namespace"))
        Assert.Equal(GetType(LORLEZAAtiv).Assembly.GetName().Version.ToString(), rows.Rows(0)("U_Version"))

        Dim frm = Registration()
        Release(frm)
        frm = Registration()
        Release(frm)
        Dim stored = SAPbobsCOM.CompanyDatabase.Query("SELECT ""Code"", ""U_Xml"" FROM ""@LORLEZA_FRM_CACHE"" WHERE ""U_FormName"" = 'LORLEZAAtiv'")
        Assert.Equal(1, stored.Rows.Count)

        ' The stored layout with the request button moved, kept across the three fields.
        Dim layout = XElement.Parse(System.Text.Encoding.UTF8.GetString(Convert.FromBase64String(CStr(stored.Rows(0)("U_Xml")))))
        Dim button = layout.Descendants("item").First(Function(e) e.@uid = "btnCA")
        button.@left = "7"
        Dim xml = Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(layout.ToString(SaveOptions.DisableFormatting)))
        Dim third = xml.Length \ 3
        SAPbobsCOM.CompanyDatabase.Execute("UPDATE ""@LORLEZA_FRM_CACHE"" SET ""U_Xml"" = @p1, ""U_Xml2"" = @p2, ""U_Xml3"" = @p3 WHERE ""Code"" = @p0",
                                           stored.Rows(0)("Code"), xml.Substring(0, third), xml.Substring(third, third), xml.Substring(2 * third))
        FormCacheController.Init()
        Assert.Equal(2, CInt(SAPbobsCOM.CompanyDatabase.Query("SELECT COUNT(*) FROM ""@LORLEZA_FRM_CACHE""").Rows(0)(0)))
        frm = Registration()
        Try
            Assert.Equal(7, frm.SBOForm.Items.Item("btnCA").Left)
        Finally
            Release(frm)
            ' The cache as it was before this test (empty, nothing stored), for the other tests' forms.
            ApplicationAdapter.PersistenceFormCacheDelegate = Nothing
            ApplicationAdapter.InitFormCache(New List(Of ApplicationAdapter.FormCacheItem))
            SAPbobsCOM.CompanyDatabase.Execute("DELETE FROM ""@LORLEZA_FRM_CACHE""")
        End Try
    End Sub

End Class
