' Drives a per-branch CTe configuration screen in SAP Business One. Show fills the branch combo,
' and choosing a real branch reveals the other items, loads that branch's row of the configuration
' user table into a DBDataSource (or an in-memory default row when none exists) and binds every
' field to it. The selected branch value is the key shared by all steps: it filters the query,
' becomes Code and Name of a new row, and names the logo file in the company bitmap folder. Edits
' seen by the form-wide item handler, the zoom pickers and the checkbox clicks change btnUP's
' caption from "OK" to "Atualizar". That caption then decides whether btnUP closes the form or
' calls UpdateConfig. Further buttons open a certificate helper, pickers for numeric INV4 columns
' and system time zones, and a test e-mail send.
Option Strict Off

Namespace Forms

    Partial Public Class AGLCTeConf
        Inherits B1.Forms.Adapters.FormAdapter

#Region " Private Variables "

#End Region

#Region " Controls "

#End Region

#Region " Methods "
        ''' <summary>
        ''' Opens the form and freezes it so the combo can be filled without repainting. It then
        ''' stores SBOApplication in _Application, which is what lets the ItemEvent handler below
        ''' start receiving events. Finally unfreezes the form even when filling fails, and the
        ''' exception is passed back to the caller.
        ''' </summary>
        Public Overloads Sub Show()
            Try

                MyBase.Show()
                MyBase.SBOForm.Freeze(True)

                Me.InitilizeCombos()

                Me._Application = MyBase.SBOApplication

            Catch ex As Exception
                Throw ex
            Finally
                MyBase.SBOForm.Freeze(False)
            End Try
        End Sub

#Region " Initialize "
        Private Sub InitilizeCombos()
            Me.LoadComboBranchs()
        End Sub

        ''' <summary>
        ''' Adds a "0"/"Selecione" placeholder ahead of one entry per company row, with Id as the
        ''' value and Nome as the description. With several branches the placeholder is selected, so
        ''' the user must pick one. Otherwise value "1" is selected, which relies on a company with
        ''' Id 1 having been loaded.
        ''' </summary>
        Private Sub LoadComboBranchs()
            Me.ddlFil.ValidValues.Add("0", "Selecione")

            Using dt As DataTable = Controllers.CompanyController.GetCompanies()
                For Each drData As DataRow In dt.Rows
                    Me.ddlFil.ValidValues.Add(drData("Id"), drData("Nome"))
                Next

            End Using

            If SubMain.IsMultiBranch Then
                Me.ddlFil.SBOComboBox.Select("0")
            Else
                Me.ddlFil.SBOComboBox.Select("1")
            End If
        End Sub

#End Region

