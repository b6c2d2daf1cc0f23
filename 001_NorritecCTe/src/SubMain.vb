' Starts an SAP Business One add-on and keeps it running. It sets the thread culture, gets the UI
' application and the DI company from ApplicationAdapter, and then either initializes at once or
' waits until the ItemEvent handler sees an activated form of type 1320000702. Initialization may
' first show an update form; that form's OnFinishUpdate event leads into CompleteInitialize, which
' sets event filters, checks licenses, starts a 5-second timer and loads menus. The handlers share
' the module-level _SBOApplication, _SBOCompany, _InitializeExecuted and _SBOShutDown. Shutdown
' events set _SBOShutDown before Application.Exit so that OnAddonExit knows to clean up and end
' the process.
Imports System.Collections.ObjectModel
Imports System.Configuration
Imports System.IO
Imports System.Net
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Threading
Imports System.Timers
Imports System.Xml
Imports B1.Forms.Adapters
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Forms
Imports Norritec.CTe.MyForms
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Helpers.PasswordHelper
Imports Norritec.CTe.Interfaces
Imports Norritec.CTe.Models
Imports Norritec.CTe.SysForms
Imports Norritec.CTe.Controllers.CDController
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Norritec.CTe.DocumentModel

Module SubMain

#Region "Propriedades e Variáveis Estáticas/Globais/Compartilhadas"

    ''' <summary>
    ''' WithEvents is what connects the ItemEvent, AppEvent and MenuEvent handlers below to this
    ''' object. Main assigns it once, and the handlers only start receiving events after that.
    ''' </summary>
    Private WithEvents _SBOApplication As SAPbouiCOM.Application
    Public ReadOnly Property SBOApplication As SAPbouiCOM.Application
        Get
            Return _SBOApplication
        End Get
    End Property

    Private _SBOCompany As SAPbobsCOM.Company
    Public ReadOnly Property SBOCompany As SAPbobsCOM.Company
        Get
            Return _SBOCompany
        End Get
    End Property

    ''' <summary>
    ''' Stays False until CompleteInitialize sets it. A license that is not activated skips that
    ''' step, so in that case it stays False.
    ''' </summary>
    Private _IsMultiBranch As Boolean = False
    Public ReadOnly Property IsMultiBranch As Boolean
        Get
            Return _IsMultiBranch
        End Get
    End Property

    Public Property CurrentFrmCTe As Forms.LORLEZAFrmCTe

    ''' <summary>
    ''' Kept at module level so that ClosePGBFormAndSAP can reach the form's SBOForm after the
    ''' update form raises OnCloseSAP.
    ''' </summary>
    Private _FrmAGLPGB As Forms.LORLEZAVersionStepsPGB
    Private _BranchChooseFormIsOpened As String

    ''' <summary>
    ''' Returns True only when a debugger is attached. Any exception from the check gives False, so
    ''' the add-on falls back to non-development mode.
    ''' </summary>
    Private Function GetUnderDev() As Boolean
        Dim sRetorno As Boolean = False

        Try
            sRetorno = IIf(Debugger.IsAttached, True, False)
        Catch
        End Try

        Return sRetorno
    End Function

    ''' <summary>
    ''' Compares the active form's Type with 1320000702. Any failure, such as no active form,
    ''' returns False, and Main then initializes straight away.
    ''' </summary>
    ReadOnly Property BranchChooseFormIsOpened As Boolean
        Get

            Try
                Return _SBOApplication.Forms.ActiveForm.Type = 1320000702
            Catch
                Return False
            End Try

        End Get
    End Property


    Public WithEvents _LiveDataCte As New LiveDataCte

    ''' <summary>
    ''' Set at the start of InitializeMain. The ItemEvent handler checks it so that a later
    ''' FORM_ACTIVATE cannot start a second initialization.
    ''' </summary>
    Private _InitializeExecuted As Boolean

#End Region

