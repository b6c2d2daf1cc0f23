' Fills a CT-e participant's identification data source (ds) and address data source (dsEnd). The
' data comes either from a marketing document's tax and ship-to extensions (LoadDocEnder) or from
' a business partner master record (LoadBP). Both paths clean tax IDs, fill either CNPJ or CPF,
' cut the name to 60 characters and build the phone according to config. For Brazilian addresses
' they resolve the municipality through IBGECountyController; foreign addresses get fixed
' placeholders. Every write goes through SetValueBP on row 0, and ImportDocSap opens the
' SAP-document import form for the current document.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports B1.Forms.Adapters
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Models

Namespace Forms
Partial Public Class AGLCTeFrPNs
    Inherits FormAdapter

    ''' <summary>
    ''' Identification and address come from the document itself; only phone and email come from the
    ''' partner master. If CardCode is not found, those two fields keep their previous values.
    ''' </summary>
    Private Sub LoadDocEnder(ByRef Doc As Documents, _
                             ByRef ds As DBDataSource, _
                             ByRef dsEnd As DBDataSource, _
                             ByRef SBOApplication As Object, _
                             ByRef SBOCompany As Object, _
                             ByRef btnUP As Object, _
                             ByVal config As ConfigCTeModel)
        Try
            ' _carregarPn is held False during the load and set back to True in Finally, whether
            ' the load succeeds or throws.
            _carregarPn = False

            Dim BP As BusinessPartners
            BP = SBOCompany.GetBusinessObject(BoObjectTypes.oBusinessPartners)

            If BP.GetByKey(Doc.CardCode) Then
                SetValueBP(ds, "U_fone", GetPhone(config.TelefonePN, BP.Phone1, BP.Phone2))
                SetValueBP(ds, "U_email", BP.EmailAddress)
            End If

            ' CNPJ is written first; if TaxId0 is empty, CPF is taken from TaxId4 and CNPJ is
            ' blanked, so at most one of the two is filled.
            SetValueBP(ds, "U_CardCode", Doc.CardCode)
            SetValueBP(ds, "U_CNPJ", StringHelper.RemoveSpecialChars(Doc.TaxExtension.TaxId0))
            SetValueBP(ds, "U_CPF", "")
            If String.IsNullOrEmpty(Doc.TaxExtension.TaxId0) Then
                SetValueBP(ds, "U_CPF", StringHelper.RemoveSpecialChars(Doc.TaxExtension.TaxId4))
                SetValueBP(ds, "U_CNPJ", "")
            End If
            ' Upper-casing happens after RemoveSpecialChars.
            SetValueBP(ds, "U_IE", StringHelper.RemoveSpecialChars(Doc.TaxExtension.TaxId1).ToUpper)
            SetValueBP(ds, "U_ISUF", StringHelper.RemoveSpecialChars(Doc.TaxExtension.TaxId8))
            ' Mid keeps at most the first 60 characters; shorter names pass unchanged.
            SetValueBP(ds, "U_xNome", Mid(Doc.CardName, 1, 60))

            ' Address type and street are joined with one space, so an empty type leaves a leading
            ' space.
            SetValueBP(dsEnd, "U_xLgr", String.Format("{0} {1}", Doc.AddressExtension.ShipToAddressType, Doc.AddressExtension.ShipToStreet))
            SetValueBP(dsEnd, "U_nro", Doc.AddressExtension.ShipToStreetNo)
            SetValueBP(dsEnd, "U_xCpl", Doc.AddressExtension.ShipToBuilding)
            SetValueBP(dsEnd, "U_xBairro", Doc.AddressExtension.ShipToBlock)
            SetValueBP(dsEnd, "U_CEP", StringHelper.RemoveSpecialChars(Doc.AddressExtension.ShipToZipCode))

            ' Only the exact value "BR" takes the Brazilian branch.
            If Doc.AddressExtension.ShipToCountry = "BR" Then
                SetValueBP(dsEnd, "U_cPais", "1058")
                SetValueBP(dsEnd, "U_xPais", "Brasil")
                SetValueBP(dsEnd, "U_UF", Doc.AddressExtension.ShipToState)
                ' If the lookup throws, U_cMun and U_xMun are cleared, the error is shown on the
                ' status bar and the load continues.
                Try
                    Dim county As IBGECountyModel = IBGECountyController.GetIBGECounty(Doc.AddressExtension.ShipToCounty)
                    SetValueBP(dsEnd, "U_cMun", county.CountyCode)
                    SetValueBP(dsEnd, "U_xMun", county.CountyName)
                Catch exMun As Exception
                    SetValueBP(dsEnd, "U_cMun", "")
                    SetValueBP(dsEnd, "U_xMun", "")
                    SBOApplication.SetStatusBarMessage(exMun.Message, BoMessageTime.bmt_Medium, True)
                End Try
            Else
                ' This branch clears U_cPais and U_xPais.
                SetValueBP(dsEnd, "U_cPais", "")
                SetValueBP(dsEnd, "U_xPais", "")
                ' Foreign addresses get fixed state, municipality code and municipality name
                ' values.
                SetValueBP(dsEnd, "U_UF", "EX")
                SetValueBP(dsEnd, "U_cMun", "9999999")
                SetValueBP(dsEnd, "U_xMun", "EXTERIOR")
            End If

            ' The caption change is skipped when any step above throws, because control jumps to
            ' Catch.
            btnUP.SBOButton.Caption = "Atualizar"
        Catch ex As Exception
            SBOApplication.MessageBox(ex.Message)
            SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Medium, True)
        Finally
            _carregarPn = True
        End Try
    End Sub

    ''' <summary>
    ''' Nothing happens when CardCode is empty or not found: ds, dsEnd and the button caption stay
    ''' as they were. Errors are shown in a message box and on the status bar.
    ''' </summary>
    Public Shared Sub LoadBP(CardCode As String, _
                             ByRef ds As DBDataSource, _
                             ByRef dsEnd As DBDataSource, _
                             ByRef SBOApplication As Object, _
                             ByRef SBOCompany As Object, _
                             ByRef btnUP As Object, _
                             ByVal config As ConfigCTeModel)

        Try
            If Not String.IsNullOrEmpty(CardCode) Then
                Dim BP As BusinessPartners
                BP = SBOCompany.GetBusinessObject(BoObjectTypes.oBusinessPartners)

                If BP.GetByKey(CardCode) Then
                    btnUP.SBOButton.Caption = "Atualizar"
                    SetValueBP(ds, "U_CNPJ", StringHelper.RemoveSpecialChars(BP.FiscalTaxID.TaxId0))
                    ' U_CPF is cleared, then filled from TaxId4 only when TaxId0 is empty.
                    SetValueBP(ds, "U_CPF", "")
                    If String.IsNullOrEmpty(BP.FiscalTaxID.TaxId0) Then
                        SetValueBP(ds, "U_CPF", StringHelper.RemoveSpecialChars(BP.FiscalTaxID.TaxId4))
                    End If
                    SetValueBP(ds, "U_IE", StringHelper.RemoveSpecialChars(BP.FiscalTaxID.TaxId1).ToUpper)
                    SetValueBP(ds, "U_ISUF", StringHelper.RemoveSpecialChars(BP.FiscalTaxID.TaxId8))
                    SetValueBP(ds, "U_xNome", Mid(BP.CardName, 1, 60))
                    SetValueBP(ds, "U_fone", GetPhone(config.TelefonePN, BP.Phone1, BP.Phone2))
                    SetValueBP(ds, "U_email", BP.EmailAddress)


                    Dim ad As BPAddresses = Nothing
                    Dim adLine As Integer = -1

                    For i As Integer = 0 To BP.Addresses.Count - 1
                        ' BP.Addresses exposes one line at a time, so the cursor must be set
                        ' before AddressName and AddressType are read.
                        BP.Addresses.SetCurrentLine(i)

                        Dim adress As String = BP.BilltoDefault
                        Dim adType As SAPbobsCOM.BoAddressType = BoAddressType.bo_BillTo

                        If config.EndPadraoPN = "2" Then
                            adress = BP.ShipToDefault
                            adType = BoAddressType.bo_ShipTo
                        End If

                        If adress = BP.Addresses.AddressName _
                            AndAlso BP.Addresses.AddressType = adType Then
                            ad = BP.Addresses
                            adLine = i
                            Exit For
                        ElseIf BP.Addresses.AddressType = adType Then
                            ad = BP.Addresses
                            adLine = i
                        End If

                    Next
                    If ad IsNot Nothing Then ad.SetCurrentLine(adLine)

                    ' When no line has the wanted type, every address field is cleared.
                    If ad Is Nothing Then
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

                        SetValueBP(dsEnd, "U_xLgr", String.Format("{0} {1}", ad.TypeOfAddress, ad.Street))
                        SetValueBP(dsEnd, "U_nro", ad.StreetNo)
                        SetValueBP(dsEnd, "U_xCpl", ad.BuildingFloorRoom)
                        SetValueBP(dsEnd, "U_xBairro", ad.Block)
                        SetValueBP(dsEnd, "U_CEP", StringHelper.RemoveSpecialChars(ad.ZipCode))

                        If ad.Country = "BR" Then
                            SetValueBP(dsEnd, "U_cPais", "1058")
                            SetValueBP(dsEnd, "U_xPais", "Brasil")
                            SetValueBP(dsEnd, "U_UF", ad.State)
                            Try
                                Dim county As IBGECountyModel = IBGECountyController.GetIBGECounty(ad.County)
                                SetValueBP(dsEnd, "U_cMun", county.CountyCode)
                                SetValueBP(dsEnd, "U_xMun", county.CountyName)
                            Catch exMun As Exception
                                SetValueBP(dsEnd, "U_cMun", "")
                                SetValueBP(dsEnd, "U_xMun", "")
                                SBOApplication.SetStatusBarMessage(exMun.Message, BoMessageTime.bmt_Medium, True)
                            End Try
                        Else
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
            SBOApplication.MessageBox(ex.Message)
            SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Medium, True)
        End Try
    End Sub

    ''' <summary>
    ''' Writes always go to row 0. Any exception from SetValue is swallowed, so a failed field write
    ''' is skipped and the load continues.
    ''' </summary>
    Private Shared Sub SetValueBP(ByRef ds As DBDataSource, ByVal FieldName As String, ByVal Value As String)
        Try
            ds.SetValue(FieldName, 0, Value)
        Catch
        End Try
    End Sub

    Private Shared Function GetPhone(ByVal ConfigPhone As enBPPhoneConf, Phone1 As String, Phone2 As String) As String
        Dim Fone As String = String.Empty

        Select Case ConfigPhone
            Case enBPPhoneConf.Ambos
                Fone = Phone1
            Case enBPPhoneConf.DDDNo1TelNo2
                Fone = String.Format("({0}){1}", StringHelper.RemoveSpecialChars(Phone1), StringHelper.RemoveSpecialChars(Phone2))
            Case Else
                Fone = String.Format("({0}){1}", StringHelper.RemoveSpecialChars(Phone2), StringHelper.RemoveSpecialChars(Phone1))
        End Select

        Return Fone.Replace("()", "")
    End Function

    ''' <summary>
    ''' Opens AGLCTeDocSAP with _Doc's branch id and name and the trimmed U_tpDocNf from row 0 of
    ''' _DsIde, passing this form as its parent.
    ''' </summary>
    Private Sub ImportDocSap()
        Dim tela As New AGLCTeDocSAP()
        tela.BPLId = _Doc.BPL_IDAssignedToInvoice
        tela.BPLName = _Doc.BPLName

        Dim docTpNota As String = _DsIde.GetValue("U_tpDocNf", 0).Trim()

        tela.Show(_Doc, _DocFormType, Me, docTpNota)
    End Sub

End Class
End Namespace
