' Copies a business partner's tax IDs, name, phone, e-mail and bill-to address from the SAP
' Business One company into two form data sources, and holds the delete and grid helpers for
' several document sections of the same form. LoadBP is shared and gets everything through its
' parameters, writing row 0 of each data source through SetValueBP. The four Delete methods turn
' each selected grid row into its data-table row and remove the user-table record with that row's
' Code. Each LoadGrid method reruns its query into a form data table and then builds the grid item
' on first use, reusing it after that. The grid must come second because it binds to the data
' table and labels the columns the query produced. The Create and Load form methods open a detail
' form, passing "-1" from a context-menu entry or the clicked row's Code.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Models
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.ReportService
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Services
Imports B1.Forms.Adapters

Namespace Forms
    Partial Public Class AGLCTeFrFinEmi
        Inherits B1.Forms.Adapters.FormAdapter

#Region "Componentes"

#End Region

        ''' <summary>
        ''' Does nothing when CardCode is empty or no partner has that key. Otherwise it sets the
        ''' button caption to "Atualizar" and overwrites the header fields in ds and the address
        ''' fields in dsEnd. Any exception is shown twice, as a message box and on the status bar,
        ''' and is not rethrown.
        ''' </summary>
        Public Shared Sub LoadBP(ByVal CardCode As String, ByRef ds As SAPbouiCOM.DBDataSource, ByRef dsEnd As SAPbouiCOM.DBDataSource, ByRef SBOApplication As Object, ByRef SBOCompany As Object, ByRef btnUP As Object, config As ConfigCTeModel)
            Dim _BPmaster As SAPbobsCOM.BusinessPartners
            Dim objAddress As SAPbobsCOM.BPAddresses = Nothing
            Try
                If Not String.IsNullOrEmpty(CardCode) Then
                    _BPmaster = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oBusinessPartners)
                    If _BPmaster.GetByKey(CardCode) Then
                        btnUP.SBOButton.Caption = "Atualizar"
                        ' U_CNPJ is always written, but U_CPF is written only when TaxId0 is
                        ' empty. With a CNPJ on file, U_CPF keeps whatever value it held before.
                        SetValueBP(ds, "U_CNPJ", StringHelper.RemoveSpecialChars(_BPmaster.FiscalTaxID.TaxId0, Nothing)) 'CNPJ
                        If String.IsNullOrEmpty(_BPmaster.FiscalTaxID.TaxId0) Then SetValueBP(ds, "U_CPF", StringHelper.RemoveSpecialChars(_BPmaster.FiscalTaxID.TaxId4, Nothing))    'CPF
                        ' The state registration is uppercased after special characters are
                        ' removed.
                        SetValueBP(ds, "U_IE", StringHelper.RemoveSpecialChars(_BPmaster.FiscalTaxID.TaxId1, Nothing).ToUpper())
                        SetValueBP(ds, "U_ISUF", StringHelper.RemoveSpecialChars(_BPmaster.FiscalTaxID.TaxId8, Nothing))
                        ' Mid with a start of 1 and a length of 60 keeps at most the first 60
                        ' characters. Shorter names pass through unchanged.
                        SetValueBP(ds, "U_xNome", Mid(_BPmaster.CardName, 1, 60))
                        SetValueBP(ds, "U_fone", GetPhone(config.TelefonePN, _BPmaster.Phone1, _BPmaster.Phone2))
                        SetValueBP(ds, "U_email", _BPmaster.EmailAddress)

                        Dim billToLine As Integer = -1
                        For i As Integer = 0 To _BPmaster.Addresses.Count - 1
                            _BPmaster.Addresses.SetCurrentLine(i)
                            If _BPmaster.BilltoDefault = _BPmaster.Addresses.AddressName And _BPmaster.Addresses.AddressType = SAPbobsCOM.BoAddressType.bo_BillTo Then
                                ' objAddress is the Addresses collection itself, not a copy of one
                                ' line. Its properties follow whichever line is current.
                                objAddress = _BPmaster.Addresses
                                billToLine = i
                                Exit For
                            ElseIf _BPmaster.Addresses.AddressType = SAPbobsCOM.BoAddressType.bo_BillTo Then
                                objAddress = _BPmaster.Addresses
                                billToLine = i
                            End If
                        Next
                        ' The loop leaves the current line at the last index it visited, so the
                        ' chosen line must be made current again. Without this, a fallback pick
                        ' would read the fields of the partner's last address line.
                        If billToLine >= 0 Then _BPmaster.Addresses.SetCurrentLine(billToLine)

                        ' A partner with no bill-to address gets every address field cleared
                        ' rather than keeping values from a previously loaded partner.
                        If objAddress Is Nothing Then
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
                            ' The street is the address type and the street joined by one space.
                            ' An empty TypeOfAddress leaves a leading space.
                            SetValueBP(dsEnd, "U_xLgr", String.Format("{0} {1}", objAddress.TypeOfAddress, objAddress.Street))
                            SetValueBP(dsEnd, "U_nro", objAddress.StreetNo)
                            SetValueBP(dsEnd, "U_xCpl", objAddress.BuildingFloorRoom)
                            SetValueBP(dsEnd, "U_xBairro", objAddress.Block)
                            SetValueBP(dsEnd, "U_CEP", StringHelper.RemoveSpecialChars(objAddress.ZipCode, Nothing))
                            '-- Endereço Brasil
                            If objAddress.Country = "BR" Then
                                ' Brazilian addresses get a fixed country code and name, and the
                                ' state comes straight from the address.
                                SetValueBP(dsEnd, "U_cPais", "1058")
                                SetValueBP(dsEnd, "U_xPais", "Brasil")
                                SetValueBP(dsEnd, "U_UF", objAddress.State)
                                ' If County is not numeric or the lookup fails, the error is
                                ' swallowed. U_cMun and U_xMun are cleared first, so they are
                                ' then left empty.
                                SetValueBP(dsEnd, "U_cMun", "")
                                SetValueBP(dsEnd, "U_xMun", "")
                                Try
                                    Dim oCounty As IBGECountyModel
                                    oCounty = IBGECountyController.GetIBGECounty(CType(objAddress.County, Integer))

                                    SetValueBP(dsEnd, "U_cMun", oCounty.CountyCode)
                                    SetValueBP(dsEnd, "U_xMun", oCounty.CountyName)
                                Catch
                                End Try
                                '-- Endereço Fora do Brasil
                            Else
                                ' Foreign addresses get a fixed UF and municipality. U_cPais and
                                ' U_xPais are cleared in this branch.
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
                ' Both the message box and the status bar show the same text.
                SBOApplication.MessageBox(ex.Message)
                SBOApplication.SetStatusBarMessage(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, True)
            End Try
        End Sub

        ''' <summary>
        ''' Always writes row 0 of the data source. Any error from SetValue is discarded, so a
        ''' failing field keeps its old value while LoadBP goes on with the rest.
        ''' </summary>
        Private Shared Sub SetValueBP(ByRef ds As SAPbouiCOM.DBDataSource, ByVal FieldName As String, ByVal Value As String)
            Try
                ds.SetValue(FieldName, 0, Value)
            Catch
            End Try
        End Sub

        ''' <summary>
        ''' Builds the phone text according to the configuration. Ambos returns Phone1 as stored.
        ''' DDDNo1TelNo2 uses Phone1 as the area code, so "11" and "55551234" give "(11)55551234".
        ''' Any other setting swaps the two phones.
        ''' </summary>
        Private Shared Function GetPhone(ByVal ConfigPhone As enBPPhoneConf, ByVal Phone1 As String, Phone2 As String) As String
            Dim Value As String = String.Empty
            Select Case ConfigPhone
                Case enBPPhoneConf.Ambos
                    Value = Phone1
                Case enBPPhoneConf.DDDNo1TelNo2
                    Value = String.Format("({0}){1}", StringHelper.RemoveSpecialChars(Phone1, Nothing), StringHelper.RemoveSpecialChars(Phone2, Nothing))
                Case Else
                    Value = String.Format("({0}){1}", StringHelper.RemoveSpecialChars(Phone2, Nothing), StringHelper.RemoveSpecialChars(Phone1, Nothing))
            End Select
            ' Removes the empty parentheses left by a blank area code. For example, DDDNo1TelNo2
            ' with Phone1 "" and Phone2 "55551234" first gives "()55551234" and then returns
            ' "55551234".
            Return Value.Replace("()", "")
        End Function

#Region "InfNFe"
        ''' <summary>
        ''' Opens the SAP document import form with the document's branch and the NF document type
        ''' read from row 0 of _DsIde, trimmed.
        ''' </summary>
        Private Sub ImportDocSap()
            Dim o As New AGLCTeDocSAP
            o.BPLId = _Doc.BPL_IDAssignedToInvoice
            o.BPLName = _Doc.BPLName
            Dim tpDocNF As String = _DsIde.GetValue("U_tpDocNf", 0).Trim
            o.Show(_Doc, _DocFormType, Me, tpDocNF)
        End Sub

        ''' <summary>
        ''' Removes the user-table records for the rows selected in the NF-e grid. A selected Code
        ''' with no record is skipped silently. The first failed Remove throws with the company's
        ''' last error text, and records removed before it stay removed.
        ''' </summary>
        Private Sub DeleteInfNFe()
            Dim lselrow As SAPbouiCOM.SelectedRows = _GridInfNFe.Rows.SelectedRows
            Dim UserTable As SAPbobsCOM.UserTable = UserTableController.GetUserTable("@LORLEZA_CTE_INFNFE", Nothing)
            If lselrow.Count > 0 Then
                For i As Integer = 0 To lselrow.Count - 1
                    ' The grid row number can differ from the data-table row number, so
                    ' GetDataTableRowIndex maps it before the Code is read. ot_RowOrder returns
                    ' the selections in row order.
                    Dim rowIndex As Integer = _GridInfNFe.GetDataTableRowIndex(_GridInfNFe.Rows.SelectedRows.Item(i, SAPbouiCOM.BoOrderType.ot_RowOrder))
                    Dim Code As String = _DtInfNFe.GetValue("Code", rowIndex).ToString.Trim
                    If UserTable.GetByKey(Code) Then
                        If UserTable.Remove <> 0 Then
                            Throw New Exception(B1.Forms.Adapters.ApplicationAdapter.GetCompany.GetLastErrorDescription)
                        End If
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Same steps as DeleteInfNFe, using the NF grid, its data table and the INFNF user table.
        ''' </summary>
        Private Sub DeleteInfNF()
            Dim lselrow As SAPbouiCOM.SelectedRows = _GridInfNf.Rows.SelectedRows
            Dim UserTable As SAPbobsCOM.UserTable = UserTableController.GetUserTable("@LORLEZA_CTE_INFNF", Nothing)
            If lselrow.Count > 0 Then
                For i As Integer = 0 To lselrow.Count - 1
                    Dim rowIndex As Integer = _GridInfNf.GetDataTableRowIndex(_GridInfNf.Rows.SelectedRows.Item(i, SAPbouiCOM.BoOrderType.ot_RowOrder))
                    Dim Code As String = _DtInfNf.GetValue("Code", rowIndex).ToString.Trim
                    If UserTable.GetByKey(Code) Then
                        If UserTable.Remove <> 0 Then
                            Throw New Exception(B1.Forms.Adapters.ApplicationAdapter.GetCompany.GetLastErrorDescription)
                        End If
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Same steps as DeleteInfNFe, using the "outros" grid, its data table and the INFOUTROS
        ''' user table.
        ''' </summary>
        Private Sub DeleteInfOutros()
            Dim lselrow As SAPbouiCOM.SelectedRows = _GridInfOutros.Rows.SelectedRows
            Dim UserTable As SAPbobsCOM.UserTable = UserTableController.GetUserTable("@LORLEZA_CTE_INFOUTROS", Nothing)
            If lselrow.Count > 0 Then
                For i As Integer = 0 To lselrow.Count - 1
                    Dim rowIndex As Integer = _GridInfOutros.GetDataTableRowIndex(_GridInfOutros.Rows.SelectedRows.Item(i, SAPbouiCOM.BoOrderType.ot_RowOrder))
                    Dim Code As String = _DtInfOutros.GetValue("Code", rowIndex).ToString.Trim
                    If UserTable.GetByKey(Code) Then
                        If UserTable.Remove <> 0 Then
                            Throw New Exception(B1.Forms.Adapters.ApplicationAdapter.GetCompany.GetLastErrorDescription)
                        End If
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Same steps as DeleteInfNFe, using the NFF grid, its data table and the INFNFF user
        ''' table.
        ''' </summary>
        Private Sub DeleteInfNFF()
            Dim lselrow As SAPbouiCOM.SelectedRows = _GridInfNFF.Rows.SelectedRows
            Dim UserTable As SAPbobsCOM.UserTable = UserTableController.GetUserTable("@LORLEZA_CTE_INFNFF", Nothing)
            If lselrow.Count > 0 Then
                For i As Integer = 0 To lselrow.Count - 1
                    Dim rowIndex As Integer = _GridInfNFF.GetDataTableRowIndex(_GridInfNFF.Rows.SelectedRows.Item(i, SAPbouiCOM.BoOrderType.ot_RowOrder))
                    Dim Code As String = _DtInfNFF.GetValue("Code", rowIndex).ToString.Trim
                    If UserTable.GetByKey(Code) Then
                        If UserTable.Remove <> 0 Then
                            Throw New Exception(B1.Forms.Adapters.ApplicationAdapter.GetCompany.GetLastErrorDescription)
                        End If
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Runs the stored query with the access key and returns the first column of the first row
        ''' as a string. It returns "" when the query yields no rows. The recordset is released
        ''' before the value is returned.
        ''' </summary>
        Private Function GetCodeChNfe(ByVal chNfe As String) As String
            Dim SqlQuery As String = QueryController.GetQuery("DocumentController.GetChaveNFE.R", {chNfe})
            Dim objRs As SAPbobsCOM.Recordset
            Dim Value As String
            objRs = MyBase.SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            objRs.DoQuery(SqlQuery)
            If Not objRs.EoF Then
                Value = CType(objRs.Fields.Item(0).Value, String)
            Else
                Value = ""
            End If
            Helpers.ComObjectHelper.Release(objRs)
            Return Value
        End Function

        ''' <summary>
        ''' The data source must be filled before the grid is built, because CreateGridEmiDocAnt
        ''' binds to the data table and names its columns.
        ''' </summary>
        Sub LoadGridEmiDocAnt()
            SetDataSourceGridEmiDocAnt()
            CreateGridEmiDocAnt()
        End Sub

        ''' <summary>
        ''' The data table "_DtEDA" is added to the form only once and is cleared on every call.
        ''' When _DsIde has no rows, the table stays empty and no query runs.
        ''' </summary>
        Private Sub SetDataSourceGridEmiDocAnt()
            If _DtEmiDocAnt Is Nothing Then
                _DtEmiDocAnt = SBOForm.DataSources.DataTables.Add("_DtEDA")
            End If
            _DtEmiDocAnt.Clear()

            If _DsIde.Size = 0 Then Exit Sub

            ' The stored query takes the document's DocEntry as {0} and its object code as {1}.
            Dim Query As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridEmiDocAnt.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
            _DtEmiDocAnt.ExecuteQuery(Query)
        End Sub

        ''' <summary>
        ''' The grid item is created once per form. It is placed 20 units below the label, aligned
        ''' to the label's left edge and given the label's panes, so it appears on the same tab.
        ''' Later calls only reapply the captions and settings.
        ''' </summary>
        Private Sub CreateGridEmiDocAnt()
            If _ItemGridEmiDocAnt Is Nothing Then
                Dim l As SAPbouiCOM.Item = lblOEDA.SBOItem
                _ItemGridEmiDocAnt = SBOForm.Items.Add("_GridEDA", SAPbouiCOM.BoFormItemTypes.it_GRID)
                _ItemGridEmiDocAnt.Visible = True
                _ItemGridEmiDocAnt.Top = l.Top + 20
                _ItemGridEmiDocAnt.Left = l.Left
                _ItemGridEmiDocAnt.Height = 320
                _ItemGridEmiDocAnt.Width = Me.Width - 52
                _ItemGridEmiDocAnt.FromPane = l.FromPane
                _ItemGridEmiDocAnt.ToPane = l.ToPane

                _GridEmiDocAnt = _ItemGridEmiDocAnt.Specific
                _GridEmiDocAnt.DataTable = _DtEmiDocAnt
            End If

            ' Captions are reapplied on every call, after the query has refilled the data table.
            _GridEmiDocAnt.Columns.Item("U_CNPJ").TitleObject.Caption = "CNPJ"
            _GridEmiDocAnt.Columns.Item("U_CPF").TitleObject.Caption = "CPF"
            _GridEmiDocAnt.Columns.Item("U_IE").TitleObject.Caption = "Inscrição Estadual"
            _GridEmiDocAnt.Columns.Item("U_UF").TitleObject.Caption = "Sigla da UF"
            _GridEmiDocAnt.Columns.Item("U_xNome").TitleObject.Caption = "Razão Social ou Nome"
            ' Code is hidden but stays in the data table, where LoadFrmEmiDocAnt reads it to open
            ' the chosen record.
            _GridEmiDocAnt.Columns.Item("Code").Visible = False

            ' Every column is made read-only, so changes go through the detail form and not the
            ' grid.
            For i As Integer = 0 To _GridEmiDocAnt.Columns.Count - 1
                _GridEmiDocAnt.Columns.Item(i).Editable = False
            Next

            _GridEmiDocAnt.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto
            _GridEmiDocAnt.AutoResizeColumns()
        End Sub

        ''' <summary>
        ''' Acts only on this form's own "&lt;FormUID&gt;_RcAddEmiDocAnt" menu entry. It passes "-1"
        ''' where LoadFrmEmiDocAnt passes an existing row's Code. Errors go to the status bar.
        ''' </summary>
        Private Sub CreateFrmEmiDocAnt(ByVal MenuUID As String)
            Try
                Dim FormAdd As String = String.Format("{0}_RcAddEmiDocAnt", SBOForm.UniqueID)
                If MenuUID = FormAdd Then
                    Call New AGLCTeDAnt().Show(Me, _Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), _CTeVersion, "-1")
                End If
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End Sub

        ''' <summary>
        ''' Opens the detail form for the clicked row when the event comes from this grid. pVal.Row
        ''' is used directly as the data-table row index. Errors are not caught here.
        ''' </summary>
        Private Sub LoadFrmEmiDocAnt(ByRef pVal As SAPbouiCOM.ItemEvent)
            If pVal.ItemUID = _ItemGridEmiDocAnt.UniqueID Then
                Dim Code As String = _DtEmiDocAnt.GetValue("Code", pVal.Row).ToString.Trim
                Call New AGLCTeDAnt().Show(Me, _Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), _CTeVersion, Code)
            End If
        End Sub

        ''' <summary>
        ''' Same fill-then-build order as LoadGridEmiDocAnt, for the new-vehicles section.
        ''' </summary>
        Sub LoadGridVeicNovos()
            SetDataSourceGridVeicNovos()
            CreateGridVeicNovos()
        End Sub

        ''' <summary>
        ''' The data table "_DtVeicN" is added once and cleared each call. It is queried with
        ''' DocEntry and object code only when _DsIde has rows.
        ''' </summary>
        Private Sub SetDataSourceGridVeicNovos()
            If _DtVeicNovos Is Nothing Then
                _DtVeicNovos = SBOForm.DataSources.DataTables.Add("_DtVeicN")
            End If
            _DtVeicNovos.Clear()

            If _DsIde.Size = 0 Then Exit Sub

            Dim Query As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridVeicNovos.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
            _DtVeicNovos.ExecuteQuery(Query)
        End Sub

        ''' <summary>
        ''' Builds the vehicle grid once under its label, using the same placement and panes as the
        ''' previous-document grid. Captions, the hidden Code column and read-only columns are set
        ''' on every call.
        ''' </summary>
        Private Sub CreateGridVeicNovos()
            If _ItemGridVeicNovos Is Nothing Then
                Dim l As SAPbouiCOM.Item = lblOVec.SBOItem
                _ItemGridVeicNovos = SBOForm.Items.Add("_GridVeicN", SAPbouiCOM.BoFormItemTypes.it_GRID)
                _ItemGridVeicNovos.Visible = True
                _ItemGridVeicNovos.Top = l.Top + 20
                _ItemGridVeicNovos.Left = l.Left
                _ItemGridVeicNovos.Height = 320
                _ItemGridVeicNovos.Width = Me.Width - 52
                _ItemGridVeicNovos.FromPane = l.FromPane
                _ItemGridVeicNovos.ToPane = l.ToPane

                _GridVeicNovos = _ItemGridVeicNovos.Specific
                _GridVeicNovos.DataTable = _DtVeicNovos
            End If

            _GridVeicNovos.Columns.Item("U_chassi").TitleObject.Caption = "Chassi do veículo"
            _GridVeicNovos.Columns.Item("U_cCor").TitleObject.Caption = "Cor do veículo"
            _GridVeicNovos.Columns.Item("U_xCor").TitleObject.Caption = "Descrição da cor"
            _GridVeicNovos.Columns.Item("U_cMod").TitleObject.Caption = "Código Marca Modelo"
            _GridVeicNovos.Columns.Item("U_vUnit").TitleObject.Caption = "Valor Unitário do Veículo"
            _GridVeicNovos.Columns.Item("U_vFrete").TitleObject.Caption = "Frete Unitário"
            _GridVeicNovos.Columns.Item("Code").Visible = False

            For i As Integer = 0 To _GridVeicNovos.Columns.Count - 1
                _GridVeicNovos.Columns.Item(i).Editable = False
            Next

            _GridVeicNovos.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto
            _GridVeicNovos.AutoResizeColumns()
        End Sub

        ''' <summary>
        ''' Acts only on the "&lt;FormUID&gt;_RcAddVeicNovos" menu entry and passes "-1" as the
        ''' Code. Unlike the previous-document form, no CT-e version is passed.
        ''' </summary>
        Private Sub CreateFrmVeicNovos(ByVal MenuUID As String)
            Try
                Dim FormAdd As String = String.Format("{0}_RcAddVeicNovos", SBOForm.UniqueID)
                If MenuUID = FormAdd Then
                    Call New AGLCTeVec().Show(Me, _Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), "-1")
                End If
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End Sub

        ''' <summary>
        ''' Reads the clicked row's Code and opens the vehicle form for it. Here errors are caught
        ''' and shown on the status bar.
        ''' </summary>
        Private Sub LoadFrmVeicNovos(ByRef pVal As SAPbouiCOM.ItemEvent)
            If pVal.ItemUID = _ItemGridVeicNovos.UniqueID Then
                Try
                    Dim Code As String = _DtVeicNovos.GetValue("Code", pVal.Row).ToString.Trim
                    Call New AGLCTeVec().Show(Me, _Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), Code)
                Catch ex As Exception
                    SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
                End Try
            End If
        End Sub
#End Region

#Region "Infq"
        ''' <summary>
        ''' Same fill-then-build order as the other grid loaders, for the Infq section.
        ''' </summary>
        Sub LoadGridInfq()
            SetDataSourceGridInfq()
            CreateGridInfq()
        End Sub

#End Region

    End Class
End Namespace