#Region "AddOn Default, Inicialização e Finalização"

    'Função principal do AddOn
    <STAThread()>
    Sub Main()
        '//Conecta ao SAP e SQL Server
        Try
            ' pt-BR affects how dates and numbers are formatted and parsed on this thread,
            ' including the date strings built in AddMessage.
            Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("pt-BR")
            Thread.CurrentThread.CurrentUICulture = New System.Globalization.CultureInfo("pt-BR")

            ' These adapter settings are assigned before GetApplication and GetCompany are called
            ' below.
            ApplicationAdapter.UnderDevelopment = GetUnderDev()
            ApplicationAdapter.AddOnNamespace = "LORLEZA"
            ApplicationAdapter.DeveloperStringConnection = "0030002C0030002C00530041005000420044005F00440061007400650076002C0050004C006F006D0056004900490056"

            ' The UI object must exist before BranchChooseFormIsOpened and the catch block run,
            ' because both use it.
            _SBOApplication = ApplicationAdapter.GetApplication()
            _SBOCompany = ApplicationAdapter.GetCompany()

            ' Every Application.Exit in this module ends up in OnAddonExit, which looks at
            ' _SBOShutDown to decide whether to clean up.
            AddHandler Application.ApplicationExit, AddressOf OnAddonExit

            B1Controller.SetCompanyInfo()

            ' When the 1320000702 form is active, initialization is deferred to
            ' _SBOApplication_ItemEvent, which runs it on that form's FORM_ACTIVATE.
            If BranchChooseFormIsOpened = False Then
                Call InitializeMain()
            End If


            ' Runs a message loop with no main form so the process stays alive to receive COM
            ' events. It returns only after Application.Exit.
            Application.Run()

        Catch ex As Exception

            ' If the failure happened before the UI connection existed, the message can only go to
            ' the log.
            If _SBOApplication Is Nothing Then
                Call LogHelper.Write(ex.Message)
            Else
                _SBOApplication.MessageBox(ex.Message)
            End If

            Application.Exit()

        End Try
    End Sub

    Private Sub InitializeMain()
        ' The flag is set before any other work, so a FORM_ACTIVATE that arrives while this runs
        ' does not call InitializeMain again.
        Thread.Sleep(500)
        _InitializeExecuted = True

        ' This callback is global for the process. It accepts a server certificate only when the
        ' SSL policy reports no errors, and every HTTPS call made by the add-on uses it.
        ServicePointManager _
            .ServerCertificateValidationCallback =
            Function(sender As Object,
                     cert As X509Certificate,
                     chain As X509Chain,
                     sslPolicyErrors As System.Net.Security.SslPolicyErrors)
                Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
            End Function
        Dim verificadorVersao As New VersionController(_SBOApplication)
        ' When an update is needed, CompleteInitialize runs later from the progress form's
        ' OnFinishUpdate event. OnCloseSAP goes to ClosePGBFormAndSAP instead.
        If verificadorVersao.HaveToUpdate() Then

            _FrmAGLPGB = New LORLEZAVersionStepsPGB()
            AddHandler _FrmAGLPGB.OnCloseSAP, AddressOf ClosePGBFormAndSAP
            AddHandler _FrmAGLPGB.OnFinishUpdate, AddressOf CompleteInitialize
            Call _FrmAGLPGB.Show()
        Else
            Call CompleteInitialize()
        End If
    End Sub

    Private Sub _SBOApplication_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) _
    Handles _SBOApplication.ItemEvent


        ' Only after-action events that succeeded are considered, so a before-action or failed
        ' activation never triggers initialization.
        If pVal.ActionSuccess = True Then
            If pVal.FormType = 1320000702 AndAlso pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_ACTIVATE AndAlso _InitializeExecuted = False Then
                Try
                    Call InitializeMain()
                Catch ex As Exception

                    If _SBOApplication Is Nothing Then
                        Call LogHelper.Write(ex.Message)
                    Else
                        _SBOApplication.MessageBox(ex.Message)
                    End If

                    Application.Exit()

                End Try
            End If

        End If

    End Sub

    ''' <summary>
    ''' Shares the Main error policy: any exception is shown or logged, and then the add-on exits.
    ''' </summary>
    Private Sub CompleteInitialize()

        Try
            ' Without an activated version only the registration form opens. Event filters,
            ' licenses, the timer and menus are all skipped.
            If LORLEZAAtiv.ActivatedVersion Then
                ' Must be assigned before anything in the client CD code asks for a certificate.
                ClientCDController.FuncGetCertificate = AddressOf CDController.GetCertificate
                SetEventFilters()
                _IsMultiBranch = CompanyController.UsesMultiBranch()
                RemoveTmpAttachments()
                UIController.ClearTempDir()
                '//Eu sei que é uma variável não utilizada, mas quem mandou não findar o objeto DocumentForm no Main?
                '//Como forma de corrigir, vou fazer as verificações aqui, pois estou sem tempo de mexer no main
                Dim NotUsedForReason As New DocumentForm(_SBOApplication, _SBOCompany)
                ' CheckLicenses fills _LicensesKeys, and LicensesRenew reads it on the next line,
                ' so these two calls must stay in this order.
                Call CheckLicenses()
                Forms.LORLEZAAtiv.LicensesRenew(_LicensesKeys)
                Controllers.FormCacheController.Init()
                ' The timer starts only after a successful activated initialization, so the
                ' keep-alive and 12-hour checks never run on the registration path.
                Call ConfigTimer()
                LoadMenusFromXML()

            Else
                Dim UserRegister As New LORLEZAAtiv
                UserRegister.Show()
            End If
        Catch ex As Exception

            If _SBOApplication Is Nothing Then
                Call LogHelper.Write(ex.Message)
            Else
                _SBOApplication.MessageBox(ex.Message)
            End If

            Application.Exit()

        End Try
    End Sub

    ''' <summary>
    ''' Limits five event types (FORM_LOAD, CLICK, ITEM_PRESSED, CHOOSE_FROM_LIST, PRINT) to the
    ''' same eleven form types. A form type or event type added elsewhere needs a matching line
    ''' here, or its events may not reach the add-on.
    ''' </summary>
    Private Sub SetEventFilters()

        'FORM_LOAD
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_FORM_LOAD, 140)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_FORM_LOAD, 133)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_FORM_LOAD, 60090)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_FORM_LOAD, 180)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_FORM_LOAD, 179)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_FORM_LOAD, 60091)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_FORM_LOAD, 143)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_FORM_LOAD, 182)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_FORM_LOAD, 141)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_FORM_LOAD, 181)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_FORM_LOAD, 60092)

        'CLICK
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_CLICK, 140)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_CLICK, 133)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_CLICK, 60090)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_CLICK, 180)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_CLICK, 179)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_CLICK, 60091)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_CLICK, 143)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_CLICK, 182)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_CLICK, 141)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_CLICK, 181)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_CLICK, 60092)

        'ITEM_PRESSED
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_ITEM_PRESSED, 140)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_ITEM_PRESSED, 133)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_ITEM_PRESSED, 60090)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_ITEM_PRESSED, 180)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_ITEM_PRESSED, 179)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_ITEM_PRESSED, 60091)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_ITEM_PRESSED, 143)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_ITEM_PRESSED, 182)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_ITEM_PRESSED, 141)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_ITEM_PRESSED, 181)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_ITEM_PRESSED, 60092)

        'CHOOSE_FROM_LIST
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_CHOOSE_FROM_LIST, 140)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_CHOOSE_FROM_LIST, 133)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_CHOOSE_FROM_LIST, 60090)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_CHOOSE_FROM_LIST, 180)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_CHOOSE_FROM_LIST, 179)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_CHOOSE_FROM_LIST, 60091)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_CHOOSE_FROM_LIST, 143)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_CHOOSE_FROM_LIST, 182)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_CHOOSE_FROM_LIST, 141)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_CHOOSE_FROM_LIST, 181)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_CHOOSE_FROM_LIST, 60092)

        'PRINT
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_PRINT, 140)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_PRINT, 133)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_PRINT, 60090)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_PRINT, 180)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_PRINT, 179)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_PRINT, 60091)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_PRINT, 143)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_PRINT, 182)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_PRINT, 141)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_PRINT, 181)
        ApplicationAdapter.SetEventFilter(SAPbouiCOM.BoEventTypes.et_PRINT, 60092)

    End Sub

