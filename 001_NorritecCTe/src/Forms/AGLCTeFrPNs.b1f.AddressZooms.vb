' Holds the event handlers of the partner form that fill its fields from other sources: two lookup
' buttons open a zoom of a business partner's addresses, five buttons reload party data into data
' sources, a choose-from-list supplies partner codes, and a municipality zoom fills city fields.
' Each zoom works in two steps. The Open method fetches a table, shows a ZoomHelper and stores the
' target edit fields in form-level variables. The matching SelectedItem handler later copies
' columns of the chosen row into those stored fields, sets the update button caption to
' "Atualizar" and closes the zoom. Opening must therefore come before any selection.
Imports B1.Forms

Namespace Forms
Partial Public Class AGLCTeFrPNs
    Inherits B1.Forms.Adapters.FormAdapter


#Region "Form Global Methods"
    '################################################################################ FORM GLOBAL METHODS
    Private Sub btnLRec_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnLRec.et_CLICK
        ' The partner code comes from txt166, the field the choose-from-list fills for that item,
        ' so the lookup lists that partner's addresses.
        If pVal.ActionSuccess = True Then
            OpenFrmEndereco(txt166.Value, txt156, txt157, txt158, txt159, txt160, txt161, txt162, txt163, txt164, txt165, txt150, txt151, txt152)
        End If
    End Sub

    ''' <summary>
    ''' Same as the handler above, but it reads the partner code from txt187 and writes to the
    ''' second set of address fields.
    ''' </summary>
    Private Sub btnLDes_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnLDes.et_CLICK
        If pVal.ActionSuccess = True Then
            OpenFrmEndereco(txt187.Value, txt177, txt178, txt179, txt180, txt181, txt182, txt183, txt184, txt185, txt186, txt170, txt171, txt172)
        End If
    End Sub

    ''' <summary>
    ''' This party alone passes two different data sources to LoadDocEnder. The handlers below pass
    ''' the same data source for both arguments.
    ''' </summary>
    Private Sub btnEndTom_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEndTom.et_CLICK

        If pVal.ActionSuccess = True Then
            Call LoadDocEnder(_Doc, _DsToma4, _DsEnderToma, SBOApplication, SBOCompany, btnUP, Config)
        End If

    End Sub

    Private Sub btnEndRem_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEndRem.et_CLICK
        If pVal.ActionSuccess = True Then
            Call LoadDocEnder(_Doc, _DsRem, _DsRem, SBOApplication, SBOCompany, btnUP, Config)
        End If
    End Sub

    Private Sub btnEndExp_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEndExp.et_CLICK
        If pVal.ActionSuccess = True Then
            Call LoadDocEnder(_Doc, _DsExped, _DsExped, SBOApplication, SBOCompany, btnUP, Config)
        End If
    End Sub

    Private Sub btnEndRec_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEndRec.et_CLICK
        If pVal.ActionSuccess = True Then
            Call LoadDocEnder(_Doc, _DsReceb, _DsReceb, SBOApplication, SBOCompany, btnUP, Config)
        End If
    End Sub

    Private Sub btnEndDes_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEndDes.et_CLICK
        If pVal.ActionSuccess = True Then
            Call LoadDocEnder(_Doc, _DsDest, _DsDest, SBOApplication, SBOCompany, btnUP, Config)
        End If
    End Sub

#End Region


