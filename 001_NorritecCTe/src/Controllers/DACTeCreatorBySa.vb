' Builds the printable CT-e document (DACT-e) as a PDF for one stored document identified by
' DocEntry and ObjType. The constructor resolves the configuration and schema version, fills a
' typed DACTe dataset one table at a time from queries, and then derives display fields such as
' the masked key, barcodes, protocol text, contingency key, cancellation flag and QR code.
' Generate binds that dataset to a custom .rpt from the configured folder or to a built-in report,
' exports the PDF to the path fixed at construction, and marks the document as printed. Most
' derivation steps read the first IDE row, so that table must be loaded before them.
Imports System.ComponentModel.DataAnnotations.Schema
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Models
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Norritec.CTe.SEFAZInterfaces
Imports B1.Forms.Adapters

Namespace Controllers
''' <summary>
''' The instance owns the filled dataset until Dispose. The expected sequence is to construct it,
''' optionally read PathPDFDACTe, call Generate, and then dispose it.
''' </summary>
Public Class DACTeCreatorBySa
    Implements IDisposable
    ''' <summary>
    ''' Schema version of this document. It only picks the built-in report layout when no custom
    ''' report file is found.
    ''' </summary>
    Private _CTeVersion As enCTeVersion
    Private _DocEntry As Integer
    Private _ObjType As String
    Private _Config As ConfigCTeModel
    ''' <summary>
    ''' Document model. The value "67" switches both data loading and report selection to the
    ''' service-order variant.
    ''' </summary>
    Private _ModCte As String
    ''' <summary>
    ''' Compared with 2 in SetCancelled to choose which sender class checks for cancellation.
    ''' </summary>
    Private _VerCte As String
    Private _DACTE As DACTe
    ''' <summary>
    ''' Set once by CreatePathDACTe during construction. Generate writes the PDF here and
    ''' PathPDFDACTe returns it.
    ''' </summary>
    Private _PathPDFDACTe As String

    ''' <summary>
    ''' The order matters. Configuration must be resolved before DataBind because LoadEmitente and
    ''' IncluiImpFed read it. DataBind must run before CreatePathDACTe because the file name uses
    ''' the loaded access key.
    ''' </summary>
    Sub New(DocEntry As Integer, ObjType As String, BPLId As Integer, ModCte As String, VerCte As String, Optional ByRef Config As ConfigCTeModel = Nothing)
        _DocEntry = DocEntry
        _ObjType = ObjType
        _Config = Config
        _ModCte = ModCte
        _VerCte = VerCte

        ' A caller may pass an already loaded configuration to skip the lookup by branch.
        If _Config Is Nothing Then _Config = ConfigCTeController.GetConfigCTe(BPLId)

        _CTeVersion = CTeVersionController.GetCTeVersionBySa(DocEntry, ObjType)

        DataBind()
        CreatePathDACTe()
    End Sub

    ''' <summary>
    ''' Fills every table and then derives the computed columns. Loading comes first because every
    ''' Format and Set step reads data loaded here.
    ''' </summary>
    Private Sub DataBind()
        _DACTE = New DACTe
        ' Constraint checks are turned off so that tables can be filled one at a time, in this
        ' order, without failing while related rows are still missing.
        _DACTE.EnforceConstraints = False

        LoadEmitente()
        ' IDE is loaded right after the emitter because LoadTomador, LoadDocOrig, LoadLeiTransp
        ' and every later Format and Set step read its first row.
        LoadDataTable(_DACTE.__LORLEZA_CTE_IDE, Required:=True)
        LoadDataTable(_DACTE.__LORLEZA_CTE_DEST)
        LoadDataTable(_DACTE.__LORLEZA_CTE_REM)
        LoadDataTable(_DACTE.__LORLEZA_CTE_EXPED)
        LoadDataTable(_DACTE.__LORLEZA_CTE_RECEB)
        LoadTomador()
        LoadDataTable(_DACTE.__LORLEZA_CTE_ICMS)
        LoadDataTable(_DACTE.__LORLEZA_CTE_COMP)
        LoadDataTable(_DACTE.__LORLEZA_CTE_COMPL)
        ' Only event rows whose status equals 100 are kept, so FormatReciboSefaz sees only those.
        LoadDataTable(_DACTE.__LORLEZA_CTE_RETEVECTE, AdditionalFilter:="and ""U_cStat""=100")
        ' Only one insurance row is loaded.
        LoadDataTable(_DACTE.__LORLEZA_CTE_SEG, Top:=1)
        LoadDocOrig()
        LoadLeiTransp()
        LoadDataTable(_DACTE.__LORLEZA_CTE_OBSCONT)
        LoadDataTable(_DACTE.__LORLEZA_CTE_OBSFISCO)
        LoadInfQ()
        LoadDataTable(_DACTE.__LORLEZA_CTE_RODO)
        LoadDataTable(_DACTE.__LORLEZA_CTE_VEIC)
        LoadDataTable(_DACTE.__LORLEZA_CTE_MOTO)
        LoadDataTable(_DACTE.__LORLEZA_CTE_VALEPED)
        LoadDataTable(_DACTE.__LORLEZA_CTE_LACRODO)
        LoadDataTable(_DACTE.__LORLEZA_CTE_AEREO)
        LoadDataTable(_DACTE.__LORLEZA_CTE_INFMANU)
        LoadDataTable(_DACTE.__LORLEZA_CTE_CARGAESP)
        LoadDataTable(_DACTE.__LORLEZA_CTE_PREVENT)
        LoadDataTable(_DACTE.__LORLEZA_CTE_PASS)
        LoadDataTable(_DACTE.__LORLEZA_CTE_AQUAV)
        LoadDataTable(_DACTE.__LORLEZA_CTE_BALSA)
        ' The container seal table comes from its own named query, formatted with DocEntry and
        ' ObjType, instead of the generic per-table query.
        LoadDataTable(_DACTE.__LORLEZA_CTE_DET_CONT_LACRE, Query:=String.Format(QueryController.GetQuery("DACTeCreator.DataBind.R"), _DocEntry, _ObjType))
        LoadDataTable(_DACTE.__LORLEZA_CTE_FERROV)
        LoadDataTable(_DACTE.__LORLEZA_CTE_FERROENV)
        LoadDataTable(_DACTE.__LORLEZA_CTE_DETVAG)
        LoadDataTable(_DACTE.__LORLEZA_CTE_MULTIMODAL)

        ' The extra tables, route, road data and federal tax note apply only to model 67.
        If _ModCte = "67" Then
            LoadDataTable(_DACTE.__LORLEZA_CTE_IMP_FEDERAL)
            LoadDataTable(_DACTE.__LORLEZA_CTE_INF_OS)
            LoadDataTable(_DACTE.__LORLEZA_CTE_INFGTVE)
            LoadPercur()
            LoadRodoOS()
            IncluiImpFed()
        End If

        ' These steps run after all loads because they read IDE, REM, DEST, ICMS and RETEVECTE
        ' rows.
        FormatChCte()
        FormatReciboSefaz()
        FormatChContingenciaFS()
        SetCancelled()
        SetURLQRCode()

        ' Marks every row as unchanged, so the report sees the filled and computed values as the
        ' current state.
        _DACTE.AcceptChanges()
    End Sub
    ''' <summary>
    ''' Builds the single emitter row from configuration rather than from a query. The trade name
    ''' column reuses the legal name.
    ''' </summary>
    Private Sub LoadEmitente()
        Dim Row As DACTe.__LORLEZA_CTE_EMITRow = _DACTE.__LORLEZA_CTE_EMIT.NewRow

        With Row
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
            ' The row's logo column is passed ByRef, so Visual Basic writes any bytes read back
            ' into the property.
            LoadLogoEmitente(.U_logo)
        End With

        _DACTE.__LORLEZA_CTE_EMIT.Rows.Add(Row)
    End Sub
    ''' <summary>
    ''' Leaves the logo unset when the bitmap path is empty or the folder does not exist.
    ''' </summary>
    Private Sub LoadLogoEmitente(ByRef logo As Byte())
        Dim Company = ApplicationAdapter.GetCompany()
        Dim Path = Company.BitMapPath

        If Not String.IsNullOrEmpty(Path) Then
            If My.Computer.FileSystem.DirectoryExists(Path) Then
                ' The logo file is expected to be named LOGO_LORLEZA_DACTE_EMITENTE_{BPLId}.jpg in
                ' the company bitmap folder, for example ..._EMITENTE_3.jpg. If it is absent, the
                ' logo is left unset.
                Dim FileName = String.Format("{0}\LOGO_LORLEZA_DACTE_EMITENTE_{1}.jpg", Path, _Config.BPLId)

                If My.Computer.FileSystem.FileExists(FileName) Then logo = My.Computer.FileSystem.ReadAllBytes(FileName)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills the given typed table from a query. By default the query is the generic per-table
    ''' query keyed by DocEntry and ObjType, with an optional filter and row limit. TableName lets a
    ''' table be filled from another table's source, as LoadTomador does.
    ''' </summary>
    Private Sub LoadDataTable(ByRef dt As Object, Optional TableName As String = Nothing, Optional Required As Boolean = False, Optional AdditionalFilter As String = Nothing, Optional Top As Integer = 0, Optional Query As String = Nothing)
        If AdditionalFilter Is Nothing Then AdditionalFilter = String.Empty
        If TableName Is Nothing Then TableName = dt.TableName

        Dim InternalQuery As String = ""
        Dim Limit As String = ""

        ' A row limit clause is built only for positive Top. With zero, the limit stays empty and
        ' every matching row is loaded.
        If Top > 0 Then Limit = QueryController.GetQuery("DACTeCreator.LoadDataTable.R2", Top)

        ' An explicit Query takes precedence, and TableName, AdditionalFilter and Top are then
        ' ignored.
        If Query Is Nothing Then
            InternalQuery = QueryController.GetQuery("DACTeCreator.LoadDataTable.R", TableName, _DocEntry, _ObjType, AdditionalFilter, Limit)
        Else
            InternalQuery = Query
        End If

        DirectAccessController.Fill(dt, InternalQuery)
    End Sub
    ''' <summary>
    ''' Builds the dotted display form of the access key and its barcode. For example, "123456789"
    ''' becomes "1234 5678 9" and then "1234.5678.9".
    ''' </summary>
    Private Sub FormatChCte()
        Dim Row As DACTe.__LORLEZA_CTE_IDERow = _DACTE.__LORLEZA_CTE_IDE.Rows(0)
        Dim chcte As String = String.Empty

        If Not String.IsNullOrEmpty(Row.U_chCte) Then
            Dim cont As Integer = 1

            ' A counter runs from 1 to 4 and inserts a space after every fourth character, then
            ' restarts.
            For i = 0 To Row.U_chCte.Length - 1
                chcte &= Row.U_chCte(i)

                If cont = 4 Then
                    chcte &= Strings.Space(1)
                    cont = 0
                End If

                cont += 1
            Next

            ' The barcode encodes the raw key without separators.
            Row.U_logoChCte = New Code128CGeneratorHelper(Row.U_chCte, 1, 360).Bytes
        End If

        ' Trim drops the trailing space added when the key length is a multiple of 4. For an empty
        ' key, the mask becomes an empty string.
        Row.U_MascChCte = chcte.Trim().Replace(" ", ".")
    End Sub
    ''' <summary>
    ''' Only the first authorized event row is used. When none was loaded, the protocol text and
    ''' lookup note stay unset.
    ''' </summary>
    Private Sub FormatReciboSefaz()
        If _DACTE.__LORLEZA_CTE_RETEVECTE.Count > 0 Then
            Dim Row As DACTe.__LORLEZA_CTE_RETEVECTERow = _DACTE.__LORLEZA_CTE_RETEVECTE.Rows(0)
            ' The timestamp is stored with a "T" between date and time, so it is replaced with a
            ' space before CDate parses it.
            Dim dt As Date = CDate(Row.U_dhRecbto.Replace("T", " "))
            Row.U_DsRecSefaz = String.Format("PROTOCOLO DE AUTORIZAÇÃO DE USO {0} - {1}", Row.U_nRec, dt.ToString("dd/MM/yyyy HH:mm"))
            Row.U_OndeConsultar = "Consulta de autenticidade no portal nacional do CT-e, no site da SEFAZ autorizadora ou em http://www.cte.fazenda.gov.br"
        End If
    End Sub
    ''' <summary>
    ''' Runs only for emission type "5". It builds a contingency key from party, value and date
    ''' data, appends a modulo 11 check digit, and stores its dotted mask, barcode and notice text.
    ''' </summary>
    Private Sub FormatChContingenciaFS()
        'Não precisa chamar o método para validar. Ao receber o retorno, já foi validado.
        Dim Row As DACTe.__LORLEZA_CTE_IDERow = _DACTE.__LORLEZA_CTE_IDE.Rows(0)

        If Row.U_tpEmis = "5" Then 'FSDA
            Dim Entity

            ' The sender is preferred and the recipient is the fallback. With neither present,
            ' printing stops with an exception.
            If _DACTE.__LORLEZA_CTE_REM.Rows.Count > 0 Then
                Entity = _DACTE.__LORLEZA_CTE_REM.Rows(0)
            ElseIf _DACTE.__LORLEZA_CTE_DEST.Rows.Count > 0 Then
                Entity = _DACTE.__LORLEZA_CTE_DEST.Rows(0)
            Else
                Throw New Exception("Remetente e Destinatário não encontrados neste CT-e.")
            End If

            ' Both flags default to 2. ICMS CST 00, 20 or 90 sets tpServ to 1, and CST 60 or 80
            ' sets tpTomador to 1. Any other CST, or no ICMS row, keeps both at 2.
            Dim tpServ As Integer = 2
            Dim tpTomador As Integer = 2
            Dim Chave As String = String.Empty

            If _DACTE.__LORLEZA_CTE_ICMS.Count > 0 Then
                Dim Icms As DACTe.__LORLEZA_CTE_ICMSRow = _DACTE.__LORLEZA_CTE_ICMS.Rows(0)

                If Icms.U_CST = "00" Or Icms.U_CST = "20" Or Icms.U_CST = "90" Then
                    tpServ = 1
                ElseIf Icms.U_CST = "60" Or Icms.U_CST = "80" Then
                    tpTomador = 1
                End If
            End If

            ' The sequence is 2 state digits, 1 emission type digit, a 14-digit CNPJ, a 14-digit
            ' value, 1 digit each for tpServ and tpTomador, and a 2-digit day, which makes 35
            ' digits.
            Dim sb As New Text.StringBuilder

            sb.Append(Mid(Entity.U_cMun, 1, 2))
            sb.Append(Row.U_tpEmis)
            sb.Append(Entity.U_CNPJ.PadLeft(14, "0"))
            ' The total is formatted with 2 decimals and all separators are removed. For example,
            ' 1234.5 gives 123450, padded to 00000000123450.
            sb.Append(FormatNumber(Row.U_vTPrest, 2).Replace(".", "").Replace(",", "").PadLeft(14, "0"))
            sb.Append(tpServ)
            sb.Append(tpTomador)
            sb.Append(Row.U_dEmi.ToString("dd"))

            Dim Sequencia As String = sb.ToString
            ' There is one weight per digit of the 35-digit sequence. The loop below multiplies
            ' each digit by its weight and sums the products.
            Dim Weights As Integer() = New Integer() {4, 3, 2, 9, 8, 7, 6, 5, 4, 3, 2, 9, 8, 7, 6, 5, 4, 3, 2, 9, 8, 7, 6, 5, 4, 3, 2, 9, 8, 7, 6, 5, 4, 3, 2}
            Dim Soma As Integer = 0
            Dim Cont As Integer = 0

            While Cont <= (Weights.Length - 1)
                Soma += (Integer.Parse(Sequencia(Cont)) * Weights(Cont))

                Cont += 1
            End While

            ' A remainder of 0 or 1 gives check digit 0, and any other remainder r gives 11 minus
            ' r. For example, a sum of 200 leaves remainder 2 and gives 9.
            Dim Resto As Integer = Soma Mod 11
            Dim DV As String

            If Resto = 0 Or Resto = 1 Then
                DV = 0
            Else
                DV = 11 - Resto
            End If

            sb.Append(DV)
            Chave = sb.ToString
            Dim i As Integer = 1

            ' Groups the 36-character key in fours, just as FormatChCte does, before trimming and
            ' replacing the spaces with dots.
            For intN As Integer = 0 To (Chave.Length - 1)
                Row.U_MascFS &= Chave(intN)

                If i = 4 Then
                    Row.U_MascFS &= Strings.Space(1)
                    i = 0
                End If

                i += 1
            Next

            Row.U_MascFS = Row.U_MascFS.Trim().Replace(" ", ".")
            ' The barcode uses the unmasked key. The mask is then wrapped in the printed
            ' contingency notice, with a carriage return between the parts.
            Row.U_logoFS = New Code128CGeneratorHelper(Chave, 1, 360).Bytes
            Row.U_MascFS = String.Format("DADOS DO CT-E {0}{1}DACT-e em contingência. Impresso em decorrência de problemas técnicos.", Row.U_MascFS, Chr(13))
        End If
    End Sub
    ''' <summary>
    ''' Looks up the QR code service URL for the environment, issuer state and emission type. It
    ''' appends the key and environment as query parameters, renders a bitmap and stores it in the
    ''' IDE row.
    ''' </summary>
    Private Sub SetURLQRCode()
        Dim Row As DACTe.__LORLEZA_CTE_IDERow = _DACTE.__LORLEZA_CTE_IDE.Rows(0)
        Dim QRCodeUrl As String = WSSEFAZController.GetWSSefaz("CteQRCode", Row.U_tpAmb, _Config.Issuer.StateSAP, Row.U_tpEmis).URL
        Dim CTeUrl As String = String.Format("{0}?chCTe={1}&tpAmb={2}", QRCodeUrl, Row.U_chCte, Row.U_tpAmb)

        Row.U_qrCode = QRCodeHelper.GetBitmap(CTeUrl)
    End Sub
    ''' <summary>
    ''' Stores "Y" or "N" in the IDE row from the cancellation check of the matching sender, so the
    ''' report can show the cancelled state.
    ''' </summary>
    Private Sub SetCancelled()
        Dim Row As DACTe.__LORLEZA_CTE_IDERow = _DACTE.__LORLEZA_CTE_IDE.Rows(0)

        ' _VerCte is a string that is compared with the number 2. Any other value uses the older
        ' sender's check.
        If (_VerCte = 2) Then
            If enviadorCTev400.CTeCancelledBySa(_DocEntry, _ObjType) Then
                Row.u_Cancelled = "Y"
            Else
                Row.u_Cancelled = "N"
            End If
        Else
            If enviadorCTev300.CTeCancelledBySa(_DocEntry, _ObjType) Then
                Row.u_Cancelled = "Y"
            Else
                Row.u_Cancelled = "N"
            End If
        End If

    End Sub
    ''' <summary>
    ''' The payer code 0 to 3 picks which party's table fills the payer and payer address tables.
    ''' Any other code fills them from their own tables.
    ''' </summary>
    Private Sub LoadTomador()
        Dim Row As DACTe.__LORLEZA_CTE_IDERow = _DACTE.__LORLEZA_CTE_IDE.Rows(0)
        Dim TipoTomador As String = Row.U_toma

        Select Case TipoTomador
            Case "0" 'Remetente
                LoadDataTable(_DACTE.__LORLEZA_CTE_TOMA4, "@LORLEZA_CTE_REM")
                LoadDataTable(_DACTE.__LORLEZA_CTE_ENDERTOMA, "@LORLEZA_CTE_REM")
            Case "1" 'Expedidor
                LoadDataTable(_DACTE.__LORLEZA_CTE_TOMA4, "@LORLEZA_CTE_EXPED")
                LoadDataTable(_DACTE.__LORLEZA_CTE_ENDERTOMA, "@LORLEZA_CTE_EXPED")
            Case "2" 'Recebedor
                LoadDataTable(_DACTE.__LORLEZA_CTE_TOMA4, "@LORLEZA_CTE_RECEB")
                LoadDataTable(_DACTE.__LORLEZA_CTE_ENDERTOMA, "@LORLEZA_CTE_RECEB")
            Case "3" 'Destinatário
                LoadDataTable(_DACTE.__LORLEZA_CTE_TOMA4, "@LORLEZA_CTE_DEST")
                LoadDataTable(_DACTE.__LORLEZA_CTE_ENDERTOMA, "@LORLEZA_CTE_DEST")
            Case Else
                LoadDataTable(_DACTE.__LORLEZA_CTE_TOMA4)
                LoadDataTable(_DACTE.__LORLEZA_CTE_ENDERTOMA)
        End Select
    End Sub
    ''' <summary>
    ''' Collapses all quantity lines into one row keyed by unit code. Kilograms and tonnes are added
    ''' together in kilograms, while each other unit keeps only the last value read. No row is added
    ''' when the query returns nothing.
    ''' </summary>
    Private Sub LoadInfQ()
        Dim Query As String = QueryController.GetQuery("DACTeCreator.LoadInfQ.R", _DocEntry, _ObjType)
        Dim Lst As List(Of InfQ) = DirectAccessController.GetList(Of InfQ)(Query)

        If Lst IsNot Nothing Then
            If Lst.Count > 0 Then
                Dim Row As DACTe.__LORLEZA_CTE_INFQRow = _DACTE.__LORLEZA_CTE_INFQ.NewRow
                ' Starts at zero so that the additions below have a defined base.
                Row.U_qCargaKG = 0

                For Each item As InfQ In Lst
                    With Row
                        ' For example, a "01" line of 500 and a "02" line of 2 give 500 + 2000 =
                        ' 2500 kilograms.
                        Select Case item.cUnid
                            Case "00"
                                .U_qCargaM3 = item.qCarga
                            Case "01"
                                .U_qCargaKG += item.qCarga
                            Case "02"
                                .U_qCargaKG += (item.qCarga * 1000)
                            Case "03"
                                .U_qCargaUN = item.qCarga
                            Case "04"
                                .U_qCargaL = item.qCarga
                            Case "05"
                                .U_qCargaMMBTU = item.qCarga
                        End Select
                    End With
                Next

                _DACTE.__LORLEZA_CTE_INFQ.Rows.Add(Row)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Joins the state codes along the route into one comma-separated string, such as "PR,SC".
    ''' </summary>
    Private Sub LoadPercur()
        Dim Query As String = QueryController.GetQuery("DACTeCreator.LoadPercur.R", _DocEntry, _ObjType)
        Dim Lst As List(Of perUF) = DirectAccessController.GetList(Of perUF)(Query)
        Dim perF = ""

        If Lst IsNot Nothing AndAlso Lst.Count > 0 Then
            For Each pur As perUF In Lst
                If String.IsNullOrEmpty(perF) Then
                    perF = pur.xUFPer
                Else
                    perF &= "," & pur.xUFPer
                End If
            Next
        End If

        ' The route row is added even when no state was returned, with an empty string.
        Dim Row As DACTe.__LORLEZA_CTE_PERCURRow = _DACTE.__LORLEZA_CTE_PERCUR.NewRow

        With Row
            .U_xUFPer = perF
        End With

        _DACTE.__LORLEZA_CTE_PERCUR.Rows.Add(Row)
    End Sub
    ''' <summary>
    ''' The road service-order table is loaded only for modal 1, and its first row is then read.
    ''' </summary>
    Private Sub LoadRodoOS()
        Dim Row As DACTe.__LORLEZA_CTE_IDERow = _DACTE.__LORLEZA_CTE_IDE.Rows(0)

        If Row.U_modal = 1 Then
            Dim RodoOsRow As DACTe.__LORLEZA_CTE_RODO_OSRow

            LoadDataTable(_DACTE.__LORLEZA_CTE_RODO_OS)
            RodoOsRow = _DACTE.__LORLEZA_CTE_RODO_OS.Rows(0)

            ' When no CNPJ is present, the CPF is copied into the CNPJ column, so the report shows
            ' whichever document number exists.
            If String.IsNullOrEmpty(RodoOsRow.U_CNPJ) Then RodoOsRow.U_CNPJ = RodoOsRow.U_CPF
        End If
    End Sub
    ''' <summary>
    ''' Appends the federal tax amounts to the first complementary observation. This happens only
    ''' when a federal tax row exists, the configuration enables it, and an observation row is
    ''' present to receive the text.
    ''' </summary>
    Private Sub IncluiImpFed()
        Dim EnterLines As String = " "

        If _DACTE.__LORLEZA_CTE_IMP_FEDERAL.Count > 0 Then
            If _Config.ImpFedObs AndAlso _DACTE.__LORLEZA_CTE_COMPL.Count > 0 Then
                Dim Row As DACTe.__LORLEZA_CTE_IMP_FEDERALRow = _DACTE.__LORLEZA_CTE_IMP_FEDERAL.Rows(0)
                Dim ObsRow As DACTe.__LORLEZA_CTE_COMPLRow = _DACTE.__LORLEZA_CTE_COMPL.Rows(0)
                Dim Obs As String = ObsRow.U_xObs

                Obs &= " Impostos Federais:"

                ' Only positive amounts are listed, each formatted with the "n" number format.
                If Row.U_vPIS > 0 Then
                    Dim tmp As String = String.Format("PIS(R${0}),", Row.U_vPIS.ToString("n"))

                    Obs &= tmp
                End If

                If Row.U_vCOFINS > 0 Then
                    Dim tmp As String = String.Format("COFINS(R${0}),", Row.U_vCOFINS.ToString("n"))

                    Obs &= tmp
                End If

                If Row.U_vIRRF > 0 Then
                    Dim tmp As String = String.Format("IR(R${0}),", Row.U_vIRRF.ToString("n"))

                    Obs &= tmp
                End If

                If Row.U_vINSS > 0 Then
                    Dim tmp As String = String.Format("INSS(R${0}),", Row.U_vINSS.ToString("n"))

                    Obs &= tmp
                End If

                If Row.U_vCSLL > 0 Then
                    Dim tmp As String = String.Format("CSLL(R${0})", Row.U_vCSLL.ToString("n"))

                    Obs &= tmp
                End If

                ObsRow.U_xObs = Obs
            End If
        End If

    End Sub
    ''' <summary>
    ''' Adds a synthetic observation row stating the approximate total tax from IDE. Code and Name
    ''' are set to "-1" so the row is told apart from stored rows. It runs before the observation
    ''' table itself is filled.
    ''' </summary>
    Private Sub LoadLeiTransp()
        Dim RowIDE As DACTe.__LORLEZA_CTE_IDERow = _DACTE.__LORLEZA_CTE_IDE.Rows(0)
        Dim Row As DACTe.__LORLEZA_CTE_OBSCONTRow = _DACTE.__LORLEZA_CTE_OBSCONT.New__LORLEZA_CTE_OBSCONTRow

        Row.Code = "-1"
        Row.Name = "-1"
        Row.U_xCampo = "LeiTransp"
        Row.U_xTexto = String.Format("O valor aproximado de tributos incidentes sobre o preço deste serviço é de R$ {0}", RowIDE.U_vTotTrib.ToString("n"))
        Row.U_DocEntry = _DocEntry
        Row.U_ObjType = _ObjType

        _DACTE.__LORLEZA_CTE_OBSCONT.Add__LORLEZA_CTE_OBSCONTRow(Row)
    End Sub
    ''' <summary>
    ''' Modal 3 uses a different original-documents query. Every other modal uses the default one.
    ''' </summary>
    Private Sub LoadDocOrig()
        Dim RowIDE As DACTe.__LORLEZA_CTE_IDERow = _DACTE.__LORLEZA_CTE_IDE.Rows(0)

        If RowIDE.U_modal = 3 Then
            LoadDataTable(_DACTE.__LORLEZA_CTE_DOCORIG, Query:=String.Format(QueryController.GetQuery("DACTeCreator.LoadDocOrig.R2"), _DocEntry, _ObjType))
        Else
            LoadDataTable(_DACTE.__LORLEZA_CTE_DOCORIG, Query:=String.Format(QueryController.GetQuery("DACTeCreator.LoadDocOrig.R"), _DocEntry, _ObjType))
        End If
    End Sub
    ''' <summary>
    ''' Chooses and prepares the report, exports the PDF, and then flags the document as printed.
    ''' The flag is set only after a successful export, because any failure throws before that
    ''' point.
    ''' </summary>
    Public Sub Generate(Optional OpenPDF As Boolean = True)
        Dim Report = Nothing
        Dim RptDirectory As String = String.Format("{0}\DACTe-R-CUS.rpt", _Config.DirCusDacte)
        Dim ModeloRptDirectory As String = _Config.DirCusDacte
        Dim oUserTable As SAPbobsCOM.UserTable
        Dim Code As String
        Dim HasDacteOs As Boolean = _ModCte = "67"

        ' Model 67 looks for the service-order template in its own configured folder.
        If HasDacteOs = True Then
            RptDirectory = String.Format("{0}\DACTeOS-R-CUS.rpt", _Config.DirCusDacteOS)
            ModeloRptDirectory = _Config.DirCusDacteOS
        End If

        Dim HasModeloRptDirectory As Boolean = Not String.IsNullOrEmpty(ModeloRptDirectory)

        'Verifica se existe diretório customizado
        If HasModeloRptDirectory Then
            ' A custom report is used only when its folder is configured and the fixed file name
            ' exists there. Otherwise Report stays Nothing and the built-in layout is used below.
            Dim cpyRpt As Boolean = My.Computer.FileSystem.FileExists(RptDirectory)

            If cpyRpt Then
                Report = New ReportDocument
                Report.Load(RptDirectory)

                Dim SBOCompany As SAPbobsCOM.Company
                Dim ConInfo As TableLogOnInfo = New TableLogOnInfo

                SBOCompany = SubMain.SBOCompany

                ConInfo.ConnectionInfo.ServerName = SBOCompany.Server
                ConInfo.ConnectionInfo.DatabaseName = SBOCompany.CompanyDB

                ' Trusted company connections pass integrated security. Otherwise the database
                ' user and password are read through DirectAccessController.
                If SBOCompany.UseTrusted = True Then
                    ConInfo.ConnectionInfo.IntegratedSecurity = True
                Else
                    Dim IsUNspec As String

                    ConInfo.ConnectionInfo.IntegratedSecurity = False
                    ConInfo.ConnectionInfo.UserID = DirectAccessController.GetDBUserName(SBOCompany.DbUserName)
                    IsUNspec = DirectAccessController.GetDBPassword()

                    ' A stored value of "#NULO#" is treated as no password.
                    If IsUNspec = "#NULO#" Then IsUNspec = String.Empty
                    ConInfo.ConnectionInfo.Password = IsUNspec
                End If

                ' Logon details go to the main report's tables and to each subreport's tables,
                ' since subreports keep their own connections.
                ApplyLogOnInfoAtRpt(Report, ConInfo)
                ApplyLogOnInfoAtSubRpt(Report, ConInfo)
            End If
        End If

        'Se não tiver diretório customizado
        If Report Is Nothing Then
            ' Built-in layouts are chosen by model, and for non-OS documents by schema version.
            If HasDacteOs = True Then
                Report = New DACTeOS_R
            Else
                Report = GetRptDacte(_CTeVersion)
            End If
        End If

        Try
        Report.SetDataSource(_DACTE)

        ' Reports declaring parameters receive DocEntry and ObjType, matched by name. Parameters
        ' with other names are left untouched.
        If Report.DataDefinition.ParameterFields.Count > 0 Then
            Dim ParamDocEntry As New ParameterDiscreteValue
            ParamDocEntry.Value = _DocEntry

            Dim PrmValDocEntry As New ParameterValues
            PrmValDocEntry.Add(ParamDocEntry)

            Dim ParamObjType As New ParameterDiscreteValue
            ' ObjType is passed as an integer, so a non-numeric ObjType fails here.
            ParamObjType.Value = Int32.Parse(_ObjType)

            Dim PrmValObjType As New ParameterValues
            PrmValObjType.Add(ParamObjType)

            For i As Integer = 0 To (Report.DataDefinition.ParameterFields.Count - 1)
                Dim ReportParam = Report.DataDefinition.ParameterFields.Item(i)
                Dim IsDocEntry As Boolean = (ReportParam.Name = "DocEntry")

                If IsDocEntry Then
                    ReportParam = Report.DataDefinition.ParameterFields.Item(i)
                    ReportParam.ApplyCurrentValues(PrmValDocEntry)
                Else
                    ReportParam = Report.DataDefinition.ParameterFields.Item(i)

                    Dim IsObjType As Boolean = (ReportParam.Name = "ObjType")

                    If IsObjType Then
                        ReportParam = Report.DataDefinition.ParameterFields.Item(i)
                        ReportParam.ApplyCurrentValues(PrmValObjType)
                    End If
                End If
            Next
        End If

        ' Checks the report's database before exporting.
        Report.VerifyDatabase()

        Try
            ' Export failures are rethrown as CRExceptionModel, with the Crystal error description
            ' placed before the original message.
            Report.ExportToDisk(ExportFormatType.PortableDocFormat, _PathPDFDACTe)
        Catch ex As Exception
            Dim msg = $"{CReportsController.GetCRErrorDescription()} Descrição do erro: {ex.Message}"
            Dim CRExMdl = New CRExceptionModel(msg)

            Throw CRExMdl
        End Try

        Finally
            ' The report is disposed whether the export succeeds or fails.
            Report.Dispose()
        End Try

        If OpenPDF Then UIController.OpenFile(_PathPDFDACTe)

        ' Finds the IDE user-table record for this document and sets U_CteImp to "Y". If the
        ' lookup finds no record, nothing is updated.
        Code = GetIdeCode(_DocEntry, _ObjType)
        oUserTable = UserTableController.GetUserTable("LORLEZA_CTE_IDE")

        If oUserTable.GetByKey(Code) Then
            oUserTable.UserFields.Fields.Item("U_CteImp").Value = "Y"

            oUserTable.Update()
        End If
    End Sub
    ''' <summary>
    ''' Applies the logon details to every table of the given report.
    ''' </summary>
    Private Sub ApplyLogOnInfoAtRpt(ByRef oRPT As CrystalDecisions.CrystalReports.Engine.ReportDocument,
                           ByRef ConInfo As CrystalDecisions.Shared.TableLogOnInfo)
        For i = 0 To (oRPT.Database.Tables.Count - 1)
            oRPT.Database.Tables(i).ApplyLogOnInfo(ConInfo)
        Next
    End Sub
    ''' <summary>
    ''' Runs ApplyLogOnInfoAtRpt for each subreport.
    ''' </summary>
    Private Sub ApplyLogOnInfoAtSubRpt(ByRef oRPT As CrystalDecisions.CrystalReports.Engine.ReportDocument,
                           ByRef ConInfo As CrystalDecisions.Shared.TableLogOnInfo)

        If oRPT.Subreports.Count > 0 Then
            For i As Integer = 0 To (oRPT.Subreports.Count - 1)
                ApplyLogOnInfoAtRpt(oRPT.Subreports(i), ConInfo)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Returns the IDE record code for the document, or an empty string when the query yields
    ''' nothing or DBNull.
    ''' </summary>
    Private Shared Function GetIdeCode(DocEntry As Integer, ObjType As String) As String
        Dim Query = QueryController.GetQuery("DACTeCreator.GetIdeCode.R", DocEntry, ObjType)
        Dim Result = DirectAccessController.GetValue(Query)

        If Result IsNot Nothing AndAlso Result IsNot DBNull.Value Then
            Return Result
        Else
            Return String.Empty
        End If
    End Function
    ''' <summary>
    ''' The configured DACT-e folder must already exist or construction fails. The PDF path is built
    ''' from the first IDE row's key, DocEntry and ObjType.
    ''' </summary>
    Private Sub CreatePathDACTe()
        Dim DirDacte As String

        ' Generation requires the configured folder to already exist, while the LORLEZA-DACTe
        ' subfolder is created on demand.
        If My.Computer.FileSystem.DirectoryExists(_Config.DirDacte) Then
            DirDacte = $"{_Config.DirDacte}\LORLEZA-DACTe"
        Else
            Throw New Exception("Diretório de geração de DACT-e's não definido em Configurações iniciais.")
        End If

        If My.Computer.FileSystem.DirectoryExists(DirDacte) = False Then
            My.Computer.FileSystem.CreateDirectory(DirDacte)
        End If

        Dim RowIde As DACTe.__LORLEZA_CTE_IDERow = _DACTE.__LORLEZA_CTE_IDE.Rows(0)
        ' For example, this gives {DirDacte}\LORLEZA-DACTe\DACTe-{chCte}-15-14.pdf. A key that
        ' repeats in the same folder overwrites the earlier file.
        Dim PathDACTe As String = $"DACTe-{RowIde.U_chCte}-{_DocEntry}-{_ObjType}.pdf"

        _PathPDFDACTe = $"{DirDacte}\{PathDACTe}"
    End Sub
    Public ReadOnly Property PathPDFDACTe As String
        Get
            Return _PathPDFDACTe
        End Get
    End Property
    ''' <summary>
    ''' Releases the dataset. PathPDFDACTe keeps its value, but Generate needs the dataset and must
    ''' run before this.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If _DACTE IsNot Nothing Then
            _DACTE.Dispose()
            _DACTE = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The Column attributes name the quantity query's result columns that each property stands
    ''' for.
    ''' </summary>
    Private Class InfQ
        <Column("U_cUnid")>
        Public Property cUnid As String
        <Column("U_qCarga")>
        Public Property qCarga As Decimal
    End Class
    ''' <summary>
    ''' The Column attributes name the route query's result columns that each property stands for.
    ''' </summary>
    Private Class perUF
        <Column("Code")>
        Public Property cCode As String
        <Column("U_xUFPer")>
        Public Property xUFPer As String
    End Class
    ''' <summary>
    ''' Writes a built-in report definition as an .rpt file into an existing folder, for use as a
    ''' custom template. When Sobrepor is false, an existing file with the same name raises an
    ''' error.
    ''' </summary>
    Public Shared Sub ExportRPT(Path As String, FileName As String, Optional Sobrepor As Boolean = True)
        Try
            If Not My.Computer.FileSystem.DirectoryExists(Path) Then
                Throw New Exception(String.Format("Diretório [{0}] não encontrado.", Path))
            Else
                Dim RptDirectory As String = String.Format("{0}\{1}", Path, FileName)

                If Not Sobrepor Then
                    If My.Computer.FileSystem.FileExists(RptDirectory) Then
                        Throw New Exception(String.Format("Já existe um arquivo no diretório [{0}] com o mesmo nome.", Path))
                    End If
                End If

                Dim Report = GetRptDacte()

                ' The name "DACTeOS-R-CUS.rpt" exports the service-order layout. Any other name
                ' exports the default-version layout.
                If FileName = "DACTeOS-R-CUS.rpt" Then
                    Report.Dispose()
                    Report = New DACTeOS_R
                End If

                Try
                    Report.ExportToDisk(ExportFormatType.CrystalReport, RptDirectory)
                Finally
                    Report.Dispose()
                End Try
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Vs200 gives the older layout, and every other version, including the default Vs300, gives
    ''' the 3.00 layout.
    ''' </summary>
    Private Shared Function GetRptDacte(Optional CTeVs As enCTeVersion = enCTeVersion.Vs300)
        If CTeVs = enCTeVersion.Vs200 Then
            Return New DACTe_R
        Else
            Return New DACTe300a_R
        End If
    End Function
End Class
End Namespace