#End Region

#Region "Timer para evitar erros de RPC_SERVER_UNAVAILABLE"
    Private WithEvents _Timer As System.Timers.Timer
    Private Sub ConfigTimer()
        _Timer = New System.Timers.Timer
        ' Fires every 5000 ms. System.Timers.Timer raises Elapsed on a thread-pool thread, so
        ' OnTimedEvent runs outside the UI thread.
        _Timer.Interval = 5000
        _Timer.Enabled = True
        AddHandler _Timer.Elapsed, AddressOf OnTimedEvent
    End Sub

    Private Async Sub OnTimedEvent()

        ' Runs on each tick: first the windows-message call, then the 12-hour disconnect check.
        RemoveWindowsMessage(_SBOApplication)
        EnforceEndAppDesconectedFromSap()
    End Sub

    ''' <summary>
    ''' The parameter is typed Object, so the call is late-bound. Any error, including a lost
    ''' connection, is silently ignored so the timer keeps running.
    ''' </summary>
    Public Sub RemoveWindowsMessage(ByRef SBOApplication As Object)
        Try
            SBOApplication.RemoveWindowsMessage(275, True)
        Catch
        End Try
    End Sub

#End Region

#Region "Limpeza de Arquivos Temporários"

    ''' <summary>
    ''' Deletes only top-level *.xml and *.pdf files in AnexoEmailTMP under the add-on directory. A
    ''' missing folder does nothing, and the first failure stops the cleanup silently.
    ''' </summary>
    Private Sub RemoveTmpAttachments()
        Dim TempPath As String
        Dim arquivos As ReadOnlyCollection(Of String)

        Try

            TempPath = String.Format("{0}\AnexoEmailTMP", My.Application.Info.DirectoryPath)

            If My.Computer.FileSystem.DirectoryExists(TempPath) Then
                arquivos = My.Computer.FileSystem.GetFiles(TempPath, FileIO.SearchOption.SearchTopLevelOnly, "*.xml")

                For Each arquivo As String In arquivos
                    My.Computer.FileSystem.DeleteFile(arquivo)
                Next

                arquivos = My.Computer.FileSystem.GetFiles(TempPath, FileIO.SearchOption.SearchTopLevelOnly, "*.pdf")

                For Each arquivo As String In arquivos
                    My.Computer.FileSystem.DeleteFile(arquivo)
                Next

            End If
        Catch
        End Try


    End Sub

