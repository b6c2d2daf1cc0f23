' Builds the referenced-document part of the form: it maps volume species to units, switches which
' linked-document grid is shown for the chosen document type, and fills and builds those grids.
' Each grid follows one path: a Load method refills a form-level DataTable from a stored query
' keyed by the current document's DocEntry and DocObjectCodeEx, then creates the grid item once
' and restyles its columns. Grid rows open a detail form, either empty with code "-1" from a
' form-specific context menu, or for the clicked row's Code. Unit mapping runs in two steps:
' AddUnidCte collects entries with whatever mapping the table holds, then AddVolumesForMapping
' throws while any entry still lacks one.
Imports System.Runtime.InteropServices
Imports Norritec.CTe.Controllers

Namespace Forms

    Partial Public Class AGLCTeFrFinEmi

        Inherits B1.Forms.Adapters.FormAdapter

#Region "Método"

        'InfNFe

        'InfNFNF

        ''OUTROS DOCUMENTOS FISCAIS

        'Nota Fiscal de Produtor

#End Region

#Region "CTE"

        ''' <summary>
        ''' Adds an entry to l only when both esp and qCom are non-empty; otherwise the list is left
        ''' unchanged. The entry is still added when the lookup returns no row, just without a Para
        ''' or Descricao from the table.
        ''' </summary>
        Private Sub AddUnidCte(ByRef l As List(Of VolumesFromTo), esp As String, qCom As String)
            If Not String.IsNullOrEmpty(esp) And Not String.IsNullOrEmpty(qCom) Then
                ' Dots are replaced with commas before CDbl, which parses with the current
                ' culture, so this expects a comma decimal separator: "12.5" becomes "12,5" and
                ' then 12.5.
                Dim v As New VolumesFromTo(esp, "", "", CDbl(qCom.ToString().Replace(".", ",")))
                ' Single quotes in esp are doubled so it can sit inside a SQL string literal in
                ' the stored query.
                Dim s As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.AddUnidCte.R"), esp.Replace("'", "''"))
                Dim rs As SAPbobsCOM.Recordset = Me.SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                rs.DoQuery(s)
                If Not rs.EoF Then
                    v.Para = rs.Fields.Item(0).Value
                    v.Descricao = rs.Fields.Item(1).Value
                    ' A blank description falls back to the first 20 characters of esp, so a
                    ' 25-character species keeps only its first 20.
                    If String.IsNullOrEmpty(v.Descricao) Then
                        v.Descricao = Mid(esp, 1, 20)
                    End If
                End If
                l.Add(v)
            End If
        End Sub

        ''' <summary>
        ''' Every entry with an empty Para gets a placeholder row in LORLEZA_CTE_UN_DE_PARA, then the
        ''' table opens for the user and this always throws, so the caller stops until the mapping
        ''' is completed.
        ''' </summary>
        Private Sub AddVolumesForMapping(ByRef lGeral As List(Of VolumesFromTo))
            ' HasErr is set for every entry without Para, even when its placeholder row already
            ' exists, so the final throw happens whenever anything is unmapped.
            Dim HasErr As Boolean = False
            For Each i As VolumesFromTo In lGeral
                If String.IsNullOrEmpty(i.Para) Then
                    HasErr = True
                    Dim haveRet As Boolean = False
                    ' A positive first field from this query is treated as an existing row for De,
                    ' which prevents a second placeholder for the same unit.
                    Dim s As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.AddVolumesForMapping.R"), i.De.Replace("'", "''"))
                    Dim rs As SAPbobsCOM.Recordset = Me.SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                    rs.DoQuery(s)
                    If Not rs.EoF Then
                        If rs.Fields.Item(0).Value > 0 Then
                            haveRet = True
                        End If
                    End If
                    ' The recordset COM object is released before the user-table insert below.
                    Helpers.ComObjectHelper.Release(rs)
                    If Not haveRet Then
                        Dim tableName As String = "LORLEZA_CTE_UN_DE_PARA"

                        'objeto da tabela
                        Dim oTable As SAPbobsCOM.UserTable = UserTableController.GetUserTable(tableName, Nothing)
                        'objeto para código da tabela
                        Dim code As String

                        'Geração do código
                        code = UserTableController.GetMaxCode("LORLEZA_CTE_UN_DE_PARA") + 1
                        ' The new key is the current maximum plus one, padded with zeros to eight
                        ' characters: a maximum of 41 gives "00000042". The same value is used for
                        ' Name.
                        code = code.ToString.PadLeft(8, "0")

                        'preenchendo os campos
                        oTable.Code = code
                        oTable.Name = code
                        oTable.UserFields.Fields.Item("U_cUnidDe").Value = i.De
                        ' U_tpMed gets the first 20 characters of De as a default, which the user
                        ' can edit in the table that opens afterwards.
                        oTable.UserFields.Fields.Item("U_tpMed").Value = Mid(i.De, 1, 20)

                        'adicionando o registro
                        If oTable.Add <> 0 Then
                            ' A failed insert stops the loop at once with the DI API error text.
                            ' Rows already inserted for earlier entries are kept.
                            Throw New Exception(Me.SBOCompany.GetLastErrorDescription)
                        End If
                    End If
                End If
            Next
            If HasErr Then
                ' The table opens only after the whole list has been processed, so every unmapped
                ' unit already has its row when the user sees it.
                SubMain.ShowUserTable("LORLEZA_CTE_UN_DE_PARA - Unidades de medida de-para", Me.SBOApplication)
                Throw New Exception("Foram encontradas unidades de medida não identificadas. Na janela a seguir, preencha os campos 'Unidade de Medida-para e Tipo da Medida (Descrição)' que estiverem vazios e repita o processo de importação.")
            End If
        End Sub

