' Builds the read-only grids of the CT-e form for taxpayer observations, fiscal observations and
' service value components, and fills the data table for previous-document issue. Each grid is
' refreshed in two steps: its data table is cleared and re-queried by the entry and object code of
' the loaded document _Doc, then the grid item is created once under its label and its columns are
' set. Service components are also derived from _Doc itself, from its lines, line expenses, header
' expenses and line taxes. They are grouped by description and saved as rows of @LORLEZA_CTE_COMP
' through CrudComp, skipping names already stored. LoadGridComp also writes the total returned by
' GetvTPrest into U_vTPrest of _DsIde.
Imports B1.Forms
Imports B1.Forms.Adapters
Imports Norritec.Framework.Manager
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Entities.Crud.Documento
Imports Norritec.CTe.Entities.Crud
Imports Norritec.CTe.Entities.Crud.Interface.CrudUserTable
Imports Norritec.CTe.Constants
Imports Norritec.ToSleepFramework
Imports Norritec.Framework.Utils
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Controllers.Cte
Imports Norritec.CTe.Services
Imports System.Xml
Imports Norritec.CTe.Entities
Imports Norritec.CTe.Entities.Dto
Imports Norritec.CTe.Models
Imports Norritec.CTe.Utils
Imports Norritec.CTe.Entities.Enums

Namespace Forms

    Partial Public Class LORLEZAFrmCTe
        Inherits FormAdapter

#Region "Declarations"

#End Region

#Region "Forms"

#Region "Principal"

#End Region

#Region "Passagem"

#Region "Event handlers"

        ''' <summary>
        ''' Acts only on events from the passage grid: it reads the hidden Code of row pVal.Row
        ''' straight from _DtPass and creates a new AGLCTePass.
        ''' </summary>
        Private Sub LoadFrmPass(ByRef pVal As ItemEvent)
            If pVal.ItemUID = _ItemGridPass.UniqueID Then
                Dim Code As String = _DtPass.GetValue("Code", pVal.Row).ToString.Trim
                Dim F As New AGLCTePass
            End If
        End Sub

#End Region

#End Region

#Region "Observações do contribuinte"

#Region "Methods"
        ''' <summary>
        ''' The data table must be filled first: on the first call CreateGridObsC binds the grid to
        ''' _DtObsC and then looks up columns by the names the query returned.
        ''' </summary>
        Public Sub LoadGridObsCont()
            SetDataSourceGridObsC()
            CreateGridObsC()
        End Sub
#End Region


