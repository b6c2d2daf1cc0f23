' Saves the ICMS destination-state and federal tax records, and opens zoom lists of document taxes
' and municipalities whose chosen row is copied into form fields. It also wires business-partner
' choose-from-lists and right-click menu entries, and loads a business partner's tax IDs, name,
' contacts and billing address into two data sources. Each zoom follows the same path: a button
' click fetches a DataTable, builds a ZoomHelper stored in a WithEvents field, and shows it. That
' field's SelectedItem handler then copies columns, sets btnUP to "Atualizar" and closes the zoom.
' The municipality zoom keeps its target fields in form-level fields between opening and
' selection.
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Entities.Crud

Namespace Forms
Partial Public Class AGLCTeOsFrSerImp
    Inherits B1.Forms.Adapters.FormAdapter

#Region "Save"

    Private Sub SaveICMS_UFDEST()
        ' When the base, interstate rate and partition percentage are all 0, no record is created
        ' or saved, so a blank tab writes nothing.
        If _DsICMS_UFDEST.GetValue("U_vBCUFFim", 0) = 0 _
            AndAlso _DsICMS_UFDEST.GetValue("U_pICMSInter", 0) = 0 _
            AndAlso _DsICMS_UFDEST.GetValue("U_pICMSInterPart", 0) = 0 Then
            Exit Sub
        End If

        ' The crud object works on the same data source the form edits, through the field map from
        ' GetFieldsMapICMS_UFDEST.
        Dim _CrudICMS_UFDEST As New CrudICMS_UFDEST(_DsICMS_UFDEST, GetFieldsMapICMS_UFDEST, SBOCompany)
        ' When SemValidar is set, validation is skipped; Save runs in both cases.
        If Not _Config.SemValidar Then
            _CrudICMS_UFDEST.Validate()
        End If

        _CrudICMS_UFDEST.Save()
    End Sub

    Private Sub SaveImpFed()
        ' There is no all-zero guard here, unlike SaveICMS_UFDEST, so the federal record is saved
        ' on every call.
        Dim _CrudImpostoFed As New CrudImpFed(_DsImpFed, GetFieldsMapImpFed, SBOCompany)
        If Not _Config.SemValidar Then
            _CrudImpostoFed.Validate()
        End If

        _CrudImpostoFed.Save()
    End Sub

#End Region