#End Region

#Region "Tipo Documento"

        Private Sub txtTpDocNf_et_COMBO_SELECT(ByVal FormUID As String, ByRef pVal As SAPbouiCOM.ItemEvent, ByRef BubbleEvent As Boolean) Handles txtTpDocNf.et_COMBO_SELECT
            ' The check runs only in the after-action phase, when the data source already holds
            ' the newly selected value.
            If pVal.ActionSuccess Then
                ValidateTpDoc()
            End If
        End Sub

        ''' <summary>
        ''' Shows exactly one label-and-grid pair for the type in the first row of _DsIde and hides
        ''' the other three. Any value other than "0" to "3" changes nothing. All four grid item
        ''' fields must already be set, because each case touches all of them.
        ''' </summary>
        Private Sub ValidateTpDoc()
            Try
                ' Freezing stops the form from redrawing during the many layout changes. The
                ' Finally block undoes it even when an item access fails.
                SBOForm.Freeze(True)
                Select Case _DsIde.GetValue("U_tpDocNf", 0).Trim()
                    Case "0" 'NFe
                        ' Each visible pair uses the same layout: the label sits at 94 and the
                        ' grid 20 below it, at 114, with a height of 300.
                        lblONFe.SBOItem.Top = 94
                        lblONFe.SBOItem.Visible = True
                        _ItemGridInfNFe.Visible = True
                        _ItemGridInfNFe.Top = lblONFe.SBOItem.Top + 20
                        _ItemGridInfNFe.Height = 300

                        lblONF.SBOItem.Visible = False
                        _ItemGridInfNf.Visible = False

                        lblODoc.SBOItem.Visible = False
                        _ItemGridInfOutros.Visible = False

                        lblONFF.SBOItem.Visible = False
                        _ItemGridInfNFF.Visible = False

                        ' Only the NF-e type shows the XML button. The other SAP-document button
                        ' is hidden only for type "3".
                        btnXmlNFe.Visible = True
                        btnDocSAP.Visible = True
                    Case "1" 'NF
                        lblONFe.SBOItem.Visible = False
                        _ItemGridInfNFe.Visible = False

                        lblONF.SBOItem.Top = 94
                        lblONF.SBOItem.Visible = True
                        _ItemGridInfNf.Visible = True
                        _ItemGridInfNf.Top = lblONF.SBOItem.Top + 20
                        _ItemGridInfNf.Height = 300

                        lblODoc.SBOItem.Visible = False
                        _ItemGridInfOutros.Visible = False

                        lblONFF.SBOItem.Visible = False
                        _ItemGridInfNFF.Visible = False

                        btnXmlNFe.Visible = False
                        btnDocSAP.Visible = True
                    Case "2" 'OUTROS
                        lblONFe.SBOItem.Visible = False
                        _ItemGridInfNFe.Visible = False

                        lblONF.SBOItem.Visible = False
                        _ItemGridInfNf.Visible = False

                        lblODoc.SBOItem.Top = 94
                        lblODoc.SBOItem.Visible = True
                        _ItemGridInfOutros.Visible = True
                        _ItemGridInfOutros.Top = lblODoc.SBOItem.Top + 20
                        _ItemGridInfOutros.Height = 300

                        lblONFF.SBOItem.Visible = False
                        _ItemGridInfNFF.Visible = False

                        btnXmlNFe.Visible = False
                        btnDocSAP.Visible = True
                    Case "3" 'Nota Fiscal de Produtor
                        lblONFe.SBOItem.Visible = False
                        _ItemGridInfNFe.Visible = False

                        lblONF.SBOItem.Visible = False
                        _ItemGridInfNf.Visible = False

                        lblODoc.SBOItem.Visible = False
                        _ItemGridInfOutros.Visible = False

                        lblONFF.SBOItem.Top = 94
                        lblONFF.SBOItem.Visible = True
                        _ItemGridInfNFF.Visible = True
                        _ItemGridInfNFF.Top = lblONFF.SBOItem.Top + 20
                        _ItemGridInfNFF.Height = 300

                        btnXmlNFe.Visible = False
                        btnDocSAP.Visible = False
                End Select
            Catch ex As Exception
                Throw ex
            Finally
                SBOForm.Freeze(False)
            End Try
        End Sub

#End Region

#Region "InfNFe"

        Public Sub LoadGridInfNFe()
            SetDataSourceGridInfNFe()
            CreateGridInfNFe()
        End Sub

        ''' <summary>
        ''' The DataTable is added to the form only once, under the unique ID "_DtInfNFe". Later
        ''' calls reuse it and clear it.
        ''' </summary>
        Private Sub SetDataSourceGridInfNFe()
            If _DtInfNFe Is Nothing Then
                _DtInfNFe = Me.SBOForm.DataSources.DataTables.Add("_DtInfNFe")
            End If

            _DtInfNFe.Clear()

            ' With no rows in _DsIde the table stays empty and has no columns, so CreateGridInfNFe
            ' skips all column setup.
            If _DsIde.Size = 0 Then
                Return
            End If

            ' The stored query is formatted with DocEntry as {0} and DocObjectCodeEx as {1}.
            Dim sql As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridInfNFe.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
            _DtInfNFe.ExecuteQuery(sql)
        End Sub

        ''' <summary>
        ''' The grid item is created only on the first call. Captions, visibility and editability
        ''' are applied again on every load that returns columns, after the table has been refilled.
        ''' </summary>
        Private Sub CreateGridInfNFe()
            Dim ItemUp As SAPbouiCOM.Item
            If _ItemGridInfNFe Is Nothing Then
                ItemUp = Me.lblONFe.SBOItem
                _ItemGridInfNFe = SBOForm.Items.Add("_GridNFe", SAPbouiCOM.BoFormItemTypes.it_GRID)

                _ItemGridInfNFe.Visible = True
                ' The grid is anchored under its label and copies the label's panes, so it appears
                ' and hides on the same folder tab.
                _ItemGridInfNFe.Top = ItemUp.Top + 20
                _ItemGridInfNFe.Left = ItemUp.Left
                _ItemGridInfNFe.Height = 80
                ' The width follows the form's width at creation time, minus a 52-pixel margin. It
                ' is not updated on later loads.
                _ItemGridInfNFe.Width = Me.Width - 52
                _ItemGridInfNFe.FromPane = ItemUp.FromPane
                _ItemGridInfNFe.ToPane = ItemUp.ToPane

                _GridInfNFe = _ItemGridInfNFe.Specific
                _GridInfNFe.DataTable = _DtInfNFe
            End If

            If _DtInfNFe.Columns.Count = 0 Then
                Return
            End If

            ' These column names must be returned by the stored query. A missing one makes
            ' Columns.Item throw.
            _GridInfNFe.Columns.Item("U_chave").TitleObject.Caption = "Chave de acesso da NF-e"
            _GridInfNFe.Columns.Item("NF").TitleObject.Caption = "Nº NF"
            _GridInfNFe.Columns.Item("Serie").TitleObject.Caption = "Série"
            _GridInfNFe.Columns.Item("U_Cfop").TitleObject.Caption = "CFOP"
            _GridInfNFe.Columns.Item("U_PIN").TitleObject.Caption = "PIN SUFRAMA"
            _GridInfNFe.Columns.Item("U_dPrev").TitleObject.Caption = "Data prevista de entrega"

            ' Code is hidden but stays in the table, because LoadFrmInfNFe reads it to open the
            ' clicked row.
            _GridInfNFe.Columns.Item("Code").Visible = False

            ' Every column is read-only, so changes are made only through the detail form.
            For i As Integer = 0 To _GridInfNFe.Columns.Count - 1
                _GridInfNFe.Columns.Item(i).Editable = False
            Next

            _GridInfNFe.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Single

            _GridInfNFe.AutoResizeColumns()
        End Sub

        ''' <summary>
        ''' The menu UID includes this form's UniqueID, so a menu raised by another instance of this
        ''' form is ignored. Code "-1" opens the detail form for a new record.
        ''' </summary>
        Private Sub CreateFrmInfNFe(ByVal MenuUID As String)
            Try
                If MenuUID = String.Format("{0}_RcAddInfNFe", Me.SBOForm.UniqueID) Then
                    Dim form As New AGLCTeNFe
                    form.Show(Me, _Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), "-1")
                End If
            Catch ex As Exception
                ' Errors are reported on the status bar and not rethrown, so the menu event itself
                ' does not fail.
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End Sub

        ''' <summary>
        ''' This requires _ItemGridInfNFe to exist, because its UniqueID is read before any check.
        ''' pVal.Row is used directly as the DataTable row index.
        ''' </summary>
        Private Sub LoadFrmInfNFe(ByRef pVal As SAPbouiCOM.ItemEvent)
            If pVal.ItemUID = _ItemGridInfNFe.UniqueID Then
                ' Code is trimmed before it is passed on, so any padding from the query does not
                ' reach the detail form.
                Dim cod As String = CType(_DtInfNFe.GetValue("Code", pVal.Row), String).Trim
                Dim form As New AGLCTeNFe
                form.Show(Me, _Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), cod)
            End If
        End Sub

#End Region

#Region "InfNF"

        Public Sub LoadGridInfNf()
            SetDataSourceGridInfNf()
            CreateGridInfNf()
        End Sub

        ''' <summary>
        ''' This mirrors the NF-e data source, but uses its own DataTable "_DtInfNf" and stored
        ''' query. It is also cleared and left empty when _DsIde has no rows.
        ''' </summary>
        Private Sub SetDataSourceGridInfNf()
            If _DtInfNf Is Nothing Then
                _DtInfNf = Me.SBOForm.DataSources.DataTables.Add("_DtInfNf")
            End If

            _DtInfNf.Clear()

            If _DsIde.Size = 0 Then
                Return
            End If

            Dim sql As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridInfNf.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
            _DtInfNf.ExecuteQuery(sql)
        End Sub

        Private Sub CreateGridInfNf()
            Dim ItemUp As SAPbouiCOM.Item

            ' The item is created once, under the lblONF label, with the same sizing and pane
            ' rules as the NF-e grid.
            If _ItemGridInfNf Is Nothing Then
                ItemUp = Me.lblONF.SBOItem
                _ItemGridInfNf = SBOForm.Items.Add("_GridNf", SAPbouiCOM.BoFormItemTypes.it_GRID)

                _ItemGridInfNf.Visible = True
                _ItemGridInfNf.Top = ItemUp.Top + 20
                _ItemGridInfNf.Left = ItemUp.Left
                _ItemGridInfNf.Height = 80
                _ItemGridInfNf.Width = Me.Width - 52
                _ItemGridInfNf.FromPane = ItemUp.FromPane
                _ItemGridInfNf.ToPane = ItemUp.ToPane

                _GridInfNf = _ItemGridInfNf.Specific
                _GridInfNf.DataTable = _DtInfNf
            End If

            If _DtInfNf.Columns.Count = 0 Then
                Return
            End If

            ' The query behind SetDataSourceGridInfNf must return each of these columns, along
            ' with Code.
            _GridInfNf.Columns.Item("U_nRoma").TitleObject.Caption = "Número do Romaneio da NF"
            _GridInfNf.Columns.Item("U_nPed").TitleObject.Caption = "Número do Pedido da NF"
            _GridInfNf.Columns.Item("U_mod").TitleObject.Caption = "Modelo da Nota Fiscal"
            _GridInfNf.Columns.Item("U_serie").TitleObject.Caption = "Série"
            _GridInfNf.Columns.Item("U_nDoc").TitleObject.Caption = "Número "
            _GridInfNf.Columns.Item("U_dEmi").TitleObject.Caption = "Data de Emissão"
            _GridInfNf.Columns.Item("U_vBC").TitleObject.Caption = "Valor da BC do ICMS"
            _GridInfNf.Columns.Item("U_vICMS").TitleObject.Caption = "Valor Total do ICMS"
            _GridInfNf.Columns.Item("U_vBCST").TitleObject.Caption = "Valor da BC do ICMS ST"
            _GridInfNf.Columns.Item("U_vST").TitleObject.Caption = "Valor Total do ICMS ST"
            _GridInfNf.Columns.Item("U_vProd").TitleObject.Caption = "Valor Total dos Produtos"
            _GridInfNf.Columns.Item("U_vNF").TitleObject.Caption = "Valor Total da NF"
            _GridInfNf.Columns.Item("U_nCFOP").TitleObject.Caption = "CFOP Predominante"
            _GridInfNf.Columns.Item("U_nPeso").TitleObject.Caption = "Peso total em Kg"
            _GridInfNf.Columns.Item("U_PIN").TitleObject.Caption = "PIN SUFRAMA"
            _GridInfNf.Columns.Item("U_dPrev").TitleObject.Caption = "Data prevista de entrega"

            _GridInfNf.Columns.Item("Code").Visible = False

            For i As Integer = 0 To _GridInfNf.Columns.Count - 1
                _GridInfNf.Columns.Item(i).Editable = False
            Next

            _GridInfNf.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Single

            _GridInfNf.AutoResizeColumns()
        End Sub

        Private Sub CreateFrmInfNf(ByVal MenuUID As String)
            Try
                ' The menu UID is specific to this form, and code "-1" requests a new NF record.
                ' Failures are shown on the status bar.
                If MenuUID = String.Format("{0}_RcAddInfNf", Me.SBOForm.UniqueID) Then
                    Dim form As New AGLCTeNF
                    form.Show(Me, _Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), "-1")
                End If
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End Sub

        Private Sub LoadFrmInfNf(ByRef pVal As SAPbouiCOM.ItemEvent)
            ' As with the NF-e grid, the grid item must exist, and the clicked row's trimmed Code
            ' selects the record to open.
            If pVal.ItemUID = _ItemGridInfNf.UniqueID Then
                Dim cod As String = CType(_DtInfNf.GetValue("Code", pVal.Row), String).Trim
                Dim form As New AGLCTeNF
                form.Show(Me, _Doc.DocEntry, CInt(_Doc.DocObjectCodeEx), cod)
            End If
        End Sub

#End Region

#Region "InfOutros"

        Public Sub LoadGridInfOutros()
            SetDataSourceGridInfOutros()
            CreateGridInfOutros()
        End Sub

        Private Sub SetDataSourceGridInfOutros()
            If _DtInfOutros Is Nothing Then
                ' The DataTable unique ID "_DtInfOut" differs from the field name. Any other
                ' lookup of this table by ID must use "_DtInfOut".
                _DtInfOutros = Me.SBOForm.DataSources.DataTables.Add("_DtInfOut")
            End If

            _DtInfOutros.Clear()

            ' With no rows in _DsIde, the table is left cleared and the query is not run.
            If _DsIde.Size = 0 Then
                Return
            End If

            Dim sql As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridInfOutros.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
            _DtInfOutros.ExecuteQuery(sql)
        End Sub

#End Region

    End Class
End Namespace
