' Fills and maintains parts of the CTe form. The municipality zoom copies its selected row into
' whichever target fields are set, and two combo handlers show or hide the delivery-forecast date
' and time inputs. Context-menu entries are added and removed around right-clicks. LoadBP and
' LoadDocEnder copy a business partner's or a marketing document's tax data and address into two
' DBDataSources through SetValueBP and GetPhone. Three delete routines remove the selected grid
' rows from their user tables by Code. The passage-grid region fills a DataTable from a stored
' query and creates the grid item under lblPC on first use.
Imports System.Xml.Serialization
Imports B1.Forms
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Services
Imports B1WizardBase
Imports MessagingToolkit.QRCode.Codec
Imports System.ComponentModel
Imports Norritec.CTe.Enumns
Imports System.Data.Entity
Imports System.Net.Mail
Imports System.Linq.Dynamic
Imports System.Xml
Imports Norritec.CTe.Controllers

Namespace Forms
Partial Public Class LORLEZAFrmCTe
    Inherits B1.Forms.Adapters.FormAdapter

    ''' <summary>
    ''' Columns of the zoom's selected row are mapped by position: 2 goes to both code fields, 0 to
    ''' UF, 1 to the name, 3 to the country code and 4 to the country name. Every target except
    ''' txtCodigoZoom is skipped when Nothing, so the same handler serves callers that set only some
    ''' of them.
    ''' </summary>
    Private Sub _Zoom_SelectedItem(SelectedItem As String) Handles _ZoomMunicipios.SelectedItem
        txtCodigoZoom.Value = _ZoomMunicipios.GetSelectedItem(2)

        If txtCodigoAdicionalZoom IsNot Nothing Then
            txtCodigoAdicionalZoom.Value = _ZoomMunicipios.GetSelectedItem(2)
        End If

        If txtUFZoom IsNot Nothing Then
            txtUFZoom.Value = _ZoomMunicipios.GetSelectedItem(0)
        End If
        If txtNomeZoom IsNot Nothing Then
            txtNomeZoom.Value = _ZoomMunicipios.GetSelectedItem(1)
        End If

        If txtPaisZoom IsNot Nothing Then
            txtPaisZoom.Value = _ZoomMunicipios.GetSelectedItem(3)
        End If
        If txtNmPaisZoom IsNot Nothing Then
            txtNmPaisZoom.Value = _ZoomMunicipios.GetSelectedItem(4)
        End If

        btnUP.SBOButton.Caption = "Atualizar"

        ' The zoom form is closed only after every value has been read from its selection.
        _ZoomMunicipios.SBOForm.Close()
    End Sub

    ''' <summary>
    ''' Selected value "0" hides both date inputs. "1", "2" or "3" show one input, labelled with the
    ''' combo's description. Any other value shows a start/end pair with fixed captions. Example:
    ''' value "2" shows lbl61 and txt61 with that option's description as the caption, and hides
    ''' lbl62 and txt62. Any exception, including one from reading the selection, goes to the status
    ''' bar instead of propagating.
    ''' </summary>
    Private Sub ValidateDatasPrevisaoEntrega()
        Try

            If txt60.SBOComboBox.Selected.Value = "0" Then
                lbl61.Visible = False
                txt61.Visible = False
                lbl62.Visible = False
                txt62.Visible = False
            ElseIf txt60.SBOComboBox.Selected.Value = "1" Or txt60.SBOComboBox.Selected.Value = "2" Or txt60.SBOComboBox.Selected.Value = "3" Then
                lbl61.Text = txt60.SBOComboBox.Selected.Description
                lbl61.Visible = True
                txt61.Visible = True
                lbl62.Visible = False
                txt62.Visible = False
            Else
                lbl61.Text = "Data inicial"
                lbl61.Visible = True
                txt61.Visible = True
                lbl62.Text = "Data final"
                lbl62.Visible = True
                txt62.Visible = True
            End If

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same visibility rules as ValidateDatasPrevisaoEntrega, applied to the hour inputs driven by
    ''' txt63: "0" hides both, "1" to "3" show one input captioned with the description, and
    ''' anything else shows a start/end pair.
    ''' </summary>
    Private Sub ValidateHorasPrevisaoEntrega()
        Try

            If txt63.SBOComboBox.Selected.Value = "0" Then
                lbl64.Visible = False
                txt64.Visible = False
                lbl65.Visible = False
                txt65.Visible = False
            ElseIf txt63.SBOComboBox.Selected.Value = "1" Or txt63.SBOComboBox.Selected.Value = "2" Or txt63.SBOComboBox.Selected.Value = "3" Then
                lbl64.Text = txt63.SBOComboBox.Selected.Description
                lbl64.Visible = True
                txt64.Visible = True
                lbl65.Visible = False
                txt65.Visible = False
            Else
                lbl64.Text = "Horário inicial"
                lbl64.Visible = True
                txt64.Visible = True
                lbl65.Text = "Horário final"
                lbl65.Visible = True
                txt65.Visible = True
            End If

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Short, BoStatusBarMessageType.smt_Error)
        End Try
    End Sub

    ''' <summary>
    ''' On the before-action of a right-click on UIDItemRef, a string entry is added under menu
    ''' "1280". Any other context-menu event, after-action or on another item, removes it. The ID is
    ''' prefixed with the form's UniqueID. For example, form "F_12" with UniqueID "RcAddPass" gives
    ''' "F_12_RcAddPass", the same ID that CreateFrmPass compares. Exceptions, such as removing an
    ''' entry that was never added, are discarded by the empty Catch.
    ''' </summary>
    Private Sub AddRightClick(UniqueID As String, Descricao As String, UIDItemRef As String, ByRef eventInfo As SAPbouiCOM.ContextMenuInfo)
        Try

            Dim rcUniqueID As String = String.Format("{0}_{1}", SBOForm.UniqueID, UniqueID)

            If eventInfo.ItemUID = UIDItemRef And eventInfo.BeforeAction Then

                Dim oMenus As SAPbouiCOM.Menus
                Dim oMenuItem As SAPbouiCOM.MenuItem

                oMenuItem = _Application.Menus.Item("1280")
                oMenus = oMenuItem.SubMenus

                Dim oCreationPackage As SAPbouiCOM.MenuCreationParams
                oCreationPackage = _Application.CreateObject(BoCreatableObjectType.cot_MenuCreationParams)
                oCreationPackage.Type = SAPbouiCOM.BoMenuType.mt_STRING
                oCreationPackage.UniqueID = rcUniqueID
                oCreationPackage.String = Descricao
                oCreationPackage.Enabled = True
                oMenus.AddEx(oCreationPackage)

            Else

                _Application.Menus.RemoveEx(rcUniqueID)

            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shared so it can be called without a form instance. Application, company and button are
    ''' passed As Object, so their members bind late. An empty CardCode, or one GetByKey cannot
    ''' find, leaves both data sources untouched. All values are written to row 0 through
    ''' SetValueBP.
    ''' </summary>
    Public Shared Sub LoadBP(CardCode As String, ByRef ds As SAPbouiCOM.DBDataSource, ByRef dsEnd As SAPbouiCOM.DBDataSource, ByRef SBOApplication As Object, ByRef SBOCompany As Object, ByRef btnUP As Object, config As CTe.Models.ConfigCTeModel)

        Dim bp As BusinessPartners
        Dim enders As BPAddresses = Nothing
        Dim enderLine As Integer = -1

        Try

            If Not (String.IsNullOrEmpty(CardCode)) Then

                bp = SBOCompany.GetBusinessObject(BoObjectTypes.oBusinessPartners)

                If (bp.GetByKey(CardCode)) Then

                    btnUP.SBOButton.Caption = "Atualizar"

                    SetValueBP(ds, "U_CNPJ", Helpers.StringHelper.RemoveSpecialChars(bp.FiscalTaxID.TaxId0, Nothing))

                    ' U_CPF is cleared first and filled only when TaxId0 is empty.
                    SetValueBP(ds, "U_CPF", "")
                    If (String.IsNullOrEmpty(bp.FiscalTaxID.TaxId0)) Then
                        SetValueBP(ds, "U_CPF", Helpers.StringHelper.RemoveSpecialChars(bp.FiscalTaxID.TaxId4, Nothing))
                    End If

                    ' The state registration is stripped of special characters and then
                    ' upper-cased.
                    SetValueBP(ds, "U_IE", Helpers.StringHelper.RemoveSpecialChars(bp.FiscalTaxID.TaxId1, Nothing).ToUpper)
                    SetValueBP(ds, "U_ISUF", Helpers.StringHelper.RemoveSpecialChars(bp.FiscalTaxID.TaxId8, Nothing))
                    ' Mid keeps at most the first 60 characters; shorter names pass through
                    ' unchanged.
                    SetValueBP(ds, "U_xNome", Mid(bp.CardName, 1, 60))
                    SetValueBP(ds, "U_fone", GetPhone(config.TelefonePN, bp.Phone1, bp.Phone2))
                    SetValueBP(ds, "U_email", bp.EmailAddress)

                    ' Only addresses with AddressType 1 are candidates. One whose name equals
                    ' BilltoDefault ends the search at once; otherwise the last type-1 address
                    ' wins. Example: type-1 addresses A, B, C with default B pick B; with default
                    ' X they pick C.
                    For i As Integer = 0 To bp.Addresses.Count - 1
                        bp.Addresses.SetCurrentLine(i)
                        If bp.BilltoDefault = bp.Addresses.AddressName And bp.Addresses.AddressType = 1 Then
                            enders = bp.Addresses
                            enderLine = i
                            Exit For
                        ElseIf bp.Addresses.AddressType = 1 Then
                            enders = bp.Addresses
                            enderLine = i
                        End If
                    Next

                    ' With no candidate address, all ten address fields are blanked, so values
                    ' from a previously loaded partner do not remain.
                    If enders Is Nothing Then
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
                        ' enders is bp.Addresses itself, and the loop left its current line at the
                        ' last one visited, so it must be moved back to the chosen line before any
                        ' field is read.
                        enders.SetCurrentLine(enderLine)
                        ' Address type and street are joined with a space; an empty type leaves a
                        ' leading space.
                        SetValueBP(dsEnd, "U_xLgr", String.Format("{0} {1}", enders.TypeOfAddress, enders.Street))
                        SetValueBP(dsEnd, "U_nro", enders.StreetNo)
                        SetValueBP(dsEnd, "U_xCpl", enders.BuildingFloorRoom)
                        SetValueBP(dsEnd, "U_xBairro", enders.Block)
                        SetValueBP(dsEnd, "U_CEP", Helpers.StringHelper.RemoveSpecialChars(enders.ZipCode, Nothing))

                        ' The country test is an exact, case-sensitive match on "BR".
                        If enders.Country = "BR" Then
                            SetValueBP(dsEnd, "U_cPais", "1058")
                            SetValueBP(dsEnd, "U_xPais", "Brasil")
                            SetValueBP(dsEnd, "U_UF", enders.State)

                            Try
                                ' If the county lookup throws, U_cMun and U_xMun are cleared and
                                ' the message goes to the status bar.
                                Dim county = Controllers.IBGECountyController.GetIBGECounty(enders.County)
                                SetValueBP(dsEnd, "U_cMun", county.CountyCode)
                                SetValueBP(dsEnd, "U_xMun", county.CountyName)
                            Catch exMun As Exception
                                SetValueBP(dsEnd, "U_cMun", "")
                                SetValueBP(dsEnd, "U_xMun", "")
                                SBOApplication.SetStatusBarMessage(exMun.Message, BoMessageTime.bmt_Short, True)
                            End Try
                        Else
                            ' Non-BR addresses get fixed placeholders for UF and municipality.
                            ' U_cPais and U_xPais are cleared in this branch.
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
            ' Any other failure is shown both as a message box and on the status bar; fields
            ' written before the failure keep their new values.
            SBOApplication.MessageBox(ex.Message)
            SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Short, True)
        End Try

    End Sub

    ''' <summary>
    ''' Loads tax IDs, name and ship-to address from the document rather than the partner master.
    ''' Only phone and email come from the partner record. _carregarPn is False for the whole load,
    ''' and the outer Finally sets it back to True even if an exception escapes the inner handler.
    ''' </summary>
    Private Sub LoadDocEnder(ByRef Doc As Documents, ByRef ds As SAPbouiCOM.DBDataSource, ByRef dsEnd As SAPbouiCOM.DBDataSource, ByRef SBOApplication As Object, ByRef SBOCompany As Object, ByRef btnUP As Object, config As CTe.Models.ConfigCTeModel)

        Try
            _carregarPn = False

            Dim bp As BusinessPartners

            Try

                bp = SBOCompany.GetBusinessObject(BoObjectTypes.oBusinessPartners)

                ' If the partner is not found, phone and email keep their old values, but the
                ' document data below is still loaded.
                If (bp.GetByKey(Doc.CardCode)) Then
                    SetValueBP(ds, "U_fone", GetPhone(config.TelefonePN, bp.Phone1, bp.Phone2))
                    SetValueBP(ds, "U_email", bp.EmailAddress)
                End If


                ' U_CardCode is written here, unlike in LoadBP, because the document supplies the
                ' partner code.
                SetValueBP(ds, "U_CardCode", Doc.CardCode)
                SetValueBP(ds, "U_CNPJ", Helpers.StringHelper.RemoveSpecialChars(Doc.TaxExtension.TaxId0, Nothing))
                SetValueBP(ds, "U_CPF", "")

                ' When TaxId0 is empty, U_CNPJ is blanked as well, which LoadBP does not do.
                If String.IsNullOrEmpty(Doc.TaxExtension.TaxId0) Then
                    SetValueBP(ds, "U_CPF", Helpers.StringHelper.RemoveSpecialChars(Doc.TaxExtension.TaxId4, Nothing))
                    SetValueBP(ds, "U_CNPJ", "")
                End If

                SetValueBP(ds, "U_IE", Helpers.StringHelper.RemoveSpecialChars(Doc.TaxExtension.TaxId1, Nothing).ToUpper)
                SetValueBP(ds, "U_ISUF", Helpers.StringHelper.RemoveSpecialChars(Doc.TaxExtension.TaxId8, Nothing))
                SetValueBP(ds, "U_xNome", Mid(Doc.CardName, 1, 60))


                ' The address comes straight from the document's ship-to fields, so no
                ' address-selection step is needed.
                SetValueBP(dsEnd, "U_xLgr", String.Format("{0} {1}", Doc.AddressExtension.ShipToAddressType, Doc.AddressExtension.ShipToStreet))
                SetValueBP(dsEnd, "U_nro", Doc.AddressExtension.ShipToStreetNo)
                SetValueBP(dsEnd, "U_xCpl", Doc.AddressExtension.ShipToBuilding)
                SetValueBP(dsEnd, "U_xBairro", Doc.AddressExtension.ShipToBlock)
                SetValueBP(dsEnd, "U_CEP", Helpers.StringHelper.RemoveSpecialChars(Doc.AddressExtension.ShipToZipCode, Nothing))

                If Doc.AddressExtension.ShipToCountry = "BR" Then
                    SetValueBP(dsEnd, "U_cPais", "1058")
                    SetValueBP(dsEnd, "U_xPais", "Brasil")
                    SetValueBP(dsEnd, "U_UF", Doc.AddressExtension.ShipToState)

                    Try
                        ' As in LoadBP, a failing county lookup blanks only the municipality
                        ' fields and reports on the status bar; the rest of the load continues.
                        Dim county = Controllers.IBGECountyController.GetIBGECounty(Doc.AddressExtension.ShipToCounty)
                        SetValueBP(dsEnd, "U_cMun", county.CountyCode)
                        SetValueBP(dsEnd, "U_xMun", county.CountyName)
                    Catch exMun As Exception
                        SetValueBP(dsEnd, "U_cMun", "")
                        SetValueBP(dsEnd, "U_xMun", "")
                        SBOApplication.SetStatusBarMessage(exMun.Message, BoMessageTime.bmt_Short, True)
                    End Try
                Else
                    SetValueBP(dsEnd, "U_cPais", "")
                    SetValueBP(dsEnd, "U_xPais", "")
                    SetValueBP(dsEnd, "U_UF", "EX")
                    SetValueBP(dsEnd, "U_cMun", "9999999")
                    SetValueBP(dsEnd, "U_xMun", "EXTERIOR")
                End If

                ' The caption changes only after the whole load succeeds; on an exception it keeps
                ' its previous text.
                btnUP.SBOButton.Caption = "Atualizar"

            Catch ex As Exception
                SBOApplication.MessageBox(ex.Message)
                SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Short, True)
            End Try
        Finally
            _carregarPn = True
        End Try
    End Sub

    ''' <summary>
    ''' Always writes row 0. Any exception from SetValue is discarded, so one failing field never
    ''' stops the caller from writing the rest.
    ''' </summary>
    Private Shared Sub SetValueBP(ByRef ds As SAPbouiCOM.DBDataSource, FieldName As String, Value As String)
        Try
            ds.SetValue(FieldName, 0, Value)
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Builds "(area)number" from the two phone fields according to the configured layout. Ambos
    ''' returns Phone1 unaltered. The final Replace drops an empty "()", so a missing area part
    ''' leaves only the number. Example: Ambos with Phone1 "()5555" returns "5555".
    ''' </summary>
    Private Shared Function GetPhone(ConfigPhone As models.enBPPhoneConf, Phone1 As String, Phone2 As String) As String
        Dim result = String.Empty

        Select Case ConfigPhone
            Case CTe.Models.enBPPhoneConf.Ambos

                result = Phone1

            Case CTe.Models.enBPPhoneConf.DDDNo1TelNo2
                result = String.Format("({0}){1}", Helpers.StringHelper.RemoveSpecialChars(Phone1, Nothing), Helpers.StringHelper.RemoveSpecialChars(Phone2, Nothing))
            ' Any other setting reverses the order: Phone2 goes in the parentheses and Phone1
            ' follows.
            Case Else
                result = String.Format("({0}){1}", Helpers.StringHelper.RemoveSpecialChars(Phone2, Nothing), Helpers.StringHelper.RemoveSpecialChars(Phone1, Nothing))
        End Select

        Return result.Replace("()", "")
    End Function

    ''' <summary>
    ''' Opens the SAP-document import form with the branch ID and name taken from _Doc. It passes
    ''' the current document, its form type, this form as owner and the trimmed U_tpDocNf from row 0
    ''' of _DsIde.
    ''' </summary>
    Private Sub ImportDocSap()

        Dim f = New AGLCTeDocSAP
        f.BPLId = _Doc.BPL_IDAssignedToInvoice
        f.BPLName = _Doc.BPLName

        Dim tpDocNF = _DsIde.GetValue("U_tpDocNf", 0).Trim
        f.Show(_Doc, _DocFormType, Me, tpDocNF)

    End Sub

    ''' <summary>
    ''' Each selected grid row is mapped to its DataTable row with GetDataTableRowIndex, because the
    ''' visual position can differ from the DataTable index. That row's Code is the user-table key.
    ''' Codes not found are skipped. The first failing Remove throws with the company's last error,
    ''' and rows removed before it stay removed. The grid and its DataTable are not changed here, so
    ''' the caller must reload them to show the deletions.
    ''' </summary>
    Private Sub DeleteInfNFe()

        Dim Rows As SAPbouiCOM.SelectedRows
        Rows = _GridInfNFe.Rows.SelectedRows

        Dim oUT As SAPbobsCOM.UserTable = Nothing
        oUT = Norritec.CTe.Controllers.UserTableController.GetUserTable("@LORLEZA_CTE_INFNFE", Nothing)

        If Rows.Count > 0 Then

            For i As Integer = 0 To Rows.Count - 1

                Dim RowIndex As Integer
                RowIndex = _GridInfNFe.GetDataTableRowIndex(_GridInfNFe.Rows.SelectedRows.Item(i, BoOrderType.ot_RowOrder))

                Dim codeUt As String = _DtInfNFe.GetValue("Code", RowIndex).ToString.Trim

                If oUT.GetByKey(codeUt) Then
                    If oUT.Remove <> 0 Then
                        Throw New System.Exception(B1.Forms.Adapters.ApplicationAdapter.GetCompany.GetLastErrorDescription)
                    End If
                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Same selection-to-key mapping and error behaviour as DeleteInfNFe, applied to _GridInfNf and
    ''' its user table.
    ''' </summary>
    Private Sub DeleteInfNF()

        Dim Rows As SAPbouiCOM.SelectedRows
        Rows = _GridInfNf.Rows.SelectedRows

        Dim oUT As SAPbobsCOM.UserTable = Nothing
        oUT = Norritec.CTe.Controllers.UserTableController.GetUserTable("@LORLEZA_CTE_INFNF", Nothing)

        If Rows.Count > 0 Then

            For i As Integer = 0 To Rows.Count - 1

                Dim RowIndex As Integer
                RowIndex = _GridInfNf.GetDataTableRowIndex(_GridInfNf.Rows.SelectedRows.Item(i, BoOrderType.ot_RowOrder))

                Dim codeUt As String = _DtInfNf.GetValue("Code", RowIndex).ToString.Trim

                If oUT.GetByKey(codeUt) Then
                    If oUT.Remove <> 0 Then
                        Throw New System.Exception(B1.Forms.Adapters.ApplicationAdapter.GetCompany.GetLastErrorDescription)
                    End If
                End If

            Next

        End If

    End Sub

    ''' <summary>
    ''' Same selection-to-key mapping and error behaviour as DeleteInfNFe, applied to _GridInfOutros
    ''' and its user table.
    ''' </summary>
    Private Sub DeleteInfOutros()

        Dim Rows As SAPbouiCOM.SelectedRows
        Rows = _GridInfOutros.Rows.SelectedRows

        Dim oUT As SAPbobsCOM.UserTable = Nothing
        oUT = Norritec.CTe.Controllers.UserTableController.GetUserTable("@LORLEZA_CTE_INFOUTROS", Nothing)

        If Rows.Count > 0 Then

            For i As Integer = 0 To Rows.Count - 1

                Dim RowIndex As Integer
                RowIndex = _GridInfOutros.GetDataTableRowIndex(_GridInfOutros.Rows.SelectedRows.Item(i, BoOrderType.ot_RowOrder))

                Dim codeUt As String = _DtInfOutros.GetValue("Code", RowIndex).ToString.Trim

                If oUT.GetByKey(codeUt) Then
                    If oUT.Remove <> 0 Then
                        Throw New System.Exception(B1.Forms.Adapters.ApplicationAdapter.GetCompany.GetLastErrorDescription)
                    End If
                End If

            Next

        End If

    End Sub


#Region "Grid Passagem"
    ''' <summary>
    ''' The order matters. The DataTable must be filled first, because CreateGridPass binds the grid
    ''' to it on first creation and then configures the columns "U_xPass" and "Code", which come
    ''' from the query.
    ''' </summary>
    Public Sub LoadGridPass()
        SetDataSourceGridPass()
        CreateGridPass()
    End Sub

    ''' <summary>
    ''' The DataTable is added to the form once under "_DtPass" and reused, then cleared on every
    ''' call. If _DsIde has no rows, it stays empty and no query runs.
    ''' </summary>
    Private Sub SetDataSourceGridPass()
        If _DtPass Is Nothing Then
            _DtPass = SBOForm.DataSources.DataTables.Add("_DtPass")
        End If

        _DtPass.Clear()

        If _DsIde.Size = 0 Then
            Exit Sub
        End If

        ' The stored query text is formatted with {0} as the document's DocEntry and {1} as its
        ' object code.
        Dim sql = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridPass.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)

        _DtPass.ExecuteQuery(sql)

    End Sub

    Private Sub CreateGridPass()

        ' The grid item is created only on the first call; later calls just reapply the column
        ' settings. It sits 20 below lblPC, at the same left edge, 120 high, with the form width
        ' minus 70. It copies lblPC's pane range so it appears on the same folder tab.
        If _ItemGridPass Is Nothing Then

            Dim item As SAPbouiCOM.Item = lblPC.SBOItem

            _ItemGridPass = SBOForm.Items.Add("_GridPass", BoFormItemTypes.it_GRID)

            _ItemGridPass.Visible = True
            _ItemGridPass.Top = item.Top + 20
            _ItemGridPass.Left = item.Left
            _ItemGridPass.Height = 120
            _ItemGridPass.Width = Width - 70

            _ItemGridPass.FromPane = item.FromPane
            _ItemGridPass.ToPane = item.ToPane

            _GridPass = _ItemGridPass.Specific
            _GridPass.DataTable = _DtPass

        End If

        _GridPass.Columns.Item("U_xPass").TitleObject.Caption = "Passagem"
        _GridPass.Columns.Item("Code").Visible = False

        ' Every column is made read-only, so the grid only displays and selects passages.
        For i As Integer = 0 To _GridPass.Columns.Count - 1
            _GridPass.Columns.Item(i).Editable = False
        Next

        _GridPass.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto
        _GridPass.AutoResizeColumns()

    End Sub

    ''' <summary>
    ''' The MenuUID is compared with the same form-prefixed ID that AddRightClick builds, so only
    ''' the entry belonging to this form instance matches. Exceptions are reported on the status
    ''' bar.
    ''' </summary>
    Private Sub CreateFrmPass(ByVal MenuUID As String)

        Try

            Dim rcAddPass = String.Format("{0}_RcAddPass", SBOForm.UniqueID)

            If MenuUID = rcAddPass Then
                Dim f As New AGLCTePass

            End If

        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try

    End Sub
#End Region


End Class
End Namespace