#Region "MyRegion"

    ''' <summary>
    ''' Declared WithEvents so the SelectedItem handler follows whichever helper is assigned; each
    ''' click replaces it with a new instance.
    ''' </summary>
    Private WithEvents _ZoomImp As Helpers.ZoomHelper
    Private Sub btnZIMP_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnZIMP.et_CLICK
        ' Only the after-event of a successful click opens the zoom.
        If Not pVal.ActionSuccess Then
            Exit Sub
        End If

        Try
            ' The taxes are looked up by the current document's entry and object type, passing
            ' along the configured field name.
            Dim _DtGetTaxes = DocumentController.GetTaxes(_Doc.DocEntry, _Doc.DocObjectCode, _Config.NomeCampoRepresentaCreditoPresumidoINV4)
            _ZoomImp = New Helpers.ZoomHelper With {.Title = "Impostos do documento agrupados por Tipo, Alíquota e Percentual de redução da BC", .Width = 790}
            _ZoomImp.Show(_DtGetTaxes)
        Catch ex As Exception
            ' A failure is reported on the status bar, and the zoom is not shown.
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    Private Sub _ZoomImp_SelectedItem(ByVal SelectedItem As String) Handles _ZoomImp.SelectedItem
        ' FormatNumber applies the regional grouping and decimal marks, and the two Replace calls
        ' turn that into a plain dot-decimal string. Under comma-decimal settings, 1234.5 with 4
        ' places becomes "1.234,5000", then "1234,5000", then "1234.5000". Columns 1 to 5 are
        ' copied, and column 0 is not.
        txt291.Value = FormatNumber(_ZoomImp.GetSelectedItem(1), 4).Replace(".", "").Replace(",", ".") 'vBC
        txt292.Value = FormatNumber(_ZoomImp.GetSelectedItem(2), 2).Replace(".", "").Replace(",", ".") 'pICMS
        txt293.Value = FormatNumber(_ZoomImp.GetSelectedItem(3), 4).Replace(".", "").Replace(",", ".") 'vICMS
        txt294.Value = FormatNumber(_ZoomImp.GetSelectedItem(4), 2).Replace(".", "").Replace(",", ".") 'pRedBC
        txt295.Value = FormatNumber(_ZoomImp.GetSelectedItem(5), 2).Replace(".", "").Replace(",", ".") 'vICMSST

        ' Switching the main button caption to "Atualizar" makes the copied values go through the
        ' form's update action.
        btnUP.SBOButton.Caption = "Atualizar"
        _ZoomImp.SBOForm.Close()
    End Sub

    Private WithEvents _ZoomImpUFDest As Helpers.ZoomHelper
    Private Sub btnZIMP2_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnZIMP2.et_CLICK
        If Not pVal.ActionSuccess Then
            Exit Sub
        End If

        Try
            ' This lookup takes no configured field name, unlike the grouped tax lookup.
            Dim _DtGetTaxes = DocumentController.GetTax_ICMS_UFDEST(_Doc.DocEntry, _Doc.DocObjectCode)
            _ZoomImpUFDest = New Helpers.ZoomHelper With {.Title = "Imposto do documento do tipo ICMS UF DEST", .Width = 790}
            _ZoomImpUFDest.Show(_DtGetTaxes)
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    Private Sub _ZoomImpUfDest_SelectedItem(ByVal SelectedItem As String) Handles _ZoomImpUFDest.SelectedItem
        ' Only columns 3 to 6 and 8 to 10 are copied, and columns 0 to 2 and 7 are ignored. Base
        ' and amount values keep 2 decimals, while the FCP, destination and interstate rates keep
        ' 4.
        txtBCUFD.Value = FormatNumber(_ZoomImpUFDest.GetSelectedItem(3), 2).Replace(".", "").Replace(",", ".") 'vBCUFDest
        txtPFCP.Value = FormatNumber(_ZoomImpUFDest.GetSelectedItem(4), 4).Replace(".", "").Replace(",", ".") 'pFCPUFDEST
        txtAliqUFD.Value = FormatNumber(_ZoomImpUFDest.GetSelectedItem(5), 4).Replace(".", "").Replace(",", ".") 'pICMSUFDEST
        txtAliqInt.Value = FormatNumber(_ZoomImpUFDest.GetSelectedItem(6), 4).Replace(".", "").Replace(",", ".") 'pICMSInter
        txtVFCP.Value = FormatNumber(_ZoomImpUFDest.GetSelectedItem(8), 2).Replace(".", "").Replace(",", ".") 'vFCPUFDEST
        txtVPUFD.Value = FormatNumber(_ZoomImpUFDest.GetSelectedItem(9), 2).Replace(".", "").Replace(",", ".") 'vICMSUFDEST
        txtVPUFR.Value = FormatNumber(_ZoomImpUFDest.GetSelectedItem(10), 2).Replace(".", "").Replace(",", ".") 'vFCPUFRemet

        btnUP.SBOButton.Caption = "Atualizar"

        _ZoomImpUFDest.SBOForm.Close()
    End Sub

    Private WithEvents _ZoomImpFederal As Helpers.ZoomHelper
    Private Sub btnZIMP3_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnZIMP3.et_CLICK
        If Not pVal.ActionSuccess Then
            Exit Sub
        End If

        Try
            ' Federal taxes are fetched by the same document keys and configured field name as the
            ' grouped ICMS zoom.
            Dim _DtGetTaxes As DataTable = DocumentController.GetTaxes_Fed(_Doc.DocEntry, _Doc.DocObjectCode, _Config.NomeCampoRepresentaCreditoPresumidoINV4)
            _ZoomImpFederal = New Helpers.ZoomHelper With {.Title = "Impostos do documento agrupados por Tipo, Alíquota e Percentual de redução da BC", .Width = 790}
            _ZoomImpFederal.Show(_DtGetTaxes)
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    Private Sub _ZoomImpFederal_SelectedItem(ByVal SelectedItem As String) Handles _ZoomImpFederal.SelectedItem
        ' The values sit in the odd columns 3, 5, 7, 9 and 11, and all of them are formatted to 4
        ' decimals.
        txtPIS.Value = FormatNumber(_ZoomImpFederal.GetSelectedItem(3), 4).Replace(".", "").Replace(",", ".") 'vPIS
        txtCOF.Value = FormatNumber(_ZoomImpFederal.GetSelectedItem(5), 4).Replace(".", "").Replace(",", ".") 'vCOFINS
        txtIR.Value = FormatNumber(_ZoomImpFederal.GetSelectedItem(7), 4).Replace(".", "").Replace(",", ".") 'vIRRF
        txtCSLL.Value = FormatNumber(_ZoomImpFederal.GetSelectedItem(9), 4).Replace(".", "").Replace(",", ".") 'vCSLL
        txtINSS.Value = FormatNumber(_ZoomImpFederal.GetSelectedItem(11), 4).Replace(".", "").Replace(",", ".") 'vINSS

        btnUP.SBOButton.Caption = "Atualizar"
        _ZoomImpFederal.SBOForm.Close()
    End Sub

