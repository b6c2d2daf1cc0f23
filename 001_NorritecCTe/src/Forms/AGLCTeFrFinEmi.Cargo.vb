' Loads and maintains the cargo-quantity rows linked to the current document and shows them in a
' read-only grid on this form. A data table filled by a stored query feeds the grid, and an add
' menu or a grid row event opens a detail form for one row. Importing cargo reads either stored
' NF-e XML or the source documents' tax extension, collects volume counts per unit and
' description, merges duplicates and saves one row per pair. It also upserts a single
' declared-weight row with unit "01", reloads the grid and fills the product-total, largest-line
' and, when configured, insured-value fields.
Namespace Forms
    Partial Public Class AGLCTeFrFinEmi
        Inherits B1.Forms.Adapters.FormAdapter

#Region "GridInfq"

        ''' <summary>
        ''' Refreshes the grid's data table from a stored query keyed by the current document's
        ''' DocEntry and object code.
        ''' </summary>
        Private Sub SetDataSourceGridInfq()
            ' The data table is registered on the form only once; later calls reuse it.
            If _DtInfq Is Nothing Then
                _DtInfq = SBOForm.DataSources.DataTables.Add("_DtInfq")
            End If

            _DtInfq.Clear()

            ' With no header row in _DsIde, the table stays cleared and the grid shows nothing.
            If _DsIde.Size = 0 Then
                Exit Sub
            End If

            Dim query = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridInfq.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
            _DtInfq.ExecuteQuery(query)
        End Sub

        ''' <summary>
        ''' Builds the grid on the first call and relabels its columns on every call. The captions
        ''' and the hidden column require the data table to already contain U_cUnid, U_tpMed,
        ''' U_qCarga and Code, so SetDataSourceGridInfq must run first.
        ''' </summary>
        Private Sub CreateGridInfq()
            Dim Item As SAPbouiCOM.Item


            If _ItemGridInfq Is Nothing Then
                Item = lblOInfQ.SBOItem

                _ItemGridInfq = SBOForm.Items.Add("_GridInfq", SAPbouiCOM.BoFormItemTypes.it_GRID)
                _ItemGridInfq.Visible = True
                ' The grid sits 20 pixels under the label and spans the form width minus a
                ' 52-pixel margin.
                _ItemGridInfq.Top = Item.Top + 20
                _ItemGridInfq.Left = Item.Left
                _ItemGridInfq.Height = 280
                _ItemGridInfq.Width = Me.Width - 52
                ' Copying the label's pane range makes the grid appear only on the same tab or
                ' panes as the label.
                _ItemGridInfq.FromPane = Item.FromPane
                _ItemGridInfq.ToPane = Item.ToPane

                _GridInfq = _ItemGridInfq.Specific

                _GridInfq.DataTable = _DtInfq
            End If

            ' Captions are re-applied here because a re-executed query can rebuild the columns
            ' with their raw field names.
            _GridInfq.Columns.Item("U_cUnid").TitleObject.Caption = "Código da Unidade de Medida "
            _GridInfq.Columns.Item("U_tpMed").TitleObject.Caption = "Tipo da Medida"
            _GridInfq.Columns.Item("U_qCarga").TitleObject.Caption = "Quantidade"
            ' Code is hidden, but LoadFrmInfq still reads it from the data table to open the
            ' matching record.
            _GridInfq.Columns.Item("Code").Visible = False

            For i = 0 To _GridInfq.Columns.Count - 1
                _GridInfq.Columns.Item(i).Editable = False
            Next

            ' ms_Auto lets a click select a whole row, which is the row passed on to LoadFrmInfq.
            _GridInfq.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto
            _GridInfq.AutoResizeColumns()

        End Sub

#End Region
#Region "Infq"

        ''' <summary>
        ''' Only the form's own add menu, whose UID is the form UniqueID followed by "_RcAddInfq",
        ''' opens the detail form. Any other menu UID is ignored.
        ''' </summary>
        Private Sub CreateFrmInfq(MenuUID As String)
            Try
                If MenuUID = String.Format("{0}_RcAddInfq", SBOForm.UniqueID) Then
                    Dim frmInfq = New AGLCTeInfq()
                    ' "-1" is passed in the position where LoadFrmInfq passes an existing row's
                    ' Code.
                    frmInfq.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, "-1")
                End If
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End Sub

        ''' <summary>
        ''' Ignores events from other items. For the grid, it reads the hidden Code of the event's
        ''' row and opens the detail form on that record. Errors go to the status bar.
        ''' </summary>
        Private Sub LoadFrmInfq(ByRef pVal As SAPbouiCOM.ItemEvent)
            If pVal.ItemUID = _ItemGridInfq.UniqueID Then
                Try
                    Dim code = _DtInfq.GetValue("Code", pVal.Row).ToString().Trim()
                    Dim frmInfq = New AGLCTeInfq()
                    frmInfq.Show(Me, _Doc.DocEntry, _Doc.DocObjectCodeEx, code)
                Catch ex As Exception
                    SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Short, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Runs only after the click has succeeded. It asks for confirmation, and only the first
        ''' button ("Sim") returns 1 and starts the XML-based import. Any error is shown in a
        ''' message box.
        ''' </summary>
        Private Sub btnICarga_et_CLICK(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles btnICarga.et_CLICK
            If pVal.ActionSuccess Then
                Try
                    If SBOApplication.MessageBox("Confirma importação?",, "Sim", "Não") = 1 Then
                        FillCarga()
                    End If
                Catch ex As Exception
                    SBOApplication.MessageBox(ex.Message)
                Finally
                End Try
            End If
        End Sub
        ''' <summary>
        ''' Imports cargo from source documents instead of XML. U_tpDocNf "0" and "1" select
        ''' different stored queries, and any other value throws before anything is read.
        ''' </summary>
        Public Sub FillCargaDoc()
            Dim tpDoc As String = _DsIde.GetValue("U_tpDocNf", 0).Trim()
            Dim sQuery As String
            If tpDoc = "0" Then
                sQuery = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.btnICargaDocNFE.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
            ElseIf tpDoc = "1" Then
                sQuery = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.btnICargaDocNF.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
            Else
                Throw New Exception("Tipo de documento inválido.")
            End If
            Dim Rs As SAPbobsCOM.Recordset = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)

            Rs.DoQuery(sQuery)

            ' An empty result aborts the import before any row is written.
            If Rs.EoF Then
                Throw New Exception("Nenhum XML de NF-e encontrado em Documentos Fiscais.")
            End If

            If _DsInfq Is Nothing Then
                _DsInfq = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_INFQ")
            End If

            Dim Vlr As Double = 0
            Dim vlLinhaMaior As String = ""
            Dim vlMaiorLinha As Double = 0
            Dim vlTotalProd As Double = 0
            Dim vlNf As Double = 0
            Dim vlTotalNf As Double = 0

            Dim unidaMedida As New List(Of VolumesFromTo)

            ' Rows with an empty U_ObjTypeOri are skipped. The MoveNext in each branch keeps the
            ' loop from repeating a row.
            While Not Rs.EoF
                If String.IsNullOrEmpty(CStr(Rs.Fields.Item("U_ObjTypeOri").Value)) Then
                    Rs.MoveNext()
                Else
                    Dim docEntryOri As Integer = CInt(Rs.Fields.Item("U_DocEntryOri").Value)
                    Dim objTypeOri As Integer = CInt(Rs.Fields.Item("U_ObjTypeOri").Value)
                    Dim tableNameOri As String = Controllers.DocumentController.GetTableName(CType(Rs.Fields.Item("U_ObjTypeOri").Value, SAPbobsCOM.BoObjectTypes))
                    Dim oDocOri As SAPbobsCOM.Documents = SubMain.SBOCompany.GetBusinessObject(objTypeOri)

                    ' A missing source document aborts the whole import. Rows saved earlier are
                    ' unaffected because saving only starts after this loop.
                    If Not oDocOri.GetByKey(docEntryOri) Then
                        Throw New Exception("Documento não encontrado.")
                    End If

                    Dim packQuantity As Integer = oDocOri.TaxExtension.PackQuantity
                    Dim shipUnitNo As Integer = oDocOri.TaxExtension.ShipUnitNo
                    Dim grossWeight As Double = oDocOri.TaxExtension.GrossWeight
                    Dim netWeight As Double = oDocOri.TaxExtension.NetWeight
                    Dim packDescription As String = oDocOri.TaxExtension.PackDescription
                    Dim brand As String = oDocOri.TaxExtension.Brand

                    ' Document totals are summed across every source document for the optional
                    ' insured-value field.
                    vlNf = oDocOri.DocTotal
                    vlTotalNf = vlTotalNf + vlNf

                    For line = 0 To oDocOri.Lines.Count - 1
                        oDocOri.Lines.SetCurrentLine(line)
                        Dim vlCalc As Double = oDocOri.Lines.LineTotal
                        vlTotalProd += vlCalc
                        ' The strict comparison keeps the first of equal-largest lines. Because
                        ' the maximum starts at 0 and is shared across documents, lines of 0 or
                        ' less never set a description.
                        If vlCalc > vlMaiorLinha Then
                            vlMaiorLinha = vlCalc
                            vlLinhaMaior = oDocOri.Lines.ItemDescription
                        End If
                    Next

                    ' A non-empty package description counts as at least one volume. For example,
                    ' PackQuantity 0 is recorded as 1, and PackQuantity 4 is recorded as 4.
                    If packDescription <> "" Then
                        Dim vlvol As Double = 1
                        If packQuantity > 0 Then vlvol = packQuantity
                        AddUnidCte(unidaMedida, packDescription, vlvol)
                    End If

                    ' Gross weight is used when positive. Otherwise any non-zero net weight is
                    ' used.
                    If grossWeight > 0 Then
                        Vlr = Vlr + grossWeight
                    ElseIf netWeight <> 0 Then
                        Vlr = Vlr + netWeight
                    End If

                    Rs.MoveNext()
                End If
            End While

            ' Merging happens after this call, on the list in the state this call leaves it.
            AddVolumesForMapping(unidaMedida)

            Dim fromToVolumes = New List(Of VolumesFromTo)()

            ' Entries with the same Para and Descricao are summed into new copies. For example,
            ' ("UN","CAIXA",3) and ("UN","CAIXA",2) become one entry with 5, and the entries in
            ' unidaMedida are left unchanged.
            For Each element In unidaMedida
                Dim achou As Boolean = False
                For Each found In fromToVolumes
                    If found.Para = element.Para And found.Descricao = element.Descricao Then
                        found.Qtde += element.Qtde
                        achou = True
                    End If
                Next
                If Not achou Then
                    fromToVolumes.Add(New VolumesFromTo(element.De, element.Para, element.Descricao, element.Qtde))
                End If

            Next
            Dim crudInfq As Entities.Crud.CrudInfq
            ' A single data-source record is cleared and refilled for each merged entry, then
            ' validated and saved through CrudInfq. If an entry fails validation or saving, it is
            ' skipped silently and the loop continues.
            For Each element In fromToVolumes
                Try
                    _DsInfq.Clear()
                    If _DsInfq.Size = 0 Then _DsInfq.InsertRecord(0)
                    _DsInfq.SetValue("U_cUnid", 0, element.Para)
                    _DsInfq.SetValue("U_tpMed", 0, element.Descricao)
                    _DsInfq.SetValue("U_qCarga", 0, element.Qtde)
                    _DsInfq.SetValue("U_DocEntry", 0, _Doc.DocEntry)
                    _DsInfq.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)

                    crudInfq = New Entities.Crud.CrudInfq(_DsInfq, AGLCTeInfq.GetFieldsMapInfq, SBOCompany)
                    crudInfq.Validate()
                    crudInfq.Save()
                Catch
                End Try
            Next

            ' The weight row is written only for a positive total. Its failure propagates to the
            ' caller after the volume rows have already been saved.
            If Vlr > 0 Then
                Try
                    FillPeso("01", "Peso declarado", Vlr, _Doc.DocEntry, _Doc.DocObjectCodeEx)
                Catch ex As Exception
                    Throw
                End Try
            End If


            ' The grid is reloaded so it shows the rows just written.
            LoadGridInfq()

            ' With a comma-decimal culture, the "n" format gives "1.234,56", and the two
            ' replacements turn it into "1234.56".
            Me.txt350.Value = vlTotalProd.ToString("n").Replace(".", "").Replace(",", ".")
            Me.txt351.Value = vlLinhaMaior

            ' The summed document totals are copied to txtCgAv only when VlCrgAverAut is on.
            If _Config.VlCrgAverAut Then
                Me.txtCgAv.Value = vlTotalNf.ToString("n").Replace(".", "").Replace(",", ".")
            End If
            ' The caption change marks the form so that its next action updates the document
            ' rather than adding it.
            Me.btnUP.SBOButton.Caption = "Atualizar"
            SBOApplication.SetStatusBarMessage("Registros importados com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Long, False)

        End Sub

        ''' <summary>
        ''' XML-based import. It follows the same aggregation, save and field-filling steps as
        ''' FillCargaDoc, but each quantity comes from the NF-e XML stored in U_XML.
        ''' </summary>
        Private Sub FillCarga()
            Dim sQuery = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.btnICarga.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
            Dim Rs As SAPbobsCOM.Recordset = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)

            Rs.DoQuery(sQuery)

            If Rs.EoF Then
                Throw New Exception("Nenhum XML de NF-e encontrado em Documentos Fiscais.")
            End If

            If _DsInfq Is Nothing Then
                _DsInfq = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_INFQ")
            End If

            Dim Vlr As Double = 0
            Dim vlLinhaMaior As String = ""
            Dim vlMaiorLinha As Double = 0
            Dim vlTotalProd As Double = 0
            Dim vlNf As Double = 0
            Dim vlTotalNf As Double = 0

            Dim unidaMedida As New List(Of VolumesFromTo)

            ' Each result row holds one NF-e XML, which is loaded into a DataSet where each XML
            ' element group becomes a table.
            While Not Rs.EoF
                ' ReadXml is given a file path, so the XML is first written to the temp folder.
                ' The name has a one-second timestamp, so rows read in the same second reuse one
                ' name. Each row writes the file just before it is read and deletes it afterwards.
                Dim XMLNota As String = String.Format("{0}\{1}-{2}-nfe.xml", My.Computer.FileSystem.SpecialDirectories.Temp, Helpers.StringHelper.RemoveSpecialChars(SBOCompany.UserName, Nothing), Now.ToString("yyyy-MM-ddTHHmmss"))
                Dim sXML = CType(Rs.Fields.Item("U_XML").Value, String)
                My.Computer.FileSystem.WriteAllText(XMLNota, sXML, False)
                Dim xDs = New System.Data.DataSet()
                Try
                    xDs.ReadXml(XMLNota)
                Finally
                    My.Computer.FileSystem.DeleteFile(XMLNota)
                End Try
                If xDs.Tables.Contains("ICMSTot") Then
                    ' Only the first ICMSTot row is read. The dot is swapped for a comma so that
                    ' "1500.00" parses as 1500 under a comma-decimal culture.
                    vlNf = Double.Parse(xDs.Tables("ICMSTot").Rows(0)("vNF").ToString().Replace(".", ","))
                    vlTotalNf = vlTotalNf + vlNf
                End If

                ' Product rows with an empty vProd are skipped. The largest line's description is
                ' cut to its first 60 characters.
                If xDs.Tables.Contains("prod") Then
                    For Each xRow As System.Data.DataRow In xDs.Tables("prod").Rows
                        If Not String.IsNullOrEmpty(xRow("vProd")) Then
                            Dim vlCalc As Double = Double.Parse(xRow("vProd").ToString().Replace(".", ","))
                            vlTotalProd += vlCalc
                            If vlCalc > vlMaiorLinha Then
                                vlMaiorLinha = vlCalc
                                vlLinhaMaior = Mid(xRow("xProd"), 1, 60)
                            End If
                        End If
                    Next
                End If

                If xDs.Tables.Contains("vol") Then
                    For Each xRow As System.Data.DataRow In xDs.Tables("vol").Rows

                        If xDs.Tables("vol").Columns.Contains("esp") Then
                            'Vamos aderir uma dimensão de espécie diferente
                            'para cada espécie corresponder a uma linha de manifesto

                            Dim vlvol As Double = 0
                            ' Unlike the document path, the count starts at 0, so a volume row
                            ' without qVol is recorded with quantity 0.
                            If xDs.Tables("vol").Columns.Contains("qVol") Then
                                vlvol += Double.Parse(xRow("qVol").ToString().Replace(".", ","))
                            End If

                            ' Each distinct esp value becomes its own unit entry, and identical
                            ' ones are merged after the loop.
                            AddUnidCte(unidaMedida, xRow("esp"), vlvol)
                        End If

                        ' Per volume row, gross weight wins over net weight when both values
                        ' are present.
                        If xDs.Tables("vol").Columns.Contains("pesoB") AndAlso Not String.IsNullOrEmpty(xRow("pesoB").ToString()) Then
                            Vlr = Vlr + Double.Parse(xRow("pesoB").ToString().Replace(".", ","))

                        ElseIf xDs.Tables("vol").Columns.Contains("pesoL") AndAlso Not String.IsNullOrEmpty(xRow("pesoL").ToString()) Then
                            Vlr = Vlr + Double.Parse(xRow("pesoL").ToString().Replace(".", ","))

                        End If

                    Next
                End If
                Rs.MoveNext()

            End While

            ' From here on, the steps match FillCargaDoc: merge, save each entry, write the weight
            ' row, reload the grid and fill the fields.
            AddVolumesForMapping(unidaMedida)

            Dim fromToVolumes = New List(Of VolumesFromTo)()

            For Each element In unidaMedida
                Dim achou As Boolean = False
                For Each found In fromToVolumes
                    If found.Para = element.Para And found.Descricao = element.Descricao Then
                        found.Qtde += element.Qtde
                        achou = True
                    End If
                Next
                If Not achou Then
                    fromToVolumes.Add(New VolumesFromTo(element.De, element.Para, element.Descricao, element.Qtde))
                End If

            Next
            Dim crudInfq As Entities.Crud.CrudInfq
            For Each element In fromToVolumes
                Try
                    _DsInfq.Clear()
                    If _DsInfq.Size = 0 Then _DsInfq.InsertRecord(0)
                    _DsInfq.SetValue("U_cUnid", 0, element.Para)
                    _DsInfq.SetValue("U_tpMed", 0, element.Descricao)
                    _DsInfq.SetValue("U_qCarga", 0, element.Qtde)
                    _DsInfq.SetValue("U_DocEntry", 0, _Doc.DocEntry)
                    _DsInfq.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)

                    crudInfq = New Entities.Crud.CrudInfq(_DsInfq, AGLCTeInfq.GetFieldsMapInfq, SBOCompany)
                    crudInfq.Validate()
                    crudInfq.Save()
                Catch
                End Try
            Next
            ' A failure to write the weight is rethrown to btnICarga_et_CLICK, which shows it in a
            ' message box.
            If Vlr > 0 Then
                Try
                    FillPeso("01", "Peso declarado", Vlr, _Doc.DocEntry, _Doc.DocObjectCodeEx)
                Catch ex As Exception
                    Throw
                End Try
            End If

            LoadGridInfq()

            Me.txt350.Value = vlTotalProd.ToString("n").Replace(".", "").Replace(",", ".")
            Me.txt351.Value = vlLinhaMaior

            If _Config.VlCrgAverAut Then
                Me.txtCgAv.Value = vlTotalNf.ToString("n").Replace(".", "").Replace(",", ".")
            End If

            Me.btnUP.SBOButton.Caption = "Atualizar"
            SBOApplication.SetStatusBarMessage("Registros importados com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Long, False)

        End Sub

        ''' <summary>
        ''' Upserts one row in the user table. It looks up an existing Code for this document, type,
        ''' unit and measure, updates that row when found and adds a new one otherwise.
        ''' </summary>
        Private Sub FillPeso(cUnid As String, tpMed As String, qCarga As Double, docEntry As Integer, objType As Integer)
            Dim TableName As String = "LORLEZA_CTE_INFQ"
            Dim oInfq = Controllers.UserTableController.GetUserTable(TableName, Nothing)
            Dim code As String = GetInfQCode(cUnid, tpMed, docEntry, objType)
            ' When GetInfQCode returns an empty string, this lookup finds nothing and the Add
            ' branch runs.
            Dim InfqExists As Boolean = oInfq.GetByKey(code)
            Controllers.UserTableController.SetValueField("U_cUnid", cUnid, oInfq)
            Controllers.UserTableController.SetValueField("U_tpMed", tpMed, oInfq)
            ' The value is formatted to four decimals and converted to a dot decimal. For example,
            ' 1234.5 becomes "1.234,5000" and then "1234.5000" under a comma-decimal culture.
            Controllers.UserTableController.SetValueField("U_qCarga", FormatNumber(qCarga, 4).Replace(".", "").Replace(",", "."), oInfq)
            Controllers.UserTableController.SetValueField("U_DocEntry", docEntry, oInfq)
            Controllers.UserTableController.SetValueField("U_ObjType", objType.ToString(), oInfq)

            If InfqExists Then
                If oInfq.Update() <> 0 Then
                    Throw New Exception(B1.Forms.Adapters.ApplicationAdapter.GetCompany().GetLastErrorDescription())
                End If
            Else
                ' A new Code is the current maximum plus one, left-padded to 8 digits. For
                ' example, a maximum of 41 gives "00000042". Name is set to the same value.
                oInfq.Code = (Controllers.UserTableController.GetMaxCodeByDirectAccess(TableName) + 1).ToString().PadLeft(8, "0"c)
                oInfq.Name = oInfq.Code
                If oInfq.Add() <> 0 Then
                    Throw New Exception(B1.Forms.Adapters.ApplicationAdapter.GetCompany().GetLastErrorDescription())
                End If
            End If
        End Sub

        ''' <summary>
        ''' Returns the Code of the row matching the document, object type, unit and measure type,
        ''' or an empty string when the query returns Nothing or DBNull.
        ''' </summary>
        Private Function GetInfQCode(cUnid As String, tpMed As String, docEntry As Integer, objType As Integer) As String
            Dim query = Controllers.QueryController.GetQuery("LORLEZAFrmCTe.GetInfQCode.R", docEntry, objType, cUnid, tpMed)
            Dim code = Controllers.DirectAccessController.GetValue(query)
            If code IsNot Nothing AndAlso code IsNot DBNull.Value Then
                Return code
            Else
                Return String.Empty
            End If
        End Function


#End Region

#Region "Controles"

#End Region

    End Class

End Namespace