#Region "Choose From List"
    Private WithEvents _ZoomImp As Helpers.ZoomHelper
    ''' <summary>
    ''' Builds a single-selection choose-from-list of object type "2" with the given UniqueID. It
    ''' then binds it to the edit field with alias CardCode, so the field receives the chosen row's
    ''' CardCode.
    ''' </summary>
    Private Sub AddChooseFromListsPN(ByVal UniqueID As String, ByRef txt As SAPbouiCOM.EditText)
        Dim oCFLs As SAPbouiCOM.ChooseFromListCollection
        Dim oCFLCreationParams As SAPbouiCOM.ChooseFromListCreationParams

        oCFLs = SBOForm.ChooseFromLists
        oCFLCreationParams = SBOApplication.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_ChooseFromListCreationParams)

        oCFLCreationParams.MultiSelection = False
        oCFLCreationParams.ObjectType = "2"
        oCFLCreationParams.UniqueID = UniqueID

        oCFLs.Add(oCFLCreationParams)

        txt.ChooseFromListUID = UniqueID
        txt.ChooseFromListAlias = "CardCode"
    End Sub

    ''' <summary>
    ''' Handles a choose-from-list event: takes the value in column 0, row 0 of the selection and,
    ''' when _carregarPn is set, loads that partner into the data sources that match the item. It
    ''' writes the code into the triggering field even when _carregarPn is off or the item UID has
    ''' no Case. A cancelled choice has no selected objects and changes nothing. Errors go to the
    ''' status bar.
    ''' </summary>
    Private Sub ChooseFromList(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)
        Dim oCFLEvento As SAPbouiCOM.IChooseFromListEvent
        Dim oCFL As SAPbouiCOM.ChooseFromList
        Dim oDataTable As SAPbouiCOM.DataTable
        Dim oTxt As SAPbouiCOM.EditText

        Try
            oCFLEvento = pVal

            oCFL = SBOForm.ChooseFromLists.Item(oCFLEvento.ChooseFromListUID)

            If Not oCFLEvento.SelectedObjects Is Nothing Then

                oDataTable = oCFLEvento.SelectedObjects
                Dim CodParceiro As String = oDataTable.GetValue(0, 0)

                Select Case oCFLEvento.ItemUID
                    Case "txtPNT"
                        If (_carregarPn) Then
                            LoadBP(CodParceiro, _DsToma4, _DsEnderToma, SBOApplication, SBOCompany, btnUP, Config)
                        End If
                    Case "txtPNR"
                        If (_carregarPn) Then
                            LoadBP(CodParceiro, _DsRem, _DsRem, SBOApplication, SBOCompany, btnUP, Config)
                        End If
                    Case "txtPNE"
                        If (_carregarPn) Then
                            LoadBP(CodParceiro, _DsExped, _DsExped, SBOApplication, SBOCompany, btnUP, Config)
                        End If
                    Case "txt166"
                        If (_carregarPn) Then
                            LoadBP(CodParceiro, _DsReceb, _DsReceb, SBOApplication, SBOCompany, btnUP, Config)
                        End If
                    Case "txt187"
                        If (_carregarPn) Then
                            LoadBP(CodParceiro, _DsDest, _DsDest, SBOApplication, SBOCompany, btnUP, Config)
                        End If
                End Select
                ' The code is written only after LoadBP, so the field shows the chosen code
                ' whatever LoadBP put into the data sources.
                oTxt = SBOForm.Items.Item((oCFLEvento.ItemUID)).Specific
                oTxt.Value = CodParceiro
            End If

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub


    ''' <summary>
    ''' Returns an 8-character digit string. Four random bytes become a UInt32, reduced modulo
    ''' 9999999 to at most 7 digits, then padded on the right with zeros. For example, 42 becomes
    ''' "42000000" and 1234567 becomes "12345670". Mid only keeps the first 8 characters, which is
    ''' already the full length.
    ''' </summary>
    Private Function GetRandomAccessKeyPassword() As String
        Dim bytes(3) As Byte
        Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
            rng.GetBytes(bytes)
        End Using
        Return Mid((BitConverter.ToUInt32(bytes, 0) Mod 9999999UI).ToString.PadRight(8, "0"), 1, 8)
    End Function

#End Region

