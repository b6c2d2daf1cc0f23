' Runs the identification screen of a CT-e document form. It fills the fixed-code combo boxes,
' loads and binds the complement record, and saves the identification through btnUP. Each section
' button opens its own sub-form for the current _Doc, but only once an identification exists
' (existeIde) and no edit is pending. The btnUP caption is the shared dirty flag: the item-event
' handler sets it to "Atualizar" on edits, and a successful save sets it back to "OK". A save
' always runs SaveIde before SaveCompl, then reloads and rebinds the data sources while the form
' is frozen.
Imports System.IO
Imports System.Xml
Imports MessagingToolkit.QRCode.Codec
Imports MessagingToolkit.QRCode.Codec.Data
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.Interface
Imports Norritec.CTe.Entities.DataModel
Imports Norritec.CTe.Entities.Objects
Imports Norritec.CTe.Entities.Objects.Query
Imports Norritec.CTe.Entities.Objects.v300
Imports Norritec.CTe.Entities.Objects.v400
Imports Norritec.CTe.Models
Imports Norritec.CTe.SEFAZInterfaces

Namespace Forms
    Partial Public Class LORLEZAFrmCTeIde
        Inherits B1.Forms.Adapters.FormAdapter

        ''' <summary>
        ''' The codes "01" to "06" are the same values btnModal_et_CLICK reads from U_modal. A code
        ''' added here without a matching Case there makes the Modal button do nothing.
        ''' </summary>
        Private Sub AddValidValuesModal()
            txt21.SBOComboBox.ValidValues.Add("01", "Rodoviário")
            txt21.SBOComboBox.ValidValues.Add("02", "Aéreo")
            txt21.SBOComboBox.ValidValues.Add("03", "Aquaviário")
            txt21.SBOComboBox.ValidValues.Add("04", "Ferroviário")
            txt21.SBOComboBox.ValidValues.Add("05", "Dutoviário")
            txt21.SBOComboBox.ValidValues.Add("06", "Multimodal")
        End Sub

        ''' <summary>
        ''' Code "5" is the only U_tpEmis value for which btnCont_et_CLICK opens its form.
        ''' </summary>
        Private Sub AddValidValuesTpEmis()
            txt11.SBOComboBox.ValidValues.Add("1", "Normal")
            txt11.SBOComboBox.ValidValues.Add("3", "Regime Especial NFF")
            txt11.SBOComboBox.ValidValues.Add("4", "EPEC pela SVC")
            txt11.SBOComboBox.ValidValues.Add("5", "Contingência FSDA")
            txt11.SBOComboBox.ValidValues.Add("7", "Autorização pela SVC-RS")
            txt11.SBOComboBox.ValidValues.Add("8", "Autorização pela SVC-SP")
        End Sub

        Private Sub AddValidValuesTpServ()
            txt22.SBOComboBox.ValidValues.Add("0", "Normal")
            txt22.SBOComboBox.ValidValues.Add("1", "Subcontratação")
            txt22.SBOComboBox.ValidValues.Add("2", "Redespacho")
            txt22.SBOComboBox.ValidValues.Add("3", "Redespacho Intermediário")
            txt22.SBOComboBox.ValidValues.Add("4", "Serviço Vinculado a Multimodal")
        End Sub

        Private Sub AddValidValuesCrt()
            txtCrt.SBOComboBox.ValidValues.Add("1", "Simples Nacional")
            txtCrt.SBOComboBox.ValidValues.Add("2", "Simples Nacional, excesso sublimite dereceita bruta")
            txtCrt.SBOComboBox.ValidValues.Add("3", "Regime Normal")
            txtCrt.SBOComboBox.ValidValues.Add("4", "Simples Nacional-Microempreendedor Individual–MEI")
        End Sub

        ''' <summary>
        ''' These keys, not the captions, are what the rest of the form treats as the version. An
        ''' empty U_verCte is read as "1", and "2" selects the v400 sender in EnviarCte and
        ''' EnviarCteEmail.
        ''' </summary>
        Private Sub AddValidValuesVer()
            txtVer.SBOComboBox.ValidValues.Add("1", "3.00")
            txtVer.SBOComboBox.ValidValues.Add("2", "4.00")
        End Sub

        ''' <summary>
        ''' The data source is created only on the first call, and later calls reuse it. With no
        ''' identification row loaded, the method stops before querying, so no complement row is
        ''' created. If the query finds no complement for the document, one blank row is seeded with
        ''' the document key and the current company user name as U_xEmi.
        ''' </summary>
        Private Sub LoadDataSourceCompl()
            If _DsCompl Is Nothing Then
                _DsCompl = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_COMPL")
            End If

            If _DsIde.Size = 0 Then Exit Sub

            _DsCompl.Query(_ConditionsDoc)

            If _DsCompl.Size = 0 Then
                _DsCompl.InsertRecord(0)
                _DsCompl.SetValue("U_DocEntry", 0, CStr(_Doc.DocEntry))
                _DsCompl.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
                _DsCompl.SetValue("U_xEmi", 0, SBOCompany.UserName)
            End If
        End Sub

        ''' <summary>
        ''' Reads _DsCompl.TableName, so LoadDataSourceCompl must have created _DsCompl first.
        ''' </summary>
        Private Sub SetDataSourceCompl()
            txt55.DataBind.SetBound(True, _DsCompl.TableName, "U_xEmi")
        End Sub

        ''' <summary>
        ''' U_DocEntry and U_ObjType are the two linking fields seeded by LoadDataSourceCompl, and
        ''' they are the only entries passed True. All other fields are text passed False.
        ''' </summary>
        Private Function GetFieldsMapCompl() As List(Of CrudUserTable.FieldType)
            Dim fields As New List(Of CrudUserTable.FieldType)

            fields.Add(New CrudUserTable.FieldType("U_xCaracAd", GetType(String), False))
            fields.Add(New CrudUserTable.FieldType("U_xCaracSer", GetType(String), False))
            fields.Add(New CrudUserTable.FieldType("U_xEmi", GetType(String), False))
            fields.Add(New CrudUserTable.FieldType("U_origCalc", GetType(String), False))
            fields.Add(New CrudUserTable.FieldType("U_destCalc", GetType(String), False))
            fields.Add(New CrudUserTable.FieldType("U_xObs", GetType(String), False))
            fields.Add(New CrudUserTable.FieldType("U_DocEntry", GetType(Integer), True))
            fields.Add(New CrudUserTable.FieldType("U_ObjType", GetType(String), True))

            Return fields
        End Function

        ''' <summary>
        ''' The event is application-wide, so events from any other form are dropped first.
        ''' </summary>
        Private Sub _Application_ItemEvent(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles _Application.ItemEvent
            If FormUID <> Me.SBOForm.UniqueID Then Exit Sub

            If pVal.BeforeAction = True Then
                ' Before any key press or combo selection is applied, the btnUP caption becomes
                ' "Atualizar", which makes every section button refuse to open until the user
                ' saves.
                If pVal.EventType = BoEventTypes.et_KEY_DOWN Or
                   pVal.EventType = BoEventTypes.et_COMBO_SELECT Then

                    ' Tab only moves between fields, so it does not mark the form as changed.
                    If Not pVal.CharPressed = vbKeyTab Then
                        btnUP.SBOButton.Caption = "Atualizar"
                    End If


                ElseIf pVal.EventType = BoEventTypes.et_FORM_UNLOAD Then


                    ' Releases this form's references while the form is being unloaded.
                    DisposeFRM()

                End If
            Else

            End If

        End Sub

        ''' <summary>
        ''' Setting the WithEvents _Application to Nothing detaches the ItemEvent handler, so a
        ''' closed form stops receiving events.
        ''' </summary>
        Private Sub DisposeFRM()
            _Doc = Nothing
            _DsIde = Nothing
            _DsCompl = Nothing
            _ConditionsDoc = Nothing
            _DtEventos = Nothing
            _Application = Nothing
            If Not CurrentFrmCTe Is Nothing Then
                ' The shared CurrentFrmCTe is cleared only when it points at this form, so another
                ' open form's registration is kept.
                If CurrentFrmCTe.UniqueID = Me.SBOForm.UniqueID Then CurrentFrmCTe = Nothing
            End If
        End Sub

        Private Sub btnCancel_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCancel.et_CLICK

            ' Closes only in the after-action phase of the click.
            If pVal.ActionSuccess Then
                Me.SBOForm.Close()
            Else

            End If

        End Sub

        Private Sub btnDadComp_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDadComp.et_CLICK

            ' This guard runs in both the before and after phases of the click. The section form
            ' itself opens only in the after phase and receives this form, the document and its
            ' form type.
            If existeIde = False OrElse btnUP.SBOButton.Caption = "Atualizar" Then Me.SBOApplication.StatusBar.SetText("Salvar Identificação antes de prosseguir", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning) : Exit Sub
            If pVal.BeforeAction = False Then

                Dim DadComp As New AGLCTeFrDadComp
                DadComp.Show(Me, _Doc, _DocFormType)

            Else

            End If

        End Sub

        Private Sub btnParNeg_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnParNeg.et_CLICK

            ' Same save-first guard as the other section buttons, so business partners can be
            ' edited only for a saved, unchanged identification.
            If existeIde = False OrElse btnUP.SBOButton.Caption = "Atualizar" Then Me.SBOApplication.StatusBar.SetText("Salvar Identificação antes de prosseguir", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning) : Exit Sub
            If pVal.BeforeAction = False Then

                Dim ParNeg As New AGLCTeFrPNs
                ParNeg.Show(Me, _Doc, _DocFormType)

            Else

            End If

        End Sub

        Private Sub btnEntRet_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEntRet.et_CLICK

            ' Same save-first guard. The delivery form opens only after the click completes.
            If existeIde = False OrElse btnUP.SBOButton.Caption = "Atualizar" Then Me.SBOApplication.StatusBar.SetText("Salvar Identificação antes de prosseguir", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning) : Exit Sub
            If pVal.BeforeAction = False Then

                Dim EntRet As New AGLCTeFrEntRet
                EntRet.Show(Me, _Doc, _DocFormType)

            Else

            End If

        End Sub

        Private Sub btnServImp_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnServImp.et_CLICK

            ' Same save-first guard. The services form opens only after the click completes.
            If existeIde = False OrElse btnUP.SBOButton.Caption = "Atualizar" Then Me.SBOApplication.StatusBar.SetText("Salvar Identificação antes de prosseguir", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning) : Exit Sub
            If pVal.BeforeAction = False Then

                Dim SerImp As New AGLCTeFrSerImp
                SerImp.Show(Me, _Doc, _DocFormType)

            Else

            End If

        End Sub

        Private Sub btnFinEmi_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnFinEmi.et_CLICK

            ' Same save-first guard. The form opens only after the click completes.
            If existeIde = False OrElse btnUP.SBOButton.Caption = "Atualizar" Then Me.SBOApplication.StatusBar.SetText("Salvar Identificação antes de prosseguir", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning) : Exit Sub
            If pVal.BeforeAction = False Then

                Dim FinEmi As New AGLCTeFrFinEmi
                FinEmi.Show(Me, _Doc, _DocFormType)

            Else

            End If

        End Sub

        Private Sub btnObsCCe_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnObsCCe.et_CLICK

            ' Same save-first guard. The observations form opens only after the click completes.
            If existeIde = False OrElse btnUP.SBOButton.Caption = "Atualizar" Then Me.SBOApplication.StatusBar.SetText("Salvar Identificação antes de prosseguir", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning) : Exit Sub
            If pVal.BeforeAction = False Then

                Dim ObsCCe As New AGLCTeFrObsCCe
                ObsCCe.Show(Me, _Doc, _DocFormType)

            Else

            End If

        End Sub

        Private Sub btnAutori_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnAutori.et_CLICK

            ' Same save-first guard. Unlike the other section forms, this one is shown without
            ' passing this form as the first argument.
            If existeIde = False OrElse btnUP.SBOButton.Caption = "Atualizar" Then Me.SBOApplication.StatusBar.SetText("Salvar Identificação antes de prosseguir", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning) : Exit Sub
            If pVal.BeforeAction = False Then

                Dim autori As New AGLCTeFrAutori
                autori.Show(_Doc, _DocFormType)

            Else

            End If

        End Sub

        Private Sub btnModal_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnModal.et_CLICK

            ' The value comes from the loaded identification row. Because the guard blocks pending
            ' edits, it matches what was last saved.
            Dim modal As String = _DsIde.GetValue("U_modal", 0).Trim()

            If existeIde = False OrElse btnUP.SBOButton.Caption = "Atualizar" Then Me.SBOApplication.StatusBar.SetText("Salvar Identificação antes de prosseguir", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning) : Exit Sub
            If pVal.BeforeAction = False Then

                ' Each code opens the sub-form for that transport mode. A value outside "01" to
                ' "06" falls through, and the click does nothing.
                Select Case modal

                    Case "01"
                        Dim Mrod As New AGLCTeFrMRod
                        Mrod.Show(_Doc, _DocFormType)
                    Case "02"
                        Dim Maer As New AGLCTeFrMAer
                        Maer.Show(_Doc, _DocFormType)
                    Case "03"
                        Dim Maqu As New AGLCTeFrMAqu
                        Maqu.Show(_Doc, _DocFormType)
                    Case "04"
                        Dim Mfer As New AGLCTeFrMFer
                        Mfer.Show(_Doc, _DocFormType)
                    Case "05"
                        Dim Mdut As New AGLCTeFrMDut
                        Mdut.Show(_Doc, _DocFormType)
                    Case "06"
                        Dim mmul As New AGLCTeFrMMul
                        mmul.Show(_Doc, _DocFormType)
                End Select


            Else

            End If

        End Sub

        Private Sub btnCont_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnCont.et_CLICK

            If existeIde = False OrElse btnUP.SBOButton.Caption = "Atualizar" Then Me.SBOApplication.StatusBar.SetText("Salvar Identificação antes de prosseguir", SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Warning) : Exit Sub

            Dim CT_e As String = _DsIde.GetValue("U_cCT", 0).Trim()

            ' When U_tpEmis is anything other than 5, the click does nothing and shows no message.
            If _DsIde.GetValue("U_tpEmis", 0).Trim() = 5 Then

                If pVal.BeforeAction = False Then

                    Dim Cont As New AGLCTeCont
                    Cont.Show(Me, _Doc, _DocFormType)

                Else

                End If

            End If

        End Sub

        ''' <summary>
        ''' btnUP has two states. With caption "OK" it closes the form; otherwise it checks, saves
        ''' and reloads the identification.
        ''' </summary>
        Private Sub btnUP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK

            Try

                If pVal.Action_Success Then
                    If btnUP.SBOButton.Caption = "OK" Then
                        btnUP.SBOForm.Close()
                    Else

                        ' An empty stored version is treated as "1", the same default used by
                        ' EnviarCte and EnviarCteEmail.
                        Dim verCTe As String = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim())

                        Dim Status As Integer = LastStatusController.GetLastStatus(_Doc.DocEntry, _Doc.DocObjectCodeEx, SBOCompany, verCTe)
                        ' When the last recorded status is one of these six codes, the update is
                        ' refused. The exception is shown by the Catch block, and nothing is
                        ' saved.
                        If Status = 100 Or Status = 101 Or Status = 102 Or Status = 134 Or Status = 135 Or Status = 136 Then
                            Throw New System.Exception("Status não permite atualização do CT-e.")
                        End If

                        ' Tipo "3" is refused together with version "1", as the message states.
                        If verCTe = "1" And _DsIde.GetValue("U_tpCTe", 0).Trim() = "3" Then
                            Throw New System.Exception("Tipo CT-e Substituto deixa de existir na Versão 3.00.")
                        End If

                        ' SaveIde runs first. If it throws, SaveCompl is skipped and the caption
                        ' stays "Atualizar", so the section buttons stay locked.
                        SaveIde()
                        SaveCompl()

                        ' Freezing the form hides the redraw while the data sources are reloaded
                        ' and rebound from the saved data.
                        Me.SBOForm.Freeze(True)
                        LoadDataSources()
                        SetDataSources()
                        Me.SBOForm.Freeze(False)
                        BtnDesModal()
                        ' Setting "OK" clears the dirty flag that the section-button guards check.
                        btnUP.SBOButton.Caption = "OK"
                        Me.SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Success)
                    End If
                Else
                End If

            Catch ex As Exception
                ' Errors are reported twice, in a message box and in the status bar.
                Me.SBOApplication.MessageBox(ex.Message)
                Me.SBOApplication.SetStatusBarMessage(ex.Message)
            End Try

        End Sub

        Private Sub SaveIde()
            ' A random code is generated only when U_cCT is empty. Later saves reuse the stored
            ' code, so the access key changes only if its other parts change.
            Dim CT_e As String = _DsIde.GetValue("U_cCT", 0).Trim()
            If String.IsNullOrEmpty(CT_e) Then
                CT_e = GetRandomAccessKeyPassword()
                _DsIde.SetValue("U_cCT", 0, CT_e)
            End If

            Dim cUF As String = _DsIde.GetValue("U_cUF", 0).Trim()
            ' Characters 1 to 4 of U_dEmi are taken as the year, 5 and 6 as the month, and 7 and 8
            ' as the day, so the value must be an 8-digit yyyyMMdd string. It is rebuilt into a
            ' date and reduced to its two-digit year and month (yyMM).
            Dim aamm As String = Date.Parse(String.Format("{0}-{1}-{2}", Mid(_DsIde.GetValue("U_dEmi", 0).Trim(), 1, 4), Mid(_DsIde.GetValue("U_dEmi", 0).Trim(), 5, 2), Mid(_DsIde.GetValue("U_dEmi", 0).Trim(), 7, 2))).ToString("yyMM")
            Dim mdCTe As String = _DsIde.GetValue("U_mod", 0).Trim()
            Dim serieCTe As String = _DsIde.GetValue("U_serie", 0).Trim()
            Dim nCTe As String = _DsIde.GetValue("U_nCT", 0).Trim()
            Dim tpEmis As String = _DsIde.GetValue("U_tpEmis", 0).Trim()
            Dim DV As String = String.Empty
            ' The key is built from the state code, period, issuer CNPJ, model, series, number,
            ' emission type and random code.
            Dim chCTeStr As String = Norritec.CTe.Controllers.AccessKeyController.GetCTeAccessKey(cUF, aamm, _Config.Issuer.CNPJ, mdCTe, serieCTe, nCTe, tpEmis, CT_e, DV)

            ' DV, as it stands after the call, is stored next to the key.
            _DsIde.SetValue("U_cDV", 0, DV)
            _DsIde.SetValue("U_chCte", 0, chCTeStr)

            ' A checked box stores "1". An unchecked box stores an empty value.
            Dim indGlobalizado As String = IIf(ckCTeGl.Checked, "1", "")
            _DsIde.SetValue("U_indGlobalizado", 0, indGlobalizado)
            Dim CrudIde As New CrudIde(_DsIde, GetFieldsMapIde(), SBOCompany, "")
            ' When _Config.SemValidar is set, validation is skipped and the row is saved as is.
            If Not _Config.SemValidar Then
                CrudIde.Validate(_CTeVersion, "LORLEZAFrmCTeIde")
            End If
            CrudIde.Save()
            ' This is set only after Save returns without error, and it unlocks the section
            ' buttons.
            existeIde = True

        End Sub

        Private Sub SaveCompl()
            ' Uses the complement field map, so the linking fields U_DocEntry and U_ObjType are
            ' the ones flagged True.
            Dim CrudCompl As New CrudCompl(_DsCompl, GetFieldsMapCompl(), SBOCompany)
            CrudCompl.SaveOrDelete()
        End Sub

        Private Function GetRandomAccessKeyPassword() As String
            ' bytes(3) declares four bytes, which is exactly what ToUInt32 reads.
            Dim bytes(3) As Byte
            Using rng As System.Security.Cryptography.RandomNumberGenerator = System.Security.Cryptography.RandomNumberGenerator.Create()
                rng.GetBytes(bytes)
            End Using
            ' The remainder is between 0 and 9999998, so it has at most seven digits and always
            ' fits in an Integer.
            Dim value As Integer = CInt(BitConverter.ToUInt32(bytes, 0) Mod 9999999UI)
            ' Short values are padded with trailing zeros to eight characters. For example,
            ' 1234567 becomes "12345670" and 42 becomes "42000000".
            Return Mid(value.ToString().PadRight(8, "0"), 1, 8)
        End Function

        Private Function EnviarCte()
            ' The version is read from the loaded row. "2" sends through the v400 sender, and
            ' every other value, including the empty default "1", goes to v300.
            Dim verCte As String = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim())
            If verCte = 2 Then
                Dim eV400 As New enviadorCTev400(_Doc, verCte, Nothing)
                eV400.enviCTeSefaz(True)
            Else
                Dim eV300 As New enviadorCTev300(_Doc, verCte, Nothing)
                eV300.enviCTeSefaz(True)
            End If
        End Function

        Private Function EnviarCteEmail()

            Dim verCte As String = IIf(String.IsNullOrEmpty(_DsIde.GetValue("U_verCte", 0)), "1", _DsIde.GetValue("U_verCte", 0).Trim())
            ' The first selected grid row is taken in row order and mapped to its data table row,
            ' because grid and table rows can differ. At least one row must be selected.
            Dim index As Integer = _GridEventos.GetDataTableRowIndex(_GridEventos.Rows.SelectedRows.Item(0, BoOrderType.ot_RowOrder))
            ' The Code column of the events table holds the access key passed to the e-mail
            ' sender.
            Dim AccessKey As String = _DtEventos.GetValue("Code", index).ToString().Trim()

            If verCte = 2 Then
                enviadorCTev400.envCTeEmail(AccessKey, _Config)
            Else
                enviadorCTev300.envCTeEmail(AccessKey, _Config)
            End If

        End Function

        Private Sub AddServicesComponents()
            ' Nothing is written when the component list is empty.
            Dim servCompList As List(Of ComponenteServico) = GetServiceComponents()
            If servCompList.Count > 0 Then
                Dim servCompListTmp As New List(Of ComponenteServico)
                Dim servCompTmp As ComponenteServico

                ' Components are merged by exact description, summing their values in first-seen
                ' order. For example, A 10, B 5 and A 3 become A 13 and B 5.
                For Each servComp As ComponenteServico In servCompList
                    Dim serCompExist As Boolean = False
                    For Each _servCompTmp As ComponenteServico In servCompListTmp
                        If _servCompTmp.Descricao = servComp.Descricao Then
                            _servCompTmp.Valor += servComp.Valor
                            serCompExist = True
                        End If
                    Next
                    If Not serCompExist Then
                        servCompTmp = New ComponenteServico
                        servCompTmp.Descricao = servComp.Descricao
                        servCompTmp.Valor = servComp.Valor
                        servCompListTmp.Add(servCompTmp)
                    End If
                Next

                ' A separate data source is used as a one-row buffer for each component that is
                ' written.
                Dim dsCompom As SAPbouiCOM.DBDataSource = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_COMP")
                For i As Integer = 0 To servCompListTmp.Count - 1
                    ' The existence check uses the same 15-character truncated name that is stored
                    ' in U_xNome, so a stored component is not inserted again.
                    If Not ServiceComponentExists(_Doc.DocEntry, _Doc.DocObjectCodeEx, Mid(servCompListTmp(i).Descricao, 1, 15)) Then
                        ' Clearing and then inserting when empty leaves exactly one row 0 to fill.
                        dsCompom.Clear()
                        If dsCompom.Size = 0 Then
                            dsCompom.InsertRecord(0)
                        End If
                        dsCompom.SetValue("U_DocEntry", 0, CStr(_Doc.DocEntry))
                        dsCompom.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)

                        dsCompom.SetValue("U_xNome", 0, Mid(servCompListTmp(i).Descricao, 1, 15))
                        ' With a culture that groups digits with "." and uses "," for decimals,
                        ' 1234.5 formats as "1.234,50" and is stored as "1234.50".
                        dsCompom.SetValue("U_vComp", 0, servCompListTmp(i).Valor.ToString("n").Replace(".", "").Replace(",", "."))
                        ' The number is the component's position in the merged list. Skipped
                        ' components still use up their positions.
                        dsCompom.SetValue("U_nComp", 0, CStr(i + 1))

                        Dim crudcomp As New CrudComp(dsCompom, AGLCTeComp.GetFieldsMapComp(), SBOCompany)
                        crudcomp.Validate()
                        crudcomp.Save()
                    End If
                Next
            End If
        End Sub

        Private Function ServiceComponentExists(DocEntry As Integer, ObjType As String, XNome As String) As Boolean
            ' The query template takes the entry, type and name as placeholders {0} to {2}. Single
            ' quotes are doubled so the text can sit inside SQL string literals, and Nothing
            ' becomes an empty string.
            Dim query As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.ServiceComponentExists.R"), DocEntry, If(ObjType, "").Replace("'", "''"), If(XNome, "").Replace("'", "''"))
            Dim oRecordSet As SAPbobsCOM.Recordset = SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
            oRecordSet.DoQuery(query)
            ' Any returned row means the component already exists.
            Return Not oRecordSet.EoF
        End Function

    End Class
End Namespace
