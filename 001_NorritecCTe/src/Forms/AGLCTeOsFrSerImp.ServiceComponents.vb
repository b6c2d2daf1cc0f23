' Fills the form's partner and address fields from a marketing document, and builds, shows and
' stores the service components behind the service value. LoadDocEnder copies partner, tax ID and
' ship-to data into two DB data sources through SetValueBP, which ignores per-field errors.
' GetServiceComponents collects positive line totals, line and document expenses and summed line
' taxes from _Doc. AddServicesComponents then merges these by description and saves each one not
' yet recorded. LoadGridComp reloads the grid and the service total from queries keyed by the
' document entry and object code. Several methods move the shared line cursor of _Doc.Lines and
' leave it on the last line.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Models

Namespace Forms
    Partial Public Class AGLCTeOsFrSerImp
        Inherits B1.Forms.Adapters.FormAdapter

        ''' <summary>
        ''' Writes partner data into ds and ship-to address data into dsEnd, then sets the update
        ''' button caption. Any exception is shown as a message box and on the status bar.
        ''' </summary>
        Private Sub LoadDocEnder(ByRef Doc As Documents, ByRef ds As DBDataSource, ByRef dsEnd As DBDataSource, ByRef SBOApplication As Object, ByRef SBOCompany As Object, ByRef btnUP As Object, config As ConfigCTeModel)
            Try
                ' The flag is cleared while fields are written and set back in Finally, so it is
                ' True again after every exit path, including errors.
                _carregarPn = False

                Dim oBP As BusinessPartners
                oBP = SBOCompany.GetBusinessObject(BoObjectTypes.oBusinessPartners)
                If oBP.GetByKey(Doc.CardCode) Then
                    ' The phone layout depends on the configured TelefonePN mode; see GetPhone.
                    SetValueBP(ds, "U_fone", GetPhone(config.TelefonePN, oBP.Phone1, oBP.Phone2))
                    SetValueBP(ds, "U_email", oBP.EmailAddress)
                End If

                ' Exactly one of CNPJ and CPF ends up filled from the document. CNPJ comes from
                ' TaxId0 unless that is empty, in which case CPF comes from TaxId4 and CNPJ is
                ' cleared.
                SetValueBP(ds, "U_CardCode", Doc.CardCode)
                SetValueBP(ds, "U_CNPJ", StringHelper.RemoveSpecialChars(Doc.TaxExtension.TaxId0))
                SetValueBP(ds, "U_CPF", "")

                If String.IsNullOrEmpty(Doc.TaxExtension.TaxId0) Then
                    SetValueBP(ds, "U_CPF", StringHelper.RemoveSpecialChars(Doc.TaxExtension.TaxId4))
                    SetValueBP(ds, "U_CNPJ", "")
                End If

                SetValueBP(ds, "U_IE", StringHelper.RemoveSpecialChars(Doc.TaxExtension.TaxId1).ToUpper)
                SetValueBP(ds, "U_ISUF", StringHelper.RemoveSpecialChars(Doc.TaxExtension.TaxId8))
                ' Mid keeps at most the first 60 characters of the card name.
                SetValueBP(ds, "U_xNome", Mid(Doc.CardName, 1, 60))

                ' The street type and street name are joined with one space, so an empty type
                ' leaves a leading space.
                SetValueBP(dsEnd, "U_xLgr", String.Format("{0} {1}", Doc.AddressExtension.ShipToAddressType, Doc.AddressExtension.ShipToStreet))
                SetValueBP(dsEnd, "U_nro", Doc.AddressExtension.ShipToStreetNo)
                SetValueBP(dsEnd, "U_xCpl", Doc.AddressExtension.ShipToBuilding)
                SetValueBP(dsEnd, "U_xBairro", Doc.AddressExtension.ShipToBlock)
                SetValueBP(dsEnd, "U_CEP", StringHelper.RemoveSpecialChars(Doc.AddressExtension.ShipToZipCode))

                ' Only Brazilian ship-to addresses get state and municipality lookup; any other
                ' country gets fixed foreign-address values.
                If Doc.AddressExtension.ShipToCountry = "BR" Then
                    SetValueBP(dsEnd, "U_cPais", "1058")
                    SetValueBP(dsEnd, "U_xPais", "Brasil")
                    SetValueBP(dsEnd, "U_UF", Doc.AddressExtension.ShipToState)
                    ' A county that is empty, not numeric, or not found raises an error that is
                    ' ignored here. cMun and xMun are cleared first, so they then stay empty.
                    SetValueBP(dsEnd, "U_cMun", "")
                    SetValueBP(dsEnd, "U_xMun", "")
                    Try
                        ' CInt throws on an empty or non-numeric county, which the empty Catch
                        ' below absorbs.
                        Dim IBGECounty As IBGECountyModel = IBGECountyController.GetIBGECounty(CInt(Doc.AddressExtension.ShipToCounty))
                        SetValueBP(dsEnd, "U_cMun", IBGECounty.CountyCode)
                        SetValueBP(dsEnd, "U_xMun", IBGECounty.CountyName)
                    Catch
                    End Try
                Else
                    SetValueBP(dsEnd, "U_cPais", "")
                    SetValueBP(dsEnd, "U_xPais", "")
                    SetValueBP(dsEnd, "U_UF", "EX")
                    SetValueBP(dsEnd, "U_cMun", "9999999")
                    SetValueBP(dsEnd, "U_xMun", "EXTERIOR")
                End If

                btnUP.SBOButton.Caption = "Atualizar"
            Catch ex As Exception
                SBOApplication.MessageBox(ex.Message)
                SBOApplication.SetStatusBarMessage(ex.Message, BoMessageTime.bmt_Medium, True)
            Finally
                _carregarPn = True
            End Try
        End Sub

        ''' <summary>
        ''' Writes row 0 of the data source and swallows any error, such as an unknown field name,
        ''' so one bad field never stops the rest of LoadDocEnder.
        ''' </summary>
        Private Shared Sub SetValueBP(ByRef ds As DBDataSource, FieldName As String, Value As String)
            Try
                ds.SetValue(FieldName, 0, Value)
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Builds the phone text from the two partner phone fields according to the configuration.
        ''' In the DDDNo1TelNo2 mode, Phone1 "11" and Phone2 "33334444" give "(11)33334444". When
        ''' the bracketed part comes out empty, the leftover "()" is removed by the final Replace,
        ''' leaving just "33334444".
        ''' </summary>
        Private Shared Function GetPhone(ConfigPhone As enBPPhoneConf, Phone1 As String, Phone2 As String) As String
            Dim phone = String.Empty

            Select Case ConfigPhone
                Case enBPPhoneConf.Ambos
                    phone = Phone1
                Case enBPPhoneConf.DDDNo1TelNo2
                    phone = String.Format("({0}){1}", StringHelper.RemoveSpecialChars(Phone1), StringHelper.RemoveSpecialChars(Phone2))
                Case Else
                    phone = String.Format("({0}){1}", StringHelper.RemoveSpecialChars(Phone2), StringHelper.RemoveSpecialChars(Phone1))
            End Select

            Return phone.Replace("()", "")
        End Function

        ''' <summary>
        ''' Reloads the component data, rebuilds the grid, then writes the service total. The button
        ''' caption changes only when the caller asks for it.
        ''' </summary>
        Public Sub LoadGridComp(Optional MudaEstadoFrm As Boolean = False)
            SetDataSourceGridComp()
            CreateGridComp()

            ' With a culture that formats 1234.5 as "1.234,50", the two Replace calls turn it into
            ' "1234.50".
            _DsIde.SetValue("U_vTPrest", 0, GetvTPrest().ToString("n").Replace(".", "").Replace(",", "."))
            If MudaEstadoFrm Then
                btnUP.SBOButton.Caption = "Atualizar"
            End If
        End Sub

        Private Sub SetDataSourceGridComp()
            ' The data table is created once per form and reused, so it is cleared before each
            ' reload.
            If _DtComp Is Nothing Then _DtComp = SBOForm.DataSources.DataTables.Add("_DtComp")
            _DtComp.Clear()

            ' With no identification record there is nothing to query, and the grid is left with
            ' an empty table.
            If _DsIde.Size = 0 Then Exit Sub

            Dim sqlComp = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridComp.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
            _DtComp.ExecuteQuery(sqlComp)
        End Sub

        ''' <summary>
        ''' The grid item is created and bound only on the first call. It sits 20 pixels below
        ''' lblOPS at the same left edge and on the same panes.
        ''' </summary>
        Private Sub CreateGridComp()
            If _ItemGridComp Is Nothing Then
                Dim ItemAnt = CType(lblOPS.SBOItem, SAPbouiCOM.Item)
                _ItemGridComp = SBOForm.Items.Add("_GridComp", BoFormItemTypes.it_GRID)
                _ItemGridComp.Visible = True
                _ItemGridComp.Top = ItemAnt.Top + 20
                _ItemGridComp.Left = ItemAnt.Left
                _ItemGridComp.Height = 140
                _ItemGridComp.Width = lblOPS.Width + 20
                _ItemGridComp.FromPane = ItemAnt.FromPane
                _ItemGridComp.ToPane = ItemAnt.ToPane

                _GridComp = CType(_ItemGridComp.Specific, Grid)
                _GridComp.DataTable = _DtComp
            End If

            ' Column settings are reapplied on every call after the table is reloaded. The query
            ' result must contain these four columns, or Columns.Item fails.
            _GridComp.Columns.Item("U_nComp").TitleObject.Caption = "Número"
            _GridComp.Columns.Item("U_xNome").TitleObject.Caption = "Nome"
            _GridComp.Columns.Item("U_vComp").TitleObject.Caption = "Valor"
            _GridComp.Columns.Item("Code").Visible = False

            For i As Integer = 0 To _GridComp.Columns.Count - 1
                _GridComp.Columns.Item(i).Editable = False
            Next

            _GridComp.SelectionMode = BoMatrixSelect.ms_Auto

            _GridComp.AutoResizeColumns()
        End Sub

        ''' <summary>
        ''' Reacts only to the menu whose ID is the form's UniqueID plus "_RcAddComp". It opens the
        ''' component form with "-1" in place of an existing component Code.
        ''' </summary>
        Private Sub CreateFrmComp(MenuUID As String)
            Try
                Dim MenuName = SBOForm.UniqueID & "_RcAddComp"
                If MenuUID = MenuName Then

                    Dim Form As New AGLCTeCompOS
                    Form.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, "-1")
                End If
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
            End Try
        End Sub

        ''' <summary>
        ''' Opens the component form for the clicked row's Code. CreateGridComp must have run first,
        ''' because _ItemGridComp is read here.
        ''' </summary>
        Private Sub LoadFrmComp(ByRef pVal As ItemEvent)
            If pVal.ItemUID = _ItemGridComp.UniqueID Then
                ' The event row is mapped to the data table row index, so sorting is respected.
                Dim CodComp = _DtComp.GetValue("Code", _GridComp.GetDataTableRowIndex(pVal.Row)).ToString.Trim
                Dim Form As New AGLCTeCompOS
                Form.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, CodComp)
            End If
        End Sub

        Private Class ComponenteServico
            Public Descricao As String
            Public Valor As Double
        End Class

        ''' <summary>
        ''' Merges components that share a description and saves each merged one not yet stored for
        ''' this document. For example, two "Frete" entries of 100 and 50 become one "Frete" of 150.
        ''' </summary>
        Private Sub AddServicesComponents()
            Dim ComponentesDoc = GetServiceComponents()

            If ComponentesDoc.Count > 0 Then
                Dim ComponentesConsolidados = New List(Of ComponenteServico)

                For Each Comp In ComponentesDoc
                    Dim adicionado = False
                    For Each compConsolidado In ComponentesConsolidados
                        ' Descriptions in the merged list are unique, so at most one entry matches
                        ' even without leaving the loop.
                        If compConsolidado.Descricao = Comp.Descricao Then
                            compConsolidado.Valor += Comp.Valor
                            adicionado = True
                        End If
                    Next

                    If adicionado = False Then
                        Dim naoSaoConsolidados = New ComponenteServico
                        naoSaoConsolidados.Descricao = Comp.Descricao
                        naoSaoConsolidados.Valor = Comp.Valor

                        ComponentesConsolidados.Add(naoSaoConsolidados)
                    End If
                Next

                Dim DsComp = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_COMP")

                For i = 0 To ComponentesConsolidados.Count - 1
                    ' The existence check and the stored name both use the first 15 characters of
                    ' the description. Components already stored are skipped but still use up
                    ' their position number, so nComp follows the merged list order.
                    If ServiceComponentExists(_Doc.DocEntry, _Doc.DocObjectCodeEx, Mid(ComponentesConsolidados(i).Descricao, 1, 15)) = False Then
                        ' The data source is reset to a single row 0 per component, so each Save
                        ' writes just one record.
                        DsComp.Clear()
                        If DsComp.Size = 0 Then DsComp.InsertRecord(0)

                        DsComp.SetValue("U_DocEntry", 0, _Doc.DocEntry)
                        DsComp.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
                        DsComp.SetValue("U_xNome", 0, Mid(ComponentesConsolidados(i).Descricao, 1, 15))
                        DsComp.SetValue("U_vComp", 0, ComponentesConsolidados(i).Valor.ToString("n").Replace(".", "").Replace(",", "."))
                        DsComp.SetValue("U_nComp", 0, i + 1)

                        Dim CrudComp = New CrudComp(DsComp, AGLCTeComp.GetFieldsMapComp, SBOCompany)
                        CrudComp.Validate()
                        CrudComp.Save()
                    End If
                Next
            End If
        End Sub

        Private Function ServiceComponentExists(DocEntry As Integer, ObjType As String, XNome As String) As Boolean
            ' Single quotes in the name are doubled before going into the SQL text, and a Nothing
            ' name becomes empty.
            Dim Sql = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.ServiceComponentExists.R"), DocEntry, ObjType, If(XNome, String.Empty).Replace("'", "''"))
            Dim Rst As Recordset

            Rst = SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
            Rst.DoQuery(Sql)

            ' Any returned row counts as an existing component.
            Return Not Rst.EoF
        End Function

        ''' <summary>
        ''' Builds the raw component list without merging. For example, a line of 100 with tax 10, a
        ''' tax-only line with tax 5 and a document expense of 20 give: item 100, expense 20 and
        ''' "Outros impostos" 15.
        ''' </summary>
        Private Function GetServiceComponents() As List(Of ComponenteServico)
            Dim ComponentesCTe As New List(Of ComponenteServico)
            Dim TotalImpostos As Double = 0

            For i = 0 To _Doc.Lines.Count - 1
                _Doc.Lines.SetCurrentLine(i)
                ' Taxes are summed on every line, tax-only lines included, before the TaxOnly
                ' filter.
                TotalImpostos += _Doc.Lines.TaxTotal

                If _Doc.Lines.TaxOnly = SAPbobsCOM.BoYesNoEnum.tNO Then
                    If _Doc.Lines.LineTotal > 0 Then
                        Dim componente = New ComponenteServico
                        componente.Descricao = _Doc.Lines.ItemDescription
                        componente.Valor = _Doc.Lines.LineTotal

                        ComponentesCTe.Add(componente)
                    End If
                End If

                ' Expenses attached to each line are read here; expenses on the document header
                ' are read in the loop after this one.
                For j = 0 To _Doc.Lines.Expenses.Count - 1
                    _Doc.Lines.Expenses.SetCurrentLine(j)

                    If _Doc.Lines.Expenses.LineTotal > 0 Then
                        Dim componente = New ComponenteServico
                        componente.Descricao = DocumentController.GetExpnsName(_Doc.Lines.Expenses.ExpenseCode)
                        componente.Valor = _Doc.Lines.Expenses.LineTotal

                        ComponentesCTe.Add(componente)
                    End If
                Next
            Next

            For i = 0 To _Doc.Expenses.Count - 1
                _Doc.Expenses.SetCurrentLine(i)

                If _Doc.Expenses.LineTotal > 0 Then
                    Dim componente = New ComponenteServico
                    componente.Descricao = DocumentController.GetExpnsName(_Doc.Expenses.ExpenseCode)
                    componente.Valor = _Doc.Expenses.LineTotal

                    ComponentesCTe.Add(componente)
                End If
            Next

            ' All line taxes are added as one separate component, only when their sum is positive.
            If TotalImpostos > 0 Then
                Dim componente = New ComponenteServico
                componente.Descricao = "Outros impostos"
                componente.Valor = TotalImpostos

                ComponentesCTe.Add(componente)
            End If

            Return ComponentesCTe
        End Function

        ''' <summary>
        ''' Returns the first column of the first row, or 0 when the query returns no rows.
        ''' </summary>
        Private Function GetvTPrest() As Double
            Dim sqlTPrest = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.GetvTPrest.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
            Dim Rst As Recordset

            Rst = SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
            Rst.DoQuery(sqlTPrest)

            If Not Rst.EoF Then
                Return CDbl(Rst.Fields.Item(0).Value)
            End If

            Return 0
        End Function

        ''' <summary>
        ''' Adds the down payment back onto the document total.
        ''' </summary>
        Private Function GetVlrTotal() As Double
            Dim VlrTotal = _Doc.DocTotal + _Doc.DownPayment

            Return VlrTotal
        End Function

        ''' <summary>
        ''' Sums the tax estimate from GetIBPTValue over non-tax-only lines. It passes the
        ''' document's CountryB, the item code, the line total and the issuer state.
        ''' </summary>
        Private Function GetvTotTrib() As Double
            Dim Total As Double = 0
            For i = 0 To _Doc.Lines.Count - 1
                _Doc.Lines.SetCurrentLine(i)

                If _Doc.Lines.TaxOnly = SAPbobsCOM.BoYesNoEnum.tNO Then
                    Total += CDbl(DocumentController.GetIBPTValue(_Doc.TaxExtension.CountryB, _Doc.Lines.ItemCode, _Doc.Lines.LineTotal, _Config.Issuer.StateSAP))
                End If
            Next

            Return Total
        End Function

    End Class
End Namespace