#End Region

#Region "ChooseFromList"

    ''' <summary>
    ''' Registers a single-selection list for object type "2" under the given ID and binds it to the
    ''' edit text, so the chosen row's CardCode fills that field.
    ''' </summary>
    Private Sub AddChooseFromListsPN(ByVal UniqueID As String, ByRef txt As SAPbouiCOM.EditText)
        Dim oCFLCreationParams As SAPbouiCOM.ChooseFromListCreationParams
        oCFLCreationParams = SBOApplication.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_ChooseFromListCreationParams)
        oCFLCreationParams.MultiSelection = False
        oCFLCreationParams.ObjectType = "2"
        oCFLCreationParams.UniqueID = UniqueID
        SBOForm.ChooseFromLists.Add(oCFLCreationParams)

        txt.ChooseFromListUID = UniqueID
        txt.ChooseFromListAlias = "CardCode"
    End Sub

    ''' <summary>
    ''' Handles a choose-from-list event by writing the first column of the first selected row into
    ''' the item that raised it. Any exception is swallowed silently.
    ''' </summary>
    Private Sub ChooseFromList(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)
        Try
            Dim oCFLEvento As SAPbouiCOM.IChooseFromListEvent
            Dim oCFL As SAPbouiCOM.ChooseFromList
            Dim oDT As SAPbouiCOM.DataTable
            oCFLEvento = pVal
            oCFL = SBOForm.ChooseFromLists.Item(oCFLEvento.ChooseFromListUID)
            ' When no objects come back, the field is left unchanged.
            If (Not oCFLEvento.SelectedObjects Is Nothing) Then
                oDT = oCFLEvento.SelectedObjects
                Dim val As String
                val = oDT.GetValue(0, 0)

                Dim txtCity As SAPbouiCOM.EditText
                ' The target is the item that raised the event, so one handler serves every field
                ' bound through AddChooseFromListsPN.
                txtCity = SBOForm.Items.Item(oCFLEvento.ItemUID).Specific
                txtCity.Value = val
            End If
        Catch

        End Try
    End Sub

#End Region

