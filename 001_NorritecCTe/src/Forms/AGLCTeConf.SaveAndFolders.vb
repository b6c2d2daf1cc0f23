' Saves the CT-e configuration of the selected branch from the form's data source into a user
' table row keyed by that branch, and handles the buttons that choose folders, export editable
' report templates with their XML schemas, and fetch a license key. UpdateConfig validates the
' required fields, checks the license when the environment combo holds "1", copies each data
' source field into the row, then adds or updates it and calls InitCompanyConf. The folder and
' license handlers only fill form fields and set the update button caption to "Atualizar", so
' nothing they set is stored until UpdateConfig runs and sets the caption back to "OK".
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Models
Imports Norritec.CTe.Helpers


Namespace Forms
Partial Public Class AGLCTeConf
    Inherits B1.Forms.Adapters.FormAdapter

    Private Class TimeZoneZoom
        Public Codigo As String
        Public Nome As String
    End Class

    ''' <summary>
    ''' Any exception, including the validation and license messages, goes to the status bar as an
    ''' error and stops the save before the row is written; the Finally unfreezes the form on every
    ''' path.
    ''' </summary>
    Private Sub UpdateConfig()
        Try
            SBOForm.Freeze(True)
            ValidateFields()
            ' Loaded before the license check because ValidKey needs the issuer CNPJ, and reused
            ' at the end for the issuer name in the success message.
            Dim configCTe As ConfigCTeModel = ConfigCTeController.GetConfigCTe(ddlFil.SBOComboBox.Selected.Value)

            ' "1" is the value treated as production by the message below. Because And does not
            ' short-circuit, ValidKey runs for every environment, but only a "1" selection
            ' combined with an invalid key throws.
            If ddlAmb.SBOComboBox.Selected.Value = "1" And Not LicenseController.ValidKey(txtKey.SBOEditText.Value, configCTe.Issuer.CNPJ, helpers.PasswordHelper.enKeyType.CTe) Then
                Throw New Exception("Para usar o ambiente de produção é necessário informar uma licença chave válida.")
            End If

            Dim userTable As SAPbobsCOM.UserTable
            Dim isUpdate As Boolean


            userTable = UserTableController.GetUserTable(_Ds.TableName)
            ' GetByKey returning True means the branch already has a row, which later selects
            ' Update instead of Add; Code and Name are both set to the branch value either way.
            isUpdate = userTable.GetByKey(ddlFil.SBOComboBox.Selected.Value)

            userTable.Code = ddlFil.SBOComboBox.Selected.Value
            userTable.Name = userTable.Code

            'Atribui os novos valores
            For i As Integer = 0 To _Ds.Fields.Count - 1

                ' Every field of the data source is mapped to the user field of the same name, so
                ' the two must keep matching names.
                If _Ds.Fields.Item(i).Name = "U_SenhaEmail" Then

                    ' The literal "****" counts as unchanged: the field is not assigned, so an
                    ' update keeps the stored encrypted value, while a new row leaves it unset.
                    If txtSEmail.SBOEditText.Value <> "****" Then
                        Dim passwordHelper As PasswordHelper = New PasswordHelper(PasswordHelper.enKeyType.Nulo)
                        userTable.UserFields.Fields.Item(_Ds.Fields.Item(i).Name).Value = passwordHelper.Crypt(txtSEmail.SBOEditText.Value)
                    End If

                ElseIf _Ds.Fields.Item(i).Name = "U_InicioOpe" Then
                    ' The data source holds the date as eight characters in year, month, day
                    ' order; Mid splits them 4, 2 and 2 and joins them with dashes for
                    ' DateTime.Parse. An empty value becomes "--", which Parse rejects, so nothing
                    ' is saved.
                    Dim oData As String = _Ds.GetValue(_Ds.Fields.Item(i).Name, 0).Trim()

                    oData = String.Format("{0}-{1}-{2}", Mid(oData, 1, 4), Mid(oData, 5, 2), Mid(oData, 7, 2))

                    userTable.UserFields.Fields.Item(_Ds.Fields.Item(i).Name).Value = DateTime.Parse(oData)
                ElseIf _Ds.Fields.Item(i).Name = "Code" Or _Ds.Fields.Item(i).Name = "Name" Then

                Else

                    ' Code and Name fall through the empty branch above because they were already
                    ' set from the branch; every other field is copied as a trimmed string.
                    userTable.UserFields.Fields.Item(_Ds.Fields.Item(i).Name).Value = _Ds.GetValue(_Ds.Fields.Item(i).Name, 0).Trim()

                End If

            Next

            ' Add and Update return 0 on success; any other code is turned into an exception
            ' carrying the company's last error description.
            If isUpdate Then
                'Faz as atualizações
                If userTable.Update() <> 0 Then
                    Throw New Exception(SBOCompany.GetLastErrorDescription())
                End If
            Else
                'Faz as atualizações
                If userTable.Add() <> 0 Then
                    Throw New Exception(SBOCompany.GetLastErrorDescription())
                End If
            End If


            ' Runs only after a successful write, since any failure above jumps to the Catch.
            InitCompanyConf()

            ' "OK" marks that nothing is pending; the handlers below switch it to "Atualizar"
            ' after changing a field.
            btnUP.SBOButton.Caption = "OK"

            Me.SBOApplication.StatusBar.SetText(String.Format("Configurações da empresa {0} atualizadas com sucesso.", configCTe.Issuer.RS), SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)



        Catch ex As Exception
            Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        Finally
            SBOForm.Freeze(False)
        End Try
    End Sub

    ''' <summary>
    ''' The checks run in this order and the first empty field throws, so the user sees one message
    ''' at a time, starting with the environment.
    ''' </summary>
    Private Sub ValidateFields()
        ValidateDDL(lblAmb, ddlAmb)
        ValidateTxt(lblCertDig, txtCertDig)
        ValidateTxt(lblDtIni, txtDtIni)
        ValidateDDL(lblMod, ddlMod)

        ValidateTxt(lblHost, txtHost)
        ValidateTxt(lblPorta, txtPorta)
        ValidateTxt(lblEmail, txtEmail)
        ValidateTxt(lblSEmail, txtSEmail)

    End Sub

    ''' <summary>
    ''' Both the empty-value throw and any error raised while reading the value become the same
    ''' message naming the label, e.g. an empty field under a label "Porta" gives "Campo 'Porta'
    ''' deve ser preenchido corretamente.".
    ''' </summary>
    Private Sub ValidateTxt(lbl As B1.Forms.Adapters.StaticTextAdapter, txt As B1.Forms.Adapters.EditTextAdapter)
        Try
            If String.IsNullOrEmpty(txt.SBOEditText.Value) Then
                Throw New Exception()
            End If
        Catch
            Throw New Exception(String.Format("Campo '{0}' deve ser preenchido corretamente.", lbl.SBOStaticText.Caption))
        End Try
    End Sub

    ''' <summary>
    ''' Same rule for combo boxes: any exception while reading the selected value, as well as an
    ''' empty value, is replaced by the message built from the label caption.
    ''' </summary>
    Private Sub ValidateDDL(lbl As B1.Forms.Adapters.StaticTextAdapter, txt As B1.Forms.Adapters.ComboBoxAdapter)
        Try
            If String.IsNullOrEmpty(txt.SBOComboBox.Selected.Value) Then
                Throw New Exception()
            End If
        Catch
            Throw New Exception(String.Format("Campo '{0}' deve ser preenchido corretamente.", lbl.SBOStaticText.Caption))
        End Try
    End Sub

    ''' <summary>
    ''' Acts only when the click succeeded; the chosen path goes into the field and is stored only
    ''' when the configuration is saved.
    ''' </summary>
    Private Sub btnDirD_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDirD.et_CLICK
        If pVal.ActionSuccess Then
            Try

                Dim odialog As New SBOFolderBrowserDialogHelper
                If odialog.ShowDialog() = DialogResult.OK Then
                    txtDirD.Value = odialog.SelectedPath
                    btnUP.SBOButton.Caption = "Atualizar"
                End If

            Catch ex As Exception
                Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs after the click, asks for confirmation (MessageBox returns 1 for "Sim", and the default
    ''' button is the second one, "Não"), then exports the "DACTe-R-CUS.rpt" template to the chosen
    ''' folder and writes the schema of a new DACTe object beside it as DACTe.xsd.
    ''' </summary>
    Private Sub btnDirCU_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDirCU.et_CLICK
        If Not pVal.BeforeAction Then
            Try


                Dim msg As String = $"Sugerimos que o arquivo customizado esteja em um diretório mapeado na rede para que todos tenham acesso.{vbNewLine}{vbNewLine}A partir da customização do arquivo original a {My.Resources.CompanyName} não se responsabilizará por qualquer problema na impressão do documento junto a SEFAZ. Deseja continuar?"

                If SBOApplication.MessageBox(msg, 2, "Sim", "Não") = 1 Then

                    Dim odialog As New SBOFolderBrowserDialogHelper
                    If odialog.ShowDialog() = DialogResult.OK Then

                        DACTeCreatorBySa.ExportRPT(odialog.SelectedPath, "DACTe-R-CUS.rpt", False)
                        Dim path As String = $"{odialog.SelectedPath}\DACTe.xsd"
                        Dim o As New DACTe()
                        o.WriteXmlSchema(path)

                        ' The folder is only placed in the field; the success message tells the
                        ' user to save the configuration for it to take effect.
                        txtDirCU.SBOEditText.Value = odialog.SelectedPath
                        msg = "Arquivo exportado com sucesso. Para que o add-on considere o arquivo customizado a partir do diretório informado, atualize as configurações."
                        SBOApplication.StatusBar.SetText(msg, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                End If

            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the previous handler but exports "DACTeOS-R-CUS.rpt"; the schema file is still
    ''' named DACTe.xsd, so choosing the same folder for both overwrites one schema file.
    ''' </summary>
    Private Sub btnDirOSCU_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDirOSCU.et_CLICK
        If Not pVal.BeforeAction Then
            Try


                Dim msg As String = $"Sugerimos que o arquivo customizado esteja em um diretório mapeado na rede para que todos tenham acesso.{vbNewLine}{vbNewLine}A partir da customização do arquivo original a {My.Resources.CompanyName} não se responsabilizará por qualquer problema na impressão do documento junto a SEFAZ. Deseja continuar?"

                If SBOApplication.MessageBox(msg, 2, "Sim", "Não") = 1 Then

                    Dim odialog As New SBOFolderBrowserDialogHelper
                    If odialog.ShowDialog() = DialogResult.OK Then

                        DACTeCreatorBySa.ExportRPT(odialog.SelectedPath, "DACTeOS-R-CUS.rpt", False)
                        Dim path As String = $"{odialog.SelectedPath}\DACTe.xsd"
                        Dim o As New DACTe()
                        o.WriteXmlSchema(path)

                        txtDirOSCU.SBOEditText.Value = odialog.SelectedPath
                        msg = "Arquivo exportado com sucesso. Para que o add-on considere o arquivo customizado a partir do diretório informado, atualize as configurações."
                        SBOApplication.StatusBar.SetText(msg, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                End If

            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same flow for the "CCe-R-CUS.rpt" template, writing the schema of a new CCe object as
    ''' CCe.xsd in the chosen folder.
    ''' </summary>
    Private Sub btnDirCCu_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDirCCu.et_CLICK
        If Not pVal.BeforeAction Then
            Try


                Dim msg As String = $"Sugerimos que o arquivo customizado esteja em um diretório mapeado na rede para que todos tenham acesso.{vbNewLine}{vbNewLine}A partir da customização do arquivo original a {My.Resources.CompanyName} não se responsabilizará por qualquer problema na impressão do documento junto a SEFAZ. Deseja continuar?"

                If SBOApplication.MessageBox(msg, 2, "Sim", "Não") = 1 Then

                    Dim odialog As New SBOFolderBrowserDialogHelper
                    If odialog.ShowDialog() = DialogResult.OK Then

                        CCeCreatorBySa.ExportRPT(odialog.SelectedPath, "CCe-R-CUS.rpt", False)
                        Dim path As String = String.Format("{0}\CCe.xsd", odialog.SelectedPath)
                        Dim o As New CCe()
                        o.WriteXmlSchema(path)

                        txtDirCCu.SBOEditText.Value = odialog.SelectedPath
                        msg = "Arquivo exportado com sucesso. Para que o add-on considere o arquivo customizado a partir do diretório informado, atualize as configurações."
                        SBOApplication.StatusBar.SetText(msg, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If
                End If

            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The form is frozen before the confirmation; declining returns from inside the Try, and the
    ''' Finally still clears the status bar and unfreezes the form.
    ''' </summary>
    Private Sub btnLCte_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnLCte.et_CLICK
        If pVal.ActionSuccess Then
            Try
                SBOForm.Freeze(True)

                If SBOApplication.MessageBox($"Esta ação irá acessar os servidores da {My.Resources.CompanyName}. Confirma?", 1, "Sim", "Não") <> 1 Then
                    Return
                End If

                SBOApplication.StatusBar.SetText("Consultando servidores. Aguarde...", SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Warning)

                ' The issuer of the selected branch supplies the BPLId and CNPJ sent to the
                ' license server, requesting only a key of type CTe.
                Dim issuer As IssuerModel = IssuerController.GetIssuer(ddlFil.SBOComboBox.Selected.Value)

                txtKey.Text = LicenseServerController.GetLicense(issuer.BPLId, issuer.CNPJ, New List(Of PasswordHelper.enKeyType) From {PasswordHelper.enKeyType.CTe}).Key
                btnUP.SBOButton.Caption = "Atualizar"
            Catch ex As Exception
                ' Errors are shown in a message box rather than the status bar because the Finally
                ' clears the status bar right after.
                SBOApplication.MessageBox(ex.Message, , "Ok")
            Finally
                SBOApplication.StatusBar.SetText("", SAPbouiCOM.BoMessageTime.bmt_Medium)
                SBOForm.Freeze(False)
            End Try
        End If
    End Sub


    Private Sub pgConfig_Click(sender As Object, e As EventArgs) Handles pgConfig.Click

    End Sub

End Class
End Namespace