#Region " Configuracoes "
        ''' <summary>
        ''' Runs after a branch is chosen. The placeholder "0" hides every item except "1", "lblFil"
        ''' and "ddlFil" and gives focus back to the combo. A real branch shows all items, returns
        ''' to pane 1 and loads that branch's configuration. In both cases the caption is reset to
        ''' "OK" because nothing has been edited yet. Errors are shown on the status bar instead of
        ''' leaving the event.
        ''' </summary>
        Private Sub ddlFil_et_COMBO_SELECT(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles ddlFil.et_COMBO_SELECT

            If pVal.ActionSuccess Then
                Dim Visible As Boolean
                Try
                    MyBase.SBOForm.Freeze(True)

                    If Me.ddlFil.SBOComboBox.Selected.Value = "0" Then
                        Visible = False
                    Else
                        Visible = True
                        MyBase.PaneLevel = 1
                    End If

                    For Item As Integer = 0 To MyBase.SBOForm.Items.Count - 1
                        If MyBase.SBOForm.Items.Item(Item).UniqueID = "1" Or
                             MyBase.SBOForm.Items.Item(Item).UniqueID = "lblFil" Or
                             MyBase.SBOForm.Items.Item(Item).UniqueID = "ddlFil" Then Continue For

                        MyBase.SBOForm.Items.Item(Item).Visible = Visible
                    Next

                    If Visible Then
                        Me.InitCompanyConf()
                    Else
                        Me.ddlFil.SBOComboBox.Active = True
                    End If

                    Me.btnUP.Caption = "OK"

                Catch ex As Exception
                    Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
                Finally
                    MyBase.SBOForm.Freeze(False)
                End Try

            End If

        End Sub

        ''' <summary>
        ''' Carrega Configuracoes de CTe do empresa
        ''' </summary>
        Public Sub InitCompanyConf()
            ' Moves to the configuration tab and makes the environment combo active before
            ' loading, so the user lands on the main settings of the chosen branch.
            Try
                'Define Aba Configuracoes
                MyBase.SBOForm.Items.Item("pgConfig").Click()

                'Seta Default de seleção
                Me.ddlAmb.SBOComboBox.Active = True

                ' Order matters here. The data source must be queried, possibly receiving a
                ' default row, before fields are bound to its TableName. Only after binding does
                ' the key field hold the loaded value.
                Me.LoadDataSource()
                Me.SetDataSource()

                ' _Chave keeps the key exactly as loaded. The ItemEvent handler compares the key
                ' field with it so that a real change, not just typing, flags a pending update.
                Me._Chave = Me.txtKey.SBOEditText.Value

                ' The logo path is the bitmap folder plus a fixed prefix ending in the branch
                ' value; for example, branch "3" gives a file name ending in "_EMITENTE_3.jpg".
                ' The field is set only when the folder exists, and it is cleared when that file
                ' is missing. If the folder is unset or absent, the field keeps whatever it showed
                ' for the previous branch.
                Dim pathPicture As String = SBOCompany.BitMapPath
                'Verifica se a imagem existe para carregar seu path
                If Not String.IsNullOrEmpty(pathPicture) Then
                    If My.Computer.FileSystem.DirectoryExists(pathPicture) Then
                        Dim lgDanfe = $"{pathPicture}\LOGO_LORLEZA_DACTE_EMITENTE_{Me.ddlFil.SBOComboBox.Selected.Value}.jpg"
                        If My.Computer.FileSystem.FileExists(lgDanfe) Then
                            Me.txtlgDNFe.SBOEditText.Value = lgDanfe
                        Else
                            'Nao existindo o logo, limpa o campo.
                            Me.txtlgDNFe.SBOEditText.Value = String.Empty
                        End If
                    End If
                End If


                ' Clears status bar text left over from earlier messages.
                Me.SBOApplication.StatusBar.SetText("")
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