#End Region

#Region "Checando Aviso de Licenças Próximas do Vencimento"
    Private _ListaRenovacaoLicencas As New StringBuilder
    ''' <summary>
    ''' Maps a list of key types to a CNPJ. Lookups search by value, so each CNPJ gets at most one
    ''' entry, whose list grows.
    ''' </summary>
    Private _LicensesKeys As New Dictionary(Of List(Of enKeyType), String)

    ''' <summary>
    ''' Reads the configuration for each company row Id and passes its key expiry date, key and
    ''' issuer data to AddMessage.
    ''' </summary>
    Private Sub CheckLicenses()

        Using Companies = CompanyController.GetCompanies()

            For Each company As DataRow In Companies.Rows

                Dim BPLId As Integer = company("Id")
                Dim ConfigCTe As ConfigCTeModel
                ConfigCTe = ConfigCTeController.GetConfigCTe(BPLId)

                AddMessage(BPLId, ConfigCTe.DataValidadeChave, ConfigCTe.ChaveAddOn, ConfigCTe.Issuer.CNPJ, ConfigCTe.Issuer.RS)

            Next

        End Using

    End Sub
    ''' <summary>
    ''' Skips companies with an empty key. It builds a warning for an expired key or one that
    ''' expires within 30 days, and records renewal entries in the two module-level collections.
    ''' </summary>
    Private Sub AddMessage(BPLId As Integer, DataValidadeChave As Date, ChaveAddOn As String, CNPJ As String, RS As String)
        Dim Mensagem As String
        Dim DiferencaDias As Long
        Try

            If String.IsNullOrEmpty(ChaveAddOn) = False Then
                Dim AddOn As String = "CT-e"

                ' For example, an expiry 20 days ahead gives DiferencaDias 20: the date is not
                ' past and 20 is at most 30, so the "irá vencer" text is used. An expiry already
                ' past takes the expired branch.
                DiferencaDias = DateDiff(DateInterval.Day, Now, DataValidadeChave)
                If Now > DataValidadeChave Then
                    Mensagem = $"A licença chave do add-on '{AddOn}' venceu em {DataValidadeChave.ToString("dd/MM/yyyy - HH:mm:ss")} ou é inválida. Empresa: {CNPJ} - {RS}."
                ElseIf DiferencaDias <= 30 Then
                    Mensagem = $"A licença chave do add-on '{AddOn}' irá vencer em {DataValidadeChave.ToString("dd/MM/yyyy - HH:mm:ss")}. Empresa: {CNPJ} - {RS}."
                End If

                If String.IsNullOrEmpty(Mensagem) = False Then
                    Dim oMsg = New MessageCreatorHelper($"Aviso importante {My.Resources.CompanyName}", Mensagem)
                    ' Sends to the current DI user only when MessageSent reports that this exact
                    ' text has not been sent yet, so restarts do not repeat the same warning.
                    If oMsg.MessageSent(Mensagem) = False Then
                        oMsg.AddRecipient(ApplicationAdapter.GetCompany().UserName)
                        oMsg.SendMessage()
                    End If
                End If

                ' Worked numbers: 20 days passes this test (below 40), and so does 60 (above 50).
                ' 45 days falls inside 40–50 and adds nothing.
                If DiferencaDias < 40 Or DiferencaDias > 50 Then

                    ' Appends one tab-separated line, BPLId, CNPJ and 40, ending in a carriage
                    ' return.
                    _ListaRenovacaoLicencas.AppendFormat("{2}{0}{3}{0}{4}{1}", Chr(9), Chr(13),
                                                             BPLId,
                                                             CNPJ, Integer.Parse(40))
                    ' If the CNPJ already has an entry, 40 is appended to that entry's existing
                    ' list key. Otherwise a new single-item list becomes the key.
                    If _LicensesKeys.Any(Function(x) x.Value = CNPJ) Then
                        _LicensesKeys.Where(Function(x) x.Value = CNPJ).FirstOrDefault.Key.Add(Integer.Parse(40))
                    Else
                        _LicensesKeys.Add(New List(Of enKeyType) From {Integer.Parse(40)}, CNPJ)
                    End If

                End If

            End If
        Catch

        End Try

    End Sub

