' Handles the button clicks of the CTe form: saving every section, removing linked document rows,
' importing NF-e XML or SAP documents, and opening the municipality picker. The update button runs
' a fixed chain of Save methods. Each one builds a crud object over one form data source plus its
' field map. It validates unless _Config.SemValidar is set, then saves or removes based on flags
' read from _DsIde, _DsRem, _DsDest or a combo box. After a full pass, the data sources are
' reloaded and the button caption becomes "OK", so the next click closes the form. An exception
' from any Save step stops the chain at that point.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.Integracao.Framework.Core
Imports Norritec.Integracao.Framework.Entities
Imports Norritec.Integracao.Framework.Forms.Extensions
Imports CrystalDecisions.CrystalReports.Engine
Imports B1.Forms.Adapters
Imports Norritec.Integracao.Framework
Imports Norritec.CTe.Controllers

Namespace Forms
    Partial Public Class LORLEZAFrmCTe
        Inherits FormAdapter

#Region "Properties Form"

#Region "Methods Forms"

        ''' <summary>
        ''' Maps the modal code in txt21 ("01" to "06") to its tab and bolds that tab. These are the
        ''' same codes SaveRodo through SaveMultimodal compare against U_modal.
        ''' </summary>
        Private Sub MakeModalTabBold()
            If txt21.SBOComboBox IsNot Nothing Then
                Dim tabName As String = String.Empty

                Select Case txt21.SBOComboBox.Value
                    Case "01"
                        tabName = "tabRod"
                    Case "02"
                        tabName = "tabAer"
                    Case "03"
                        tabName = "tabAqu"
                    Case "04"
                        tabName = "tabFer"
                    Case "05"
                        tabName = "tabDut"
                    Case "06"
                        tabName = "tabMul"
                End Select

                ' All six tabs are reset to plain first, so a tab bolded for an earlier choice
                ' does not stay bold.
                SBOForm.Items.Item("tabRod").TextStyle = 0
                SBOForm.Items.Item("tabAer").TextStyle = 0
                SBOForm.Items.Item("tabAqu").TextStyle = 0
                SBOForm.Items.Item("tabFer").TextStyle = 0
                SBOForm.Items.Item("tabDut").TextStyle = 0
                SBOForm.Items.Item("tabMul").TextStyle = 0

                ' An empty or unknown code leaves tabName empty, so every tab stays plain.
                If Not String.IsNullOrEmpty(tabName) Then
                    SBOForm.Items.Item(tabName).TextStyle = 1
                End If
            End If
        End Sub

#End Region