#Region "MyRegion"

    ''' <summary>
    ''' Produces an 8-character numeric string from 4 cryptographic random bytes.
    ''' </summary>
    Private Function GetRandomAccessKeyPassword() As String
        Dim randomBytes(3) As Byte
        Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
            rng.GetBytes(randomBytes)
        End Using
        ' The unsigned 32-bit value modulo 9999999 lies in 0 to 9999998, so it has at most 7
        ' digits.
        Dim randomNumber As Long = BitConverter.ToUInt32(randomBytes, 0) Mod 9999999L
        ' Right-padding with zeros scales the digits up rather than prefixing them: 123 becomes
        ' "12300000", and 1234567 becomes "12345670". Because the number has at most 7 digits, the
        ' Mid call never cuts anything off.
        Return Mid(randomNumber.ToString.PadRight(8, "0"), 1, 8)
    End Function

#End Region

#Region "Zoom Municipios"

    Private WithEvents _ZoomMunicipios As Helpers.ZoomHelper

    Private Sub OpenFrmMunicipios(ByRef txtCodigo As B1.Forms.Adapters.EditTextAdapter, Optional ByRef txtNome As B1.Forms.Adapters.EditTextAdapter = Nothing, Optional ByRef txtUF As B1.Forms.Adapters.EditTextAdapter = Nothing, Optional ByRef txtPais As B1.Forms.Adapters.EditTextAdapter = Nothing, Optional ByRef txtNmPais As B1.Forms.Adapters.EditTextAdapter = Nothing, Optional txtCodigoAdicional As B1.Forms.Adapters.EditTextAdapter = Nothing)
        Try
            ' The city list is fetched once and reused by later openings on this form.
            If _DtMunicipios Is Nothing Then
                _DtMunicipios = IBGECountyController.GetCities
            End If

            ' A new helper is created on each call, and its SelectedItem handler writes into the
            ' fields stored below.
            _ZoomMunicipios = New Helpers.ZoomHelper With {.Title = "Municípios", .Width = 790}
            _ZoomMunicipios.Show(_DtMunicipios)

            ' The targets are stored only after Show succeeds, so if Show throws, the targets from
            ' the previous opening remain. txtCodigo is required because the handler writes to it
            ' without a null check.
            txtCodigoZoom = txtCodigo
            txtNomeZoom = txtNome
            txtUFZoom = txtUF
            txtPaisZoom = txtPais
            txtNmPaisZoom = txtNmPais
            txtCodigoAdicionalZoom = txtCodigoAdicional
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    Private Sub _Zoom_SelectedItem(ByVal SelectedItem As String) Handles _ZoomMunicipios.SelectedItem
        ' Column 2 holds the code, written to both the code field and the optional additional
        ' field. Columns 0, 1, 3 and 4 fill state, name, country and country name, each only when
        ' a target was given.
        txtCodigoZoom.Value = _ZoomMunicipios.GetSelectedItem(2)
        If Not txtCodigoAdicionalZoom Is Nothing Then txtCodigoAdicionalZoom.Value = _ZoomMunicipios.GetSelectedItem(2)
        If Not txtUFZoom Is Nothing Then txtUFZoom.Value = _ZoomMunicipios.GetSelectedItem(0)
        If Not txtNomeZoom Is Nothing Then txtNomeZoom.Value = _ZoomMunicipios.GetSelectedItem(1)
        If Not txtPaisZoom Is Nothing Then txtPaisZoom.Value = _ZoomMunicipios.GetSelectedItem(3)
        If Not txtNmPaisZoom Is Nothing Then txtNmPaisZoom.Value = _ZoomMunicipios.GetSelectedItem(4)

        btnUP.SBOButton.Caption = "Atualizar"
        _ZoomMunicipios.SBOForm.Close()
    End Sub

#End Region

#Region "Right Click"

    Private Sub AddRightClick(ByVal UniqueID As String, ByVal Descricao As String, ByVal UIDItemRef As String, ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)
        Try
            ' The menu ID combines the form's unique ID and the given ID, so the same entry ID on
            ' two open forms does not collide.
            Dim strIDMenu As String = String.Format("{0}_{1}", SBOForm.UniqueID, UniqueID)
            ' The entry is added before the menu shows for the matching item. Every other
            ' context-menu event tries to remove it, and any exception from either path is
            ' swallowed.
            If (eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction = True) Then
                Dim oMenus As SAPbouiCOM.Menus

                oMenus = _Application.Menus.Item("1280").SubMenus

                Dim oCreationPackage As SAPbouiCOM.MenuCreationParams
                oCreationPackage = _Application.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_MenuCreationParams)

                oCreationPackage.Type = SAPbouiCOM.BoMenuType.mt_STRING
                oCreationPackage.UniqueID = strIDMenu
                oCreationPackage.String = Descricao
                oCreationPackage.Enabled = True

                'Add menu not popup
                oMenus.AddEx(oCreationPackage)
            Else
                _Application.Menus.RemoveEx(strIDMenu)
            End If
        Catch
        End Try
    End Sub

#End Region

#Region "Business Partner"

    ''' <summary>
    ''' Shared and late-bound: the application, company and button arrive as Object. Nothing happens
    ''' for an empty CardCode or a partner that is not found.
    ''' </summary>
    Public Shared Sub LoadBP(ByVal CardCode As String, ByRef ds As SAPbouiCOM.DBDataSource, ByRef dsEnd As SAPbouiCOM.DBDataSource, ByRef SBOApplication As Object, ByRef SBOCompany As Object, ByRef btnUP As Object, ByVal config As Models.ConfigCTeModel)
        Dim oBP As SAPbobsCOM.BusinessPartners
        Dim oAddress As SAPbobsCOM.BPAddresses
        Try
            If Not String.IsNullOrEmpty(CardCode) Then
                oBP = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oBusinessPartners)
                If oBP.GetByKey(CardCode) Then
                    btnUP.SBOButton.Caption = "Atualizar"

                    SetValueBP(ds, "U_CNPJ", Helpers.StringHelper.RemoveSpecialChars(oBP.FiscalTaxID.TaxId0, Nothing))
                    ' CPF is cleared, then filled only when the CNPJ tax ID is empty.
                    SetValueBP(ds, "U_CPF", "")
                    ' The CPF comes from TaxId4 and is kept only when TaxId0 is empty, so a
                    ' partner with a CNPJ never carries a CPF.
                    If String.IsNullOrEmpty(oBP.FiscalTaxID.TaxId0) Then SetValueBP(ds, "U_CPF", Helpers.StringHelper.RemoveSpecialChars(oBP.FiscalTaxID.TaxId4, Nothing))
                    SetValueBP(ds, "U_IE", Helpers.StringHelper.RemoveSpecialChars(oBP.FiscalTaxID.TaxId1, Nothing).ToUpper())
                    SetValueBP(ds, "U_ISUF", Helpers.StringHelper.RemoveSpecialChars(oBP.FiscalTaxID.TaxId8, Nothing))
                    ' The name is cut to its first 60 characters.
                    SetValueBP(ds, "U_xNome", Mid(oBP.CardName, 1, 60))
                    ' The configured phone option decides what GetPhone returns from the two phone
                    ' numbers.
                    SetValueBP(ds, "U_fone", GetPhone(config.TelefonePN, oBP.Phone1, oBP.Phone2))
                    SetValueBP(ds, "U_email", oBP.EmailAddress)

                    ' The first bill-to address whose name matches BilltoDefault wins and ends the
                    ' loop. Otherwise the last bill-to seen is kept. With a ship-to at 0, bill-to
                    ' "A" at 1 and bill-to "B" at 2, default "A" picks 1, while default "B" or "C"
                    ' picks 2.
                    Dim billToLine As Integer = -1
                    For i As Integer = 0 To oBP.Addresses.Count - 1
                        oBP.Addresses.SetCurrentLine(i)
                        ' Non-short-circuit And evaluates both conditions; both only read the
                        ' current line.
                        If oBP.BilltoDefault = oBP.Addresses.AddressName And oBP.Addresses.AddressType = SAPbobsCOM.BoAddressType.bo_BillTo Then
                            oAddress = oBP.Addresses
                            billToLine = i
                            Exit For
                        End If
                        If oBP.Addresses.AddressType = SAPbobsCOM.BoAddressType.bo_BillTo Then
                            oAddress = oBP.Addresses
                            billToLine = i
                        End If
                    Next
                    ' The loop leaves the current line on the last index it visited, so it is
                    ' moved back to the chosen line before any address field is read.
                    If billToLine >= 0 Then oBP.Addresses.SetCurrentLine(billToLine)

                    ' Without any bill-to address, every address field is cleared, so no data from
                    ' a previously loaded partner remains.
                    If oAddress Is Nothing Then
                        SetValueBP(dsEnd, "U_xLgr", "")
                        SetValueBP(dsEnd, "U_nro", "")
                        SetValueBP(dsEnd, "U_xCpl", "")
                        SetValueBP(dsEnd, "U_xBairro", "")
                        SetValueBP(dsEnd, "U_CEP", "")
                        SetValueBP(dsEnd, "U_cPais", "")
                        SetValueBP(dsEnd, "U_xPais", "")
                        SetValueBP(dsEnd, "U_UF", "")
                        SetValueBP(dsEnd, "U_cMun", "")
                        SetValueBP(dsEnd, "U_xMun", "")
                    Else
                        ' The street line joins the address type and street with a space.
                        SetValueBP(dsEnd, "U_xLgr", String.Format("{0} {1}", oAddress.TypeOfAddress, oAddress.Street))
                        SetValueBP(dsEnd, "U_nro", oAddress.StreetNo)
                        SetValueBP(dsEnd, "U_xCpl", oAddress.BuildingFloorRoom)
                        SetValueBP(dsEnd, "U_xBairro", oAddress.Block)
                        SetValueBP(dsEnd, "U_CEP", Helpers.StringHelper.RemoveSpecialChars(oAddress.ZipCode, Nothing))
                        ' Brazilian addresses get a fixed country code and name, and their state
                        ' is copied as is.
                        If oAddress.Country = "BR" Then
                            SetValueBP(dsEnd, "U_cPais", "1058")
                            SetValueBP(dsEnd, "U_xPais", "Brasil")
                            SetValueBP(dsEnd, "U_UF", oAddress.State)
                            ' A non-numeric or unknown county clears the municipality fields, and
                            ' the rest of the load continues.
                            Try
                                ' CInt throws on a non-numeric county, and that exception lands in
                                ' the inner Catch.
                                Dim oCounty As Models.IBGECountyModel = IBGECountyController.GetIBGECounty(CInt(oAddress.County))
                                SetValueBP(dsEnd, "U_cMun", oCounty.CountyCode)
                                SetValueBP(dsEnd, "U_xMun", oCounty.CountyName)
                            Catch
                                SetValueBP(dsEnd, "U_cMun", "")
                                SetValueBP(dsEnd, "U_xMun", "")
                            End Try
                        Else
                            ' Non-Brazilian addresses get fixed state, municipality code and name
                            ' values. The country fields are cleared here.
                            SetValueBP(dsEnd, "U_cPais", "")
                            SetValueBP(dsEnd, "U_xPais", "")
                            SetValueBP(dsEnd, "U_UF", "EX")
                            SetValueBP(dsEnd, "U_cMun", "9999999")
                            SetValueBP(dsEnd, "U_xMun", "EXTERIOR")
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ' Any other error is shown both as a message box and on the status bar.
            SBOApplication.MessageBox(ex.Message)
            SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, True)
        End Try
    End Sub

#End Region

End Class
End Namespace