#Region "Acess"
        ''' <summary>
        ''' The data table is added to the form once, under the id "_DtObsC", and reused. Each call
        ''' clears it before querying, so the rows always come from the latest query. When _DsIde
        ''' holds no record, the table is left empty.
        ''' </summary>
        Private Sub SetDataSourceGridObsC()
            If _DtObsC Is Nothing Then
                _DtObsC = SBOForm.DataSources.DataTables.Add("_DtObsC")
            End If

            'Limpar data table
            _DtObsC.Clear()

            'Se não existe item no formulário sai do método
            If _DsIde.Size = 0 Then
                Exit Sub
            End If

            'Se existe item no formulário, montar query
            Dim query = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridObsC.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
            _DtObsC.ExecuteQuery(query)

        End Sub

        ''' <summary>
        ''' The grid item is added only on the first call; later calls skip creation and only
        ''' reapply captions, visibility and editability to the existing columns.
        ''' </summary>
        Private Sub CreateGridObsC()
            If _ItemGridObsC Is Nothing Then

                Dim ItemRef = DirectCast(lblOC.SBOItem, SAPbouiCOM.Item)
                _ItemGridObsC = SBOForm.Items.Add("_GridObsC", BoFormItemTypes.it_GRID)
                _ItemGridObsC.Visible = True
                ' Placed 20 units below label lblOC and given the label's FromPane and ToPane, so
                ' it shows and hides together with that label. Its width is the form width minus
                ' 70.
                _ItemGridObsC.Top = ItemRef.Top + 20
                _ItemGridObsC.Left = ItemRef.Left
                _ItemGridObsC.Height = 80
                _ItemGridObsC.Width = Me.Width - 70
                _ItemGridObsC.FromPane = ItemRef.FromPane
                _ItemGridObsC.ToPane = ItemRef.ToPane

                ' Specific returns the grid object behind the new item, which is kept in _GridObsC
                ' for later calls.
                _GridObsC = _ItemGridObsC.Specific

                'Propriedades dos componentes do grid
                _GridObsC.DataTable = _DtObsC
            End If

            _GridObsC.Columns.Item("U_xCampo").TitleObject.Caption = "Identificação do campo"
            _GridObsC.Columns.Item("U_xTexto").TitleObject.Caption = "Conteúdo do campo"
            ' Code is hidden but stays in the data table, where LoadFrmObsCont reads it to tell
            ' which record was clicked.
            _GridObsC.Columns.Item("Code").Visible = False
            ' Every column is made read-only, so the grid only displays the queried rows.
            For I As Integer = 0 To _GridObsC.Columns.Count - 1
                _GridObsC.Columns.Item(I).Editable = False
            Next

            _GridObsC.SelectionMode = BoMatrixSelect.ms_Regular
            _GridObsC.AutoResizeColumns()
        End Sub

        ''' <summary>
        ''' Reacts only to the menu whose UID is the form's UniqueID followed by "_RcAddObsCont",
        ''' creating a new AGLCTeObsCont. Any other menu is ignored, and exceptions go to the status
        ''' bar instead of propagating.
        ''' </summary>
        Private Sub CreateFrmObsCont(ByVal MenuUID As String)
            Dim F As AGLCTeObsCont
            Dim MenuAddLine As String
            Try
                MenuAddLine = String.Format("{0}_RcAddObsCont", SBOForm.UniqueID)
                If MenuUID = MenuAddLine Then
                    F = New AGLCTeObsCont
                End If
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
            End Try
        End Sub

#End Region

#Region "Event handlers"
        ''' <summary>
        ''' Acts only on events from the taxpayer observation grid, reading Code of row pVal.Row
        ''' from _DtObsC before creating a new AGLCTeObsCont.
        ''' </summary>
        Private Sub LoadFrmObsCont(ByRef pVal As ItemEvent)
            If pVal.ItemUID = _ItemGridObsC.UniqueID Then
                Dim Code As String = _DtObsC.GetValue("Code", pVal.Row).ToString.Trim
                Dim F As New AGLCTeObsCont
            End If
        End Sub


#End Region

#End Region

#Region "Observações de interesse do fisco"

#Region "Methods"
        ''' <summary>
        ''' Same order as the taxpayer grid: fill _DtObsFisco first, then create or refresh the grid
        ''' bound to it.
        ''' </summary>
        Public Sub LoadGridObsFisco()
            SetDataSourceGridObsFisco()
            CreateGridObsFisco()
        End Sub

#End Region