#Region " Datasource "
        ''' <summary>
        ''' Adds the DBDataSource on the first call only. Later branch changes reuse the same object
        ''' instead of adding the table to the form again.
        ''' </summary>
        Private Sub LoadDataSource()

            If Me._Ds Is Nothing Then
                Me._Ds = MyBase.SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_CONFIG")
            End If

            ' Clear then Query leaves only the rows whose Code equals the selected branch value,
            ' so Size is 0 for a branch that has never been configured.
            Me._Ds.Clear()
            Me._Ds.Query(Me.GetConditions)

            ' If the branch has no row yet, a row is inserted in memory at index 0 with Code and
            ' Name both set to the branch value. It also gets these defaults: environment "2", SSL
            ' and PDF flags "N", time offset "0", and the machine's standard time-zone name.
            ' Nothing is written to the table here.
            If Me._Ds.Size = 0 Then
                Me._Ds.InsertRecord(0)
                Me._Ds.SetValue("Code", 0, Me.ddlFil.SBOComboBox.Selected.Value)
                Me._Ds.SetValue("Name", 0, Me.ddlFil.SBOComboBox.Selected.Value)
                Me._Ds.SetValue("U_AmbienteCTe", 0, "2")

                Me._Ds.SetValue("U_UsaSslNoEmail", 0, "N")
                Me._Ds.SetValue("U_EnviaPDFPN", 0, "N")
                Me._Ds.SetValue("U_Fuso", 0, "0")
                Me._Ds.SetValue("U_CodigoFuso", 0, System.TimeZone.CurrentTimeZone.StandardName)
            End If

        End Sub

        ''' <summary>
        ''' Builds a single condition, Code equal to the selected branch value. The query therefore
        ''' depends on the combo already holding a real branch.
        ''' </summary>
        Private Function GetConditions() As SAPbouiCOM.Conditions
            Dim oConditions As New SAPbouiCOM.Conditions
            Dim oCondition As SAPbouiCOM.Condition

            oCondition = oConditions.Add
            oCondition.Alias = "Code"
            oCondition.Operation = SAPbouiCOM.BoConditionOperation.co_EQUAL
            oCondition.CondVal = Me.ddlFil.SBOComboBox.Selected.Value

            Return oConditions
        End Function

        ''' <summary>
        ''' Binds each field to a column of _Ds, so the fields show row 0 and edits go into that
        ''' row. It must run after LoadDataSource because it reads _Ds.TableName.
        ''' </summary>
        Private Sub SetDataSource()

            'Principal
            Me.ddlAmb.DataBind.SetBound(True, Me._Ds.TableName, "U_AmbienteCTe")
            Me.ddlMod.DataBind.SetBound(True, Me._Ds.TableName, "U_Modal")
            Me.txtCertDig.DataBind.SetBound(True, Me._Ds.TableName, "U_NumSerieCertDig")

            'Email
            Me.txtKey.DataBind.SetBound(True, Me._Ds.TableName, "U_ChaveAddOn")
            Me.txtHost.DataBind.SetBound(True, Me._Ds.TableName, "U_MailHost")
            Me.txtPorta.DataBind.SetBound(True, Me._Ds.TableName, "U_MailPort")
            Me.txtEmail.DataBind.SetBound(True, Me._Ds.TableName, "U_EMail")
            Me.txtUsr.DataBind.SetBound(True, Me._Ds.TableName, "U_UserEMail")
            Me.txtSEmail.DataBind.SetBound(True, Me._Ds.TableName, "U_SenhaEmail")
            Me.ckSsl.SBOCheckBox.DataBind.SetBound(True, Me._Ds.TableName, "U_UsaSslNoEmail")

            'Padrões DACTE
            Me.txtDtIni.DataBind.SetBound(True, Me._Ds.TableName, "U_InicioOpe")
            Me.ckPdf.SBOCheckBox.DataBind.SetBound(True, Me._Ds.TableName, "U_EnviaPDFPN")
            Me.txtUsrDed.DataBind.SetBound(True, Me._Ds.TableName, "U_FldInv4CredPres")
            Me.txtDirD.DataBind.SetBound(True, Me._Ds.TableName, "U_DirDacte")
            Me.txtDsCpl.DataBind.SetBound(True, Me._Ds.TableName, "U_EmailDsCpl")
            Me.txtDirCU.DataBind.SetBound(True, Me._Ds.TableName, "U_DirDacteCus")
            Me.txtDirOSCU.DataBind.SetBound(True, Me._Ds.TableName, "U_DirDacteOSCus")
            Me.txtDirCCu.DataBind.SetBound(True, Me._Ds.TableName, "U_DirCCeCus")
            Me.txtFuso.DataBind.SetBound(True, Me._Ds.TableName, "U_Fuso")

            'Contingencia
            Me._Ds.SetValue("U_SenhaEmail", 0, "****")
            Me.txtCodFuso.DataBind.SetBound(True, Me._Ds.TableName, "U_CodigoFuso")
            Me.ddlTel.DataBind.SetBound(True, Me._Ds.TableName, "U_TelefonePN")
            Me.ckSVal.SBOCheckBox.DataBind.SetBound(True, Me._Ds.TableName, "U_SemValidar")
            Me.ddlTpEnd.DataBind.SetBound(True, Me._Ds.TableName, "U_EndPadraoPN")

            'CTe OS

            Me.ckVlAveAut.SBOCheckBox.DataBind.SetBound(True, Me._Ds.TableName, "U_VlCrgAverAut")
            Me.ckImpFedOS.SBOCheckBox.DataBind.SetBound(True, Me._Ds.TableName, "U_ImpFedObs")

            Me.ddlVCte.DataBind.SetBound(True, Me._Ds.TableName, "U_VersaoCte")
            Me.ddlVCteO.DataBind.SetBound(True, Me._Ds.TableName, "U_VersaoCteOs")

            Me.ckSemExRc.SBOCheckBox.DataBind.SetBound(True, Me._Ds.TableName, "U_SemExpeRece")
            Me.ckSemRem.SBOCheckBox.DataBind.SetBound(True, Me._Ds.TableName, "U_SemRemetente")

            ' When the row has no time-zone code, the field text is filled with the local standard
            ' time-zone name so the field is never blank.
            If IsDBNull(Me._Ds.GetValue("U_CodigoFuso", 0)) OrElse String.IsNullOrEmpty(Me._Ds.GetValue("U_CodigoFuso", 0)) Then
                Me.txtCodFuso.Text = System.TimeZone.CurrentTimeZone.StandardName
            End If
        End Sub
