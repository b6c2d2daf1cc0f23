' Handles the CT-e form's lookup buttons, business-partner choose-from-lists, tax zoom pickers and
' the import of NF-e XML files. Click handlers act only after the action succeeds. Each one either
' opens a ZoomHelper over a DataTable or calls LoadDocEnder/LoadBP with the data sources for one
' party. Each zoom's SelectedItem handler copies columns of the chosen row into edit texts and
' then closes the zoom form. XML import copies each chosen file to the temp folder and reads it as
' a DataSet to extract a 44-character key. It then stores the raw XML in a user table, keyed by
' document and key, before reloading the grid and cargo data.
Imports System.Security.Cryptography
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Helpers

Namespace Forms
Partial Public Class LORLEZAFrmCTe
    Inherits B1.Forms.Adapters.FormAdapter

    ''' <summary>
    ''' Runs only on the after-event (ActionSuccess), so the zoom opens once per click. The four
    ''' municipality buttons pass code, name, UF, country and country-name fields and leave the
    ''' extra code field Nothing.
    ''' </summary>
    Private Sub btnMRem_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnMRem.et_CLICK
        If pVal.ActionSuccess Then
            OpenFrmMunicipios(txt91, txt92, txt94, txt95, txt96)
        End If
    End Sub
    Private Sub btnMEXP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnMEXP.et_CLICK
        If pVal.ActionSuccess Then
            OpenFrmMunicipios(txt130, txt140, txt142, txt143, txt144)
        End If
    End Sub
    Private Sub btnMRec_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnMRec.et_CLICK
        If pVal.ActionSuccess Then
            OpenFrmMunicipios(txt160, txt161, txt163, txt164, txt165)
        End If
    End Sub
    Private Sub btnMDes_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnMDes.et_CLICK
        If pVal.ActionSuccess Then
            OpenFrmMunicipios(txt181, txt182, txt184, txt185, txt186)
        End If
    End Sub
    ''' <summary>
    ''' Unlike the other parties, the tomador handler passes two distinct data sources, _DsToma4 and
    ''' _DsEnderToma, while the rest pass the same source twice.
    ''' </summary>
    Private Sub btnEndTom_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEndTom.et_CLICK
        If pVal.ActionSuccess Then
            LoadDocEnder(_Doc, _DsToma4, _DsEnderToma, SBOApplication, SBOCompany, btnUP, Config)
        End If
    End Sub
    Private Sub btnEndRem_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEndRem.et_CLICK
        If pVal.ActionSuccess Then
            LoadDocEnder(_Doc, _DsRem, _DsRem, SBOApplication, SBOCompany, btnUP, Config)
        End If
    End Sub
    Private Sub btnEndExp_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEndExp.et_CLICK
        If pVal.ActionSuccess Then
            LoadDocEnder(_Doc, _DsExped, _DsExped, SBOApplication, SBOCompany, btnUP, Config)
        End If
    End Sub
    Private Sub btnEndRec_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEndRec.et_CLICK
        If pVal.ActionSuccess Then
            LoadDocEnder(_Doc, _DsReceb, _DsReceb, SBOApplication, SBOCompany, btnUP, Config)
        End If
    End Sub
    Private Sub btnEndDes_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnEndDes.et_CLICK
        If pVal.ActionSuccess Then
            LoadDocEnder(_Doc, _DsDest, _DsDest, SBOApplication, SBOCompany, btnUP, Config)
        End If
    End Sub

    ''' <summary>
    ''' A new ZoomHelper is built on every click; because _ZoomImp is the Handles target, assigning
    ''' it wires _ZoomImp_SelectedItem to the new instance. Errors from the tax query or the zoom
    ''' appear as a status-bar warning instead of propagating.
    ''' </summary>
    Private Sub btnZIMP_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnZIMP.et_CLICK
        If pVal.ActionSuccess Then
            Try

                Dim dt As System.Data.DataTable = Controllers.DocumentController.GetTaxes(_Doc.DocEntry, _Doc.DocObjectCode, _Config.NomeCampoRepresentaCreditoPresumidoINV4)

                _ZoomImp = New ZoomHelper

                _ZoomImp.Title = "Impostos do documento agrupados por Tipo, Alíquota e Percentual de redução da BC"
                _ZoomImp.Width = 790
                _ZoomImp.Show(dt, 0)

            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Warning)
            End Try

        End If
    End Sub
    ''' <summary>
    ''' Columns 1 to 5 of the chosen row go into txt291–txt295 with 4 or 2 decimals. FormatNumber
    ''' follows the current culture: with dot grouping and comma decimals, 1234.5 at 4 places gives
    ''' "1.234,5000", dropping dots gives "1234,5000" and swapping the comma gives "1234.5000".
    ''' </summary>
    Private Sub _ZoomImp_SelectedItem(SelectedItem As String) Handles _ZoomImp.SelectedItem
        Me.txt291.Value = FormatNumber(_ZoomImp.GetSelectedItem(1), 4).Replace(".", "").Replace(",", ".")
        Me.txt292.Value = FormatNumber(_ZoomImp.GetSelectedItem(2), 2).Replace(".", "").Replace(",", ".")
        Me.txt293.Value = FormatNumber(_ZoomImp.GetSelectedItem(3), 4).Replace(".", "").Replace(",", ".")
        Me.txt294.Value = FormatNumber(_ZoomImp.GetSelectedItem(4), 2).Replace(".", "").Replace(",", ".")
        Me.txt295.Value = FormatNumber(_ZoomImp.GetSelectedItem(5), 2).Replace(".", "").Replace(",", ".")
        Me.btnUP.SBOButton.Caption = "Atualizar"

        _ZoomImp.SBOForm.Close()
    End Sub

    Private Sub btnZIMP2_et_CLICK(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnZIMP2.et_CLICK
        If pVal.ActionSuccess Then
            Try
                ' Same flow as the grouped-tax zoom, but this query takes no config field name and
                ' the selection handler reads columns 3 to 10.
                Dim dt As System.Data.DataTable = Controllers.DocumentController.GetTax_ICMS_UFDEST(_Doc.DocEntry, _Doc.DocObjectCode)

                _ZoomImpUFDest = New ZoomHelper

                _ZoomImpUFDest.Title = "Imposto do documento do tipo ICMS UF DEST"
                _ZoomImpUFDest.Width = 790
                _ZoomImpUFDest.Show(dt, 0)
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Warning)
            End Try
        End If
    End Sub
    Private Sub _ZoomImpUfDest_SelectedItem(SelectedItem As String) Handles _ZoomImpUFDest.SelectedItem
        Me.txtBCUFD.Value = FormatNumber(_ZoomImpUFDest.GetSelectedItem(3), 2).Replace(".", "").Replace(",", ".")
        Me.txtPFCP.Value = FormatNumber(_ZoomImpUFDest.GetSelectedItem(4), 4).Replace(".", "").Replace(",", ".")
        Me.txtAliqUFD.Value = FormatNumber(_ZoomImpUFDest.GetSelectedItem(5), 4).Replace(".", "").Replace(",", ".")
        Me.txtAliqInt.Value = FormatNumber(_ZoomImpUFDest.GetSelectedItem(6), 4).Replace(".", "").Replace(",", ".")
        ' The combo is selected by value: the column is formatted to 4 places, any dot turned into
        ' a comma, then passed through CInt. Under a comma-decimal culture, 2 gives "2,0000", then
        ' 2, then the key "2".
        Me.ddlPpUFD.SBOComboBox.Select(CInt(FormatNumber(_ZoomImpUFDest.GetSelectedItem(7), 4).Replace(".", ",")).ToString())
        Me.txtVFCP.Value = FormatNumber(_ZoomImpUFDest.GetSelectedItem(8), 2).Replace(".", "").Replace(",", ".")
        Me.txtVPUFD.Value = FormatNumber(_ZoomImpUFDest.GetSelectedItem(9), 2).Replace(".", "").Replace(",", ".")
        Me.txtVPUFR.Value = FormatNumber(_ZoomImpUFDest.GetSelectedItem(10), 2).Replace(".", "").Replace(",", ".")

        _ZoomImpUFDest.SBOForm.Close()
    End Sub

    ''' <summary>
    ''' Registers a single-selection choose-from-list for object type "2" on the form and binds it
    ''' to txt, returning the CardCode column. ChooseFromList below reads the events it raises.
    ''' </summary>
    Private Sub AddChooseFromListsPN(UniqueID As String, ByRef txt As EditText)
        Dim oCFLCreationParams As SAPbouiCOM.ChooseFromListCreationParams = SBOApplication.CreateObject(SAPbouiCOM.BoCreatableObjectType.cct_ChooseFromListCreationParams)
        oCFLCreationParams.MultiSelection = False
        oCFLCreationParams.ObjectType = "2"
        oCFLCreationParams.UniqueID = UniqueID

        SBOForm.ChooseFromLists.Add(oCFLCreationParams)

        txt.ChooseFromListUID = UniqueID

        txt.ChooseFromListAlias = "CardCode"
    End Sub

    ''' <summary>
    ''' Takes the first cell of the selected rows as the chosen code, loads the matching party
    ''' through LoadBP, then writes the code into the edit text that raised the event. Nothing is
    ''' done when SelectedObjects is Nothing.
    ''' </summary>
    Private Sub ChooseFromList(FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean)
        Dim cflEvent As SAPbouiCOM.IChooseFromListEvent
        Dim oDataTable As SAPbouiCOM.DataTable
        Dim value As String

        Try
            cflEvent = pVal
            Dim oCF As SAPbouiCOM.ChooseFromList = SBOForm.ChooseFromLists.Item(cflEvent.ChooseFromListUID)

            If cflEvent.SelectedObjects IsNot Nothing Then
                oDataTable = cflEvent.SelectedObjects
                value = oDataTable.GetValue(0, 0)
                Dim txt As SAPbouiCOM.EditText

                ' Most party fields load only while _carregarPn is set; txtPNL and txt200 always
                ' call LoadBP.
                Select Case cflEvent.ItemUID
                    Case "txtPNT"
                        If _carregarPn Then LoadBP(value, _DsToma4, _DsEnderToma, SBOApplication, SBOCompany, btnUP, Config)
                    Case "txtPNR"
                        If _carregarPn Then LoadBP(value, _DsRem, _DsRem, SBOApplication, SBOCompany, btnUP, Config)
                    Case "txtPNL"
                        LoadBP(value, _DsLocColeta, _DsLocColeta, SBOApplication, SBOCompany, btnUP, Config)
                    Case "txtPNE"
                        If _carregarPn Then LoadBP(value, _DsExped, _DsExped, SBOApplication, SBOCompany, btnUP, Config)
                    Case "txt166"
                        If _carregarPn Then LoadBP(value, _DsReceb, _DsReceb, SBOApplication, SBOCompany, btnUP, Config)
                    Case "txt187"
                        If _carregarPn Then LoadBP(value, _DsDest, _DsDest, SBOApplication, SBOCompany, btnUP, Config)
                    Case "txt200"
                        LoadBP(value, _DsLocEnt, _DsLocEnt, SBOApplication, SBOCompany, btnUP, Config)
                End Select

                ' Runs after the Select Case, so the field receives the picked code even when
                ' _carregarPn skipped LoadBP.
                txt = SBOForm.Items.Item(cflEvent.ItemUID).Specific
                txt.Value = value

            End If
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Warning)
        End Try
    End Sub

