' Runs a form for registering a digital certificate stored in the @LORLEZA_CD user table, and for
' choosing which users may use it. Show creates the user grid, loads or starts row 0 of the data
' source and binds the fields. After that, form events drive the work. Picking a file encrypts its
' contents into the row. Saving validates and decrypts the certificate, writes its serial and
' expiry, persists the row and rewrites the LORLEZA_CD1 authorization rows. The update button's
' caption tracks state: "Atualizar" means there are pending edits, and "OK" means saved.
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports Norritec.CTe.Entities.CRUD
Imports Norritec.CTe.Entities.Crud.Interface
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Models

Namespace MyForms
''' <summary>
''' Esta classe implementa o formulário de cadastro de um certificado digital e dos usuários autorizados a utilizá-lo.
''' </summary>
Public Class LORLEZACdDet
    Inherits B1.Forms.Adapters.FormAdapter

#Region "Construtores"
    ''' <summary>
    ''' Construtor padrão.
    ''' </summary>
    Public Sub New()
        ' Chamada necessária pelo designer.
        InitializeComponent()

        ' Insira quaisquer inicializações após a chamada a InitializeComponent().

    End Sub

#End Region

#Region "Atributos"
    ''' <summary>
    ''' Late-bound parent form; ReloadParent calls its LoadGridCd method, so any object passed in is
    ''' expected to expose one.
    ''' </summary>
    Private _FRMParent As Object
    ''' <summary>
    ''' Key of the record being edited; Nothing means a new certificate, and it is reset to Nothing
    ''' when the query finds no row.
    ''' </summary>
    Private _Code As String
    Private _DsCd As SAPbouiCOM.DBDataSource
    ''' <summary>
    ''' Held WithEvents so ItemEvent is handled while the form lives; setting it to Nothing in
    ''' DisposeFRM detaches the handler.
    ''' </summary>
    Private WithEvents _Application As SAPbouiCOM.Application
    Private _Grid As SAPbouiCOM.Grid

    ''' <summary>
    ''' Flag handed to LORLEZAHelp.ShowHelp by the general help button; it starts as True.
    ''' </summary>
    Private _ShowHelp As Boolean = True
    ''' <summary>
    ''' Context help texts, built lazily by GetHelpList; Shadows hides any base member of the same
    ''' name.
    ''' </summary>
    Private Shadows _HelpList As List(Of String)
#End Region

    ''' <summary>
    ''' Antes de retornar, o formulário será exibido ao usuário.
    ''' </summary>
    ''' <param name="FRMParent" >Formulário parente, para controle de eventos.</param>
    Public Overloads Sub Show(ByRef FRMParent As Object, Optional ByVal Code As String = Nothing)

        ' The form stays frozen during loading and is unfrozen in Finally even on error, while
        ' failures only go to the status bar.
        Try

            Me.Show()

            Me.SBOApplication.StatusBar.SetText("Abrindo formulário. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)

            Me.SBOForm.Freeze(True)

            _FRMParent = FRMParent
            _Code = Code

            ' Assigning the WithEvents field here is what starts routing application item events
            ' to this form.
            _Application = Me.SBOApplication

            ' The grid and its DtGrid data table must exist before LoadDataSourceCd, because that
            ' method calls LoadGrid, which fills both.
            CreateGrid()

            ' SetDataSourceCd comes second because _DsCd is created inside LoadDataSourceCd.
            LoadDataSourceCd()
            SetDataSourceCd()

            Me.SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            Me.SBOForm.Freeze(False)
        End Try


    End Sub

#Region "Manipulação de Dados"

    ''' <summary>
    ''' Obtém um objeto de condições para consulta do certificado digital atual.
    ''' </summary>
    Private Function GetConditionsCd() As SAPbouiCOM.Conditions
        'Cria o objeto de condições que será utilizado para carregar os dados do formulário
        Dim NewConditions As SAPbouiCOM.Conditions
        ' Builds a single filter, Code equal to the current key.
        Dim NewCondition As SAPbouiCOM.Condition

        NewConditions = New SAPbouiCOM.Conditions

        'Adiciona Condição
        NewCondition = NewConditions.Add()
        NewCondition.Alias = "Code"
        NewCondition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
        ' With no key the filter asks for Code "0"; when that returns no row, LoadDataSourceCd
        ' inserts a blank record.
        NewCondition.CondVal = If(_Code IsNot Nothing, _Code, "0")

        Return NewConditions
    End Function


    ''' <summary>
    ''' Queries the current certificate and fills the fields that are not bound: the masked password
    ''' and the decrypted installation id. It then loads the user grid, pre-checking the current
    ''' user only for a new record.
    ''' </summary>
    Private Sub LoadDataSourceCd()

        ' The data source is added to the form only once, so reloading after a save reuses it.
        If _DsCd Is Nothing Then
            _DsCd = Me.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CD")
        End If

        _DsCd.Query(GetConditionsCd)

        Dim autorized As Boolean

        'Se a consulta não trouxer dados, inserir um registro vazio, de forma a iniciar o formulário.
        If _DsCd.Size = 0 Then
            'Garante sequência correta do dataset
            _Code = Nothing

            ' A blank row 0 is needed because later SetValue and GetValue calls all address row 0.
            _DsCd.InsertRecord(0)

            txt4.Value = ""
            txt5.Value = ""
            txt6.String = ""
            btnDel.Visible = False

            ' A new record passes True so LoadGrid marks the current user as authorized by
            ' default.
            autorized = True
        Else
            ' "****" stands for an already stored password; ValidateForm re-encrypts only when the
            ' field holds something else.
            txt4.Value = "****"
            ' Shows the installation id stored with the record, decrypted, so the user can compare
            ' it with the current installation.
            txt5.Value = CDController.DeCryptWithDate(_DsCd.GetValue("U_InstId", 0).Trim)

            btnDel.Visible = True
            autorized = False
        End If

        LoadGrid(autorized)

        txt3.String = txt3.String

    End Sub

    ''' <summary>
    ''' Binds three text fields to table columns. The password and installation fields stay unbound
    ''' and are copied to and from the data source by code.
    ''' </summary>
    Private Sub SetDataSourceCd()

        txt2.DataBind.SetBound(True, _DsCd.TableName, "U_NS")
        txt3.DataBind.SetBound(True, _DsCd.TableName, "U_Apelido")
        txt6.DataBind.SetBound(True, _DsCd.TableName, "U_DV")

    End Sub

    ''' <summary>
    ''' Column map given to CrudCd for validating, saving and removing. U_NS is the only entry built
    ''' with True as its third argument, and U_DV is the only date-typed one.
    ''' </summary>
    Private Function GetFieldsMapCd() As List(Of CrudUserTable.FieldType)
        Dim Mapped As New List(Of CrudUserTable.FieldType)

        Mapped.Add(New CrudUserTable.FieldType("U_NS", GetType(String), True))
        Mapped.Add(New CrudUserTable.FieldType("U_DV", GetType(DateTime), False))
        Mapped.Add(New CrudUserTable.FieldType("U_Apelido", GetType(String), False))
        Mapped.Add(New CrudUserTable.FieldType("U_Senha", GetType(String), False))
        Mapped.Add(New CrudUserTable.FieldType("U_CD", GetType(String), False))
        Mapped.Add(New CrudUserTable.FieldType("U_EN", GetType(String), False))
        Mapped.Add(New CrudUserTable.FieldType("U_InstId", GetType(String), False))

        Return Mapped
    End Function

#End Region

#Region "Eventos de Objetos"

    ''' <summary>
    ''' Only events for this form are handled, and only in the before-action phase.
    ''' </summary>
    Private Sub _Application_ItemEvent(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
        If Me.SBOForm IsNot Nothing AndAlso FormUID = Me.SBOForm.UniqueID Then
            If pVal.BeforeAction = True Then
                ' Typing or choosing in a combo marks the form as changed by switching the button
                ' caption to "Atualizar". Tab is excluded because it only moves focus.
                If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN OrElse pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                    'Esta validação evita atualização em caso de somente mudança de modo de exibição
                    If pVal.CharPressed <> vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                ElseIf pVal.ItemUID = "Grid" AndAlso pVal.ColUID = "Autorizado" AndAlso pVal.EventType = SAPbouiCOM.BoEventTypes.et_CLICK Then
                    'Clicar no grid pode modificar o conteúdo da caixa de verificação. Atualizar pode ser necessário.
                    btnUP.SBOButton.Caption = "Atualizar"
                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_CLICK Then
                    ' Any other click is passed to ShowHelp, which acts only on items whose UID
                    ' starts with "btnH".
                    ShowHelp(pVal.ItemUID)
                ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                    ' On unload the data source and application references are released so no
                    ' further events reach this instance.
                    DisposeFRM()

                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Finaliza este objeto, liberando seus atributos.
    ''' </summary>
    Private Sub DisposeFRM()
        _DsCd = Nothing
        _Application = Nothing
    End Sub

    ''' <summary>
    ''' Uses the caption as a two-state switch: "OK" closes the form, and any other caption saves
    ''' and then reloads.
    ''' </summary>
    Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
        Try

            If pVal.ActionSuccess Then
                If btnUP.SBOButton.Caption = "OK" Then
                    btnUP.SBOForm.Close()
                Else


                    SaveCd()

                    ' The key is read back from the data source so that the reload below queries
                    ' the saved row instead of inserting a blank one.
                    _Code = _DsCd.GetValue("Code", 0).Trim

                    ' Reloading an existing row masks the password and leaves grid checks to the
                    ' stored authorizations.
                    LoadDataSourceCd()
                    ReloadParent()

                    btnUP.SBOButton.Caption = "OK"

                    Me.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)


                End If
            End If

        Catch ex As Exception
            ' Validation, permission and save errors all end here as a status bar message, and the
            ' form stays open.
            Me.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium)
        End Try
    End Sub

    ''' <summary>
    ''' Validation must run first, because it writes the encrypted password, installation id, serial
    ''' and expiry that CrudCd then saves. Authorizations are rewritten after the certificate row.
    ''' </summary>
    Private Sub SaveCd()
        ValidateForm()

        Dim pck As New CrudCd(_DsCd, GetFieldsMapCd, Me.SBOCompany)
        pck.Validate()
        pck.Save()

        UpdateAuthorizations()
    End Sub

    Private Sub ValidateForm()

        ' Only users accepted by CDController.CanSave may save, which the message describes as
        ' super users.
        If Not CDController.CanSave(Me.SBOApplication.Company.UserName) Then
            Throw New Exception("Somente super usuários poderão atualizar informações de certificados digitais.")
        End If

        ' Encrypts a newly typed password into U_Senha and masks the field again, so a second save
        ' does not re-encrypt the mask.
        If Not String.IsNullOrEmpty(txt4.Value) AndAlso txt4.Value <> "****" Then
            Dim pwd = CDController.CryptRawValue(txt4.Value)
            Me._DsCd.SetValue("U_Senha", 0, pwd)
            txt4.Value = "****"
        End If

        ' The record is always stamped with the current installation id, encrypted with
        ' CryptWithDate, which replaces the value loaded from the table.
        txt5.Value = Me.SBOApplication.Company.InstallationId

        Dim InstallationId = CDController.CryptWithDate(Me.SBOApplication.Company.InstallationId)
        Me._DsCd.SetValue("U_InstId", 0, InstallationId)

        'Verify
        Dim oCertificate = GetCD()
        Try
        oCertificate.Verify()

        Me._DsCd.SetValue("U_NS", 0, oCertificate.SerialNumber)
        ' The expiry is stored as an eight-digit year-month-day string.
        Dim expiry As String = oCertificate.NotAfter.ToString("yyyyMMdd")
        Me._DsCd.SetValue("U_DV", 0, expiry)

        ' The serial and expiry have already been written to row 0 when this check rejects an
        ' expired certificate.
        If oCertificate.NotAfter <= Now Then
            Throw New Exception(String.Format("Certificado expirado em {0}.", oCertificate.NotAfter.ToString("dd/MM/yyyy")))
        End If
        Finally
            ' Reset releases the certificate's resources whether verification passed or threw.
            oCertificate.Reset()
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the certificate from row 0. The file text and the password are decrypted, and the
    ''' text is converted back to bytes with the encoding name stored in U_EN.
    ''' </summary>
    Private Function GetCD() As X509Certificate2

        Dim cert = Me._DsCd.GetValue("U_CD", 0).Trim
        If String.IsNullOrEmpty(cert) Then
            Throw New Exception("Certificado digital deve ser selecionado.")
        End If

        Dim enc = Me._DsCd.GetValue("U_EN", 0).Trim

        Dim pwd = Me._DsCd.GetValue("U_Senha", 0).Trim

        Dim certRaw = CDController.DeCryptRawValue(cert)
        Dim pwdRaw = CDController.DeCryptRawValue(pwd)

        ' btnCD stores "ISO-8859-1", a single-byte encoding that maps each character to exactly
        ' one byte. Converting the text back therefore gives the original file bytes.
        Dim certBytes As Encoding = Encoding.GetEncoding(enc)
        Dim oCertificate As New X509Certificate2(certBytes.GetBytes(certRaw), pwdRaw)

        Return oCertificate
    End Function

    ''' <summary>
    ''' Deleting requires the same permission as saving and a confirmation. MessageBox returns 1 for
    ''' the first button, "Sim".
    ''' </summary>
    Private Sub btnDel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDel.et_CLICK
        Try
            If pVal.ActionSuccess Then
                If Not CDController.CanSave(Me.SBOApplication.Company.UserName) Then
                    Throw New Exception("Somente super usuários poderão atualizar informações de certificados digitais.")
                End If

                Dim res = Me.SBOApplication.MessageBox("Confirma exclusão?", 2, "Sim", "Não")

                If res <> 1 Then
                    Exit Sub
                End If

                Dim NS = Me._DsCd.GetValue("U_NS", 0).Trim
                ' Authorizations for this serial are cleared before the certificate row itself is
                ' removed.
                CDController.ClearAuthorizations(NS, Me.SBOApplication.Company.UserName)

                Dim pck As New CrudCd(_DsCd, GetFieldsMapCd, Me.SBOCompany)

                pck.Remove()

                _Code = Nothing

                ReloadParent()
                Me.SBOApplication.StatusBar.SetText("Registro removido com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                Me.SBOForm.Close()
            End If
        Catch ex As Exception
            Me.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium)
        End Try
    End Sub

    ''' <summary>
    ''' The late-bound call fails if the parent has no LoadGridCd; the empty Catch ignores that and
    ''' any other error from the refresh.
    ''' </summary>
    Private Sub ReloadParent()
        Try
            _FRMParent.LoadGridCd()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Reads the chosen file as ISO-8859-1 text, encrypts it with PasswordHelper using the PassBD
    ''' key type and stores it in U_CD. The encoding name goes into U_EN and the file name into
    ''' U_Apelido.
    ''' </summary>
    Private Sub btnCD_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCD.et_CLICK
        If pVal.ActionSuccess Then
            Try
                Dim ofd As New SBOOpenFileDialogHelper
                ofd.Filter = "Certificados PDX (*.pfx)|*.pfx|Certificados P7 (*.p7)|*.p7|Certificados P12 (*.p12)|*.p12|Certificados CER (*.cer)|*.cer|Demais Certificados (*.*)|*.*"

                Dim fdr = ofd.ShowDialog

                If fdr = Windows.Forms.DialogResult.OK Then

                    Dim enc = "ISO-8859-1"
                    Dim myEncoder As Encoding = Encoding.GetEncoding(enc)

                    Using sr = New IO.StreamReader(ofd.SelectedFile, myEncoder)
                        Dim cert = sr.ReadToEnd

                        Dim ph As New PasswordHelper(PasswordHelper.enKeyType.PassBD)

                        Dim pwd = ph.Crypt(cert)

                        Me._DsCd.SetValue("U_CD", 0, pwd)
                        Me._DsCd.SetValue("U_EN", 0, enc)

                        Dim fi = My.Computer.FileSystem.GetFileInfo(ofd.SelectedFile)
                        Me._DsCd.SetValue("U_Apelido", 0, fi.Name)

                        ' A new file counts as a pending change, so the next click on the update
                        ' button saves.
                        btnUP.SBOButton.Caption = "Atualizar"

                    End Using

                End If

            Catch ex As Exception
                Me.SBOApplication.SetStatusBarMessage(ex.Message)
            End Try
        End If
    End Sub

    Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
        If pVal.ActionSuccess Then
            Me.SBOForm.Close()
        End If
    End Sub

    ''' <summary>
    ''' Places the grid 20 units below lblObs, with the same left edge, width and pane range and a
    ''' fixed height of 290.
    ''' </summary>
    Private Sub CreateGrid()
        Dim item As SAPbouiCOM.Item
        item = SBOForm.Items.Add("Grid", SAPbouiCOM.BoFormItemTypes.it_GRID)
        With item
            .Left = lblObs.SBOItem.Left
            .Top = lblObs.SBOItem.Top + 20
            .Width = lblObs.SBOItem.Width
            .Height = 290
            .FromPane = lblObs.SBOItem.FromPane
            .ToPane = lblObs.SBOItem.ToPane
        End With
        _Grid = item.Specific

        ' Adds the "DtGrid" table that LoadGrid later looks up by name and fills.
        Dim dt As SAPbouiCOM.DataTable = Me.SBOForm.DataSources.DataTables.Add("DtGrid")
    End Sub

    ''' <summary>
    ''' Carrega o Grid com informações de usuários.
    ''' </summary>
    Private Sub LoadGrid(Optional ByVal EnforceCurrentUser As Boolean = False)
        ' The query result is expected to supply the columns Usuário, Nome, Super Usuário,
        ' Autorizado and Autorizador, which are configured below.
        Try
            Me.SBOForm.Freeze(True)

            SBOApplication.SetStatusBarMessage("Carregando lista de usuários. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Short, False)

            Dim dt As SAPbouiCOM.DataTable
            Dim Query As String

            dt = Me.SBOForm.DataSources.DataTables.Item("DtGrid")

            Query = QueryController.GetQuery("MyForms.LORLEZACdDet.LoadGrid.R")

            dt.ExecuteQuery(Query)

            ' For a new record only: rows whose Usuário equals the logged-in user are checked,
            ' with that user as authorizer.
            If EnforceCurrentUser Then
                'Garante que o super usuário atual esteja selecionado.
                Dim CurrentUser = Me.SBOApplication.Company.UserName

                Dim dtu As String
                If dt.Rows.Count > 0 Then
                    For i = 0 To dt.Rows.Count - 1
                        dtu = dt.GetValue("Usuário", i)
                        If CurrentUser = dtu Then
                            dt.SetValue("Autorizado", i, "Y")
                            dt.SetValue("Autorizador", i, CurrentUser)
                        End If
                    Next
                End If
            End If

            Dim ns = _DsCd.GetValue("U_NS", 0).Trim
            ' Skipped when the serial is empty, as on a new record. Otherwise each user with a
            ' stored authorization for this serial is checked, and the stored authorizer is shown.
            If dt.Rows.Count > 0 AndAlso Not String.IsNullOrEmpty(ns) Then
                For i = 0 To dt.Rows.Count - 1
                    Dim auth As CDAuthorizationModel = CDController.GetCertificateAuthorizationInfo(ns, CStr(dt.GetValue("Usuário", i)))

                    If auth IsNot Nothing Then
                        dt.SetValue("Autorizado", i, "Y")
                        dt.SetValue("Autorizador", i, auth.UserAuthorizer)
                    End If
                Next
            End If

            _Grid.DataTable = Me.SBOForm.DataSources.DataTables.Item("DtGrid")

            _Grid.Columns.Item("Usuário").Editable = False
            _Grid.Columns.Item("Nome").Editable = False

            _Grid.Columns.Item("Super Usuário").Editable = False
            _Grid.Columns.Item("Super Usuário").Type = SAPbouiCOM.BoGridColumnType.gct_CheckBox

            ' Autorizado is the only editable column, and UpdateAuthorizations reads it when the
            ' record is saved.
            _Grid.Columns.Item("Autorizado").Editable = True
            _Grid.Columns.Item("Autorizado").Type = SAPbouiCOM.BoGridColumnType.gct_CheckBox

            _Grid.Columns.Item("Autorizador").Editable = False

            _Grid.AutoResizeColumns()

            Me.SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_None)
        Catch ex As Exception
            Throw ex
        Finally
            Me.SBOForm.Freeze(False)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces all authorizations for the serial: stored ones are cleared, then one LORLEZA_CD1
    ''' row is added per grid row checked "Y". Each row records the user and the current user as
    ''' authorizer, both encrypted with CryptWithDate.
    ''' </summary>
    Private Sub UpdateAuthorizations()
        Dim ns = _DsCd.GetValue("U_NS", 0).Trim

        CDController.ClearAuthorizations(ns, Me.SBOApplication.Company.UserName)

        Dim QA As String = "LORLEZA_CD1"
        Dim aut = UserTableController.GetUserTable(QA, Nothing)

        For i = 0 To _Grid.DataTable.Rows.Count - 1

            Dim Auth As String = _Grid.DataTable.GetValue("Autorizado", i)

            If Auth = "Y" Then

                Dim CDUser As String = _Grid.DataTable.GetValue("Usuário", i)
                Dim AuthUser = Me.SBOApplication.Company.UserName

                ' Each key is the current maximum plus one, zero-padded to eight digits; a maximum
                ' of 41 gives "00000042". Reading the maximum inside the loop gives every added
                ' row a new key.
                aut.Code = (UserTableController.GetMaxCode(QA) + 1).ToString.PadLeft(8, "0"c)
                aut.Name = aut.Code

                aut.UserFields.Fields.Item("U_NS").Value = ns
                aut.UserFields.Fields.Item("U_UA").Value = CDController.CryptWithDate(CDUser)
                aut.UserFields.Fields.Item("U_AA").Value = CDController.CryptWithDate(AuthUser)

                ' A non-zero return from Add is turned into an exception carrying the company's
                ' last error text, which ends the loop.
                If aut.Add <> 0 Then
                    Throw New Exception(Me.SBOCompany.GetLastErrorDescription)
                End If

            End If

        Next

    End Sub

    Private Sub btnCHelp_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCHelp.et_CLICK
        If pVal.ActionSuccess Then

            Try

                Me.SBOForm.Freeze(True)

                LORLEZAHelp.ShowHelp(_ShowHelp, Me.SBOForm, Nothing)

            Catch ex As Exception
                Me.SBOApplication.MessageBox(ex.Message)
            Finally
                Me.SBOForm.Freeze(False)
            End Try

        End If

    End Sub


    ''' <summary>
    ''' Exibe a Ajuda de Contexto do campo.
    ''' </summary>
    ''' <param name="UID"></param>
    Private Sub ShowHelp(UID As String)
        Try
            Me.SBOForm.Freeze(True)

            ' Handles help buttons named "btnH" plus a number. For "btnH3", i is 3, the caption
            ' comes from "lbl3" and the text from list index 2.
            If Mid(UID, 1, 4) = "btnH" Then

                Dim i As Integer = CInt(UID.Replace("btnH", ""))

                Dim lU = String.Format("lbl{0}", i)
                Dim lC As SAPbouiCOM.StaticText = Me.SBOForm.Items.Item(lU).Specific

                Dim HC As String = Me.GetHelpList()(i - 1)

                Dim FH As New LORLEZAHelp
                FH.Show(HC, lC.Caption, Me.SBOForm.Title)
            End If

        Catch ex As Exception
            Me.SBOApplication.MessageBox(ex.Message)
        Finally
            Me.SBOForm.Freeze(False)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the help texts once and reuses them. Position n-1 serves button btnHn, so the empty
    ''' first entry belongs to btnH1.
    ''' </summary>
    Private Function GetHelpList() As List(Of String)

        If _HelpList Is Nothing Then
            _HelpList = New List(Of String)

            _HelpList.Add("")
            _HelpList.Add("Número de Série do Certificado Digital.")
            _HelpList.Add("Apelido usado para identificar o Certificado Digital.")
            _HelpList.Add("Senha do Certificado Digital.##Será salva criptografada no banco de dados por segurança.##Atenção: Por segurança, não será permitido importar certificados sem uma senha definida.")
            _HelpList.Add("Nº da instalação do SAP Business One.##Caso o banco de dados seja movido para outra instalação, será necessário redigitar a senha do certificado digital por segurança.")
            _HelpList.Add("Data de validade do certificado digital.")

        End If

        Return _HelpList
    End Function

#End Region

End Class
End Namespace