#End Region


        ''' <summary>
        ''' Form-wide listener that ignores events from other forms by comparing UIDs. Before a key
        ''' press or combo selection, the key field flips the caption only when its text differs
        ''' from _Chave. Any other item flips it on any key except Tab, since Tab only moves focus.
        ''' After the action, validation of the key field, clicks on any of the seven bound
        ''' checkboxes, and form unload are handled; unload releases the held references.
        ''' </summary>
        Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent

            If MyBase.SBOForm IsNot Nothing AndAlso FormUID = MyBase.SBOForm.UniqueID Then
                If pVal.BeforeAction Then
                    If pVal.EventType = SAPbouiCOM.BoEventTypes.et_KEY_DOWN Or pVal.EventType = SAPbouiCOM.BoEventTypes.et_COMBO_SELECT Then
                        If pVal.ItemUID = Me.txtKey.UniqueID Then
                            If Not Me._Chave = Me.txtKey.SBOEditText.Value Then
                                Me._Chave = Me.txtKey.SBOEditText.Value
                                Me.btnUP.SBOButton.Caption = "Atualizar"
                            End If
                        Else
                            If Not pVal.CharPressed = vbKeyTab Then
                                Me.btnUP.SBOButton.Caption = "Atualizar"
                            End If
                        End If
                    Else
                        If pVal.ItemUID = Me.txtKey.UniqueID And pVal.EventType = SAPbouiCOM.BoEventTypes.et_VALIDATE Then
                            If Not Me._Chave = Me.txtKey.SBOEditText.Value Then
                                Me._Chave = Me.txtKey.SBOEditText.Value
                                Me.btnUP.SBOButton.Caption = "Atualizar"
                            End If
                        ElseIf (pVal.EventType = SAPbouiCOM.BoEventTypes.et_ITEM_PRESSED And (pVal.ItemUID = Me.ckSsl.UniqueID Or pVal.ItemUID = Me.ckPdf.UniqueID Or pVal.ItemUID = Me.ckSVal.UniqueID Or
                                                                                pVal.ItemUID = Me.ckVlAveAut.UniqueID Or pVal.ItemUID = Me.ckImpFedOS.UniqueID Or pVal.ItemUID = Me.ckSemExRc.UniqueID Or
                                                                                pVal.ItemUID = Me.ckSemRem.UniqueID)) Then
                            Me.btnUP.SBOButton.Caption = "Atualizar"
                        ElseIf pVal.EventType = SAPbouiCOM.BoEventTypes.et_FORM_UNLOAD Then
                            Me.DisposeFRM()
                        End If
                    End If
                End If
            End If
        End Sub

#End Region

        ''' <summary>
        ''' Opens the certificate helper, passing this form and the UID of the certificate serial
        ''' field.
        ''' </summary>
        Private Sub btnDirCT_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDirCT.et_CLICK
            If pVal.ActionSuccess Then

                Try
                    Dim hp As New Norritec.CTe.Helpers.CDHelper(MyBase.SBOForm, Me.txtCertDig.SBOItem.UniqueID, Nothing)
                    hp.Show()
                Catch ex As Exception
                    Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Closes the form only after the click has been processed, not in the before-action pass.
        ''' </summary>
        Private Sub btnCancel_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK
            If Not pVal.BeforeAction Then
                MyBase.SBOForm.Close()
            End If
        End Sub

        ''' <summary>
        ''' Drops the data source and the application reference. Because _Application is declared
        ''' WithEvents, setting it to Nothing also unhooks the ItemEvent handler.
        ''' </summary>
        Private Sub DisposeFRM()
            Me._Ds = Nothing
            Me._Application = Nothing
        End Sub