#End Region

#Region "Desconectar quando o addon estiver desconectado do SAP"
    Public _SBOShutDown As Boolean = False
    Public Property SBOShutDown As Boolean
        Get
            Return _SBOShutDown
        End Get
        Set(value As Boolean)
            _SBOShutDown = value
        End Set
    End Property
    ''' <summary>
    ''' EnforceEndAppDesconectedFromSap measures the 12-hour limit against this value. It starts at
    ''' the time the module loads.
    ''' </summary>
    Public Property LastSoundFromSBOApplication As DateTime = Now
    Private Sub _SBOApplication_AppEvent(EventType As SAPbouiCOM.BoAppEventTypes) _
        Handles _SBOApplication.AppEvent
        ' Shutdown, server termination and company change all set _SBOShutDown before
        ' Application.Exit, so OnAddonExit takes its cleanup branch. A language change only
        ' reloads the menus.
        Select Case EventType
            Case SAPbouiCOM.BoAppEventTypes.aet_ShutDown

                _SBOShutDown = True

                Application.Exit()

            Case SAPbouiCOM.BoAppEventTypes.aet_LanguageChanged

                LoadMenusFromXML()

            Case SAPbouiCOM.BoAppEventTypes.aet_ServerTerminition
                _SBOShutDown = True


                Application.Exit()

            Case SAPbouiCOM.BoAppEventTypes.aet_CompanyChanged

                _SBOShutDown = True

                Application.Exit()

        End Select
    End Sub

    ''' <summary>
    ''' With _SBOShutDown set, it removes the add-on menu (ignoring errors), disposes the adapter
    ''' and ends the process with End. Any other exit only shows a restart message.
    ''' </summary>
    Public Sub OnAddonExit(sender As Object, e As EventArgs)

        If SBOShutDown = True Then
            Try
                _SBOApplication.Menus.RemoveEx("LORLEZA_MN_CTE")
            Catch
            End Try

            ApplicationAdapter.Dispose()
            End
        Else
            _SBOApplication.MessageBox("Ocorreu um erro no add-on, favor reiniciar o add-on.")
        End If

    End Sub


    ''' <summary>
    ''' Closing the progress form may fail if SAP already closed it, so that error is ignored and
    ''' CloseSAP still runs.
    ''' </summary>
    Private Sub ClosePGBFormAndSAP()

        If _FrmAGLPGB IsNot Nothing Then
            If _FrmAGLPGB.SBOForm IsNot Nothing Then
                Try
                    _FrmAGLPGB.SBOForm.Close()
                Catch
                End Try
            End If
        End If
        Call CloseSAP()
    End Sub

    ''' <summary>
    ''' Shows either the default restart text or MsgAlternativa when one is given, activates menu
    ''' 526, and then ends the process.
    ''' </summary>
    Public Sub CloseSAP(Optional ByVal MsgAlternativa As String = Nothing)
        Dim oItem As SAPbouiCOM.MenuItem

        Dim Msg As String = String.Format("O SAP deverá ser reiniciado para completo funcionamento do {0}.", My.Resources.AddonName)

        If String.IsNullOrEmpty(MsgAlternativa) = False Then
            Msg = MsgAlternativa
        End If

        _SBOApplication.MessageBox(Msg)
        oItem = _SBOApplication.Menus.Item("526")
        oItem.Activate()
        End
    End Sub

    ''' <summary>
    ''' The message is shown before the forms close and before End, so the user sees it while the
    ''' add-on is still connected.
    ''' </summary>
    Public Sub CloseAddon(Optional ByVal MsgAux As String = "")
        If String.IsNullOrEmpty(MsgAux) = False Then
            _SBOApplication.MessageBox(MsgAux)
        End If
        CloseAllLORLEZAForms()
        End
    End Sub

    ''' <summary>
    ''' A failure on one form is swallowed so the loop goes on to close the rest.
    ''' </summary>
    Private Sub CloseAllLORLEZAForms()

        For Each Form As SAPbouiCOM.Form In SBOApplication.Forms
            Try
                If Left(Form.UniqueID.ToUpper, 3) = "LORLEZA" Then
                    Form.Close()
                End If
            Catch
            End Try
        Next

    End Sub

#End Region

    ''' <summary>
    ''' For example, if LastSoundFromSBOApplication is 08:00 and a tick comes at 20:00, DateDiff in
    ''' hours gives 12, which is at least 12, so the adapter is disposed and the process ends.
    ''' </summary>
    Private Sub EnforceEndAppDesconectedFromSap()
        Try

            If DateDiff(DateInterval.Hour, LastSoundFromSBOApplication, Now()) >= 12 Then
                ApplicationAdapter.Dispose()
                End
            End If

        Catch

        End Try

    End Sub

#Region "Menus"

    ''' <summary>
    ''' Replaces the ?dir placeholder in the menu resource with the add-on directory before passing
    ''' the batch to SAP. It runs at startup and again on each language change.
    ''' </summary>
    Private Sub LoadMenusFromXML()

        Dim xmlDocument As New XmlDocument

        xmlDocument.LoadXml(My.Resources.MyMenus.ToString)

        _SBOApplication.LoadBatchActions($"{xmlDocument.InnerXml.Replace("?dir", My.Application.Info.DirectoryPath)}")

    End Sub

    Private Sub _SBOApplication_MenuEvent(ByRef pVal As SAPbouiCOM.MenuEvent, ByRef BubbleEvent As Boolean) _
        Handles _SBOApplication.MenuEvent

        Try

            ' Only after-action menu events are handled, so each menu opens its form once and
            ' SAP's own handling runs first.
            If pVal.BeforeAction Then
                Exit Sub
            End If


            Select Case pVal.MenuUID

                Case "MN_LORLEZA_CTE_CONFIG_BD"

                    Dim ProtheusConfig As New AGLBDConfig
                    ProtheusConfig.Show()

                Case "MN_LORLEZA_CTE_CD"
                    Dim frm As New LORLEZACd
                    frm.Show()

                Case "MN_LORLEZA_CTE_IBPT"
                    Controllers.IBPTaxController.Update(SBOApplication)

                Case "MN_LORLEZA_CTE_PROXY"
                    Dim Proxy As New LORLEZAProxy
                    Proxy.Show()

                Case "MN_LORLEZA_CTE_VEIC"
                    ShowUserTable("LORLEZA_CTE_CAD_VEIC - Cadastro de Veículos para CT-e", SBOApplication)

                Case "MN_LORLEZA_CTE_PORTOS"
                    ShowUserTable("LORLEZA_CTE_PORTOS - Cadastro de Portos", SBOApplication)

                Case "MN_LORLEZA_CTE_CONFIG_INI"
                    Dim Frm As New AGLCTeConf()
                    Frm.Show()

                Case "MN_LORLEZA_CTE_CTRL"
                    Dim FrmCTe As New AGLCTePC()
                    FrmCTe.Show()

                Case "MN_LORLEZA_CTE_Manual"

                    UIController.OpenUrl(My.Resources.CompanyBC, "BC-Norritec-CTe")

                Case "MN_LORLEZA_CTE_LORLEZA_Noticias"

                    UIController.OpenUrl(My.Resources.CompanyDownloads, "Versoes-Norritec-CTe")

                Case "MN_LORLEZA_CTE_AB_TBL"

                    'Checando permissão do usuário:
                    If IsSuperUser(SBOApplication.Company.UserName) = False Then
                        ' The exception is caught below and shown on the status bar, so a user who
                        ' is not a super user sees only that message.
                        Throw New Exception("Somente super usuários poderão visualizar a estrutura de tabelas deste produto.")
                    End If

                    Dim Frm As New LORLEZAAbrirTab
                    Frm.Show()

                Case "MN_LORLEZA_CTE_CR_C"

                    OpenCReportsVersionChooser()

                Case "MN_LORLEZA_CTE_REST_XML"


                    Dim Frm As New LORLEZARestXML()
                    Frm.Show()


            End Select

        Catch ex As Exception

            ' Any exception from a menu action becomes a status-bar error instead of propagating
            ' into the SAP event loop.
            _SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium,
                                              SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try

    End Sub

#End Region

#Region "CReport Version Chooser"

    ''' <summary>
    ''' WithEvents lets _FrmCRVChooser_OnCloseAddon handle the form's event. Each call to
    ''' OpenCReportsVersionChooser replaces the previous reference.
    ''' </summary>
    Private WithEvents _FrmCRVChooser As AGLCRVChooser
    Private Sub OpenCReportsVersionChooser()
        _FrmCRVChooser = New AGLCRVChooser()
        _FrmCRVChooser.Show()
    End Sub

    ''' <summary>
    ''' The chooser form is closed first, and CloseAddon then shows the restart text and ends the
    ''' process.
    ''' </summary>
    Private Sub _FrmCRVChooser_OnCloseAddon() Handles _FrmCRVChooser.OnCloseAddon
        _FrmCRVChooser.SBOForm.Close()
        CloseAddon($"O {My.Resources.AddonName} será reiniciado.")
    End Sub

#End Region

#Region "UserTables SAP"

    ''' <summary>
    ''' Walks the menus to UID 4864, then its child 51200, then activates the first child whose
    ''' caption contains DescricaoUserTable, ignoring case and outer spaces. If nothing matches, it
    ''' does nothing.
    ''' </summary>
    Sub ShowUserTable(ByVal DescricaoUserTable As String, ByRef app As SAPbouiCOM.Application)

        For index = 0 To app.Menus.Count - 1

            Dim oItem As SAPbouiCOM.MenuItem

            oItem = app.Menus.Item(index)

            If oItem.UID = "4864" Then

                Dim oSubMenu As SAPbouiCOM.MenuItem

                oSubMenu = oItem

                For indexSB = 0 To oSubMenu.SubMenus.Count - 1

                    If oSubMenu.SubMenus.Item(indexSB).UID = "51200" Then

                        Dim oItemDef As SAPbouiCOM.MenuItem

                        oItemDef = oSubMenu.SubMenus.Item(indexSB)

                        For indexIDEF = 0 To oItemDef.SubMenus.Count - 1

                            If oItemDef.SubMenus.Item(indexIDEF).String.ToUpper.Trim.IndexOf(DescricaoUserTable.ToUpper.Trim) <> -1 Then

                                Dim rec As SAPbouiCOM.MenuItem
                                rec = oItemDef.SubMenus.Item(indexIDEF)
                                rec.Activate()
                                Exit Sub

                            End If

                        Next
                    End If
                Next

            End If
        Next

    End Sub

#End Region

    ''' <summary>
    ''' Reads a key from the application's configuration appSettings. A missing key returns Nothing.
    ''' </summary>
    Public Function GetAppSettings(ByVal Name As String) As String
        Return ConfigurationManager.AppSettings(Name)
    End Function

End Module