#Region "Acess"
        ''' <summary>
        ''' The data table id "_DtObsF" and the item id "_GridObsF" differ from the field names.
        ''' They must stay distinct from the other ids added to this form.
        ''' </summary>
        Private Sub SetDataSourceGridObsFisco()
            If _DtObsFisco Is Nothing Then
                _DtObsFisco = SBOForm.DataSources.DataTables.Add("_DtObsF")
            End If

            'Limpar data table
            _DtObsFisco.Clear()

            'Se não existe item no formulário sai do método
            If _DsIde.Size = 0 Then
                Exit Sub
            End If

            'Se existe item no formulário, montar query
            Dim query = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridObsFisco.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
            _DtObsFisco.ExecuteQuery(query)

        End Sub

        Private Sub CreateGridObsFisco()
            If _ItemGridObsFisco Is Nothing Then

                ' Anchored 20 units below label lblOF, with the same size rules and panes as the
                ' taxpayer observation grid.
                Dim ItemRef = DirectCast(lblOF.SBOItem, SAPbouiCOM.Item)
                _ItemGridObsFisco = SBOForm.Items.Add("_GridObsF", BoFormItemTypes.it_GRID)
                _ItemGridObsFisco.Visible = True
                _ItemGridObsFisco.Top = ItemRef.Top + 20
                _ItemGridObsFisco.Left = ItemRef.Left
                _ItemGridObsFisco.Height = 80
                _ItemGridObsFisco.Width = Me.Width - 70
                _ItemGridObsFisco.FromPane = ItemRef.FromPane
                _ItemGridObsFisco.ToPane = ItemRef.ToPane

                _GridObsFisco = _ItemGridObsFisco.Specific

                'Propriedades dos componentes do grid
                _GridObsFisco.DataTable = _DtObsFisco
            End If

            _GridObsFisco.Columns.Item("U_xCampo").TitleObject.Caption = "Identificação do campo"
            _GridObsFisco.Columns.Item("U_xTexto").TitleObject.Caption = "Conteúdo do campo"
            _GridObsFisco.Columns.Item("Code").Visible = False
            For I As Integer = 0 To _GridObsFisco.Columns.Count - 1
                _GridObsFisco.Columns.Item(I).Editable = False
            Next

            _GridObsFisco.SelectionMode = BoMatrixSelect.ms_Regular
            _GridObsFisco.AutoResizeColumns()
        End Sub

        ''' <summary>
        ''' Only the menu UID made of the form's UniqueID plus "_RcAddObsFisco" creates a new
        ''' AGLCTeObsFisco; errors are shown on the status bar.
        ''' </summary>
        Private Sub CreateFrmObsFisco(ByVal MenuUID As String)
            Dim F As AGLCTeObsFisco
            Dim MenuAddLine As String
            Try
                MenuAddLine = String.Format("{0}_RcAddObsFisco", SBOForm.UniqueID)
                If MenuUID = MenuAddLine Then
                    F = New AGLCTeObsFisco
                End If
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
            End Try
        End Sub

#End Region

#Region "Event handlers"
        ''' <summary>
        ''' Reads Code of row pVal.Row from _DtObsFisco when the event comes from the fiscal grid,
        ''' then creates a new AGLCTeObsFisco.
        ''' </summary>
        Private Sub LoadFrmObsFisco(ByRef pVal As ItemEvent)
            If pVal.ItemUID = _ItemGridObsFisco.UniqueID Then
                Dim Code As String = _DtObsFisco.GetValue("Code", pVal.Row).ToString.Trim
                Dim F As New AGLCTeObsFisco
            End If
        End Sub


#End Region
#End Region

#Region "Componentes do valor da prestação"