#Region "Sessão Padrões DACTe"
        Private Sub btnUsrDed_et_CLICK_1(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUsrDed.et_CLICK
            If pVal.ActionSuccess Then
                Me.CriaZoomCamposINV4()
            End If
        End Sub

        ''' <summary>
        ''' Abre lista de campos da Tabela de Impostos de Notas Fiscais
        ''' </summary>
        Private Sub CriaZoomCamposINV4()
            Try

                ' Fetches the numeric columns of INV4 and shows them in a zoom. The zoom is kept
                ' in _Zoom so that its SelectedItem event reaches _Zoom_SelectedItem.
                Dim dt As DataTable = Norritec.CTe.Controllers.UserTableController.GetDataColumns("INV4", "numeric")

                Me._Zoom = New Norritec.CTe.Helpers.ZoomHelper()
                Me._Zoom.Title = "Campos da tabela de impostos das Notas Fiscais"
                Me._Zoom.Width = 790
                Me._Zoom.Show(dt, 0)

            Catch ex As Exception
                Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End Sub

        ''' <summary>
        ''' Writes the picked column into the field and flags a pending update only when the value
        ''' differs. The zoom form is closed in either case.
        ''' </summary>
        Private Sub _Zoom_SelectedItem(ByVal SelectedItem As String) Handles _Zoom.SelectedItem
            If Not SelectedItem = Me.txtUsrDed.SBOEditText.Value Then
                Me.txtUsrDed.SBOEditText.Value = SelectedItem
                Me.btnUP.SBOButton.Caption = "Atualizar"
            End If

            Me._Zoom.SBOForm.Close()
        End Sub

#End Region

#Region "Logo DACTE"
        Private Sub btnlgDNFe_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnlgDNFe.et_CLICK

            ' Requires the company bitmap folder to be set and to exist; both failures raise the
            ' same message, which is shown on the status bar.
            If pVal.ActionSuccess Then
                Try
                    Dim pathPicture As String = SBOCompany.BitMapPath
                    'Verifica se o diretório de imagens está definido
                    If Not String.IsNullOrEmpty(pathPicture) Then

                        If My.Computer.FileSystem.DirectoryExists(pathPicture) Then

                            Dim OpenFileDialog = New Helpers.SBOOpenFileDialogHelper() With {
                                    .Filter = "Imagem tipo JPG com 96 x 96|*.jpg"
                                }

                            ' Copies the chosen JPG, overwriting any earlier one, to the same
                            ' branch-specific name that InitCompanyConf looks for, and points the
                            ' field at the copy. The caption is left unchanged, so the logo alone
                            ' does not trigger UpdateConfig.
                            If OpenFileDialog.ShowDialog() = DialogResult.OK Then

                                Dim selectedFile As String = OpenFileDialog.SelectedFile
                                Dim lgDanfe = $"{pathPicture}\LOGO_LORLEZA_DACTE_EMITENTE_{Me.ddlFil.SBOComboBox.Selected.Value}.jpg"
                                My.Computer.FileSystem.CopyFile(selectedFile, lgDanfe, True)

                                Me.txtlgDNFe.SBOEditText.Value = lgDanfe
                                Me.SBOApplication.StatusBar.SetText("Logo salvo com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                            End If
                        Else
                            Throw New Exception("Diretório de imagens do SAP não definido.")
                        End If

                    Else
                        Throw New Exception("Diretório de imagens do SAP não definido.")
                    End If
                Catch ex As Exception
                    Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
                End Try
            End If
        End Sub
#End Region

#Region "Contingência"

        Private Sub btnCodFuso_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCodFuso.et_CLICK
            If pVal.Action_Success Then
                CriaZoomCodFuso()
            End If
        End Sub

        ''' <summary>
        ''' Sends a test message using the configuration the controller returns for the selected
        ''' branch, not the values currently on the form, together with the txtPassoI text.
        ''' </summary>
        Private Sub btnEmailTe_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEmailT.et_CLICK
            If pVal.Action_Success Then
                Try
                    Dim configR As New MODELS.ConfigCTeModel
                    configR = Controllers.ConfigCTeController.GetConfigCTe(Me.ddlFil.SBOComboBox.Selected.Value)
                    Norritec.CTe.Helpers.EmailTriggerHelper.SendTest(configR, Me.txtPassoI.SBOEditText.Value)
                Catch ex As Exception
                    ' The status bar gets only the outer message, while the message box appends
                    ' the inner exception's full text after " - ".
                    Dim mensagemErro As String = ex.Message
                    If ex.InnerException IsNot Nothing Then mensagemErro &= " - " & ex.InnerException.ToString
                    Me.SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, True)
                    Me.SBOApplication.MessageBox(mensagemErro, 1, "Ok")
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Abre lista de fusos horários do sistema
        ''' </summary>
        Private Sub CriaZoomCodFuso()
            Try

                ' Projects the system time zones into code and name pairs. The code is
                ' StandardName, the same form used for the default in LoadDataSource and
                ' SetDataSource, and the name is DisplayName.
                Dim fusos As List(Of TimeZoneZoom) = TimeZoneInfo.GetSystemTimeZones().Select(Function(x) New TimeZoneZoom() With {.Codigo = x.StandardName, .Nome = x.DisplayName}).ToList()

                If fusos IsNot Nothing Then
                    ' Copies the pairs into a two-column DataTable for the zoom. The zoom is kept
                    ' in _ZoomFuso so that its SelectedItem event reaches _ZoomFuso_SelectedItem.
                    Dim dt As New DataTable()
                    dt.Columns.Add("Código")
                    dt.Columns.Add("Nome")

                    For Each fuso As TimeZoneZoom In fusos
                        Dim drData As DataRow = dt.NewRow()
                        drData("Código") = fuso.Codigo
                        drData("Nome") = fuso.Nome
                        dt.Rows.Add(drData)
                    Next

                    Me._ZoomFuso = New Norritec.CTe.Helpers.ZoomHelper()
                    Me._ZoomFuso.Title = "Fusos Horários"
                    Me._ZoomFuso.Width = 790
                    Me._ZoomFuso.Show(dt, 0)
                End If

            Catch ex As Exception
                Me.SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Long, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End Sub

        ''' <summary>
        ''' Stores the picked time-zone code and flags a pending update only when it differs from
        ''' the field's value. The zoom form is closed in either case.
        ''' </summary>
        Private Sub _ZoomFuso_SelectedItem(ByVal SelectedItem As String) Handles _ZoomFuso.SelectedItem
            If Not SelectedItem = Me.txtCodFuso.SBOEditText.Value Then
                Me.txtCodFuso.SBOEditText.Value = SelectedItem
                Me.btnUP.SBOButton.Caption = "Atualizar"
            End If

            Me._ZoomFuso.SBOForm.Close()
        End Sub

#End Region

        ''' <summary>
        ''' The caption works as a dirty flag. "OK" means no edit has been seen since the branch was
        ''' loaded, so the form simply closes. "Atualizar" means something changed, so UpdateConfig
        ''' runs instead.
        ''' </summary>
        Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
            If pVal.ActionSuccess Then
                If Me.btnUP.Caption = "OK" Then
                    MyBase.SBOForm.Close()
                Else
                    Me.UpdateConfig()
                End If
            End If
        End Sub

#End Region

    End Class

End Namespace
