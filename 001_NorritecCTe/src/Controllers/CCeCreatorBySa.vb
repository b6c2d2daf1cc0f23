' Builds a printable correction-letter (CC-e) PDF for a CT-e document identified by DocEntry and
' ObjType. The constructor fills a typed CCe dataset from the company database and configuration
' (issuer, identification, event return, correction event and its corrections), derives display
' fields such as the masked key, barcode, receipt text, cancel flag and QR code, and then fixes
' the output PDF path. Generate feeds that dataset to a custom or built-in Crystal report, exports
' it, optionally opens it, and flags the CT-e as printed. The constructor's order matters because
' the path uses rows that DataBind loads, and Dispose releases the dataset afterwards.
Imports B1.Forms.Adapters
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports SAPbobsCOM
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Models
Imports Norritec.CTe.SEFAZInterfaces

Namespace Controllers
Public Class CCeCreatorBySa
    Implements IDisposable

    Private _CTeVersion As enCTeVersion
    Private _DocEntry As Integer
    Private _ObjType As String
    Private _Config As ConfigCTeModel
    Private _ModCte As String
    Private _Code As String
    ''' <summary>
    ''' Key of the event-return record; both the event-return and correction-event queries filter on
    ''' it.
    ''' </summary>
    Private _CodeRetEveCte As String
    Private _VerCte
    ''' <summary>
    ''' Typed dataset shared by every loader and formatter and handed to the report as its data
    ''' source.
    ''' </summary>
    Private _CCe As CCe
    ''' <summary>
    ''' Set once by CreatePathCCe; Generate exports to it, and the PathPDFDACTe property returns it.
    ''' </summary>
    Private _PathPDFDACTe As String

    ''' <summary>
    ''' Config is loaded by branch (BPLId) only when the caller passes none; DataBind must run
    ''' before CreatePathCCe, which reads the identification and event-return rows.
    ''' </summary>
    Public Sub New(DocEntry As Integer,
                   ObjType As String,
                   BPLId As Integer, ModCte As String, Code As String, CodeRetEveCte As String, VerCte As String,
                   Optional ByRef Config As ConfigCTeModel = Nothing)
        ' Armazena os parâmetros
        Me._DocEntry = DocEntry
        Me._ObjType = ObjType
        Me._Config = Config
        Me._ModCte = ModCte
        Me._Code = Code
        Me._CodeRetEveCte = CodeRetEveCte
        Me._VerCte = VerCte

        ' Carrega a configuração, se necessário
        If Me._Config Is Nothing Then
            Me._Config = ConfigCTeController.GetConfigCTe(BPLId)
        End If

        DataBind()
        CreatePathCCe()
    End Sub

    Private Sub DataBind()
        ' Mapeamento de dados para o Crystal Reports
        _CCe = New CCe
        ' Constraints are off so partial rows from separate queries can coexist without key or
        ' relation checks failing.
        _CCe.EnforceConstraints = False

        Dim wCodeRetEveCteSafe As String
        ' Single quotes are doubled so the code can sit inside a SQL string literal; Nothing
        ' becomes an empty filter value.
        wCodeRetEveCteSafe = If(_CodeRetEveCte, String.Empty).Replace("'", "''")

        Dim wWhereCodeRetEveCte As String
        wWhereCodeRetEveCte = String.Format("and ""Code""= '{0}'", wCodeRetEveCteSafe)

        Dim wWhereCodeEventoCte As String
        wWhereCodeEventoCte = String.Format("and ""U_CodeRetEveCte""= '{0}'", wCodeRetEveCteSafe)

        LoadEmitente()
        LoadDataTable(_CCe.__LORLEZA_CTE_IDE, , True)
        LoadDataTable(_CCe.__LORLEZA_CTE_RETEVECTE, , , wWhereCodeRetEveCte)
        LoadDataTable(_CCe.__LORLEZA_CTE_EVCCECTE, , , wWhereCodeEventoCte)
        Dim lwEveCCe As CCe.__LORLEZA_CTE_EVCCECTERow
        ' Assumes at least one correction-event row matched; an empty result throws here and the
        ' constructor fails.
        lwEveCCe = _CCe.__LORLEZA_CTE_EVCCECTE.Rows(0)
        Dim wCodeIfCorrecao As String
        wCodeIfCorrecao = lwEveCCe.Code
        ' The correction lines are linked to the event row's Code rather than to DocEntry, so a
        ' custom query replaces the generic one.
        LoadDataTable(_CCe.__LORLEZA_CTE_INFCORRECAO, , , , , String.Format(QueryController.GetQuery("CCeCreator.LoadInfCorrecao.R"), wCodeIfCorrecao))

        FormatChCte()
        FormatReciboSefaz()
        SetCancelled()
        SetURLQRCode()

        ' Marks all filled and edited rows as unchanged before the dataset goes to the report.
        _CCe.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Emitter data comes from configuration, not from a query; trade name reuses the company name
    ''' field.
    ''' </summary>
    Private Sub LoadEmitente()
        Dim lwInvoiceIssuer As CCe.__LORLEZA_CTE_EMITRow
        lwInvoiceIssuer = _CCe.__LORLEZA_CTE_EMIT.NewRow()
        With lwInvoiceIssuer
            .U_CNPJ = _Config.Issuer.CNPJFormatted
            .U_IE = _Config.Issuer.IE
            .U_xNome = _Config.Issuer.RS
            .U_xFant = _Config.Issuer.RS
            .U_xLgr = _Config.Issuer.Street
            .U_nro = _Config.Issuer.Number
            .U_xCpl = _Config.Issuer.AddressComplement
            .U_xBairro = _Config.Issuer.Neighborhood
            .U_xMun = _Config.Issuer.IBGECounty.CountyName
            .U_CEP = _Config.Issuer.CEP
            .U_UF = _Config.Issuer.StateSAP
            .U_fone = _Config.Issuer.Phone
            ' U_logo is a property passed ByRef, so VB copies the read bytes back into the row
            ' after the call.
            LoadLogoEmitente(.U_logo)
        End With
        _CCe.__LORLEZA_CTE_EMIT.Rows.Add(lwInvoiceIssuer)
    End Sub

    ''' <summary>
    ''' Looks for a per-branch JPEG in the company bitmap folder; if the folder or file is absent,
    ''' logo keeps its current value.
    ''' </summary>
    Private Sub LoadLogoEmitente(ByRef logo As Byte())
        Dim wOCompany As SAPbobsCOM.Company
        wOCompany = ApplicationAdapter.GetCompany()
        Dim wPath As String

        ' Try path property
        wPath = wOCompany.BitMapPath

        If Not String.IsNullOrEmpty(wPath) Then
            If My.Computer.FileSystem.DirectoryExists(wPath) Then
                Dim wFileName As String
                wFileName = String.Format("{0}\LOGO_LORLEZA_DACTE_EMITENTE_{1}.jpg", wPath, _Config.BPLId)

                If My.Computer.FileSystem.FileExists(wFileName) Then
                    logo = My.Computer.FileSystem.ReadAllBytes(wFileName)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' dt is late-bound, so any typed table with TableName and a Fill-compatible shape works; an
    ''' explicit Query overrides the table name, filter and Top.
    ''' </summary>
    Private Sub LoadDataTable(ByRef dt As Object,
                              Optional ByVal TableName As String = Nothing,
                              Optional ByVal Required As Boolean = False,
                              Optional ByVal AdditionalFilter As String = Nothing,
                              Optional ByVal Top As Integer = 0,
                              Optional ByVal Query As String = Nothing)

        If AdditionalFilter Is Nothing Then AdditionalFilter = String.Empty
        ' The dataset table name doubles as the database table name in the generic query.
        If TableName Is Nothing Then TableName = dt.TableName

        Dim wTop As String = ""
        ' Top above zero adds a row-limit fragment from a separate stored query; zero or less
        ' leaves it empty.
        If Top > 0 Then wTop = QueryController.GetQuery("DACTeCreator.LoadDataTable.R2", Top)

        Dim wQuery As String = ""

        If Query Is Nothing Then
            wQuery = QueryController.GetQuery(
               "DACTeCreator.LoadDataTable.R",
               TableName, _DocEntry, _ObjType, AdditionalFilter,
               wTop)
        Else
            wQuery = Query
        End If

        DirectAccessController.Fill(dt, wQuery)
    End Sub

    ''' <summary>
    ''' Groups the access key in blocks of four joined by dots, e.g. "12345678" gives "1234 5678 ",
    ''' trimmed and dotted to "1234.5678"; a 44-digit key gives 11 blocks.
    ''' </summary>
    Private Sub FormatChCte()
        Dim wIDE As CCe.__LORLEZA_CTE_IDERow
        wIDE = _CCe.__LORLEZA_CTE_IDE.Rows(0)

        Dim wNumMasc As String
        wNumMasc = String.Empty

        If Not String.IsNullOrEmpty(wIDE.U_chCte) Then

            Dim wCount As Integer
            wCount = 1

            For i = 0 To wIDE.U_chCte.Length - 1

                wNumMasc = wNumMasc & wIDE.U_chCte(i)

                ' wCount starts at 1 and is reset to 0 before the increment, so a space follows
                ' every fourth character.
                If wCount = 4 Then
                    wNumMasc = wNumMasc & Space(1)
                    wCount = 0
                End If

                wCount = wCount + 1

            Next

            ' The barcode is built only for a non-empty key; otherwise the mask stays empty and no
            ' barcode is set.
            wIDE.U_logoChCte = New Code128CGeneratorHelper(wIDE.U_chCte, 1, 360).Bytes
        End If

        ' Trim removes the trailing space added after the last full block before spaces become
        ' dots.
        wIDE.U_MascChCte = wNumMasc.Trim().Replace(" ", ".")
    End Sub

    Private Sub FormatReciboSefaz()
        If _CCe.__LORLEZA_CTE_RETEVECTE.Count > 0 Then
            Dim wCTeResponse As CCe.__LORLEZA_CTE_RETEVECTERow
            wCTeResponse = _CCe.__LORLEZA_CTE_RETEVECTE.Rows(0)

            Dim wDtHrPerc As DateTime
            ' The receipt timestamp uses a 'T' between date and time; replacing it with a space
            ' lets CDate parse it.
            wDtHrPerc = CDate(wCTeResponse.U_dhRecbto.Replace("T", " "))

            ' Display text is the receipt number, a dash, then the time as day/month/year
            ' hour:minute.
            wCTeResponse.U_DsRecSefaz = String.Format("{0} - {1}", wCTeResponse.U_nRec, wDtHrPerc.ToString("dd/MM/yyyy HH:mm"))
            wCTeResponse.U_OndeConsultar = "Consulta de autenticidade no portal nacional do CT-e, no site da SEFAZ autorizadora ou em http://www.cte.fazenda.gov.br"
        End If
    End Sub

    Private Sub SetURLQRCode()
        Dim wIDE As CCe.__LORLEZA_CTE_IDERow
        wIDE = _CCe.__LORLEZA_CTE_IDE.Rows(0)

        Dim wWSConfig As Models.WSSefazModel
        ' The QR endpoint is looked up by service name, environment, issuer state and emission
        ' type, so each combination may resolve to a different base URL.
        wWSConfig = WSSEFAZController.GetWSSefaz("CteQRCode", wIDE.U_tpAmb, _Config.Issuer.StateSAP, wIDE.U_tpEmis)

        Dim wURL As String
        ' Yields "<base>?chCTe=<key>&tpAmb=<environment>", which is then rendered as a bitmap into
        ' the identification row.
        wURL = String.Format("{0}?{1}", wWSConfig.URL, String.Format("chCTe={0}&tpAmb={1}", wIDE.U_chCte, wIDE.U_tpAmb))

        wIDE.U_qrCode = QRCodeHelper.GetBitmap(wURL)
    End Sub

    Private Sub SetCancelled()
        Dim wIDE As CCe.__LORLEZA_CTE_IDERow
        wIDE = _CCe.__LORLEZA_CTE_IDE.Rows(0)

        ' Only version 4.00 uses the v4 cancellation check; any other value uses the v3 check.
        Select Case _VerCte
            Case enCTeVersion.Vs400
                ' ObjType must be numeric, or CInt throws.
                If enviadorCTev400.CTeCancelledBySa(_DocEntry, CInt(_ObjType)) Then
                    wIDE.u_Cancelled = "Y"
                Else
                    wIDE.u_Cancelled = "N"
                End If

            Case Else
                If enviadorCTev300.CTeCancelledBySa(_DocEntry, CInt(_ObjType)) Then
                    wIDE.u_Cancelled = "Y"
                Else
                    wIDE.u_Cancelled = "N"
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Must be called on a fully constructed instance; it reads the dataset and the PDF path fixed
    ''' by the constructor.
    ''' </summary>
    Public Sub Generate(Optional ByVal OpenPDF As Boolean = True)

        Dim oRpt
        oRpt = Nothing
        ' Carrega o relatório customizado do usuário (se houver)
        If Not String.IsNullOrEmpty(_Config.DirCusCCe) Then
            Dim wPath As String
            wPath = String.Format("{0}\CCe-R-CUS.rpt", _Config.DirCusCCe)

            If My.Computer.FileSystem.FileExists(wPath) Then
                oRpt = New ReportDocument
                oRpt.Load(wPath)

                Dim oCompany As Company
                Dim oCrTableLogonInfo As New TableLogOnInfo

                oCompany = SubMain.SBOCompany
                oCrTableLogonInfo.ConnectionInfo.ServerName = oCompany.Server
                oCrTableLogonInfo.ConnectionInfo.DatabaseName = oCompany.CompanyDB

                If oCompany.UseTrusted = True Then
                    oCrTableLogonInfo.ConnectionInfo.IntegratedSecurity = True
                Else
                    oCrTableLogonInfo.ConnectionInfo.IntegratedSecurity = False
                    oCrTableLogonInfo.ConnectionInfo.UserID = DirectAccessController.GetDBUserName(oCompany.DbUserName)
                    Dim wPass As String
                    wPass = DirectAccessController.GetDBPassword()
                    ' The stored sentinel value is turned into an empty password.
                    If wPass = "#NULO#" Then wPass = String.Empty
                    oCrTableLogonInfo.ConnectionInfo.Password = wPass
                End If

                ApplyLogOnInfoAtRpt(oRpt, oCrTableLogonInfo)
                ' Subreports hold their own table list, so logon must be applied to each one
                ' separately.
                ApplyLogOnInfoAtSubRpt(oRpt, oCrTableLogonInfo)
            End If
        End If

        ' Falls back to the built-in report class when no custom file exists or no folder is
        ' configured.
        If oRpt Is Nothing Then oRpt = New CCe1

        ' Carrega o relatório
        oRpt.SetDataSource(_CCe)


        ' Reports may declare DocEntry and/or ObjType parameters; they are matched by name, and
        ' others are left untouched.
        If oRpt.DataDefinition.ParameterFields.Count > 0 Then
            ' Carrega os parâmetros DocEntry e ObjType

            Dim newParameterDiscrete As ParameterDiscreteValue
            newParameterDiscrete = New ParameterDiscreteValue
            newParameterDiscrete.Value = _DocEntry

            Dim newParameterValues As ParameterValues
            newParameterValues = New ParameterValues
            newParameterValues.Add(newParameterDiscrete)

            Dim newParameterDiscreteObj As ParameterDiscreteValue
            newParameterDiscreteObj = New ParameterDiscreteValue
            ' Int32.Parse throws if ObjType is not numeric.
            newParameterDiscreteObj.Value = Int32.Parse(_ObjType)

            Dim newParameterValuesObj As ParameterValues
            newParameterValuesObj = New ParameterValues
            newParameterValuesObj.Add(newParameterDiscreteObj)

            For i As Integer = 0 To oRpt.DataDefinition.ParameterFields.Count - 1
                Dim wParam = oRpt.DataDefinition.ParameterFields.Item(i)

                If wParam.Name = "DocEntry" Then
                    oRpt.DataDefinition.ParameterFields.Item(i).ApplyCurrentValues(newParameterValues)
                Else
                    Dim wParam2 = oRpt.DataDefinition.ParameterFields.Item(i)
                    If wParam2.Name = "ObjType" Then
                        oRpt.DataDefinition.ParameterFields.Item(i).ApplyCurrentValues(newParameterValuesObj)
                    End If
                End If
            Next

        End If

        ' The Finally disposes the report whether verification or export fails.
        Try
        ' Atualizar a tabela de banco
        oRpt.VerifyDatabase()

        ' Exporta relatório
        Try
            oRpt.ExportToDisk(ExportFormatType.PortableDocFormat, _PathPDFDACTe)
        Catch ex As Exception
            Dim lwMessage As String
            lwMessage = String.Format("{0} Descrição do erro: {1}", CReportsController.GetCRErrorDescription(), ex.Message)

            ' Export failures are rethrown with the Crystal error description prepended to the
            ' original message.
            Throw New CRExceptionModel(lwMessage)
        End Try


        Finally
        ' Libera relatório da memória
        oRpt.Dispose()
        End Try

        ' Abre o arquivo como pedido pelo usuário
        If OpenPDF Then
            UIController.OpenFile(_PathPDFDACTe)
        End If

        'Atualiza campo de CTe impresso
        Dim wUserTable As SAPbobsCOM.UserTable
        ' After export, the identification record is flagged as printed by setting U_CteImp to
        ' "Y".
        wUserTable = UserTableController.GetUserTable("LORLEZA_CTE_IDE")

        Dim wCode As String
        wCode = GetIdeCode(_DocEntry, _ObjType)

        ' The update runs only when a record exists for the code; an empty code from GetIdeCode
        ' leads no record to be updated.
        If wUserTable.GetByKey(wCode) Then
            wUserTable.UserFields.Fields.Item("U_CteImp").Value = "Y"
            wUserTable.Update()
        End If

    End Sub

    Private Sub ApplyLogOnInfoAtRpt(ByRef oRPT As ReportDocument, ByRef ConInfo As TableLogOnInfo)
        ' Applies table information to Tables in Main Report.
        For x As Integer = 0 To oRPT.Database.Tables.Count - 1
            ' Applies the same logon to every table of the given report, main report or subreport.
            oRPT.Database.Tables(x).ApplyLogOnInfo(ConInfo)
        Next
    End Sub

    Private Sub ApplyLogOnInfoAtSubRpt(ByRef oRPT As ReportDocument, ByRef ConInfo As TableLogOnInfo)
        ' Applies table information to Sub Reports.
        If oRPT.Subreports.Count > 0 Then
            ' Only one level of subreports is handled, since ApplyLogOnInfoAtRpt does not recurse.
            For y As Integer = 0 To oRPT.Subreports.Count - 1
                ApplyLogOnInfoAtRpt(oRPT.Subreports(y), ConInfo)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Resolves the identification record's Code for a document; null or DBNull from the query
    ''' becomes an empty string.
    ''' </summary>
    Private Shared Function GetIdeCode(ByVal DocEntry As Integer, ByVal ObjType As String) As String
        Dim wQuery As String
        wQuery = QueryController.GetQuery("DACTeCreator.GetIdeCode.R", DocEntry, ObjType)
        Dim lwCode As Object
        lwCode = DirectAccessController.GetValue(wQuery)

        If lwCode IsNot Nothing AndAlso lwCode IsNot DBNull.Value Then
            Return lwCode
        Else
            Return String.Empty
        End If
    End Function

    Private Sub CreatePathCCe()
        ' The base folder must already exist; only the LORLEZA-DACTe subfolder is created.
        If Not My.Computer.FileSystem.DirectoryExists(_Config.DirDacte) Then
            Throw New System.Exception("Diretório de geração de DACT-e's não definido em Configurações iniciais.")
        End If

        ' Verifica existência do diretório [DIRETORIO]\LORLEZA-DACTe
        Dim wPathDACTe As String
        ' For example, with DocEntry 15 and ObjType "13" the file becomes
        ' "<DirDacte>\LORLEZA-DACTe\CCe-<key>-<nRec>-15-13.pdf".
        wPathDACTe = String.Format("{0}\LORLEZA-DACTe", _Config.DirDacte)

        If Not My.Computer.FileSystem.DirectoryExists(wPathDACTe) Then
            ' Se não existir, cria o diretório
            My.Computer.FileSystem.CreateDirectory(wPathDACTe)
        End If

        Dim wIDE As CCe.__LORLEZA_CTE_IDERow
        wIDE = _CCe.__LORLEZA_CTE_IDE.Rows(0)

        Dim wCTeResp As CCe.__LORLEZA_CTE_RETEVECTERow
        ' Needs an event-return row; an empty result throws here during construction.
        wCTeResp = _CCe.__LORLEZA_CTE_RETEVECTE.Rows(0)
        _PathPDFDACTe = String.Format("{0}\CCe-{1}-{2}-{3}-{4}.pdf", wPathDACTe, wIDE.U_chCte, wCTeResp.U_nRec, _DocEntry, _ObjType)
    End Sub

    Public ReadOnly Property PathPDFDACTe As String
        Get
            Return _PathPDFDACTe
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Setting the field to Nothing makes later calls do nothing.
        If _CCe IsNot Nothing Then
            _CCe.Dispose()
            _CCe = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Writes the built-in report template as a Crystal .rpt file into an existing folder; an
    ''' existing file is rejected only when Sobrepor is False.
    ''' </summary>
    Public Shared Sub ExportRPT(ByVal Path As String, ByVal FileName As String, Optional ByVal Sobrepor As Boolean = True)
        Try
            If Not My.Computer.FileSystem.DirectoryExists(Path) Then
                Throw New Exception(String.Format("Diretório [{0}] não encontrado.", Path))
            End If

            Dim wFileName As String
            wFileName = String.Format("{0}\{1}", Path, FileName)

            If Not Sobrepor Then
                If My.Computer.FileSystem.FileExists(wFileName) Then
                    Throw New Exception(String.Format("Já existe um arquivo no diretório [{0}] com o mesmo nome.", Path))
                End If
            End If

            ' Using disposes the report once it is written, even when the export throws.
            Using wRpt As ReportDocument = CType(GetRptCCe(enCTeVersion.Vs300), ReportDocument)
                wRpt.ExportToDisk(ExportFormatType.CrystalReport, wFileName)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Always returns the built-in report class, whatever version is passed.
    ''' </summary>
    Private Shared Function GetRptCCe(Optional ByVal CTeVs As enCTeVersion = enCTeVersion.Vs300)
        Return New CCe1
    End Function


End Class
End Namespace