#Region "Methods"
        ''' <summary>
        ''' After refreshing the grid, stores the GetvTPrest result in U_vTPrest of row 0 of _DsIde.
        ''' </summary>
        Public Sub LoadGridComp(Optional MudaEstadoFrm As Boolean = False)
            SetDataSourceGridComp()
            CreateGridComp()
            ' The value is formatted with "n", group dots are removed and the decimal comma
            ' becomes a dot. Under a culture using "." for grouping and "," for decimals, 1234.5
            ' becomes "1.234,50", then "1234,50", then "1234.50".
            _DsIde.SetValue("U_vTPrest", 0, GetvTPrest.ToString("n").Replace(".", "").Replace(",", "."))

            ' btnUP's caption changes to "Atualizar" only when the caller passes True; the default
            ' leaves it as is.
            If MudaEstadoFrm Then
                btnUP.SBOButton.Caption = "Atualizar"
            End If
        End Sub
#End Region

#Region "Acess"
        Private Sub SetDataSourceGridComp()
            If _DtComp Is Nothing Then
                _DtComp = SBOForm.DataSources.DataTables.Add("_DtComp")
            End If

            'Limpar data table
            _DtComp.Clear()

            'Se não existe item no formulário sai do método
            If _DsIde.Size = 0 Then
                Exit Sub
            End If

            'Se existe item no formulário, montar query
            Dim query = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridComp.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
            _DtComp.ExecuteQuery(query)

        End Sub

        Private Sub CreateGridComp()
            If _ItemGridComp Is Nothing Then

                ' Anchored 20 units under lblOPS, with a fixed height of 190 and a width of
                ' lblOPS's width plus 20.
                Dim ItemRef = DirectCast(lblOPS.SBOItem, SAPbouiCOM.Item)
                _ItemGridComp = SBOForm.Items.Add("_GridComp", BoFormItemTypes.it_GRID)
                _ItemGridComp.Visible = True
                _ItemGridComp.Top = ItemRef.Top + 20
                _ItemGridComp.Left = ItemRef.Left
                _ItemGridComp.Height = 190
                _ItemGridComp.Width = lblOPS.Width + 20
                _ItemGridComp.FromPane = ItemRef.FromPane
                _ItemGridComp.ToPane = ItemRef.ToPane

                _GridComp = _ItemGridComp.Specific

                'Propriedades dos componentes do grid
                _GridComp.DataTable = _DtComp
            End If

            _GridComp.Columns.Item("U_nComp").TitleObject.Caption = "Número"
            _GridComp.Columns.Item("U_xNome").TitleObject.Caption = "Nome"
            _GridComp.Columns.Item("U_vComp").TitleObject.Caption = "Valor"
            _GridComp.Columns.Item("Code").Visible = False
            For I As Integer = 0 To _GridComp.Columns.Count - 1
                _GridComp.Columns.Item(I).Editable = False
            Next

            _GridComp.SelectionMode = BoMatrixSelect.ms_Regular
            _GridComp.AutoResizeColumns()
        End Sub

        Private Sub CreateFrmComp(ByVal MenuUID As String)
            Dim F As AGLCTeComp
            Dim MenuAddLine As String
            Try
                ' Only the menu UID made of the form's UniqueID plus "_RcAddComp" creates a new
                ' AGLCTeComp.
                MenuAddLine = String.Format("{0}_RcAddComp", SBOForm.UniqueID)
                If MenuUID = MenuAddLine Then
                    F = New AGLCTeComp
                End If
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, BoMessageTime.bmt_Medium, BoStatusBarMessageType.smt_Error)
            End Try
        End Sub

#End Region

#Region "Event handlers"
        Private Sub LoadFrmComp(ByRef pVal As ItemEvent)
            If pVal.ItemUID = _ItemGridComp.UniqueID Then
                ' Unlike the observation handlers, maps the grid row through GetDataTableRowIndex
                ' before reading Code, so the right data table row is used even if grid order
                ' differs from table order.
                Dim Code As String = _DtComp.GetValue("Code", _GridComp.GetDataTableRowIndex(pVal.Row)).ToString.Trim
                Dim F As New AGLCTeComp
            End If
        End Sub


#End Region
#End Region


        ''' <summary>
        ''' Groups the components by exact description, summing values and keeping first-seen order.
        ''' Lines "Frete" 100 and "Frete" 50 plus an expense "Seguro" 20 give Frete 150 as number 1
        ''' and Seguro 20 as number 2. Nothing is written when no component is found.
        ''' </summary>
        Private Sub AddServicesComponents()
            Dim componentes = GetServiceComponents()
            If componentes.Count > 0 Then
                Dim componentesAgrup As New List(Of ComponenteServico)
                For Each comp In componentes
                    Dim add = True
                    ' Descriptions in componentesAgrup are unique, so at most one entry matches
                    ' and receives the value.
                    For Each jaAddComp In componentesAgrup
                        If jaAddComp.Descricao = comp.Descricao Then
                            jaAddComp.Valor += comp.Valor
                            add = False
                        End If
                    Next

                    If add Then
                        Dim comp_ = New ComponenteServico
                        comp_.Descricao = comp.Descricao
                        comp_.Valor = comp.Valor
                        componentesAgrup.Add(comp_)
                    End If
                Next

                ' The data source is used as a one-row buffer: for each new component it is
                ' cleared, row 0 is inserted and filled, and the row is saved.
                Dim DBSource = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_COMP")

                For i As Integer = 0 To componentesAgrup.Count - 1
                    ' Both the check and the stored U_xNome use only the first 15 characters.
                    ' Grouped names that differ only after that are therefore treated as one
                    ' stored name, and only the first of them is saved.
                    If Not ServiceComponentExists(_Doc.DocEntry, _Doc.DocObjectCodeEx, Mid(componentesAgrup(i).Descricao, 1, 15)) Then
                        DBSource.Clear()
                        If DBSource.Size = 0 Then
                            DBSource.InsertRecord(0)
                        End If

                        DBSource.SetValue("U_DocEntry", 0, _Doc.DocEntry)
                        DBSource.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)
                        DBSource.SetValue("U_xNome", 0, Mid(componentesAgrup(i).Descricao, 1, 15))
                        DBSource.SetValue("U_vComp", 0, componentesAgrup(i).Valor.ToString("n").Replace(".", "").Replace(",", "."))
                        ' U_nComp is the 1-based position in the grouped list. Positions of
                        ' components skipped as already existing are not reused by this call.
                        DBSource.SetValue("U_nComp", 0, i + 1)

                        ' CrudComp receives the filled row and AGLCTeComp's field map; Validate
                        ' runs before Save.
                        Dim by As New CrudComp(DBSource, AGLCTeComp.GetFieldsMapComp, SBOCompany)
                        by.Validate()
                        by.Save()
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Returns True when the query finds at least one row. The recordset is released before
        ''' returning.
        ''' </summary>
        Private Function ServiceComponentExists(ByVal DocEntry As Integer, ByVal ObjType As String, ByVal XNome As String) As Boolean
            ' A Nothing name is treated as empty, and single quotes are doubled so the name can
            ' sit inside the query text.
            Dim query As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.ServiceComponentExists.R"), DocEntry, ObjType, If(XNome, String.Empty).Replace("'", "''"))
            Dim rs As Recordset = SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
            rs.DoQuery(query)

            Dim exists As Boolean = Not rs.EoF
            Helpers.ComObjectHelper.Release(rs)
            Return exists
        End Function

        ''' <summary>
        ''' Entries come in this order: each line's own entry followed by its positive expenses,
        ''' then positive header expenses, then one "Outros impostos" entry. Totals of zero or below
        ''' are skipped.
        ''' </summary>
        Private Function GetServiceComponents() As List(Of ComponenteServico)
            Dim components As New List(Of ComponenteServico)

            For i As Integer = 0 To _Doc.Lines.Count - 1
                ' SetCurrentLine moves the Lines cursor; every Lines property read after it
                ' belongs to line i.
                _Doc.Lines.SetCurrentLine(i)

                ' Only lines that are not tax-only contribute their item description and
                ' LineTotal.
                If _Doc.Lines.TaxOnly = SAPbobsCOM.BoYesNoEnum.tNO Then
                    If _Doc.Lines.LineTotal > 0 Then
                        Dim comp = New ComponenteServico
                        comp.Descricao = _Doc.Lines.ItemDescription
                        comp.Valor = _Doc.Lines.LineTotal

                        components.Add(comp)
                    End If

                End If

                ' The expenses of every line are scanned, including expenses on tax-only lines.
                For e As Integer = 0 To _Doc.Lines.Expenses.Count - 1
                    _Doc.Lines.Expenses.SetCurrentLine(e)
                    If _Doc.Lines.Expenses.LineTotal > 0 Then
                        Dim comp = New ComponenteServico()
                        comp.Descricao = DocumentController.GetExpnsName(_Doc.Lines.Expenses.ExpenseCode)
                        comp.Valor = _Doc.Lines.Expenses.LineTotal

                        components.Add(comp)
                    End If
                Next
            Next


            'Despesas lancadas no cabecalho
            For i As Integer = 0 To _Doc.Expenses.Count - 1
                _Doc.Expenses.SetCurrentLine(i)
                If _Doc.Expenses.LineTotal > 0 Then
                    Dim comp = New ComponenteServico()
                    comp.Descricao = DocumentController.GetExpnsName(_Doc.Expenses.ExpenseCode)
                    comp.Valor = _Doc.Expenses.LineTotal
                    components.Add(comp)
                End If
            Next

            'Impostos adicionais
            Dim taxTotal As Double = 0
            ' A second pass sums TaxTotal over all lines, tax-only lines included. For example,
            ' 12.5 and 7.5 give one "Outros impostos" entry of 20.
            For i As Integer = 0 To _Doc.Lines.Count - 1
                _Doc.Lines.SetCurrentLine(i)
                taxTotal += _Doc.Lines.TaxTotal
            Next
            If taxTotal > 0 Then
                Dim comp = New ComponenteServico()
                comp.Descricao = "Outros impostos"
                comp.Valor = taxTotal
                components.Add(comp)
            End If

            Return components
        End Function


        ''' <summary>
        ''' Returns the first field of the first row of the stored query for this document, or 0
        ''' when the query returns no rows.
        ''' </summary>
        Private Function GetvTPrest() As Double
            Dim query As String = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.GetvTPrest.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
            Dim rs As Recordset = SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
            rs.DoQuery(query)

            If Not rs.EoF Then
                Return rs.Fields.Item(0).Value
            End If

            Return 0
        End Function

        Private Function GetVlrTotal() As Double
            ' Adds the down payment back onto the document total, for example 900 + 100 = 1000.
            Dim VlrTotal As Double = _Doc.DocTotal + _Doc.DownPayment
            Return VlrTotal
        End Function

        ''' <summary>
        ''' Sums DocumentController.GetIBPTValue over lines that are not tax-only. Each call gets
        ''' the tax extension's CountryB, the line's item code and LineTotal, and the issuer's
        ''' StateSAP.
        ''' </summary>
        Private Function GetvTotTrib() As Double
            Dim vTotTrib As Double = 0.0

            For i As Integer = 0 To _Doc.Lines.Count - 1
                _Doc.Lines.SetCurrentLine(i)
                If _Doc.Lines.TaxOnly = SAPbobsCOM.BoYesNoEnum.tNO Then
                    vTotTrib += DocumentController.GetIBPTValue(_Doc.TaxExtension.CountryB, _Doc.Lines.ItemCode, _Doc.Lines.LineTotal, _Config.Issuer.StateSAP)
                End If
            Next

            Return vTotTrib
        End Function

