' Imports cargo data for the current CT-e document from the stored NF-e XMLs and fills the form's
' authorization, handling and other-document grids. FillCarga reads each XML and totals product
' values, package quantities and weights. AddUnidCte and AddVolumesForMapping convert package
' types into mapped unit codes, and any unmapped type stops the import. The merged quantities are
' saved through _DsInfq and CrudInfq, and FillPeso upserts the weight rows. The grid loaders share
' one pattern: a data table created once and cleared and re-queried on each load, and a grid item
' created once below its label and bound to that table.
Imports SAPbobsCOM
Imports SAPbouiCOM
Imports Norritec.CTe.Entities.Crud

Namespace Forms
Partial Public Class LORLEZAFrmCTe
    Inherits B1.Forms.Adapters.FormAdapter
    ''' <summary>
    ''' Nothing is written until every XML has been parsed and every unit has a mapping, because
    ''' AddVolumesForMapping throws before the save loop. The totals then go to the INFQ table, the
    ''' weight rows, the grid and the two summary text boxes.
    ''' </summary>
    Private Sub FillCarga()
        Dim sqlInfq As String = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.btnICarga.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)
        Dim RsInfq As SAPbobsCOM.Recordset = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        RsInfq.DoQuery(sqlInfq)

        ' With no rows there is no NF-e XML to read, so the import stops here and the error is
        ' raised to the caller.
        If RsInfq.EoF Then
            Throw New System.Exception("Nenhum XML de NF-e encontrado em Documentos Fiscais.")
        End If

        If _DsInfq Is Nothing Then _DsInfq = SBOForm.DataSources.DBDataSources.Add("@LORLEZA_CTE_INFQ")

        Dim qCarga As Double = 0
        Dim unidMed As String = ""

        Dim maiorProd As Double = 0
        Dim maiorNome As String = ""

        Dim vProd As Double = 0

        Dim lUnids As New List(Of VolumesFromTo)
        Dim lGeral As List(Of VolumesFromTo)
        Dim xmlFile As String
        Dim dsXml As DataSet
        While Not RsInfq.EoF

            ' Each XML goes to a temp file named from the cleaned user name and a timestamp to the
            ' second, so that XmlTextReader can read it. The file is deleted right after parsing.
            xmlFile = String.Format("{0}\{1}-{2}-nfe.xml", My.Computer.FileSystem.SpecialDirectories.Temp, Helpers.StringHelper.RemoveSpecialChars(SBOCompany.UserName, Nothing), Now.ToString("yyyy-MM-ddTHHmmss"))
            My.Computer.FileSystem.WriteAllText(xmlFile, RsInfq.Fields.Item("U_XML").Value, False)

            dsXml = New DataSet
            ' DTDs are ignored and the resolver is Nothing, so ReadXml builds tables from the XML
            ' elements without fetching external resources.
            Using xmlReader As New System.Xml.XmlTextReader(xmlFile) With {.DtdProcessing = System.Xml.DtdProcessing.Ignore, .XmlResolver = Nothing}
                dsXml.ReadXml(xmlReader)
            End Using
            My.Computer.FileSystem.DeleteFile(xmlFile)

            If dsXml.Tables.Contains("prod") Then

                For Each item As DataRow In dsXml.Tables("prod").Rows
                    If Not String.IsNullOrEmpty(item("vProd")) Then

                        ' Dots become commas before Double.Parse, which assumes a culture with a
                        ' comma decimal separator: "1234.56" becomes "1234,56" and parses as
                        ' 1234.56.
                        Dim vlrProd As Double = Double.Parse(item("vProd").ToString().Replace(".", ","))

                        vProd += vlrProd

                        ' This keeps the name of the single most valuable product, truncated to 60
                        ' characters. With products worth 100 and 250, vProd totals 350 and
                        ' maiorNome is the 250 product's name.
                        If vlrProd > maiorProd Then
                            maiorProd = vlrProd
                            maiorNome = Mid(item("xProd"), 1, 60)
                        End If
                    End If
                Next

            End If

            If dsXml.Tables.Contains("vol") Then
                For Each vol As DataRow In dsXml.Tables("vol").Rows

                    'Recupera Unidade de medida e quantidade
                    If dsXml.Tables("vol").Columns.Contains("esp") Then
                        ' If qVol is missing or empty, the package count defaults to 1.
                        Dim totQCom As Double = 1
                        If dsXml.Tables("vol").Columns.Contains("qVol") AndAlso Not String.IsNullOrEmpty(vol("qVol").ToString()) Then
                            totQCom = Double.Parse(vol("qVol").ToString().Replace(".", ","))
                        End If
                        AddUnidCte(lUnids, vol("esp"), totQCom)
                    End If

                    'Pesos
                    If dsXml.Tables("vol").Columns.Contains("pesoB") AndAlso Not String.IsNullOrEmpty(vol("pesoB").ToString()) Then
                        qCarga += Double.Parse(vol("pesoB").ToString().Replace(".", ","))
                    ElseIf dsXml.Tables("vol").Columns.Contains("pesoL") AndAlso Not String.IsNullOrEmpty(vol("pesoL").ToString()) Then
                        qCarga += Double.Parse(vol("pesoL").ToString().Replace(".", ","))
                    End If

                Next
            End If

            RsInfq.MoveNext()
        End While
        ' This throws if any entry still has an empty Para, so everything below runs only when
        ' every unit is mapped.
        AddVolumesForMapping(lUnids)
        lGeral = New List(Of VolumesFromTo)
        ' Entries are merged by target unit and description. Two entries mapped to the same Para
        ' and Descricao with quantities 3 and 5 become one entry with quantity 8. The De of the
        ' first entry seen is kept.
        For Each item As VolumesFromTo In lUnids
            Dim added As Boolean = False
            For Each volO As VolumesFromTo In lGeral
                If volO.Para = item.Para And volO.Descricao = item.Descricao Then
                    volO.Qtde += item.Qtde
                    added = True
                End If
            Next
            If Not added Then
                lGeral.Add(New VolumesFromTo(item.De, item.Para, item.Descricao, item.Qtde))
            End If
        Next
        ' Each merged volume is written into row 0 of _DsInfq, stamped with the document keys,
        ' then validated and saved through CrudInfq. One record is saved per loop pass.
        For Each volFind As VolumesFromTo In lGeral
            Try

                _DsInfq.Clear()
                If _DsInfq.Size = 0 Then
                    _DsInfq.InsertRecord(0)
                End If
                _DsInfq.SetValue("U_cUnid", 0, volFind.Para)
                _DsInfq.SetValue("U_tpMed", 0, volFind.Descricao)
                _DsInfq.SetValue("U_qCarga", 0, volFind.Qtde)
                _DsInfq.SetValue("U_DocEntry", 0, _Doc.DocEntry)
                _DsInfq.SetValue("U_ObjType", 0, _Doc.DocObjectCodeEx)


                Dim infqCrud As New CrudInfq(_DsInfq, AGLCTeInfq.GetFieldsMapInfq, SBOCompany)

                infqCrud.Validate()
                infqCrud.Save()
            Catch ex As Exception

            End Try
        Next
        ' When any weight was found, two unit "01" rows get the same summed weight under two
        ' different measure descriptions. An error from FillPeso is rethrown to the caller.
        If qCarga > 0 Then
            Try
                FillPeso("01", "Peso declarado", qCarga, _Doc.DocEntry, _Doc.DocObjectCodeEx)
                FillPeso("01", "Peso base de cálculo", qCarga, _Doc.DocEntry, _Doc.DocObjectCodeEx)

            Catch ex As Exception
                Throw
            End Try
        End If

        LoadGridInfq()

        ' ToString("n") formats with the current culture's separators. Dropping dots and turning
        ' commas into dots changes "1.234,56" into "1234.56", which assumes a comma-decimal
        ' culture.
        txt350.Value = vProd.ToString("n").Replace(".", "").Replace(",", ".")
        txt351.Value = maiorNome

        btnUP.SBOButton.Caption = "Atualizar"

        SBOApplication.SetStatusBarMessage("Registros importados com sucesso.", SAPbouiCOM.BoMessageTime.bmt_Short, False)
    End Sub
    ''' <summary>
    ''' Upserts one LORLEZA_CTE_INFQ row identified by unit, measure type and document. GetInfQCode
    ''' finds an existing row's Code, and Exists decides between Update and Add.
    ''' </summary>
    Private Sub FillPeso(cUnid As String, tpMed As String, qCarga As Double, docEntry As Integer, objType As Integer)
        Dim tableName As String = "LORLEZA_CTE_INFQ"
        Dim SBOTable As SAPbobsCOM.UserTable
        Dim Exists As Boolean
        SBOTable = Controllers.UserTableController.GetUserTable(tableName, Nothing)
        Exists = SBOTable.GetByKey(GetInfQCode(cUnid, tpMed, docEntry, objType))
        Controllers.UserTableController.SetValueField("U_cUnid", cUnid, SBOTable)
        Controllers.UserTableController.SetValueField("U_tpMed", tpMed, SBOTable)
        ' The weight is formatted to four decimals and then given dot decimals: 1234.5 becomes
        ' "1.234,5000" and is stored as "1234.5000" under a comma-decimal culture.
        Controllers.UserTableController.SetValueField("U_qCarga", FormatNumber(qCarga, 4, TriState.UseDefault, TriState.UseDefault, TriState.UseDefault).Replace(".", "").Replace(",", "."), SBOTable)
        Controllers.UserTableController.SetValueField("U_DocEntry", docEntry, SBOTable)
        Controllers.UserTableController.SetValueField("U_ObjType", objType.ToString(), SBOTable)
        If Exists Then
            ' Update and Add return zero on success. Any other value is turned into an exception
            ' carrying the company's last error description.
            If SBOTable.Update() <> 0 Then
                Throw New System.Exception(B1.Forms.Adapters.ApplicationAdapter.GetCompany().GetLastErrorDescription)
            End If
        Else
            ' A new code is the current maximum plus one, left-padded to eight digits, so a
            ' maximum of 41 gives "00000042". Name repeats Code.
            SBOTable.Code = (Controllers.UserTableController.GetMaxCodeByDirectAccess("LORLEZA_CTE_INFQ") + 1).ToString.PadLeft(8, "0"c)
            SBOTable.Name = SBOTable.Code
            If SBOTable.Add() <> 0 Then
                Throw New System.Exception(B1.Forms.Adapters.ApplicationAdapter.GetCompany.GetLastErrorDescription)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Looks up the Code of the INFQ row matching the document, object type, unit and measure type.
    ''' It returns an empty string when the query yields Nothing or DBNull.
    ''' </summary>
    Private Function GetInfQCode(cUnid As String, tpMed As String, docEntry As Integer, objType As Integer) As String
        Dim vSql As String = Controllers.QueryController.GetQuery(
            "LORLEZAFrmCTe.GetInfQCode.R",
            docEntry,
            objType,
            cUnid,
            tpMed
        )
        Dim val = Controllers.DirectAccessController.GetValue(vSql)
        If val IsNot Nothing AndAlso val IsNot DBNull.Value Then
            Return CType(val, String)
        Else
            Return String.Empty
        End If
    End Function
    ''' <summary>
    ''' Adds one entry per vol row with a package type: De holds the XML's esp and the quantity is
    ''' parsed from qCom. Para and Descricao are filled only when the mapping query returns a row.
    ''' Unmapped entries are still added with an empty Para, which AddVolumesForMapping later
    ''' detects.
    ''' </summary>
    Private Sub AddUnidCte(ByRef l As List(Of VolumesFromTo), esp As String, qCom As String)
        If Not String.IsNullOrEmpty(esp) And Not String.IsNullOrEmpty(qCom) Then
            ' qCom arrives as a string converted from the caller's Double. Its dots are swapped
            ' for commas before CType parses it back with the current culture.
            Dim vol As New VolumesFromTo(esp, "", "", CType(qCom.ToString().Replace(".", ","), Double))

            ' Single quotes in esp are doubled so that the value fits inside the SQL string
            ' literal of the formatted query.
            Dim sql As String = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.AddUnidCte.R"), esp.Replace("'", "''"))
            Dim RsAux As SAPbobsCOM.Recordset = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            RsAux.DoQuery(sql)

            If Not RsAux.EoF Then
                vol.Para = RsAux.Fields.Item(0).Value
                vol.Descricao = RsAux.Fields.Item(1).Value

                ' When the mapping has a unit but no description, the first 20 characters of the
                ' package type are used instead.
                If String.IsNullOrEmpty(vol.Descricao) Then
                    vol.Descricao = Mid(esp, 1, 20)
                End If
            End If

            l.Add(vol)
        End If
    End Sub
    ''' <summary>
    ''' For each entry without a target unit, a mapping row is created in LORLEZA_CTE_UN_DE_PARA
    ''' unless the query finds one already. If any entry lacked a target, the mapping table is
    ''' opened for the user and an exception aborts the import, so the user must fill the targets
    ''' and import again.
    ''' </summary>
    Private Sub AddVolumesForMapping(ByRef lGeral As List(Of VolumesFromTo))
        Dim changed As Boolean = False
        For Each item As VolumesFromTo In lGeral
            If String.IsNullOrEmpty(item.Para) Then
                changed = True
                Dim hasItem As Boolean = False
                Dim sql As String = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.AddVolumesForMapping.R"), item.De.Replace("'", "''"))
                Dim RsAux As SAPbobsCOM.Recordset = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                RsAux.DoQuery(sql)

                If Not RsAux.EoF Then
                    ' The first column of the query result is compared with zero. A positive value
                    ' means a mapping row for this source unit already exists, so no row is added.
                    If RsAux.Fields.Item(0).Value > 0 Then
                        hasItem = True
                    End If
                End If

                If Not hasItem Then

                    Dim tableName As String = "LORLEZA_CTE_UN_DE_PARA"
                    Dim SBOTable As SAPbobsCOM.UserTable
                    SBOTable = Controllers.UserTableController.GetUserTable(tableName, Nothing)
                    ' The new row's code is the table's maximum plus one, padded to eight digits.
                    ' Only the source unit and a 20-character default description are filled, and
                    ' the target is left for the user to complete.
                    SBOTable.Code = (Controllers.UserTableController.GetMaxCode("LORLEZA_CTE_UN_DE_PARA") + 1).ToString.PadLeft(8, "0"c)
                    SBOTable.Name = SBOTable.Code

                    SBOTable.UserFields.Fields.Item("U_cUnidDe").Value = item.De
                    SBOTable.UserFields.Fields.Item("U_tpMed").Value = Mid(item.De, 1, 20)


                    If SBOTable.Add() <> 0 Then
                        Throw New System.Exception(SBOCompany.GetLastErrorDescription)

                    End If
                End If

            End If
        Next
        If changed Then
            SubMain.ShowUserTable("LORLEZA_CTE_UN_DE_PARA - Unidades de medida de-para", SBOApplication)
            Throw New System.Exception("Foram encontradas unidades de medida não identificadas. Na janela a seguir, preencha os campos 'Unidade de Medida-para e Tipo da Medida (Descrição)' que estiverem vazios e repita o processo de importação.")
        End If
    End Sub
#Region "Aut XMl"
    ''' <summary>
    ''' The data table must be refreshed before the grid is created, because the grid binds to it
    ''' and sets captions on its columns.
    ''' </summary>
    Public Sub LoadGridAutXMl()
        ''## Define o Data Source
        SetDataSourceGridAutXMl()

        ''## Cria o grid
        CreateGridAutXMl()
    End Sub
    ''' <summary>
    ''' The data table is created once per form and cleared on every load. When _DsIde has no rows
    ''' it stays empty and no query runs.
    ''' </summary>
    Private Sub SetDataSourceGridAutXMl()
        ''## Define o Data Source
        If _DtAutXMl Is Nothing Then
            _DtAutXMl = SBOForm.DataSources.DataTables.Add("_DtAutXml")
        End If

        ''## Limpa o Data Source
        _DtAutXMl.Clear()

        ''## Verifica se ha registros no Data Source
        If _DsIde.Size = 0 Then
            Exit Sub
        End If

        ''## Prepara o texto da consulta
        Dim sqlAutXMl As String
        sqlAutXMl = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridAutXMl.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)

        _DtAutXMl.ExecuteQuery(sqlAutXMl)
    End Sub
    Private Sub CreateGridAutXMl()
        ' The grid item is created and bound only on the first call. It sits 20 pixels below the
        ' label and uses the label's panes, so it appears on the same tab.
        If _ItemGridAutXMl Is Nothing Then
            Dim item As SAPbouiCOM.Item = lblOAut.SBOItem

            _ItemGridAutXMl = SBOForm.Items.Add("_GridAut", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGridAutXMl.Visible = True
            _ItemGridAutXMl.Top = item.Top + 20
            _ItemGridAutXMl.Left = item.Left
            _ItemGridAutXMl.Height = 250
            _ItemGridAutXMl.Width = 300
            _ItemGridAutXMl.FromPane = item.FromPane
            _ItemGridAutXMl.ToPane = item.ToPane

            _GridAutXMl = _ItemGridAutXMl.Specific
            _GridAutXMl.DataTable = _DtAutXMl
        End If

        ''## Titulo das Colunas
        CType(_GridAutXMl.Columns.Item("U_CNPJ"), SAPbouiCOM.GridColumn).TitleObject.Caption = "CNPJ"
        CType(_GridAutXMl.Columns.Item("U_CPF"), SAPbouiCOM.GridColumn).TitleObject.Caption = "CPF"

        ''## Oculta a coluna de Codigo
        _GridAutXMl.Columns.Item("Code").Visible = False


        ' Every column is made read-only, so records are changed only through the separate form
        ' opened from the grid or the menu.
        For Index As Integer = 0 To _GridAutXMl.Columns.Count - 1

            _GridAutXMl.Columns.Item(Index).Editable = False

        Next Index

        _GridAutXMl.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto

        ''## Aplica o redimensionamento nas colunas
        _GridAutXMl.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' This acts only on the add menu entry whose UID is built from this form's UniqueID. It
    ''' constructs AGLCTeAut without a code, and any error goes to the status bar.
    ''' </summary>
    Private Sub CreateFrmAutXMl(MenuUID As String)
        Try
            ''## Adicionar 
            If MenuUID = Me.SBOForm.UniqueID & "_RcAddAutXMl" Then
                Dim frmAut As New AGLCTeAut
            End If
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub
    ''' <summary>
    ''' Only events from the authorization grid are handled. The trimmed Code of the event's row is
    ''' passed to AGLCTeAut.
    ''' </summary>
    Private Sub LoadFrmAutXMl(ByRef pVal As SAPbouiCOM.ItemEvent)
        If pVal.ItemUID = _ItemGridAutXMl.UniqueID Then
            Try
                Dim Code As String = _DtAutXMl.GetValue("Code", pVal.Row).ToString.Trim
                Dim frmAut As New AGLCTeAut(Code)
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub
#End Region

#Region "Inf Manu"

    Public Sub LoadGridInfManu()
        ''## Define o Data Source
        SetDataSourceGridInfManu()

        ''## Cria o grid
        CreateGridInfManu()
    End Sub
    ''' <summary>
    ''' Same pattern as the authorization grid: the table is created once, cleared on each load, and
    ''' queried only when _DsIde has rows.
    ''' </summary>
    Private Sub SetDataSourceGridInfManu()
        ''## Define o Data Source
        If _DtInfManu Is Nothing Then
            _DtInfManu = SBOForm.DataSources.DataTables.Add("_DtInfManu")
        End If

        ''## Limpa o Data Source
        _DtInfManu.Clear()

        ''## Verifica se ha registros no Data Source
        If _DsIde.Size = 0 Then
            Exit Sub
        End If

        ''## Prepara o texto da consulta
        Dim sqlInfManu As String
        sqlInfManu = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridInfManu.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)

        _DtInfManu.ExecuteQuery(sqlInfManu)
    End Sub
    Private Sub CreateGridInfManu()
        ' The handling grid is created once, 20 pixels below its label on the same panes, and is
        ' 120 by 450 in size.
        If _ItemGridInfManu Is Nothing Then
            Dim item As SAPbouiCOM.Item = lblOIM.SBOItem

            _ItemGridInfManu = SBOForm.Items.Add("_GridInfMa", SAPbouiCOM.BoFormItemTypes.it_GRID)
            _ItemGridInfManu.Visible = True
            _ItemGridInfManu.Top = item.Top + 20
            _ItemGridInfManu.Left = item.Left
            _ItemGridInfManu.Height = 120
            _ItemGridInfManu.Width = 450
            _ItemGridInfManu.FromPane = item.FromPane
            _ItemGridInfManu.ToPane = item.ToPane

            _GridInfManu = _ItemGridInfManu.Specific
            _GridInfManu.DataTable = _DtInfManu
        End If

        ''## Titulo das Colunas
        CType(_GridInfManu.Columns.Item("U_cInfManu"), SAPbouiCOM.GridColumn).TitleObject.Caption = "Tipo de manuseio"

        ''## Oculta a coluna de Codigo
        _GridInfManu.Columns.Item("Code").Visible = False


        For Index As Integer = 0 To _GridInfManu.Columns.Count - 1

            _GridInfManu.Columns.Item(Index).Editable = False

        Next Index

        _GridInfManu.SelectionMode = SAPbouiCOM.BoMatrixSelect.ms_Auto

        ''## Aplica o redimensionamento nas colunas
        _GridInfManu.AutoResizeColumns()
    End Sub

    ''' <summary>
    ''' This responds only to this form's "_RcAddInfManu" menu UID and constructs AGLCTeInfM without
    ''' a code.
    ''' </summary>
    Private Sub CreateFrmInfManu(MenuUID As String)
        Try
            ''## Adicionar 
            If MenuUID = Me.SBOForm.UniqueID & "_RcAddInfManu" Then
                Dim LorlezaInfM As New AGLCTeInfM
            End If
        Catch ex As Exception
            SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
        End Try
    End Sub
    ''' <summary>
    ''' The clicked row's trimmed Code is passed to AGLCTeInfM. Errors are shown on the status bar
    ''' instead of being raised.
    ''' </summary>
    Private Sub LoadFrmInfManu(ByRef pVal As SAPbouiCOM.ItemEvent)
        If pVal.ItemUID = _ItemGridInfManu.UniqueID Then
            Try
                Dim Code As String = _DtInfManu.GetValue("Code", pVal.Row).ToString.Trim
                Dim InfM As New AGLCTeInfM(Code)
            Catch ex As Exception
                SBOApplication.StatusBar.SetText(ex.Message, SAPbouiCOM.BoMessageTime.bmt_Medium, SAPbouiCOM.BoStatusBarMessageType.smt_Error)
            End Try
        End If
    End Sub
#End Region

#Region "Outros documentos"
    Public Sub LoadGridOcc()
        ''## Define o Data Source
        SetDataSourceGridOcc()

        ''## Cria o grid
        CreateGridOcc()
    End Sub
    ''' <summary>
    ''' The other-documents table follows the same create-once, clear, then query order, and stays
    ''' empty when _DsIde has no rows.
    ''' </summary>
    Private Sub SetDataSourceGridOcc()
        ''## Define o Data Source
        If _DtOcc Is Nothing Then
            _DtOcc = SBOForm.DataSources.DataTables.Add("_DtOcc")
        End If

        ''## Limpa o Data Source
        _DtOcc.Clear()

        ''## Verifica se ha registros no Data Source
        If _DsIde.Size = 0 Then
            Exit Sub
        End If

        ''## Prepara o texto da consulta
        Dim sqlAutXMl As String
        sqlAutXMl = String.Format(Controllers.QueryController.GetQuery("LORLEZAFrmCTe.SetDataSourceGridOcc.R"), _Doc.DocEntry, _Doc.DocObjectCodeEx)

        _DtOcc.ExecuteQuery(sqlAutXMl)
    End Sub
#End Region

End Class
End Namespace