#Region "Municipios"
    '################################################################################ MUNICIPIOS
    Private WithEvents _ZoomMunicipios As Helpers.ZoomHelper

    ''' <summary>
    ''' The city table is fetched only on the first call and reused afterwards. Only txtCodigo is
    ''' required, because the selection handler always writes it. The other fields are filled only
    ''' when passed.
    ''' </summary>
    Private Sub OpenFrmMunicipios(ByRef txtCodigo As B1.Forms.Adapters.EditTextAdapter, Optional ByRef txtNome As B1.Forms.Adapters.EditTextAdapter = Nothing, Optional ByRef txtUF As B1.Forms.Adapters.EditTextAdapter = Nothing, Optional ByRef txtPais As B1.Forms.Adapters.EditTextAdapter = Nothing, Optional ByRef txtNmPais As B1.Forms.Adapters.EditTextAdapter = Nothing, Optional ByVal txtCodigoAdicional As B1.Forms.Adapters.EditTextAdapter = Nothing)
        Try
            If _DtMunicipios Is Nothing Then
                _DtMunicipios = Controllers.IBGECountyController.GetCities
            End If

            ' A new ZoomHelper is created on every call. WithEvents then moves the SelectedItem
            ' handler to the new instance.
            _ZoomMunicipios = New Helpers.ZoomHelper()
            _ZoomMunicipios.Title = "Municípios"
            _ZoomMunicipios.Width = 790
            _ZoomMunicipios.Show(_DtMunicipios, 0)

            ' The targets are stored in form-level variables because the selection arrives later,
            ' in _Zoom_SelectedItem, and not as a return value.
            txtCodigoZoom = txtCodigo
            txtNomeZoom = txtNome
            txtUFZoom = txtUF
            txtPaisZoom = txtPais
            txtNmPaisZoom = txtNmPais
            txtCodigoAdicionalZoom = txtCodigoAdicional

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' Maps the zoom columns: column 2 is the code, written to both the code field and the
    ''' additional code field, 0 is the UF, 1 the name, 3 the country and 4 the country name.
    ''' </summary>
    Private Sub _Zoom_SelectedItem(ByVal SelectedItem As String) Handles _ZoomMunicipios.SelectedItem
        txtCodigoZoom.Value = _ZoomMunicipios.GetSelectedItem(2)
        If Not txtCodigoAdicionalZoom Is Nothing Then
            txtCodigoAdicionalZoom.Value = _ZoomMunicipios.GetSelectedItem(2)
        End If
        If Not txtUFZoom Is Nothing Then
            txtUFZoom.Value = _ZoomMunicipios.GetSelectedItem(0)
        End If
        If Not txtNomeZoom Is Nothing Then
            txtNomeZoom.Value = _ZoomMunicipios.GetSelectedItem(1)
        End If
        If Not txtPaisZoom Is Nothing Then
            txtPaisZoom.Value = _ZoomMunicipios.GetSelectedItem(3)
        End If
        If Not txtNmPaisZoom Is Nothing Then
            txtNmPaisZoom.Value = _ZoomMunicipios.GetSelectedItem(4)
        End If
        ' Changing the caption marks the form as edited, so the user saves through the update
        ' button.
        btnUP.SBOButton.Caption = "Atualizar"
        _ZoomMunicipios.SBOForm.Close()
    End Sub

#End Region

#Region "Endereco"
    '################################################################################ ENDEREÇO
    Private WithEvents _ZoomEndereco As Helpers.ZoomHelper

    ''' <summary>
    ''' Unlike the municipality zoom, the address table is fetched again on every call for the given
    ''' partner code. The selection handler writes every stored field except none, so callers must
    ''' pass all of them, as both button handlers do.
    ''' </summary>
    Private Sub OpenFrmEndereco(ByRef txtCodigo As String, Optional ByRef txtLogradouro As B1.Forms.Adapters.EditTextAdapter = Nothing, Optional ByRef txtNumero As B1.Forms.Adapters.EditTextAdapter = Nothing, _
                        Optional ByRef txtComplemento As B1.Forms.Adapters.EditTextAdapter = Nothing, Optional ByRef txtBairro As B1.Forms.Adapters.EditTextAdapter = Nothing, Optional ByRef txtIBGE As B1.Forms.Adapters.EditTextAdapter = Nothing, _
                        Optional ByRef txtCidade As B1.Forms.Adapters.EditTextAdapter = Nothing, Optional ByRef txtCEP As B1.Forms.Adapters.EditTextAdapter = Nothing, Optional ByRef txtUF As B1.Forms.Adapters.EditTextAdapter = Nothing, Optional ByRef txtcPais As B1.Forms.Adapters.EditTextAdapter = Nothing, Optional ByRef txtxPais As B1.Forms.Adapters.EditTextAdapter = Nothing, Optional ByRef txtCNPJ As B1.Forms.Adapters.EditTextAdapter = Nothing, _
                        Optional ByRef txtCPF As B1.Forms.Adapters.EditTextAdapter = Nothing, Optional ByRef txtIE As B1.Forms.Adapters.EditTextAdapter = Nothing)

        Try
            _DtEndereco = Controllers.BPController.GetBPAddress(txtCodigo, "")

            _ZoomEndereco = New Helpers.ZoomHelper()
            _ZoomEndereco.Title = "Endereços PN"
            _ZoomEndereco.Width = 790

            _ZoomEndereco.Show(_DtEndereco, 0)

            txtLogradouroZoomEn = txtLogradouro
            txtNumeroZoomEn = txtNumero
            txtComplementoZoomEn = txtComplemento
            txtBairroZoomEn = txtBairro
            txtCEPZoomEn = txtCEP
            txtIBGEZoomEn = txtIBGE
            txtCidadeZoomEn = txtCidade
            txtUFZoomEn = txtUF
            txtcPaisZoomEn = txtcPais
            txtPaisZoomEn = txtxPais
            txtCNPJZoomEn = txtCNPJ
            txtcCPFZoomEn = txtCPF
            txtIEZoomEn = txtIE

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try

    End Sub

    ''' <summary>
    ''' Copies the chosen address row into the stored fields. Street is columns 2 and 3 joined by a
    ''' space, then number 4, complement 5 and district 6. The postal code (7) and document numbers
    ''' (12, 13, 14) pass through RemoveSpecialChars. Column 11 decides between the Brazilian and
    ''' the foreign branch.
    ''' </summary>
    Private Sub _Zoom_SelectedEnder(ByVal SelectedItem As String) Handles _ZoomEndereco.SelectedItem

        'LOGRADOURO
        txtLogradouroZoomEn.Value = String.Format("{0} {1}", _ZoomEndereco.GetSelectedItem(2), _ZoomEndereco.GetSelectedItem(3))

        'NUMERO
        txtNumeroZoomEn.Value = _ZoomEndereco.GetSelectedItem(4)

        'COMPLEMENTO
        txtComplementoZoomEn.Value = _ZoomEndereco.GetSelectedItem(5)

        'BAIRRO
        txtBairroZoomEn.Value = _ZoomEndereco.GetSelectedItem(6)

        'CEP
        txtCEPZoomEn.Value = Helpers.StringHelper.RemoveSpecialChars(_ZoomEndereco.GetSelectedItem(7), Nothing)

        txtCNPJZoomEn.Value = Helpers.StringHelper.RemoveSpecialChars(_ZoomEndereco.GetSelectedItem(12), Nothing)
        txtIEZoomEn.Value = Helpers.StringHelper.RemoveSpecialChars(_ZoomEndereco.GetSelectedItem(13), Nothing)
        txtcCPFZoomEn.Value = Helpers.StringHelper.RemoveSpecialChars(_ZoomEndereco.GetSelectedItem(14), Nothing)

        ' For a Brazilian address, the country code and name are fixed and the city comes from the
        ' county lookup by column 8.
        If _ZoomEndereco.GetSelectedItem(11) = "BR" Then

            txtcPaisZoomEn.Value = "1058"
            txtPaisZoomEn.Value = "Brasil"

            'UF
            txtUFZoomEn.Value = _ZoomEndereco.GetSelectedItem(10)

            'Código IBGE             'Nome Cidade
            Try
                ' If column 8 is not numeric or the lookup fails, the error is shown, and
                ' the IBGE and city fields are cleared.
                Dim Municipio As Models.IBGECountyModel = Controllers.IBGECountyController.GetIBGECounty(CInt(_ZoomEndereco.GetSelectedItem(8)))
                txtIBGEZoomEn.Value = Municipio.CountyCode
                txtCidadeZoomEn.Value = Municipio.CountyName
            Catch ex As Exception
                txtIBGEZoomEn.Value = ""
                txtCidadeZoomEn.Value = ""
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try

        Else
            ' Any country code other than "BR" writes fixed placeholder values for UF, county code
            ' and city, and a single space to both country fields.
            txtUFZoomEn.Value = "EX"
            txtIBGEZoomEn.Value = "9999999"
            txtCidadeZoomEn.Value = "EXTERIOR"
            txtcPaisZoomEn.Value = " "
            txtPaisZoomEn.Value = " "
        End If

        ' Both branches mark the form as changed and close the zoom, including when the county
        ' lookup failed.
        btnUP.SBOButton.Caption = "Atualizar"

        _ZoomEndereco.SBOForm.Close()

    End Sub

    ''' <summary>
    ''' Adds an entry under menu "1280" only when the right-click is on UIDItemRef and before the
    ''' action runs. Every other call removes it. The menu ID combines the form UID and UniqueID,
    ''' for example "F_5" and "mnuEnd" give "F_5_mnuEnd", so each form gets its own entry.
    ''' </summary>
    Private Sub AddRightClick(ByVal UniqueID As String, ByVal Descricao As String, ByVal UIDItemRef As String, ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)
        Try
            Dim newId As String

            newId = String.Format("{0}_{1}", SBOForm.UniqueID, UniqueID)

            ' Removing before adding keeps repeated right-clicks from creating the ID twice.
            If eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction = True Then

                Dim oMenus As SAPbouiCOM.Menus

                'Deleta o menu
                _Application.Menus.RemoveEx(newId)

                'Menu Já exitem
                oMenus = _Application.Menus.Item("1280").SubMenus
                'Create sub menu
                Dim oCreatationPackage As SAPbouiCOM.MenuCreationParams
                oCreatationPackage = _Application.CreateObject(SAPbouiCOM.BoCreatableObjectType.cot_MenuCreationParams)
                oCreatationPackage.Type = SAPbouiCOM.BoMenuType.mt_STRING
                oCreatationPackage.UniqueID = newId
                oCreatationPackage.String = Descricao
                oCreatationPackage.Enabled = True
                oMenus.AddEx(oCreatationPackage)

            Else
                'Deleta o menu
                _Application.Menus.RemoveEx(newId)
            End If
        Catch

        End Try

    End Sub
#End Region
End Class
End Namespace