#Region "Emissão de documento anterior"

#Region "Methods"
        ''' <summary>
        ''' Fills _DtEmiDocAnt before CreateGridEmiDocAnt runs, in the same order as the other
        ''' grids.
        ''' </summary>
        Public Sub LoadGridEmiDocAnt()
            SetDataSourceGridEmiDocAnt()
            CreateGridEmiDocAnt()
        End Sub

#End Region

#Region "Acess"
        ''' <summary>
        ''' Follows the same rules as the other data tables under the id "_DtEDA": it is created
        ''' once, cleared on each call and left empty when _DsIde has no record.
        ''' </summary>
        Private Sub SetDataSourceGridEmiDocAnt()
            If _DtEmiDocAnt Is Nothing Then
                _DtEmiDocAnt = SBOForm.DataSources.DataTables.Add("_DtEDA")
            End If

            'Limpar data table
            _DtEmiDocAnt.Clear()

            'Se não existe item no formulário sai do método
            If _DsIde.Size = 0 Then
                Exit Sub
            End If

            'Se existe item no formulário, montar query
            Dim query = String.Format(QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridEmiDocAnt.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
            _DtEmiDocAnt.ExecuteQuery(query)

        End Sub

#End Region

#End Region

#End Region

    End Class

End Namespace