#Region "XML NFe"

    ''' <summary>
    ''' Imports every file chosen in the dialog; a cancelled dialog only posts a status message. Any
    ''' failure in the loop, grid reload or FillCarga is rethrown as an "XML inválido" exception
    ''' wrapping the original message. Files handled before the failure stay saved.
    ''' </summary>
    Private Sub ImportXMLNFes()
        Dim xmlSaved As String
        Dim installPath As String
        Dim oFD As SBOOpenFileDialogHelper
        Dim dsXML As DataSet
        Dim xml As String
        Dim key As String

        oFD = New SBOOpenFileDialogHelper

        If oFD.ShowDialog = Windows.Forms.DialogResult.OK Then
            Try
                For Each sxml In oFD.SelectedFiles
                    installPath = My.Computer.FileSystem.SpecialDirectories.Temp
                    ' The temp path is built from the user name without special characters plus a
                    ' timestamp to the second. Files handled within the same second share one
                    ' path, which each iteration overwrites and reads back at once.
                    xmlSaved = $"{installPath}\{Helpers.StringHelper.RemoveSpecialChars(SBOCompany.UserName, Nothing)}-{Now.ToString("yyyy-MM-ddTHHmmss")}-nfe.xml"

                    ' Files are read as UTF-8; an empty file is skipped without error.
                    xml = My.Computer.FileSystem.ReadAllText(sxml, System.Text.Encoding.UTF8)

                    If Not String.IsNullOrEmpty(xml) Then

                        My.Computer.FileSystem.WriteAllText(xmlSaved, xml, False)

                        dsXML = New DataSet()
                        ' DataSet.ReadXml maps elements to tables, so the infNFe element becomes a
                        ' table whose Id attribute is a column. A file without it makes the next
                        ' line throw, which the outer Catch wraps.
                        dsXML.ReadXml(xmlSaved)

                        ' Mid is 1-based: it skips the first three characters of Id and keeps the
                        ' next 44. An Id of 3 characters or fewer yields an empty key, and that
                        ' file is not saved.
                        key = Mid(dsXML.Tables("infNFe").Rows(0)("Id"), 4, 44)

                        If Not String.IsNullOrEmpty(key) Then
                            FillNFeTB(xml, key)
                        End If

                    End If

                Next

                ' The grid reload and FillCarga run once after all files, not once per file.
                LoadGridInfNFe()
                SBOApplication.SetStatusBarMessage("XML's importados com sucesso.", BoMessageTime.bmt_Short, False)

                FillCarga()

            Catch erx As Exception
                Throw New Exception($"XML inválido. {erx.Message}")
            End Try
        Else
            SBOApplication.SetStatusBarMessage("XML não importado.", BoMessageTime.bmt_Short, True)
        End If

    End Sub

    ''' <summary>
    ''' Keeps one row per document and key in the LORLEZA_CTE_INFNFE user table. Get_CTE_INFNFE_Code
    ''' gives the code to look up. When GetByKey finds no row, the new code is the current max plus
    ''' one, padded to 8 digits: max 41 gives "00000042", which is used as Name too.
    ''' </summary>
    Private Sub FillNFeTB(xml As String, chave As String)
        Dim utName As String = "LORLEZA_CTE_INFNFE"
        Dim utXmlNFe As SAPbobsCOM.UserTable
        Dim newCode As String
        Dim exists As Boolean

        utXmlNFe = Controllers.UserTableController.GetUserTable(utName, Nothing)
        newCode = Get_CTE_INFNFE_Code(_Doc.DocEntry, _Doc.DocObjectCodeEx, chave)
        exists = utXmlNFe.GetByKey(newCode)

        If Not exists Then
            utXmlNFe.Code = (Controllers.UserTableController.GetMaxCode("LORLEZA_CTE_INFNFE") + 1).ToString.PadLeft(8, "0")
            utXmlNFe.Name = utXmlNFe.Code
        End If

        utXmlNFe.UserFields.Fields.Item("U_DocEntry").Value = _Doc.DocEntry
        utXmlNFe.UserFields.Fields.Item("U_ObjType").Value = _Doc.DocObjectCodeEx
        utXmlNFe.UserFields.Fields.Item("U_chave").Value = chave
        utXmlNFe.UserFields.Fields.Item("U_XML").Value = xml

        ' Add runs only for new rows; a non-zero result is thrown with the company's last error
        ' description.
        If Not exists Then
            If utXmlNFe.Add <> 0 Then
                Throw New Exception(SBOCompany.GetLastErrorDescription)
            End If
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Builds an 8-character numeric string from 4 cryptographically random bytes. The UInt32 is
    ''' reduced mod 9999999 to 0..9999998, right-padded with zeros to 8 characters and cut to 8. For
    ''' example, 123 becomes "12300000" and 9999998 becomes "99999980".
    ''' </summary>
    Private Function GetRandomAccessKeyPassword() As String
        Dim bytes(3) As Byte
        Using rng As New RNGCryptoServiceProvider()
            rng.GetBytes(bytes)
        End Using
        Return Mid((BitConverter.ToUInt32(bytes, 0) Mod 9999999UI).ToString.PadRight(8, "0"), 1, 8)
    End Function

#Region "Form Municipios"

    ''' <summary>
    ''' Opens the municipality zoom and records which fields a selection should fill. The city table
    ''' is loaded on first use and cached in _DtMunicipios for every later call. The target fields
    ''' are copied into form-level fields after Show, so they outlive this call. Optional targets
    ''' that were not passed are stored as Nothing.
    ''' </summary>
    Private Sub OpenFrmMunicipios(
        ByRef txtCodigo As B1.Forms.Adapters.EditTextAdapter,
        Optional ByRef txtNome As B1.Forms.Adapters.EditTextAdapter = Nothing,
        Optional ByRef txtUF As B1.Forms.Adapters.EditTextAdapter = Nothing,
        Optional ByRef txtPais As B1.Forms.Adapters.EditTextAdapter = Nothing,
        Optional ByRef txtNmPais As B1.Forms.Adapters.EditTextAdapter = Nothing,
        Optional ByVal txtCodigoAdicional As B1.Forms.Adapters.EditTextAdapter = Nothing)
        Try
            If _DtMunicipios Is Nothing Then _DtMunicipios = IBGECountyController.GetCities()
            _ZoomMunicipios = New ZoomHelper
            _ZoomMunicipios.Title = "Municípios"
            _ZoomMunicipios.Width = 790


            _ZoomMunicipios.Show(_DtMunicipios, 0)

            txtCodigoZoom = txtCodigo
            txtNomeZoom = txtNome
            txtUFZoom = txtUF
            txtPaisZoom = txtPais
            txtNmPaisZoom = txtNmPais
            txtCodigoAdicionalZoom = txtCodigoAdicional
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Warning)
        End Try
    End Sub

#End Region

End Class
End Namespace