#Region "Methods de Eventos Form"

        ''' <summary>
        ''' Runs only once the click has succeeded. Import errors are shown on the status bar and
        ''' are not rethrown, so the form stays open.
        ''' </summary>
        Private Sub btnXmlNFe_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnXmlNFe.et_CLICK
            If pVal.ActionSuccess Then

                Try

                    ImportXMLNFes()

                Catch ex As Exception
                    SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Short)
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Acts in the after phase only. The NF-e grid is reloaded right after the import so the
        ''' imported rows appear without reopening the form.
        ''' </summary>
        Private Sub btnDocSAP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnDocSAP.et_CLICK
            If Not pVal.BeforeAction Then
                Try

                    ImportDocSap()
                    LoadGridInfNFe()

                Catch ex As Exception
                    SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Short)
                End Try
            End If
        End Sub

        ''' <summary>
        ''' U_tpDocNf picks which linked-document list is changed: "0" is NF-e, "1" is NF and "2" is
        ''' other documents. Each branch deletes and then reloads its own grid. Any other value does
        ''' nothing.
        ''' </summary>
        Private Sub btnRemove_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnRemove.et_CLICK
            Dim typeNF As String = _DsIde.GetValue("U_tpDocNf", 0).Trim()

            If typeNF = "0" Then
                DeleteInfNFe()
                LoadGridInfNFe()
            ElseIf typeNF = "1" Then
                DeleteInfNF()
                LoadGridInfNf()
            ElseIf typeNF = "2" Then
                DeleteInfOutros()
                LoadGridInfOutros()
            End If
        End Sub

        ''' <summary>
        ''' Two-state button. The first successful click saves everything. After that the caption
        ''' reads "OK" and the next click closes the form.
        ''' </summary>
        Private Sub btnUP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnUP.et_CLICK
            Try
                If pVal.Action_Success Then
                    If btnUP.SBOButton.Caption = "OK" Then
                        btnUP.SBOForm.Close()
                    Else
                        ' SaveIde runs first because it fills U_cCT, U_cDV and U_chCte in _DsIde
                        ' before that record is persisted.
                        SaveIde()
                        SaveToma4()
                        SaveCompl()

                        SavePrevEnt()
                        SaveRem()
                        SaveLocColeta()
                        SaveExped()
                        SaveReceb()
                        SaveDest()
                        SaveLocEnt()
                        SaveICMS()
                        SaveICMS_UFDEST()
                        SaveInfCteSub()
                        SaveAereo()
                        SaveRodo()
                        SaveAquav()
                        SaveFerrov()
                        SaveDuto()
                        SaveMultimodal()

                        ' Reloading refreshes the form from the stored records. The caption change
                        ' is what turns the next click into a close.
                        LoadDataSources()
                        btnUP.SBOButton.Caption = "OK"
                        SBOApplication.StatusBar.SetText("Registro atualizado com sucesso.", BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Success)
                    End If
                End If
            Catch ex As Exception
                ' If any Save step throws, the later steps are skipped and the caption is not
                ' changed to "OK", so the user can correct the data and click again.
                SBOApplication.MessageBox(ex.Message, 1, "Ok", "", "")
                SBOApplication.SetStatusBarMessage(ex.Message)
            End Try
        End Sub

        ''' <summary>
        ''' Builds the CTe access key from the ide fields, writes the key and its check digit into
        ''' _DsIde, then validates and saves the ide record.
        ''' </summary>
        Private Sub SaveIde()
            ' An existing U_cCT is reused so the access key stays stable across repeated saves. A
            ' new random value is generated only when the field is empty.
            Dim randomAccessKey = _DsIde.GetValue("U_cCT", 0).Trim()
            If String.IsNullOrEmpty(randomAccessKey) Then
                randomAccessKey = GetRandomAccessKeyPassword()
                _DsIde.SetValue("U_cCT", 0, randomAccessKey)
            End If

            Dim ufName = _DsIde.GetValue("U_cUF", 0).Trim()
            ' U_dEmi is read as a yyyyMMdd string: characters 1 to 4 are the year, 5 to 6 the
            ' month and 7 to 8 the day. These are reassembled as year-month-day, parsed, and
            ' reformatted to "yyMM". An empty or malformed value makes DateTime.Parse throw, which
            ' aborts the whole save chain.
            Dim emissionDate As String = DateTime.Parse(String.Format("{0}-{1}-{2}", Mid(_DsIde.GetValue("U_dEmi", 0).Trim(), 1, 4), Mid(_DsIde.GetValue("U_dEmi", 0).Trim(), 5, 2), Mid(_DsIde.GetValue("U_dEmi", 0).Trim(), 7, 2))).ToString("yyMM")
            Dim modelDoc = _DsIde.GetValue("U_mod", 0).Trim()
            Dim serieDoc = _DsIde.GetValue("U_serie", 0).Trim()
            Dim cteNumber = _DsIde.GetValue("U_nCT", 0).Trim()
            Dim emisType = _DsIde.GetValue("U_tpEmis", 0).Trim()
            ' checkDigit is handed to GetCTeAccessKey, and whatever it holds afterwards is stored
            ' in U_cDV.
            Dim checkDigit As String = String.Empty

            Dim accessKey = AccessKeyController.GetCTeAccessKey(ufName, emissionDate, _Config.Issuer.CNPJ, modelDoc, serieDoc, cteNumber, emisType, randomAccessKey, checkDigit)

            _DsIde.SetValue("U_cDV", 0, checkDigit)
            _DsIde.SetValue("U_chCte", 0, accessKey)

            ' IIf returns Object, hence CStr. An unchecked box stores an empty string, not "0".
            Dim indGlob As String = CStr(IIf(ckCTeGl.Checked, "1", ""))
            _DsIde.SetValue("U_indGlobalizado", 0, indGlob)

            Dim crud = New Entities.Crud.CrudIde(_DsIde, GetFieldsMapIde(), SBOCompany, "")

            ' With SemValidar set, validation is skipped entirely and the record is saved as
            ' entered. Unlike the other sections, this Validate call also receives the CTe version
            ' and the form name.
            If Not _Config.SemValidar Then
                crud.Validate(_CTeVersion, "LORLEZAFrmCTe")
            End If

            crud.Save()
        End Sub

        ''' <summary>
        ''' Tomador option "4" in txt33 persists both the toma4 record and its address record. Any
        ''' other option removes both, so no stale toma4 data remains once the option changes.
        ''' </summary>
        Private Sub SaveToma4()
            Dim crud As Entities.Crud.CrudToma4

            If txt33.SBOComboBox.Selected.Value = "4" Then
                crud = New Entities.Crud.CrudToma4(_DsToma4, GetFieldsMapToma4(), SBOCompany)

                If Not _Config.SemValidar Then
                    crud.Validate()
                End If

                crud.Save()
                Dim crudEnd = New Entities.Crud.CrudEnderToma(_DsEnderToma, GetFieldsMapEnderToma(), SBOCompany)

                If Not _Config.SemValidar Then
                    crudEnd.Validate()
                End If

                crudEnd.Save()

            Else

                crud = New Entities.Crud.CrudToma4(_DsToma4, GetFieldsMapToma4(), SBOCompany)
                crud.Remove()
                Dim crudEnd = New Entities.Crud.CrudEnderToma(_DsEnderToma, GetFieldsMapEnderToma(), SBOCompany)
                crudEnd.Remove()


            End If

        End Sub

        ''' <summary>
        ''' Unlike the other sections there is no validation step here. SaveOrDelete receives the
        ''' data source as it is.
        ''' </summary>
        Private Sub SaveCompl()
            Dim crud = New Entities.Crud.CrudCompl(_DsCompl, GetFieldsMapCompl(), SBOCompany)

            crud.SaveOrDelete()
        End Sub

        ''' <summary>
        ''' Always validated and saved. There is no remove branch.
        ''' </summary>
        Private Sub SavePrevEnt()
            Dim crud = New Entities.Crud.CrudPrevEnt(_DsPrevEnt, GetFieldsMapPrevEnt(), SBOCompany)

            If Not _Config.SemValidar Then
                crud.Validate()
            End If

            crud.Save()
        End Sub

        ''' <summary>
        ''' txtSRem value "1" keeps the remetente record. Any other value removes it.
        ''' </summary>
        Private Sub SaveRem()
            Dim crud As Entities.Crud.CrudRem

            If txtSRem.SBOComboBox.Selected.Value = "1" Then
                crud = New Entities.Crud.CrudRem(_DsRem, GetFieldsMapRem(), SBOCompany)

                If Not _Config.SemValidar Then
                    crud.Validate()
                End If

                crud.Save()
            Else
                crud = New Entities.Crud.CrudRem(_DsRem, GetFieldsMapRem(), SBOCompany)
                crud.Remove()
            End If
        End Sub

        ''' <summary>
        ''' The pickup-location record is kept only when the remetente row has U_locColeta set to
        ''' "1" and txtSRem is "1". In every other case it is removed.
        ''' </summary>
        Private Sub SaveLocColeta()
            Dim IsRemColeta = False
            Dim crud As Entities.Crud.CrudLocColeta

            ' The Size check avoids reading row 0 of an empty data source. With no rows,
            ' IsRemColeta stays False and the record is removed.
            If _DsRem.Size > 0 Then
                IsRemColeta = _DsRem.GetValue("U_locColeta", 0).Trim = "1" _
                            And txtSRem.SBOComboBox.Selected.Value = "1"
            End If

            If IsRemColeta Then
                crud = New Entities.Crud.CrudLocColeta(_DsLocColeta, GetFieldsMapLocColeta(), SBOCompany)

                If Not _Config.SemValidar Then
                    crud.Validate()
                End If

                crud.Save()
            Else
                crud = New Entities.Crud.CrudLocColeta(_DsLocColeta, GetFieldsMapLocColeta(), SBOCompany)
                crud.Remove()
            End If
        End Sub

        ''' <summary>
        ''' The U_exped flag in _DsIde decides between saving and removing the expedidor record. An
        ''' empty _DsIde counts as not flagged.
        ''' </summary>
        Private Sub SaveExped()
            Dim crud As Entities.Crud.CrudExped
            Dim IsTomExped As Boolean = False

            If _DsIde.Size > 0 Then
                IsTomExped = _DsIde.GetValue("U_exped", 0).Trim = "1"
            End If

            If IsTomExped Then
                crud = New Entities.Crud.CrudExped(_DsExped, GetFieldsMapExped(), SBOCompany)

                If Not _Config.SemValidar Then
                    crud.Validate()
                End If

                crud.Save()
            Else
                crud = New Entities.Crud.CrudExped(_DsExped, GetFieldsMapExped(), SBOCompany)
                crud.Remove()
            End If
        End Sub

        ''' <summary>
        ''' Same pattern as SaveExped, driven by U_receb in _DsIde.
        ''' </summary>
        Private Sub SaveReceb()
            Dim crud As Entities.Crud.CrudReceb
            Dim IsTomReceb As Boolean = False

            If _DsIde.Size > 0 Then
                IsTomReceb = _DsIde.GetValue("U_receb", 0).Trim = "1"
            End If

            If IsTomReceb Then
                crud = New Entities.Crud.CrudReceb(_DsReceb, GetFieldsMapReceb(), SBOCompany)

                If Not _Config.SemValidar Then
                    crud.Validate()
                End If

                crud.Save()
            Else
                crud = New Entities.Crud.CrudReceb(_DsReceb, GetFieldsMapReceb(), SBOCompany)
                crud.Remove()
            End If
        End Sub

        ''' <summary>
        ''' Same pattern as SaveExped, driven by U_dest in _DsIde.
        ''' </summary>
        Private Sub SaveDest()
            Dim crud As Entities.Crud.CrudDest
            Dim IsTomDest As Boolean = False

            If _DsIde.Size > 0 Then
                IsTomDest = _DsIde.GetValue("U_dest", 0).Trim = "1"
            End If

            If IsTomDest Then
                crud = New Entities.Crud.CrudDest(_DsDest, GetFieldsMapDest(), SBOCompany)

                If Not _Config.SemValidar Then
                    crud.Validate()
                End If

                crud.Save()
            Else
                crud = New Entities.Crud.CrudDest(_DsDest, GetFieldsMapDest(), SBOCompany)
                crud.Remove()
            End If
        End Sub

        ''' <summary>
        ''' The delivery-location flag is read from the destinatário data source (U_locEntrega), not
        ''' from _DsIde. It is removed whenever that flag is not "1" or _DsDest is empty.
        ''' </summary>
        Private Sub SaveLocEnt()
            Dim IsLocEntrega = False
            Dim crud As Entities.Crud.CrudLocEnt

            If _DsDest.Size > 0 Then
                IsLocEntrega = _DsDest.GetValue("U_locEntrega", 0).Trim = "1"
            End If

            If IsLocEntrega Then
                crud = New Entities.Crud.CrudLocEnt(_DsLocEnt, GetFieldsMapLocEnt(), SBOCompany)

                If Not _Config.SemValidar Then
                    crud.Validate()
                End If

                crud.Save()
            Else
                crud = New Entities.Crud.CrudLocEnt(_DsLocEnt, GetFieldsMapLocEnt(), SBOCompany)
                crud.Remove()
            End If
        End Sub

        ''' <summary>
        ''' Always validated and saved, with no condition.
        ''' </summary>
        Private Sub SaveICMS()
            Dim crud = New Entities.Crud.CrudICMS(_DsICMS, GetFieldsMapICMS(), SBOCompany)

            If Not _Config.SemValidar Then
                crud.Validate()
            End If

            crud.Save()
        End Sub

        Private Sub SaveICMS_UFDEST()
            ' GetValue returns strings, so these comparisons rely on VB converting them to
            ' numbers. When all three values are zero the method returns early, and nothing is
            ' saved or removed for this section.
            If _DsICMS_UFDEST.GetValue("U_vBCUFFim", 0) = 0 AndAlso _DsICMS_UFDEST.GetValue("U_pICMSInter", 0) = 0 AndAlso _DsICMS_UFDEST.GetValue("U_pICMSInterPart", 0) = 0 Then
                Return
            Else
                ' The percentage chosen in ddlPpUFD overwrites U_pICMSInterPart before saving.
                ' With no selection, the value already in the data source is kept.
                If ddlPpUFD.SBOComboBox.Selected IsNot Nothing Then
                    _DsICMS_UFDEST.SetValue("U_pICMSInterPart", 0, ddlPpUFD.SBOComboBox.Selected.Value)
                End If
            End If

            Dim crud = New Entities.Crud.CrudICMS_UFDEST(_DsICMS_UFDEST, GetFieldsMapICMS_UFDEST(), SBOCompany)

            If Not _Config.SemValidar Then
                crud.Validate()
            End If

            crud.Save()
        End Sub

        ''' <summary>
        ''' Only a CTe whose U_tpCTe is "3" persists the substitution data. Other types neither save
        ''' nor remove it.
        ''' </summary>
        Private Sub SaveInfCteSub()
            Dim cteType = _DsIde.GetValue("U_tpCTe", 0).Trim()

            If cteType = "3" Then
                Dim crud = New Entities.Crud.CrudInfCteSub(_DsInfCteSub, GetFieldsMapInfCteSub(), SBOCompany)

                If Not _Config.SemValidar Then
                    crud.Validate()
                End If

                crud.Save()
            End If
        End Sub

        ''' <summary>
        ''' U_modal selects exactly one of the six modal Save methods, because each matches one code
        ''' from "01" to "06". The other modals are neither saved nor removed. Only this road modal
        ''' passes the CTe version to Validate.
        ''' </summary>
        Private Sub SaveRodo()
            Dim modalType = _DsIde.GetValue("U_modal", 0).Trim()

            If modalType = "01" Then
                Dim crud = New Entities.Crud.CrudRodo(_DsRodo, GetFieldsMapRodo(), SBOCompany)

                If Not _Config.SemValidar Then
                    crud.Validate(_CTeVersion)
                End If

                crud.Save()
            End If
        End Sub

        ''' <summary>
        ''' Air modal, code "02".
        ''' </summary>
        Private Sub SaveAereo()
            Dim modalType = _DsIde.GetValue("U_modal", 0).Trim()

            If modalType = "02" Then
                Dim crud = New Entities.Crud.CrudAereo(_DsAereo, GetFieldsMapAereo(), SBOCompany)

                If Not _Config.SemValidar Then
                    crud.Validate()
                End If

                crud.Save()
            End If
        End Sub

        ''' <summary>
        ''' Waterway modal, code "03".
        ''' </summary>
        Private Sub SaveAquav()
            Dim modalType = _DsIde.GetValue("U_modal", 0).Trim()

            If modalType = "03" Then
                Dim crud = New Entities.Crud.CrudAquav(_DsAquav, GetFieldsMapAquav(), SBOCompany)

                If Not _Config.SemValidar Then
                    crud.Validate()
                End If

                crud.Save()
            End If
        End Sub

        ''' <summary>
        ''' Rail modal, code "04".
        ''' </summary>
        Private Sub SaveFerrov()
            Dim modalType = _DsIde.GetValue("U_modal", 0).Trim()

            If modalType = "04" Then
                Dim crud = New Entities.Crud.CrudFerrov(_DsFerrov, GetFieldsMapFerrov(), SBOCompany)

                If Not _Config.SemValidar Then
                    crud.Validate()
                End If

                crud.Save()
            End If
        End Sub

        ''' <summary>
        ''' Pipeline modal, code "05".
        ''' </summary>
        Private Sub SaveDuto()
            Dim modalType = _DsIde.GetValue("U_modal", 0).Trim()

            If modalType = "05" Then
                Dim crud = New Entities.Crud.CrudDuto(_DsDuto, GetFieldsMapDuto(), SBOCompany)

                If Not _Config.SemValidar Then
                    crud.Validate()
                End If

                crud.Save()
            End If
        End Sub

        ''' <summary>
        ''' Multimodal, code "06".
        ''' </summary>
        Private Sub SaveMultimodal()
            Dim modalType = _DsIde.GetValue("U_modal", 0).Trim()

            If modalType = "06" Then
                Dim crud = New Entities.Crud.CrudMultimodal(_DsMultimodal, GetFieldsMapMultimodal(), SBOCompany)

                If Not _Config.SemValidar Then
                    crud.Validate()
                End If

                crud.Save()
            End If
        End Sub

        ''' <summary>
        ''' Asks whether the chosen origin municipality should count for freight calculation. Answer
        ''' 1 ("Sim") passes txt56 as the last argument of OpenFrmMunicipios. Any other answer
        ''' passes Nothing.
        ''' </summary>
        Private Sub btnZIniP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnZIniP.et_CLICK
            If pVal.ActionSuccess Then
                Dim msgAns As Integer = SBOApplication.MessageBox("Considerar este município de origem que será selecionado para efeito de cálculo de frete?", 2, "Sim", "Não", "")
                Dim flagPrinc As EditTextAdapter = Nothing

                If msgAns = 1 Then
                    flagPrinc = txt56
                End If

                ' txt23, txt24 and txt25 are the fields handed to the picker for the origin
                ' municipality. txt56 is the same field that btnMOC fills on its own.
                OpenFrmMunicipios(txt23, txt24, txt25, Nothing, Nothing, flagPrinc)
            End If
        End Sub

        ''' <summary>
        ''' Same flow as btnZIniP for the end municipality. Here "Sim" passes txt57, the field
        ''' btnMDC fills.
        ''' </summary>
        Private Sub btnZTerP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnZTerP.et_CLICK
            If pVal.ActionSuccess Then
                Dim msgAns As Integer = SBOApplication.MessageBox("Considerar o município de termino que será selecionado para efeito de cálculo de frete?", 2, "Sim", "Não", "")
                Dim flagPrinc As EditTextAdapter = Nothing

                If msgAns = 1 Then
                    flagPrinc = txt57
                End If

                OpenFrmMunicipios(txt26, txt27, txt28, Nothing, Nothing, flagPrinc)
            End If
        End Sub

        ''' <summary>
        ''' This picker call passes five target fields and no freight flag.
        ''' </summary>
        Private Sub btnMET_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnMET.et_CLICK
            If pVal.ActionSuccess Then
                OpenFrmMunicipios(txt47, txt48, txt50, txt51, txt52, Nothing)
            End If
        End Sub

        ''' <summary>
        ''' Only txt56 is passed, with every other argument Nothing.
        ''' </summary>
        Private Sub btnMOC_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnMOC.et_CLICK
            If pVal.ActionSuccess Then
                OpenFrmMunicipios(txt56, Nothing, Nothing, Nothing, Nothing, Nothing)
            End If
        End Sub

        ''' <summary>
        ''' Only txt57 is passed, with every other argument Nothing.
        ''' </summary>
        Private Sub btnMDC_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnMDC.et_CLICK
            If pVal.ActionSuccess Then
                OpenFrmMunicipios(txt57, Nothing, Nothing, Nothing, Nothing, Nothing)
            End If
        End Sub

#End Region

#End Region

    End Class

End Namespace
