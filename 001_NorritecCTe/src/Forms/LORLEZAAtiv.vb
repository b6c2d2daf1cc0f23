' Collects server, database, user and add-on details, then builds two pipe-delimited request
' strings (C1 and C2) that are passed through PasswordHelper.Crypt and sent to the license server
' for an activation code. The returned code is checked by ValidateActivationCode and written to
' row "1" of the activation user table. Shared routines let other code test the stored activation
' and renew or fetch per-branch add-on keys from the activation web service. Renewal runs at most
' once every 360 minutes, using a timestamp kept in that same row. Show must fill C1 and C2 before
' the activate button can use them, and any close of this form shuts the add-on down.
Imports B1.Forms.Adapters
Imports System.Net
Imports Norritec.CTe.Helpers
Imports SAPbobsCOM
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.WS

Namespace Forms
Partial Public Class LORLEZAAtiv
    Inherits FormAdapter

#Region "Activation Variables"
    ''' <summary>
    ''' Embedded in C1, and compared with field 2 of every decoded activation code, so both sides
    ''' must use the same text.
    ''' </summary>
    Private Shared _AddOn As String = "CT-e"
    ''' <summary>
    ''' Row key "1" of this table holds U_Ativacao and U_UTRL; ActivateVersion and
    ''' AllowLicenseRenewCheck only update that row when it already exists.
    ''' </summary>
    Private Shared _ActivationTable As String = "@LORLEZA_CTE_VS"
    ''' <summary>
    ''' Set only after a successful save; the unload handler reads it to decide whether to warn that
    ''' the add-on will end.
    ''' </summary>
    Private _Ativado As Boolean = False
#End Region

    ''' <summary>
    ''' Assigned at the end of Show, so the unload handler is wired only if Show got that far
    ''' without an exception.
    ''' </summary>
    Private WithEvents _SBOApplication As SAPbouiCOM.Application

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Form Events"
    Public Shadows Sub Show()
        Try
            MyBase.Show()
            ' Every Crypt and DeCrypt in this file uses the Ativador key type, so codes from the
            ' server must be produced with the matching key.
            Dim ph As New PasswordHelper(PasswordHelper.enKeyType.Ativador)

            Me.txtSv.Value = Me.SBOCompany.Server
            Me.txtBD.Value = Me.SBOCompany.CompanyDB
            Me.txtUsr.Value = Me.SBOCompany.UserName
            Me.txtAmb.Value = IIf(Me.SBOApplication.IsHostedEnvironment, "On-demand", "On-premise")
            Me.txtAddon.Value = $"{_AddOn} versão {My.Application.Info.Version.ToString()}"
            Me.txtSvAtiv.Value = My.Resources.CompanyActivationURL

            'C1
            Dim DataHora As String = Now.ToString("yyyy-MM-ddTHH:mm:ss")
            Dim c1 As String = $"{DataHora}|{_AddOn}|{My.Application.Info.Version.ToString().Replace(".", "")}|{Me.SBOCompany.UserName}|{IIf(Me.SBOApplication.IsHostedEnvironment, "2", "1")}"
            Me.txtC1.Value = ph.Crypt(c1)

            'C2
            Dim c2 As String = DataHora
            Using dtBPL As DataTable = CompanyController.GetCNPJs()
                For Each oRow As DataRow In dtBPL.Rows
                    ' Tax ids are stripped of punctuation before sending, and rows with an empty
                    ' result are skipped, so a company with no tax ids sends only the timestamp in
                    ' C2.
                    Dim cnpj As String = StringHelper.RemoveSpecialChars(CStr(oRow("TaxIdNum")), Nothing)
                    If Not String.IsNullOrEmpty(cnpj) Then
                        c2 = $"{c2}|{cnpj}"
                    End If
                Next
            End Using
            Me.txtC2.Value = ph.Crypt(c2)

            ' Must follow the field setup: once this is set, the ItemEvent handler starts
            ' receiving events, including this form's unload.
            _SBOApplication = Me.SBOApplication

        Catch ex As Exception
            ' Errors leave the form open with whatever fields were already filled.
            Me.SBOApplication.MessageBox(ex.Message, 1, "Ok")
        End Try
    End Sub

    ''' <summary>
    ''' Tries a direct request first and, if it throws, retries through the activation proxy. The
    ''' first attempt's message is kept and shown only when the second attempt also fails. The
    ''' button is disabled while the requests run and re-enabled in Finally whatever the outcome.
    ''' </summary>
    Private Sub btnCA_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCA.et_CLICK
        Dim Message As String = String.Empty
        If pVal.ActionSuccess Then
            Try
                Me.btnCA.Enabled = False
                Try
                    TryActivate()
                Catch ex As Exception
                    Message = "Ocorreu um erro ao tentar ativar. 1ª Tentativa. " & ex.Message
                    If ex.InnerException IsNot Nothing Then
                        Message &= " " & ex.InnerException.ToString
                    End If
                    TryActivate(True)
                End Try
            Catch ex As Exception
                Message &= vbNewLine & "Ocorreu um erro ao tentar ativar. 2ª Tentativa." & ex.Message
                If ex.InnerException IsNot Nothing Then
                    Message &= " " & ex.InnerException.ToString
                End If
                Me.SBOApplication.SetStatusBarMessage(Message, SAPbouiCOM.BoMessageTime.bmt_Short, True)
                Me.SBOApplication.MessageBox(Message, 1, "Ok")
            Finally
                Me.btnCA.Enabled = True

                'Remove configuração de proxy
                If ProxyController.GetProxy Is Nothing Then
                    ' Undoes the global proxy that TryActivate(True) may have set, so later web
                    ' requests in the process do not keep using it; this runs only when no proxy
                    ' is configured, leaving a configured one in place.
                    WebRequest.DefaultWebProxy = Nothing
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The code is validated before it reaches txtCA, so the field only ever shows a code that
    ''' passed ValidateActivationCode.
    ''' </summary>
    Private Sub TryActivate(Optional UseActivationProxy As Boolean = False)
        Me.SBOApplication.SetStatusBarMessage("Consultando servidores. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, False)

        If UseActivationProxy Then
            If ProxyController.GetProxy Is Nothing Then
                ' Changes the process-wide default proxy, not just this request; a non-numeric
                ' port resource makes Integer.Parse throw, which surfaces as the second-attempt
                ' error.
                WebRequest.DefaultWebProxy = New WebProxy(My.Resources.ActivationProxyServerOrIp, Integer.Parse(My.Resources.ActivationProxyPort))
            End If
        End If

        Dim CodigoAtivador As String = LicenseServerController.GetActivationCode(Me.txtC1.Value, Me.txtC2.Value)

        ValidateActivationCode(CodigoAtivador)
        Me.txtCA.Value = CodigoAtivador

        Me.SBOApplication.SetStatusBarMessage("Código de ativação gerado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Short, False)
    End Sub

    ''' <summary>
    ''' ActivateVersion validates txtCA again before writing; _Ativado is set before Close so the
    ''' unload handler skips its warning.
    ''' </summary>
    Private Sub btnSave_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnSave.et_CLICK
        If pVal.ActionSuccess Then
            Try
                ActivateVersion()
                Me.SBOApplication.MessageBox("Ativação realizada com sucesso. Será necessário reiniciar o AddOn.", 1, "Ok")
                _Ativado = True
                Me.SBOForm.Close()
            Catch ex As Exception
                Me.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, True)
                Me.SBOApplication.MessageBox(ex.Message, 1, "Ok")
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Acts only before the unload of this form. It sets SubMain._SBOShutDown and ends the Windows
    ''' Forms message loop, so every way of closing the form (Cancel, Save or the window's close
    ''' box) terminates the add-on.
    ''' </summary>
    Private Sub _SBOApplication_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _SBOApplication.ItemEvent
        If pVal.BeforeAction Then
            If FormUID = Me.SBOForm.UniqueID Then

                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    If Not _Ativado Then
                        Me.SBOApplication.MessageBox("Está ação irá encerrar o AddOn. Para ativar reinicei o AddOn.", 1, "Ok")
                    End If
                    SubMain._SBOShutDown = True
                    System.Windows.Forms.Application.Exit()
                End If
            End If

        End If
    End Sub

    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            ' Closing raises the unload event handled above, which ends the add-on.
            Me.SBOForm.Close()
        End If
    End Sub

#End Region

#Region "Activation Routines"
    ''' <summary>
    ''' Returns True only when the query yields a row whose U_Ativacao passes
    ''' ValidateActivationCode. Every exception, including validation failures and a missing table,
    ''' yields False. The table name fills placeholder {0} of the stored query.
    ''' </summary>
    Public Shared Function ActivatedVersion() As Boolean
        Try
            Dim sSQL As String = String.Format(QueryController.GetQuery("LORLEZAAtiv.ActivatedVersion.R"), _ActivationTable)
            Dim oCompany As SAPbobsCOM.Company = ApplicationAdapter.GetCompany()
            Dim oRS As Recordset = oCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
            oRS.DoQuery(sSQL)
            If Not oRS.EoF Then
                Dim CodigoAtivador As String = oRS.Fields.Item("U_Ativacao").Value
                ValidateActivationCode(CodigoAtivador)
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' If row "1" does not exist, nothing is written and no exception is raised.
    ''' </summary>
    Private Sub ActivateVersion()
        Try
            ValidateActivationCode(Me.txtCA.Value)
            Dim oUT As UserTable = UserTableController.GetUserTable(_ActivationTable, Nothing)
            If oUT.GetByKey("1") Then
                oUT.UserFields.Fields.Item("U_Ativacao").Value = Me.txtCA.Value
                ' The DI API Update returns 0 on success; any other value is turned into an
                ' exception carrying the company's last error text.
                Dim lretcode As Integer = oUT.Update
                If lretcode <> 0 Then
                    Throw New Exception(Me.SBOCompany.GetLastErrorDescription)
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' The decoded code is split on "|": field 0 is a date, 1 is the status "A", 2 is the add-on
    ''' name (or the server message when the status is not "A"), 3 is the version, 4 is an expiry
    ''' date or "*", and fields 5 onward are tax ids. A code with too few fields throws an index
    ''' exception rather than one of the messages below.
    ''' </summary>
    Public Shared Sub ValidateActivationCode(Codigo As String)
        If String.IsNullOrEmpty(Codigo) Then
            Throw New Exception("Código de ativação em branco.")
        End If

        Dim ph As New PasswordHelper(PasswordHelper.enKeyType.Ativador)
        Dim result As String = ph.DeCrypt(Codigo)
        Dim resArr() As String = result.Split(New Char() {"|"c})

        'Mandatory data check
        Dim [cDate] As String = resArr(0)
        If Not IsDate([cDate]) Then
            Throw New Exception("Código de ativação em formato inválido.")
        End If

        'server response check
        Dim cServerResponse As String = resArr(1)
        ' For example, a decoded "date|E|text" raises an exception quoting "text".
        If cServerResponse <> "A" Then
            Dim cServerMessage As String = resArr(2)
            Throw New Exception($"Erro ao gerar código de ativação. Servidor da {My.Resources.CompanyName} Informa: {cServerMessage}")
        End If

        'Addon code check
        Dim cAddOn As String = resArr(2)
        If cAddOn <> _AddOn Then
            Throw New Exception("AddOn gerado no código de ativação difere do instalado.")
        End If

        'Version check
        Dim cVersion As String = resArr(3)
        ' A code is rejected when the installed MinorRevision is greater than the version in field
        ' 3.
        If My.Application.Info.Version.MinorRevision > cVersion Then
            Throw New Exception("Versão do addOn instalada é maior do que a gerada no código de ativação.")
        End If

        'Validade check
        Dim cValidade As String = resArr(4)
        ' "*" means no expiry. Otherwise the field is converted implicitly to Date, so its format
        ' must parse under the current culture, and the code is rejected once Now passes it.
        If cValidade <> "*" Then
            Dim cValidadeDate As Date = cValidade
            If Now > cValidadeDate Then
                Throw New Exception("Data atual é maior que data de revalidação. Será necessário gerar um novo o código de ativação.")
            End If
        End If

        'CNPJ check
        Using dt As DataTable = CompanyController.GetCNPJs()
            ' Every tax id from field 5 onward must match one of the company's tax ids; company
            ' tax ids missing from the code are allowed. For example, a code with fields 5 and 6
            ' passes only if both appear among the branch rows.
            For i As Integer = 5 To resArr.Length - 1
                Dim bFoundCNPJ As Boolean = False
                For Each oRow As DataRow In dt.Rows
                    Dim cCNPJ As String = StringHelper.RemoveSpecialChars(CStr(oRow.Item("TaxIdNum")), Nothing)
                    If cCNPJ = resArr(i) Then
                        bFoundCNPJ = True
                        Exit For
                    End If
                Next
                If Not bFoundCNPJ Then
                    Throw New Exception($"CNPJ {resArr(i)} gerado no código de ativação não pertence a base SAP.")
                End If
            Next
        End Using

    End Sub

    ''' <summary>
    ''' Returns silently when Pack is empty or the renewal window is closed. It prepends a header
    ''' line (SAP version, add-on version, user code, user name, e-mail, mobile), calls GetLicencas,
    ''' and writes each returned key through LicenseUpdate. All exceptions are logged here and never
    ''' reach the caller.
    ''' </summary>
    Public Shared Sub LicensesRenew(Pack As String)
        Try
            If String.IsNullOrEmpty(Pack) Then
                Exit Sub
            End If

            'Verifica Tempo de Renovação
            If Not AllowLicenseRenewCheck() Then
                Exit Sub
            End If

            Dim UserName As String = String.Empty
            Dim userMail As String = String.Empty
            Dim userMobilePhone As String = String.Empty
            Dim cmp As SAPbobsCOM.Company = ApplicationAdapter.GetCompany()
            Dim userId As Integer = UserTableController.GetUserId(cmp, cmp.UserName)
            Dim oUser As Users = cmp.GetBusinessObject(BoObjectTypes.oUsers)
            If oUser.GetByKey(userId) Then
                ' Tabs and carriage returns are removed because they separate fields and lines in
                ' the request.
                UserName = oUser.UserName.Replace(vbTab, "").Replace(vbCr, "")
                userMail = oUser.eMail.Replace(vbTab, "").Replace(vbCr, "")
                userMobilePhone = oUser.MobilePhoneNumber.Replace(vbTab, "").Replace(vbCr, "")
            End If

            Pack = $"{cmp.Version}{vbTab}{My.Application.Info.Version.ToString()}{vbTab}{cmp.UserName}{vbTab}{UserName}{vbTab}{userMail}{vbTab}{userMobilePhone}{vbCr}{Pack}"

            Dim ph As New PasswordHelper(PasswordHelper.enKeyType.Ativador)
            Dim encrypted As String = ph.Crypt(Pack)
            Dim ws As New SvAtiv
            ws.Url = My.Resources.CompanyActivationURL
            Dim result As String = ws.GetLicencas(encrypted)
            If Not String.IsNullOrEmpty(result) Then
                ' Mid is 1-based, so this accepts "EX|" starting at the first or the second
                ' character; Mid(result, 4) is the text after "EX|" when it starts at the first.
                If Mid(result, 1, 3) = "EX|" OrElse Mid(result, 2, 3) = "EX|" Then
                    Dim msg As String = $"Resposta do servidor: {Mid(result, 4)}"
                    Throw New Exception(msg)
                End If
                result = ph.DeCrypt(result)
                Dim Lines() As String = result.Split(CChar(vbCr))
                For Each line As String In Lines
                    Dim licValues() As String = line.Split(CChar(vbTab))
                    ' Lines with fewer than four tab-separated fields, such as the empty piece
                    ' after a final carriage return, are skipped.
                    If licValues.Length >= 4 Then
                        Dim Code As Integer = CInt(licValues(0))
                        Dim CNPJ As String = StringHelper.RemoveSpecialChars(licValues(1), Nothing)
                        Dim AddOn As PasswordHelper.enKeyType = CInt(licValues(2))
                        If AddOn = PasswordHelper.enKeyType.Nulo Then
                            Throw New Exception("Add-on não identificado para renovação de licença.")
                        End If
                        Dim Key As String = licValues(3)

                        LicenseUpdate(Code, AddOn, Key)
                    End If
                Next
            End If
        Catch ex As Exception
            LogHelper.Write("Erro ao renovar licenças", ex)
        End Try
    End Sub
    ''' <summary>
    ''' Unlike the Pack overload, exceptions propagate to the caller. Each license with a non-empty
    ''' key is written once for every tax id it lists, with the branch resolved by
    ''' BranchController.GetBPLId.
    ''' </summary>
    Public Shared Sub LicensesRenew(Keys As Dictionary(Of List(Of PasswordHelper.enKeyType), String))
        If Keys.Count > 0 Then

            'Verifica Tempo de Renovação
            If Not AllowLicenseRenewCheck() Then
                Exit Sub
            End If

            Dim ListOfLicenses As List(Of Models.License.License) = LicenseServerController.GetLicense(Keys)
            For Each oLic As Models.License.License In ListOfLicenses
                If Not String.IsNullOrEmpty(oLic.Key) Then
                    For Each sCNPJ As String In oLic.CNPJs
                        Dim Code As Integer = BranchController.GetBPLId(sCNPJ, False)
                        Dim AddOn As PasswordHelper.enKeyType = oLic.KeyType
                        LicenseUpdate(Code, AddOn, oLic.Key)
                    Next
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Returns False only when a timestamp from less than 360 minutes ago is found. Whenever it
    ''' allows, it writes the current time, so each allowed call starts a new window. For example, a
    ''' last check 200 minutes ago gives False, and one 400 minutes ago gives True and replaces the
    ''' timestamp. An exception keeps the value already reached, which is True unless the window
    ''' check had already set False.
    ''' </summary>
    Private Shared Function AllowLicenseRenewCheck() As Boolean
        'Balanceia a carga de requisição
        Dim Allow As Boolean = True
        Try
            Dim ut As UserTable = UserTableController.GetUserTable(_ActivationTable, Nothing)
            If ut.GetByKey("1") Then
                Dim ph As New PasswordHelper(PasswordHelper.enKeyType.Ativador)

                'Checa se pode renovar
                Dim LastValidation As String = ut.UserFields.Fields.Item("U_UTRL").Value
                If Not String.IsNullOrEmpty(LastValidation) Then
                    Dim LastValidationDate As Date
                    Try
                        Dim DataHora As String = ph.DeCrypt(LastValidation)
                        LastValidationDate = Date.Parse(DataHora)
                    Catch
                        ' A timestamp that cannot be decoded falls back to this very old date, so
                        ' the difference is large and renewal is allowed.
                        LastValidationDate = CDate("1899-12-30")
                    End Try
                    Dim minutes As Long = DateDiff(DateInterval.Minute, LastValidationDate, Now)
                    If minutes < 360 Then
                        Allow = False
                    End If
                End If
                If Allow Then
                    'Atualiza Última data de validação
                    Dim DataHora As String = Now.ToString("yyyy-MM-ddTHH:mm:ss")
                    DataHora = ph.Crypt(DataHora)
                    ut.UserFields.Fields.Item("U_UTRL").Value = DataHora
                    ' The Update result is not checked here.
                    ut.Update()
                End If
            End If
        Catch
        End Try
        Return Allow
    End Function

    ''' <summary>
    ''' Only the CTe type maps to a table and key field; any other type throws. A missing row for
    ''' Code leaves the key unchanged without error.
    ''' </summary>
    Private Shared Sub LicenseUpdate(Code As String, Addon As PasswordHelper.enKeyType, Key As String)
        Dim tb As String
        Dim fkey As String
        Select Case Addon
            Case PasswordHelper.enKeyType.CTe

                tb = "LORLEZA_CTE_CONFIG"
                fkey = "U_ChaveAddOn"

            Case Else
                Throw New Exception($"Tipo de add-on não mapeado para renovação de licença. Tipo: {Addon.ToString()}")
        End Select

        Dim oUT As UserTable = UserTableController.GetUserTable(tb, Nothing)
        If oUT.GetByKey(Code) Then
            oUT.UserFields.Fields.Item(fkey).Value = Key
            Dim lretcode As Integer = oUT.Update
            If lretcode <> 0 Then
                Throw New Exception(ApplicationAdapter.GetCompany().GetLastErrorDescription)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sends one request line (branch id, tax id, numeric add-on type) behind the same user header
    ''' used by LicensesRenew. It returns field 3 of the first response line with at least four
    ''' fields and throws if none is found. Exceptions are rethrown to the caller.
    ''' </summary>
    Public Shared Function GetLicense(BPLId As Integer, CNPJ As String, AddOn As PasswordHelper.enKeyType) As String
        Try
            Dim Key As String = String.Empty
            ' Converts the enum to its numeric value, so the server receives a number rather than
            ' the enum's name.
            Dim Pack As String = $"{BPLId}{vbTab}{CNPJ}{vbTab}{Integer.Parse(CStr(CInt(AddOn)))}{vbCr}"

            Dim UserName As String = String.Empty
            Dim userMail As String = String.Empty
            Dim userMobilePhone As String = String.Empty
            Dim cmp As SAPbobsCOM.Company = ApplicationAdapter.GetCompany()
            Dim userId As Integer = UserTableController.GetUserId(cmp, cmp.UserName)
            Dim oUser As Users = cmp.GetBusinessObject(BoObjectTypes.oUsers)
            If oUser.GetByKey(userId) Then
                UserName = oUser.UserName.Replace(vbTab, "").Replace(vbCr, "")
                userMail = oUser.eMail.Replace(vbTab, "").Replace(vbCr, "")
                userMobilePhone = oUser.MobilePhoneNumber.Replace(vbTab, "").Replace(vbCr, "")
            End If

            Pack = $"{cmp.Version}{vbTab}{My.Application.Info.Version.ToString()}{vbTab}{cmp.UserName}{vbTab}{UserName}{vbTab}{userMail}{vbTab}{userMobilePhone}{vbCr}{Pack}"

            Dim ph As New PasswordHelper(PasswordHelper.enKeyType.Ativador)
            Dim encrypted As String = ph.Crypt(Pack)

            Dim ws As New SvAtiv
            ws.Url = My.Resources.CompanyActivationURL
            Dim result As String = ws.GetLicencas(encrypted)
            If Not String.IsNullOrEmpty(result) Then
                If Mid(result, 1, 3) = "EX|" OrElse Mid(result, 2, 3) = "EX|" Then
                    Dim msg As String = $"Resposta do servidor: {Mid(result, 4)}"
                    Throw New Exception(msg)
                End If
                result = ph.DeCrypt(result)
                Dim Lines() As String = result.Split(CChar(vbCr))
                For Each line As String In Lines
                    Dim licValues() As String = line.Split(CChar(vbTab))
                    If licValues.Length >= 4 Then
                        ' Tests the AddOn argument, not the response, so a Nulo argument fails
                        ' only once a usable line is found.
                        If AddOn = PasswordHelper.enKeyType.Nulo Then
                            Throw New Exception("Add-on não identificado para renovação de licença.")
                        End If
                        Key = licValues(3)
                        Exit For
                    End If
                Next
            End If

            If String.IsNullOrEmpty(Key) Then
                Throw New Exception("Chave não encontrada. Veja a situação do contrato com o fornecedor do software.")
            End If

            Return Key
        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region
End Class
End Namespace
