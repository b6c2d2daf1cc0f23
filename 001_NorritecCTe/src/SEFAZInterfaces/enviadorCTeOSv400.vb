' Builds a CT-e OS transport document for one SAP Business One document, signs it, validates it
' against XSD schemas and sends it to the SEFAZ reception web service, then records each exchange
' in the LORLEZA_CTE_RETEVECTE user table. The constructor reads the configuration and calls
' DataBind. Its Load* methods run named queries keyed on the document's DocEntry and object code
' and fill the shared _TEnviCTeOS/_TCTeOS object tree in a fixed order. enviCTeSefaz checks the
' license and the last recorded status before enviCTe serializes, signs, validates and sends. The
' shared members work from DocEntry and object type alone: they poll the receipt or the CT-e
' situation, store events through SaveEvent, assemble the authorized cteOSProc XML, write XML
' files to disk and e-mail them to business partner contacts.
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Extensions

Namespace SEFAZInterfaces
''' <summary>
''' An instance is tied to one document and is fully loaded by its constructor, and enviCTeSefaz is
''' the instance method that sends it. The shared members work on stored events and can be called
''' without an instance.
''' </summary>
Public Class enviadorCTeOSv400
    ''' <summary>
    ''' The document being issued. DocEntry and DocObjectCodeEx feed every instance query, and
    ''' LoadCobr reads its installments and down payments directly.
    ''' </summary>
    Private _doc As SAPbobsCOM.Documents
    Private _Config As Models.ConfigCTeModel
    ''' <summary>
    ''' The envelope that enviCTe serializes; it holds _TCTeOS as its only CTe.
    ''' </summary>
    Private _TEnviCTeOS As Layouts.enviCTeOS.TEnviCTeOS
    Private _TCTeOS As Layouts.enviCTeOS.TCTeOS
    Private _SBOCompany As SAPbobsCOM.Company
    ''' <summary>
    ''' Version and schema path returned by InfoSchemaController, used for the envelope versao and
    ''' for XSD validation.
    ''' </summary>
    Private _InfoSchemaEnviCTe As Models.InfoSchemaModel
    ''' <summary>
    ''' Declared without a type. It builds the schema folder path and the road modal schema file
    ''' name.
    ''' </summary>
    Private _SchemaVersion = "4.00"
    Private _CRT As String
    Private _IndToma As String
    ''' <summary>
    ''' Integer copy of U_indIEToma read by LoadIndIeToma. The value -1 asks for the indicator to be
    ''' derived from the taker's IE.
    ''' </summary>
    Private _IndIeToma As Integer

    ''' <summary>
    ''' Sets the process-wide TLS protocols, picks a configuration and runs every Load* query
    ''' through DataBind. Constructing the object therefore already reads the database, and it
    ''' throws when the ide row or the time zone is missing. Nothing is sent until enviCTeSefaz is
    ''' called.
    ''' </summary>
    Sub New(ByRef Doc As SAPbobsCOM.Documents, SchemaVersion As String, Optional ByRef Config As Models.ConfigCTeModel = Nothing)
        'For using TLS Security Protocol
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12

        _doc = Doc

        'Preenchimento das configurações
        If Config Is Nothing Then
            ' BPL_IDAssignedToInvoice selects the branch, so the issuer data, certificate serial,
            ' environment and time zone all come from that branch's CT-e settings.
            _Config = ConfigCTeController.GetConfigCTe(_doc.BPL_IDAssignedToInvoice)
        Else
            _Config = Config
        End If

        Dim SchemaPath As String
        ' Schema files are looked up under the application folder in Schemas\4.00.
        ' InfoSchemaController turns that folder and the "cteOS" name into the version and the
        ' path later used by Validate and ValidateModal.
        SchemaPath = $"{My.Application.Info.DirectoryPath}\Schemas\{_SchemaVersion}"

        'Preenchimento do final do schema que será validado
        _InfoSchemaEnviCTe = InfoSchemaController.GetInfoSchema("cteOS", SchemaPath)

        'O XML ainda não é gerado, é carregada apenas as informações principais do mesmo
        _TEnviCTeOS = New Layouts.enviCTeOS.TEnviCTeOS

        ' Every Recordset created by the instance methods comes from this company object.
        _SBOCompany = B1.Forms.Adapters.ApplicationAdapter.GetCompany
        DataBind()
    End Sub

    ''' <summary>
    ''' Strips the "CTe" prefix that LoadIde put on infCte.Id. The value is available once the
    ''' constructor has run DataBind.
    ''' </summary>
    Public ReadOnly Property AccesKeyCTe() As String
        Get
            Return _TCTeOS.infCte.Id.Replace("CTe", "")
        End Get
    End Property

    ''' <summary>
    ''' The order matters. LoadCTe creates infCte. LoadIde creates ide, vPrest and imp and sets
    ''' _CRT, _IndIeToma and toma. LoadPercur, LoadComp, the tax loaders, LoadEmi and LoadIndIeToma
    ''' depend on those. LoadInfCTeSupl runs last because it reads the Id, tpAmb and tpEmis set by
    ''' LoadIde.
    ''' </summary>
    Private Sub DataBind()
        ' LoadEnviCTe must run before LoadCTe, because LoadCTe copies the envelope's versao into
        ' infCte.
        LoadEnviCTe()
        LoadCTe()
        LoadIde()
        LoadPercur()
        LoadCompl()

        LoadEmi()
        LoadIndIeToma()
        LoadComp()
        LoadICMS()
        LoadICMS_UFDEST()
        LoadTribFed()
        LoadAutXML()
        LoadInfCTeSupl()

    End Sub

    Private Sub LoadIndIeToma()
        ' -1 derives the indicator from the IE that LoadToma put on toma, so toma must have been
        ' set. An empty IE gives Item9, exactly "ISENTO" or "ISENTA" gives Item2, and any other
        ' text gives Item1.
        If _IndIeToma = "-1" Then 'indica que é um número
            With _TCTeOS.infCte.toma
                Dim IE As String = .IE
                If String.IsNullOrEmpty(IE) Then
                    _TCTeOS.infCte.ide.indIEToma = Layouts.enviCTeOS.TCTeOSInfCteIdeIndIEToma.Item9
                ElseIf IE = "ISENTO" Or IE = "ISENTA" Then
                    _TCTeOS.infCte.ide.indIEToma = Layouts.enviCTeOS.TCTeOSInfCteIdeIndIEToma.Item2
                Else
                    _TCTeOS.infCte.ide.indIEToma = Layouts.enviCTeOS.TCTeOSInfCteIdeIndIEToma.Item1
                End If
            End With
            Exit Sub
        End If

        ' The values 1, 2 and 9 map straight to the enum items of the same number. Any other value
        ' leaves indIEToma unchanged.
        Select Case _IndIeToma
            Case "1"
                _TCTeOS.infCte.ide.indIEToma = Layouts.enviCTeOS.TCTeOSInfCteIdeIndIEToma.Item1
            Case "2"
                _TCTeOS.infCte.ide.indIEToma = Layouts.enviCTeOS.TCTeOSInfCteIdeIndIEToma.Item2
            Case "9"
                _TCTeOS.infCte.ide.indIEToma = Layouts.enviCTeOS.TCTeOSInfCteIdeIndIEToma.Item9
        End Select
    End Sub

    Private Sub LoadEnviCTe()
        _TEnviCTeOS.versao = _InfoSchemaEnviCTe.Version
    End Sub

    ''' <summary>
    ''' Creates the single TCTeOS and wraps it in a one-element CTe array on the envelope. Later
    ''' loaders reach it through _TCTeOS, which is the same object the envelope serializes.
    ''' </summary>
    Private Sub LoadCTe()
        _TCTeOS = New Layouts.enviCTeOS.TCTeOS
        _TEnviCTeOS.CTe = {_TCTeOS}
        _TCTeOS.infCte = New Layouts.enviCTeOS.TCTeOSInfCte
        _TCTeOS.infCte.versao = _TEnviCTeOS.versao
    End Sub

    Private Sub LoadIde()
        ' Every query in this class is a named template from QueryController. {0} receives
        ' DocEntry and {1} the object code, so each loader reads only rows tied to this document.
        Dim qryIde = String.Format(QueryController.GetQuery("enviCTe.LoadIde.R"), _doc.DocEntry, _doc.DocObjectCodeEx)


        Dim rsIde As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rsIde.DoQuery(qryIde)
        ' Only the first row is read. Without a row nothing can be built, so the constructor fails
        ' here.
        If rsIde.EoF Then
            Throw New Exception("CT-e OS não Cadastrado. Rever informações antes do envio.")
        End If

        ' dhEmi and dhCont here and dhViagem in LoadRodo are formatted with this time zone, so it
        ' is checked before any of them is built.
        If _Config.TimeZone Is Nothing Then
            Throw New Exception("Não foi configurado um TimeZone nas configurações do CT-e OS.")
        End If

        ' _CRT keeps the raw regime code until LoadEmi converts it into emit.CRT.
        _CRT = rsIde.Fields.Item("U_CRT").Value

        Dim AccessKey As String = String.Empty
        Dim DVAccessKey As String = String.Empty
        ' The access key is resolved first because both infCte.Id and ide.cDV depend on it.
        SetCTeAccessKey(rsIde, AccessKey, DVAccessKey)

        _TCTeOS.infCte.ide = New Layouts.enviCTeOS.TCTeOSInfCteIde
        _TCTeOS.infCte.Id = $"CTe{AccessKey}"
        With _TCTeOS.infCte.ide
            ' A two-character ConvertEnum only checks that the first two characters are numeric,
            ' then parses "Item" plus the whole value, so "12" becomes Item12. A non-numeric value
            ' such as a state abbreviation is parsed by its own name.
            ConvertEnum(.cUF, rsIde.Fields.Item("U_cUF").Value, , 2)
            .cCT = GetStringValue(rsIde.Fields.Item("U_cCT").Value)
            .CFOP = GetStringValue(rsIde.Fields.Item("U_CFOP").Value)
            .natOp = GetStringValue(rsIde.Fields.Item("U_natOp").Value)

            'Está puxando como STRING e gera erro OperationalException
            'Será convertido pelo método ConvertEnum
            ConvertEnum(.mod, rsIde.Fields.Item("U_mod").Value, , 2)


            .serie = GetStringValue(rsIde.Fields.Item("U_serie").Value)
            .nCT = GetStringValue(rsIde.Fields.Item("U_nCT").Value)
            ' Joins the date in U_dEmi with the HHmm text in U_hEmi and adds the configured
            ' offset. A date equal to 1899-12-30 yields Nothing.
            .dhEmi = GetDatetimeValueWithTimeZone(rsIde.Fields.Item("U_dEmi").Value, rsIde.Fields.Item("U_hEmi").Value, _Config.TimeZone)

            ConvertEnum(.tpImp, rsIde.Fields.Item("U_tpImp").Value)
            ConvertEnum(.tpEmis, rsIde.Fields.Item("U_tpEmis").Value)
            ' cDV comes from SetCTeAccessKey, not from the query, so it pairs with the key written
            ' into Id.
            .cDV = GetStringValue(DVAccessKey)
            ConvertEnum(.tpAmb, rsIde.Fields.Item("U_tpAmb").Value)

            ConvertEnum(.tpCTe, rsIde.Fields.Item("U_tpCTe").Value)
            ConvertEnum(.procEmi, rsIde.Fields.Item("U_procEmi").Value)
            .verProc = GetStringValue(rsIde.Fields.Item("U_verProc").Value)
            .cMunEnv = GetStringValue(rsIde.Fields.Item("U_cMunEnv").Value)
            .xMunEnv = GetStringValue(rsIde.Fields.Item("U_xMunEnv").Value)
            ConvertEnum(.UFEnv, rsIde.Fields.Item("U_UFEnv").Value, , 2)
            ConvertEnum(.modal, rsIde.Fields.Item("U_modal").Value, , 2)
            ConvertEnum(.tpServ, rsIde.Fields.Item("U_tpServ").Value)
            .cMunIni = GetStringValue(rsIde.Fields.Item("U_cMunIni").Value)
            .xMunIni = GetStringValue(rsIde.Fields.Item("U_xMunIni").Value)
            ConvertEnum(.UFIni, rsIde.Fields.Item("U_UFIni").Value, , 2)
            ' UFIniSpecified and UFFimSpecified are forced to True, so both states are always
            ' serialized.
            .UFIniSpecified = True
            .cMunFim = GetStringValue(rsIde.Fields.Item("U_cMunFim").Value)
            .xMunFim = GetStringValue(rsIde.Fields.Item("U_xMunFim").Value)
            ConvertEnum(.UFFim, rsIde.Fields.Item("U_UFFim").Value, , 2)
            .UFFimSpecified = True
            ' When U_dCont holds 1899-12-30, dhCont stays Nothing and is not filled.
            .dhCont = GetDatetimeValueWithTimeZone(rsIde.Fields.Item("U_dCont").Value, rsIde.Fields.Item("U_hCont").Value, _Config.TimeZone)
            .xJust = GetStringValue(rsIde.Fields.Item("U_xJust").Value)

            ' LoadIndIeToma reads this value later, after LoadToma has filled the taker.
            _IndIeToma = CInt(GetStringValue(rsIde.Fields.Item("U_indIEToma").Value))

            _IndToma = rsIde.Fields.Item("U_toma").Value
            ' LoadToma runs here so that toma exists before LoadIndIeToma inspects its IE.
            LoadToma()

        End With

        'PRESTAÇÃO DESEMBOLSADA
        _TCTeOS.infCte.vPrest = New Layouts.enviCTeOS.TCTeOSInfCteVPrest

        With _TCTeOS.infCte.vPrest
            ' vPrest and imp are created here so that LoadComp and the tax loaders can attach
            ' their children to them. GetNumericValue formats the amounts with two decimals.
            .vRec = GetNumericValue(rsIde.Fields.Item("U_vRec").Value, 2)
            .vTPrest = GetNumericValue(rsIde.Fields.Item("U_vTPrest").Value, 2)
        End With

        'IMPOSTOS
        _TCTeOS.infCte.imp = New Layouts.enviCTeOS.TCTeOSInfCteImp

        With _TCTeOS.infCte.imp
            ' A zero vTotTrib becomes Nothing, so the optional total-tax value is left unset
            ' instead of being written as zero.
            .vTotTrib = GetNumericValue(rsIde.Fields.Item("U_vTotTrib").Value, 2, True)
            .infAdFisco = GetStringValue(rsIde.Fields.Item("U_infAdFisco").Value)
        End With

        ' LoadTipoCte reuses the ide recordset, still on its first row, to choose the body type.
        LoadTipoCte(rsIde)

    End Sub

    ''' <summary>
    ''' Reuses the key and check digit already stored on the ide row. Only when U_chCTe is empty
    ''' does it build a key from state, emission year-month, issuer CNPJ, model, series, number,
    ''' emission type and cCT. It then writes that key back through SaveAccessKeyOnLORLEZA_CTE_IDE,
    ''' so a later send reuses the same key.
    ''' </summary>
    Private Sub SetCTeAccessKey(ByRef rsIde As SAPbobsCOM.Recordset, ByRef chCte As String, ByRef cDV As String)
        chCte = rsIde.Fields.Item("U_chCTe").Value
        cDV = rsIde.Fields.Item("U_cDV").Value

        If String.IsNullOrEmpty(chCte) Then
            Dim cCT As String = rsIde.Fields.Item("U_cCT").Value
            Dim UFIBGE As String = rsIde.Fields.Item("U_cUF").Value
            ' The emission date becomes four digits: two for the year and two for the month.
            Dim yyMM As String = CDate(rsIde.Fields.Item("U_dEmi").Value).ToString("yyMM")
            Dim mod_ As String = rsIde.Fields.Item("U_mod").Value
            Dim serie As String = rsIde.Fields.Item("U_serie").Value
            Dim nCT As String = rsIde.Fields.Item("U_nCT").Value
            Dim tpEmis As String = rsIde.Fields.Item("U_tpEmis").Value

            ' cDV is cleared so that a digit left in U_cDV is not saved together with a newly
            ' built key.
            cDV = String.Empty
            chCte = AccessKeyController.GetCTeAccessKey(UFIBGE, yyMM, _Config.Issuer.CNPJ, mod_, serie, nCT, tpEmis, cCT, cDV)
            AccessKeyController.SaveAccessKeyOnLORLEZA_CTE_IDE(rsIde.Fields.Item("Code").Value, chCte, cDV)
        End If
    End Sub

    ''' <summary>
    ''' Reads the first taker row; with no row, toma stays Nothing. A filled CNPJ wins over the CPF.
    ''' ItemElementName records which of the two the single Item holds, so the serializer writes the
    ''' matching element.
    ''' </summary>
    Private Sub LoadToma()
        Dim qryToma = String.Format(QueryController.GetQuery("enviCTe.LoadToma4.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

        Dim rsToma As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rsToma.DoQuery(qryToma)
        If rsToma.EoF Then
            Exit Sub
        End If

        If Not rsToma.EoF Then
            Dim Toma4 As New Layouts.enviCTeOS.TCTeOSInfCteToma

            With Toma4
                If String.IsNullOrEmpty(rsToma.Fields.Item("U_CNPJ").Value) Then
                    .ItemElementName = Layouts.enviCTeOS.ItemChoiceType.CPF
                    .Item = GetStringValue(rsToma.Fields.Item("U_CPF").Value, True)
                Else
                    .ItemElementName = Layouts.enviCTeOS.ItemChoiceType.CNPJ
                    .Item = GetStringValue(rsToma.Fields.Item("U_CNPJ").Value, True)
                End If
                ' IE and phone use the full special-character removal, while names go through the
                ' CT-e variant of the filter.
                .IE = GetStringValue(rsToma.Fields.Item("U_IE").Value, True)
                .xNome = GetStringValue(rsToma.Fields.Item("U_xNome").Value)
                .xFant = GetStringValue(rsToma.Fields.Item("U_xFant").Value)
                .fone = GetStringValue(rsToma.Fields.Item("U_fone").Value, True)
                ' GetStringContem only turns an empty e-mail into Nothing and leaves the text
                ' unfiltered.
                .email = GetStringContem(rsToma.Fields.Item("U_email").Value, True)
            End With

            'Endereço do tomador do serviço
            LoadAddressToma(Toma4)

            ' toma is attached only after LoadAddressToma has filled the local object.
            _TCTeOS.infCte.toma = Toma4

        End If
    End Sub

    ''' <summary>
    ''' Fills enderToma from the first address row; with no row the taker gets no address. toma4 is
    ''' the object that LoadToma is still building.
    ''' </summary>
    Private Sub LoadAddressToma(ByRef toma4 As Layouts.enviCTeOS.TCTeOSInfCteToma)
        'Endereço do Tomador
        Dim qryEnd = String.Format(QueryController.GetQuery("enviCTe.LoadAddressToma.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

        Dim rs As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rs.DoQuery(qryEnd)
        If rs.EoF Then
            Exit Sub
        End If

        If Not rs.EoF Then
            toma4.enderToma = New Layouts.enviCTeOS.TEndereco

            With toma4.enderToma
                .xLgr = GetStringValue(rs.Fields.Item("U_xLgr").Value)    'Tamanho máximo de 125 caracteres
                .nro = GetStringValue(rs.Fields.Item("U_nro").Value)     'Tamanho máximo de 10 caracteres
                .xCpl = GetStringValue(rs.Fields.Item("U_xCpl").Value)    'Tamanho máximo de 60 caracteres (Opcional)
                .xBairro = GetStringValue(rs.Fields.Item("U_xBairro").Value)  'Tamanho máximo de 60 caracteres
                .cMun = GetStringValue(rs.Fields.Item("U_cMun").Value)
                .xMun = GetStringValue(rs.Fields.Item("U_xMun").Value)    'Tamanho máximo de 60 caracteres
                .CEP = GetStringValue(rs.Fields.Item("U_CEP").Value, True)     '(Opcional)
                ' The state is filtered first and then parsed. If it is empty, the conversion
                ' fails inside ConvertEnum and UF is set to Nothing.
                ConvertEnum(.UF, GetStringValue(rs.Fields.Item("U_UF").Value), , 2)
                .cPais = GetStringValue(rs.Fields.Item("U_cPais").Value)  'Código de Pais - 1058 - BRASIL
                .xPais = GetStringValue(rs.Fields.Item("U_xPais").Value)  'Nome de Pais
            End With

        End If
    End Sub

    ''' <summary>
    ''' compl is always attached, even when all three queries return no rows, so infCte.compl is set
    ''' after DataBind in every case.
    ''' </summary>
    Private Sub LoadCompl()
        Dim compl As New Layouts.enviCTeOS.TCTeOSInfCteCompl

        'INF AD ICTE
        Dim qryCompl = String.Format(QueryController.GetQuery("enviCTe.LoadCompl.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

        Dim rsCompl As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rsCompl.DoQuery(qryCompl)

        If Not rsCompl.EoF Then
            With compl
                .xCaracAd = GetStringValue(rsCompl.Fields.Item("U_xCaracAd").Value)   'Tamanho máximo de 15 caracteres
                .xCaracSer = GetStringValue(rsCompl.Fields.Item("U_xCaracSer").Value)    'Tamanho máximo de 30 caracteres
                .xEmi = GetStringValue(rsCompl.Fields.Item("U_xEmi").Value)          'Tamanho máximo de 20 caracteres
                .xObs = GetStringValue(rsCompl.Fields.Item("U_xObs").Value)          'Tamanho máximo de 2000 caracteres
            End With
        End If

        'ADICIONAIS DE INTERESSE DO CONTRIBUINTE
        LoadObsCont(compl)

        'ADICIONAIS DE INTERESSE DO FISCO
        LoadObsFisco(compl)

        _TCTeOS.infCte.compl = compl
    End Sub

    ''' <summary>
    ''' Each row adds one state crossed along the route to ide.infPercurso, in query order. This
    ''' must run after LoadIde because it writes into ide. With no rows, infPercurso stays unset.
    ''' </summary>
    Private Sub LoadPercur()

        Dim qry = String.Format(QueryController.GetQuery("enviCTe.LoadPercur.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
        Dim rsObsCont As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rsObsCont.DoQuery(qry)

        If Not rsObsCont.EoF Then
            Dim lista As New List(Of Layouts.enviCTeOS.TCTeOSInfCteIdeInfPercurso)

            While Not rsObsCont.EoF
                Dim obs As New Layouts.enviCTeOS.TCTeOSInfCteIdeInfPercurso

                With obs
                    ConvertEnum(.UFPer, rsObsCont.Fields.Item("U_xUFPer").Value, , 2)
                End With

                lista.Add(obs)
                rsObsCont.MoveNext()
            End While

            _TCTeOS.infCte.ide.infPercurso = lista.ToArray
        End If
    End Sub

    ''' <summary>
    ''' ADICIONAIS DE INTERESSE DO CONTRIBUINTE
    ''' </summary>
    Private Sub LoadObsCont(ByRef compl As Layouts.enviCTeOS.TCTeOSInfCteCompl)
        ' Each row becomes one xCampo/xTexto pair in compl.ObsCont, in query order; with no rows,
        ' ObsCont stays unset.
        Dim qry = String.Format(QueryController.GetQuery("enviCTe.LoadObsCont.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

        Dim rsObsCont As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rsObsCont.DoQuery(qry)

        If Not rsObsCont.EoF Then
            Dim lista As New List(Of Layouts.enviCTeOS.TCTeOSInfCteComplObsCont)

            While Not rsObsCont.EoF
                Dim obs As New Layouts.enviCTeOS.TCTeOSInfCteComplObsCont

                With obs
                    .xCampo = GetStringValue(rsObsCont.Fields.Item("U_xCampo").Value)
                    .xTexto = GetStringValue(rsObsCont.Fields.Item("U_xTexto").Value)
                End With

                lista.Add(obs)
                rsObsCont.MoveNext()
            End While

            compl.ObsCont = lista.ToArray
        End If
    End Sub

    ''' <summary>
    ''' ADICIONAIS DE INTERESSE DO FISCO
    ''' </summary>
    Private Sub LoadObsFisco(ByRef compl As Layouts.enviCTeOS.TCTeOSInfCteCompl)
        ' Follows the same pattern as LoadObsCont, with a separate query whose pairs go to
        ' compl.ObsFisco.
        Dim qry = String.Format(QueryController.GetQuery("enviCTe.LoadObsFisco.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

        Dim rsObsFisco As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rsObsFisco.DoQuery(qry)
        If Not rsObsFisco.EoF Then
            Dim lista As New List(Of Layouts.enviCTeOS.TCTeOSInfCteComplObsFisco)

            While Not rsObsFisco.EoF
                Dim obs As New Layouts.enviCTeOS.TCTeOSInfCteComplObsFisco

                With obs
                    .xCampo = GetStringValue(rsObsFisco.Fields.Item("U_xCampo").Value)
                    .xTexto = GetStringValue(rsObsFisco.Fields.Item("U_xTexto").Value)

                End With

                lista.Add(obs)
                rsObsFisco.MoveNext()
            End While

            compl.ObsFisco = lista.ToArray
        End If
    End Sub

    ''' <summary>
    ''' The issuer comes from the branch configuration, not from document rows. Only CRT comes from
    ''' the ide row through _CRT, so LoadIde must run first.
    ''' </summary>
    Private Sub LoadEmi()
        'Emitente
        _TCTeOS.infCte.emit = New Layouts.enviCTeOS.TCTeOSInfCteEmit

        With _TCTeOS.infCte.emit
            .CNPJ = GetStringValue(_Config.Issuer.CNPJ, True)
            .IE = GetStringValue(_Config.Issuer.IE, True) 'Inscrição Estadual
            .IEST = GetStringValue(_Config.Issuer.IEST, True)
            .xNome = GetStringValue(_Config.Issuer.RS)     'Tamanho máximo de 60 caracteres
            ' CRTSpecified is set before the conversion, so the CRT element is always marked for
            ' output.
            .CRTSpecified = True
            ConvertEnum(.CRT, _CRT)
        End With

        'Endereço Completo do Emitente
        _TCTeOS.infCte.emit.enderEmit = New Layouts.enviCTeOS.TEndeEmi

        With _TCTeOS.infCte.emit.enderEmit
            .xLgr = GetStringValue(_Config.Issuer.Street)     'Tamanho máximo de 125 caracteres
            .nro = GetStringValue(_Config.Issuer.Number)     'Tamanho máximo de 10 caracteres
            .xCpl = GetStringValue(_Config.Issuer.AddressComplement)     'Tamanho máximo de 60 caracteres (Opcional)
            .xBairro = GetStringValue(_Config.Issuer.Neighborhood)   'Tamanho máximo de 60 caracteres
            .cMun = GetStringValue(_Config.Issuer.IBGECounty.CountyCode, True)
            .xMun = GetStringValue(_Config.Issuer.IBGECounty.CountyName)     'Tamanho máximo de 60 caracteres
            .CEP = GetStringValue(_Config.Issuer.CEP, True) 'Código de Endereçamento Postal
            ' The same StateSAP abbreviation also selects the web service URLs and drives the
            ' emission-type checks in Validate.
            ConvertEnum(.UF, _Config.Issuer.StateSAP, , 2)
            .fone = GetStringValue(_Config.Issuer.Phone, True)  'Telefone do Emissor (Opcional)
        End With
    End Sub

    ''' <summary>
    ''' Each row becomes one named component under vPrest.Comp, and vPrest must already exist from
    ''' LoadIde. With no rows, Comp stays unset.
    ''' </summary>
    Private Sub LoadComp()
        Dim qryComp = String.Format(QueryController.GetQuery("enviCTe.LoadComp.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

        Dim rsComp As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rsComp.DoQuery(qryComp)
        If rsComp.EoF Then
            Exit Sub
        End If

        If Not rsComp.EoF Then
            Dim listComp As New List(Of Layouts.enviCTeOS.TCTeOSInfCteVPrestComp)

            While Not rsComp.EoF
                Dim comp As New Layouts.enviCTeOS.TCTeOSInfCteVPrestComp

                With comp
                    .xNome = GetStringValue(rsComp.Fields.Item("U_xNome").Value)
                    .vComp = GetNumericValue(rsComp.Fields.Item("U_vComp").Value, 2)
                End With

                listComp.Add(comp)
                rsComp.MoveNext()
            End While

            _TCTeOS.infCte.vPrest.Comp = listComp.ToArray
        End If
    End Sub

    Private Sub LoadICMS()
        'LeiauteTributosOS
        Dim qryICMS = String.Format(QueryController.GetQuery("enviCTe.LoadICMS.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

        Dim rsICMS As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rsICMS.DoQuery(qryICMS)

        ' Only the first row is used, and U_CST selects the group. "00" and "20" fill the regular
        ' groups. "40", "41" and "51" share TImpOSICMS45, with the CST parsed as Item40, Item41 or
        ' Item51. "81" fills the other-state group, "80" and "90" fill the ICMS90 group, and "SN"
        ' fills the simple-regime group.
        If Not rsICMS.EoF Then
            Dim ICMS As Object
            Dim cstValue As String = rsICMS.Fields.Item("U_CST").Value

            Select Case cstValue
                Case "00"
                    Dim icms00 As New Layouts.enviCTeOS.TImpOSICMS00
                    With icms00
                        .CST = Layouts.enviCTeOS.TImpOSICMS00CST.Item00
                        .vBC = GetNumericValue(rsICMS.Fields.Item("U_vBC").Value, 2)
                        .pICMS = GetNumericValue(rsICMS.Fields.Item("U_pICMS").Value, 2)
                        .vICMS = GetNumericValue(rsICMS.Fields.Item("U_vICMS").Value, 2)
                    End With
                    ICMS = icms00
                Case "20"
                    Dim icms20 As New Layouts.enviCTeOS.TImpOSICMS20
                    With icms20
                        .CST = Layouts.enviCTeOS.TImpOSICMS20CST.Item20
                        .pRedBC = GetNumericValue(rsICMS.Fields.Item("U_pRedBC").Value, 2)
                        .vBC = GetNumericValue(rsICMS.Fields.Item("U_vBC").Value, 2)
                        .pICMS = GetNumericValue(rsICMS.Fields.Item("U_pICMS").Value, 2)
                        .vICMS = GetNumericValue(rsICMS.Fields.Item("U_vICMS").Value, 2)
                    End With
                    ICMS = icms20
                Case "40", "41", "51"
                    Dim icms45 As New Layouts.enviCTeOS.TImpOSICMS45
                    With icms45
                        ConvertEnum(.CST, cstValue, , 2)
                    End With
                    ICMS = icms45
                Case "81"
                    Dim IcmsOutraUF As New Layouts.enviCTeOS.TImpOSICMSOutraUF
                    With IcmsOutraUF
                        ' A stored "81" is written with CST Item90 inside the OutraUF group, and a
                        ' zero reduction percentage is left as Nothing.
                        .CST = Layouts.enviCTeOS.TImpOSICMSOutraUFCST.Item90
                        .pRedBCOutraUF = GetNumericValue(rsICMS.Fields.Item("U_pRedBC").Value, 2, True)
                        .vBCOutraUF = GetNumericValue(rsICMS.Fields.Item("U_vBC").Value, 2)
                        .pICMSOutraUF = GetNumericValue(rsICMS.Fields.Item("U_pICMS").Value, 2)
                        .vICMSOutraUF = GetNumericValue(rsICMS.Fields.Item("U_vICMS").Value, 2)
                    End With
                    ICMS = IcmsOutraUF

                Case "80", "90"
                    Dim icms90 As New Layouts.enviCTeOS.TImpOSICMS90
                    With icms90
                        .CST = Layouts.enviCTeOS.TImpOSICMS90CST.Item90
                        ' pRedBC and vCred use ZeroToNull, so a zero reduction or credit is left
                        ' out. Base, rate and value are always written.
                        .pRedBC = GetNumericValue(rsICMS.Fields.Item("U_pRedBC").Value, 2, True)
                        .vBC = GetNumericValue(rsICMS.Fields.Item("U_vBC").Value, 2)
                        .pICMS = GetNumericValue(rsICMS.Fields.Item("U_pICMS").Value, 2)
                        .vICMS = GetNumericValue(rsICMS.Fields.Item("U_vICMS").Value, 2)
                        .vCred = GetNumericValue(rsICMS.Fields.Item("U_vCred").Value, 2, True)
                    End With
                    ICMS = icms90

                Case "SN"
                    Dim icmssn As New Layouts.enviCTeOS.TImpOSICMSSN
                    With icmssn
                        ' The simple-regime group carries CST Item90 and indSN Item1, and no
                        ' amounts are read for it.
                        .CST = Layouts.enviCTeOS.TImpOSICMSSNCST.Item90
                        .indSN = Layouts.enviCTeOS.TImpOSICMSSNIndSN.Item1
                    End With
                    ICMS = icmssn
            End Select


            ' ICMS is Nothing for any CST outside the listed cases, and then imp.ICMS is not
            ' created.
            If ICMS IsNot Nothing Then
                _TCTeOS.infCte.imp.ICMS = New Layouts.enviCTeOS.TImpOS
                _TCTeOS.infCte.imp.ICMS.Item = ICMS
            End If
        End If

    End Sub

    ''' <summary>
    ''' When a row exists, all seven destination-state values are written into imp.ICMSUFFim with
    ''' two decimals, zeros included. Without a row the group is absent.
    ''' </summary>
    Private Sub LoadICMS_UFDEST()
        'ICMSUFFim - Imposto devido a UF do Tomador
        Dim qryICMS_UFDEST = String.Format(QueryController.GetQuery("enviCTe.LoadICMS_UFDEST.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

        Dim rsICMS_UFDEST As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rsICMS_UFDEST.DoQuery(qryICMS_UFDEST)

        If Not rsICMS_UFDEST.EoF Then
            Dim UfDest As New Layouts.enviCTeOS.TCTeOSInfCteImpICMSUFFim

            With UfDest
                .vBCUFFim = GetNumericValue(rsICMS_UFDEST.Fields.Item("U_vBCUFFim").Value, 2)
                .pICMSUFFim = GetNumericValue(rsICMS_UFDEST.Fields.Item("U_pICMSUFFim").Value, 2)
                .pICMSInter = GetNumericValue(rsICMS_UFDEST.Fields.Item("U_pICMSInter").Value, 2)    'EC nº 87/15 estabeleceu alíquotas interestaduais de ICMS. Informe 4, 7 ou 12(%)
                .vICMSUFFim = GetNumericValue(rsICMS_UFDEST.Fields.Item("U_vICMSUFFim").Value, 2)
                .vICMSUFIni = GetNumericValue(rsICMS_UFDEST.Fields.Item("U_vICMSUFIni").Value, 2)
                .pFCPUFFim = GetNumericValue(rsICMS_UFDEST.Fields.Item("U_pFCPUFFim").Value, 2)
                .vFCPUFFim = GetNumericValue(rsICMS_UFDEST.Fields.Item("U_vFCPUFFim").Value, 2)
            End With

            _TCTeOS.infCte.imp.ICMSUFFim = New Layouts.enviCTeOS.TCTeOSInfCteImpICMSUFFim
            _TCTeOS.infCte.imp.ICMSUFFim = UfDest
        End If
    End Sub

    ''' <summary>
    ''' Federal taxes come from the first row only, and U_vIRRF feeds vIR. All five values are
    ''' written, zeros included.
    ''' </summary>
    Private Sub LoadTribFed()
        'Tributos Federais
        Dim qryTribFed = String.Format(QueryController.GetQuery("enviCTe.LoadTribFed.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

        Dim rsTribFed As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rsTribFed.DoQuery(qryTribFed)

        If Not rsTribFed.EoF Then
            Dim tribFed As New Layouts.enviCTeOS.TCTeOSInfCteImpInfTribFed

            With tribFed
                .vPIS = GetNumericValue(rsTribFed.Fields.Item("U_vPIS").Value, 2)
                .vCOFINS = GetNumericValue(rsTribFed.Fields.Item("U_vCOFINS").Value, 2)
                .vIR = GetNumericValue(rsTribFed.Fields.Item("U_vIRRF").Value, 2)
                .vINSS = GetNumericValue(rsTribFed.Fields.Item("U_vINSS").Value, 2)
                .vCSLL = GetNumericValue(rsTribFed.Fields.Item("U_vCSLL").Value, 2)
            End With

            _TCTeOS.infCte.imp.infTribFed = tribFed
        End If
    End Sub

    ''' <summary>
    ''' U_tpCTe decides what infCte.Item holds. "0" and "3" build infCTeNorm, and "3" also adds the
    ''' substitution group. "1" builds the value-complement group from U_chCteComp, and "2" builds
    ''' the annulment group from U_chCteAnu and U_dEmiDecAnu. Any other value leaves Item unset.
    ''' </summary>
    Private Sub LoadTipoCte(ByRef rsIde As SAPbobsCOM.Recordset)
        'Se o CT-e de Saída for Normal ou Substituto
        If rsIde.Fields.Item("U_tpCTe").Value = "0" Or rsIde.Fields.Item("U_tpCTe").Value = "3" Then
            'CT-E NORMAL
            Dim infCTeNorm As New Layouts.enviCTeOS.TCTeOSInfCteInfCTeNorm

            'G - Grupo de informações do serviço prestado
            LoadInfServ(infCTeNorm)

            'H - Documentos referenciados
            LoadDocRef(infCTeNorm)

            'I - Grupo de informações do seguro da carga
            LoadInfSeg(infCTeNorm)

            If rsIde.Fields.Item("U_tpCTe").Value = "3" Then
                'J - Grupo de Referência do CT-e Original
                LoadInfCteSub(infCTeNorm)
            End If

            'REGISTRO DE INFORMAÇÕES ESPECIFICAS DO MODAL
            If rsIde.Fields.Item("U_modal").Value = Models.enCTeModal.Rodoviario Then
                ' The road group is built only when the service type is not 7, and type 7 gets the
                ' GTV-e group below instead, so the two are never both filled.
                If rsIde.Fields.Item("U_tpServ").Value <> "7" Then
                    LoadRodo(infCTeNorm, rsIde)
                End If
            End If

            'L - Grupo de Cobrança do CT-e
            LoadCobr(infCTeNorm)

            If rsIde.Fields.Item("U_tpServ").Value = "7" Then
                'M - Grupo de informações da GTV-e
                LoadInfGtve(infCTeNorm)
            End If

            _TCTeOS.infCte.Item = infCTeNorm

        ElseIf rsIde.Fields.Item("U_tpCTe").Value = "1" Then
            'I -CT-E de Complemento de Valores
            Dim infCTeNorm As New Layouts.enviCTeOS.TCTeOSInfCteInfCteComp

            With infCTeNorm
                .chCTe = GetStringValue(rsIde.Fields.Item("U_chCteComp").Value)    'Chave de acesso com 44 posições
            End With

            _TCTeOS.infCte.Item = infCTeNorm
        ElseIf rsIde.Fields.Item("U_tpCTe").Value = "2" Then
            'I - CT-E de Anulação de Valores
            Dim infCTeAnu As New Layouts.enviCTeOS.TCTeOSInfCteInfCteAnu

            With infCTeAnu
                .chCte = GetStringValue(rsIde.Fields.Item("U_chCteAnu").Value)
                ' GetDateValue returns yyyy-MM-dd text, or Nothing for 1899-12-30.
                .dEmi = GetDateValue(rsIde.Fields.Item("U_dEmiDecAnu").Value)
            End With

            _TCTeOS.infCte.Item = infCTeAnu
        End If

    End Sub

    ''' <summary>
    ''' Each row becomes one infDocRef whose Items and ItemsElementName arrays run in parallel.
    ''' Position i of the names tells the serializer which element Items(i) is, so both lists must
    ''' always grow together. The order is nDoc, serie, subserie (taken from U_nPed), dEmi, an
    ''' optional vDoc, then chBPe. When U_vNF is 0 the row yields five pairs and no vDoc.
    ''' </summary>
    Private Sub LoadDocRef(ByRef infDoc As Layouts.enviCTeOS.TCTeOSInfCteInfCTeNorm)
        'CT-E INFORMAÇÕES DOS DOCUMENTOS REFERENCIADOS
        Dim qryInfNf = String.Format(QueryController.GetQuery("enviCTe.LoadInfNf.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
        Dim rsInfNf As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rsInfNf.DoQuery(qryInfNf)

        If Not rsInfNf.EoF Then
            Dim lstInfDocRef As New List(Of Layouts.enviCTeOS.TCTeOSInfCteInfCTeNormInfDocRef)

            While Not rsInfNf.EoF
                Dim infDocRef As New Layouts.enviCTeOS.TCTeOSInfCteInfCTeNormInfDocRef

                Dim itens As New List(Of Layouts.enviCTeOS.ItemsChoiceType)
                Dim itensName As New List(Of String)
                Dim tmp = New Layouts.enviCTeOS.TCTeOSInfCteInfCTeNormInfDocRef
                With tmp
                    itens.Add(Layouts.enviCTeOS.ItemsChoiceType.nDoc)
                    itensName.Add(GetStringValue(rsInfNf.Fields.Item("U_nDoc").Value))

                    itens.Add(Layouts.enviCTeOS.ItemsChoiceType.serie)
                    itensName.Add(GetStringValue(rsInfNf.Fields.Item("U_serie").Value))

                    itens.Add(Layouts.enviCTeOS.ItemsChoiceType.subserie)
                    itensName.Add(GetStringValue(rsInfNf.Fields.Item("U_nPed").Value))

                    itens.Add(Layouts.enviCTeOS.ItemsChoiceType.dEmi)
                    itensName.Add(GetDateValue(rsInfNf.Fields.Item("U_dEmi").Value))

                    ' vDoc is added only for a positive U_vNF, and its name and value are appended
                    ' together to keep the arrays aligned.
                    If rsInfNf.Fields.Item("U_vNF").Value > 0 Then
                        itens.Add(Layouts.enviCTeOS.ItemsChoiceType.vDoc)
                        Dim vDoc = GetNumericValue(rsInfNf.Fields.Item("U_vNF").Value, 2)
                        itensName.Add(vDoc)
                    End If

                    itens.Add(Layouts.enviCTeOS.ItemsChoiceType.chBPe)
                    itensName.Add(GetStringValue(rsInfNf.Fields.Item("U_chBpe").Value))

                End With

                infDocRef.ItemsElementName = itens.ToArray
                infDocRef.Items = itensName.ToArray

                lstInfDocRef.Add(infDocRef)

                rsInfNf.MoveNext()
            End While
            infDoc.infDocRef = lstInfDocRef.ToArray
        End If

    End Sub

    ''' <summary>
    ''' Builds the billing group from the document's down payment and installments. If reading
    ''' Installments throws, oDoc is Nothing and no billing is produced.
    ''' </summary>
    Private Sub LoadCobr(ByRef infCTeNorm As Layouts.enviCTeOS.TCTeOSInfCteInfCTeNorm)

        Dim oDoc As SAPbobsCOM.Document_Installments
        Try
            oDoc = _doc.Installments
        Catch
            oDoc = Nothing
        End Try

        If oDoc IsNot Nothing Then

            ' Billing is considered only when the document has at least one installment line, so a
            ' down payment alone does not produce a cobr group.
            If (_doc.Installments.Count > 0) Then


                Dim vDup As Double = 0
                Dim listDup As New List(Of Layouts.enviCTeOS.TCTeOSInfCteInfCTeNormCobrDup)
                Dim seq As Integer

                ' A positive DownPaymentAmount becomes duplicate "1". Its due date is DocDate,
                ' unless there are down payments to draw with an amount to draw. In that case the
                ' loop leaves the posting date of the last line.
                If Not _doc.DownPaymentAmount <= 0 Then '(Título de Adiantamento)
                    Dim dueDate As Date = _doc.DocDate

                    If (_doc.DownPaymentsToDraw.Count > 0) And (_doc.DownPaymentsToDraw.AmountToDraw > 0) Then
                        Dim lin As Integer
                        For lin = 0 To _doc.DownPaymentsToDraw.Count - 1
                            _doc.DownPaymentsToDraw.SetCurrentLine(lin)
                            dueDate = _doc.DownPaymentsToDraw.PostingDate
                        Next
                    End If

                    Dim dup As New Layouts.enviCTeOS.TCTeOSInfCteInfCTeNormCobrDup

                    With dup
                        .nDup = "1"
                        .dVenc = dueDate.ToString("yyyy-MM-dd")
                        .vDup = GetNumericValue(_doc.DownPaymentAmount, 2)    'Tamanho máximo de 13 caracteres. Duas casas decimais.
                    End With

                    listDup.Add(dup)

                    vDup += _doc.DownPaymentAmount
                End If

                ' seq shifts installment numbers by one when the down payment took "1". For
                ' example, a down payment of 100 and installments of 300, 0 and 200 give
                ' duplicates "1" (100), "2" (300) and "4" (200). The zero installment is skipped
                ' but keeps its position, and vDup ends at 600.
                seq = 0
                If Not _doc.DownPaymentAmount <= 0 Then seq = 1

                For i As Integer = 0 To _doc.Installments.Count - 1
                    _doc.Installments.SetCurrentLine(i)
                    If _doc.Installments.Total > 0 Then
                        Dim dup As New Layouts.enviCTeOS.TCTeOSInfCteInfCTeNormCobrDup

                        dup.nDup = (i + 1 + seq).ToString
                        dup.dVenc = _doc.Installments.DueDate.ToString("yyyy-MM-dd")
                        dup.vDup = GetNumericValue(_doc.Installments.Total, 2)

                        listDup.Add(dup)

                        vDup += _doc.Installments.Total
                    End If
                Next

                ' The invoice number is series-number from ide, and vOrig and vLiq both carry the
                ' summed duplicates, 600 in the example above. vDesc is built from 0 with
                ' ZeroToNull, so it is Nothing.
                If listDup.Count > 0 Then
                    infCTeNorm.cobr = New Layouts.enviCTeOS.TCTeOSInfCteInfCTeNormCobr

                    With infCTeNorm.cobr
                        .fat = New Layouts.enviCTeOS.TCTeOSInfCteInfCTeNormCobrFat

                        With .fat
                            .nFat = $"{_TCTeOS.infCte.ide.serie}-{_TCTeOS.infCte.ide.nCT}"    'Tamanho máximo de 60 caracteres
                            .vOrig = GetNumericValue(vDup, 2, True)
                            .vDesc = GetNumericValue(0, 2, True)
                            .vLiq = GetNumericValue(vDup, 2, True)
                        End With

                        .dup = listDup.ToArray
                    End With
                End If


            End If

        End If
    End Sub

    ''' <summary>
    ''' Service information is required for normal and substitute documents, and a missing row
    ''' throws. qCarga is formatted with four decimals, and infQ is attached only when it compares
    ''' greater than zero.
    ''' </summary>
    Private Sub LoadInfServ(ByRef infCTeNorm As Layouts.enviCTeOS.TCTeOSInfCteInfCTeNorm)
        'G - Grupo de informações do serviço prestado

        Dim qryInfServ = String.Format(QueryController.GetQuery("enviCTe.LoadInfSerq.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

        Dim rsInfServ As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rsInfServ.DoQuery(qryInfServ)

        If Not rsInfServ.EoF Then
            Dim infServ As New Layouts.enviCTeOS.TCTeOSInfCteInfCTeNormInfServico

            With infServ
                .xDescServ = GetStringValue(rsInfServ.Fields.Item("U_DescServ").Value)
            End With

            infCTeNorm.infServico = infServ

            'INFORMAÇÕES DE QUANTIDADE DA CARGA
            Dim qCarga = GetNumericValue(rsInfServ.Fields.Item("U_qCarga").Value, 4)

            If qCarga > 0 Then
                Dim infQ As New Layouts.enviCTeOS.TCTeOSInfCteInfCTeNormInfServicoInfQ()
                infQ.qCarga = qCarga
                infCTeNorm.infServico.infQ = infQ
            End If
        Else
            Throw New Exception("'Informações de Carga do CT-e OS' devem ser preenchidas.")
        End If
    End Sub

    ''' <summary>
    ''' Each row becomes one insurance entry in infCTeNorm.seg, with the responsible party parsed as
    ''' "Item" plus its value. With no rows, seg stays unset.
    ''' </summary>
    Private Sub LoadInfSeg(ByRef infCTeNorm As Layouts.enviCTeOS.TCTeOSInfCteInfCTeNorm)
        'Informações do seguro da carga
        Dim qrySeg = String.Format(QueryController.GetQuery("enviCTe.LoadSeg.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

        Dim rsSeg As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rsSeg.DoQuery(qrySeg)

        If Not rsSeg.EoF Then
            Dim lstSeg As New List(Of Layouts.enviCTeOS.TCTeOSInfCteInfCTeNormSeg)

            While Not rsSeg.EoF
                Dim Seg As New Layouts.enviCTeOS.TCTeOSInfCteInfCTeNormSeg

                With Seg
                    ConvertEnum(.respSeg, rsSeg.Fields.Item("U_respSeg").Value)
                    .xSeg = GetStringValue(rsSeg.Fields.Item("U_xSeg").Value)
                    .nApol = GetStringValue(rsSeg.Fields.Item("U_nApol").Value)    'Tamanho máximo 20
                End With

                lstSeg.Add(Seg)
                rsSeg.MoveNext()
            End While

            infCTeNorm.seg = lstSeg.ToArray
        End If
    End Sub

    ''' <summary>
    ''' Rows are grouped by consecutive U_Chave values. Each time the key changes, LoadInfGtveComp
    ''' queries that key's components and appends one infGTVe. The query must return the rows of
    ''' each key together: keys A, A, B give two entries, while A, B, A would give three.
    ''' </summary>
    Private Sub LoadInfGtve(ByRef infCTeNorm As Layouts.enviCTeOS.TCTeOSInfCteInfCTeNorm)
        'M - Grupo de informações da GTV-e
        Dim qryGtve = String.Format(QueryController.GetQuery("enviCTe.LoadGvte.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

        Dim rsGtve As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rsGtve.DoQuery(qryGtve)

        If Not rsGtve.EoF Then
            Dim lstGtve As New List(Of Layouts.enviCTeOS.TCTeOSInfCteInfCTeNormInfGTVe)
            Dim chave As String = ""

            While Not rsGtve.EoF
                If chave <> GetStringValue(rsGtve.Fields.Item("U_Chave").Value) Then
                    chave = GetStringValue(rsGtve.Fields.Item("U_Chave").Value)
                    Dim Gtve As New Layouts.enviCTeOS.TCTeOSInfCteInfCTeNormInfGTVe

                    With Gtve
                        LoadInfGtveComp(lstGtve, chave)
                    End With

                End If
                rsGtve.MoveNext()
            End While

            infCTeNorm.infGTVe = lstGtve.ToArray
        End If

    End Sub

    ''' <summary>
    ''' Runs the component query with the key as a third placeholder, {2}. An infGTVe is appended
    ''' only when at least one component row exists. xComp is set only for non-empty text.
    ''' </summary>
    Private Sub LoadInfGtveComp(ByRef l As List(Of Layouts.enviCTeOS.TCTeOSInfCteInfCTeNormInfGTVe), Chave As String)

        Dim qryGtveComp = String.Format(QueryController.GetQuery("enviCTe.LoadGvteComp.R"), _doc.DocEntry, _doc.DocObjectCodeEx, Chave)

        Dim rsGtveComp As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rsGtveComp.DoQuery(qryGtveComp)

        If Not rsGtveComp.EoF Then
            Dim Gt As New Layouts.enviCTeOS.TCTeOSInfCteInfCTeNormInfGTVe

            With Gt
                .chCTe = Chave
            End With

            Dim lisComp As New List(Of Layouts.enviCTeOS.TCTeOSInfCteInfCTeNormInfGTVeComp)

            While Not rsGtveComp.EoF
                Dim Gtc As New Layouts.enviCTeOS.TCTeOSInfCteInfCTeNormInfGTVeComp

                With Gtc
                    ConvertEnum(.tpComp, rsGtveComp.Fields.Item("U_tpComp").Value)
                    .vComp = GetNumericValue(rsGtveComp.Fields.Item("U_vComp").Value, 2)
                    If Not String.IsNullOrEmpty(GetStringValue(rsGtveComp.Fields.Item("U_xComp").Value)) Then
                        .xComp = GetStringValue(rsGtveComp.Fields.Item("U_xComp").Value)
                    End If
                End With

                lisComp.Add(Gtc)

                rsGtveComp.MoveNext()
            End While
            Gt.Comp = lisComp.ToArray()
            l.Add(Gt)
        End If

    End Sub

    ''' <summary>
    ''' Fills the substitution group from the first row. Item first takes U_refCteAnu when it is
    ''' present. When U_tomaICMS is "1", the tomaICMS group overwrites Item, so the taker reference
    ''' wins if both are filled.
    ''' </summary>
    Private Sub LoadInfCteSub(ByRef infCTeNorm As Layouts.enviCTeOS.TCTeOSInfCteInfCTeNorm)
        Dim qryInfCteSub = String.Format(QueryController.GetQuery("enviCTe.LoadInfCteSub.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
        Dim rsInfCteSub As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rsInfCteSub.DoQuery(qryInfCteSub)

        If Not rsInfCteSub.EoF Then

            infCTeNorm.infCteSub = New Layouts.enviCTeOS.TCTeOSInfCteInfCTeNormInfCteSub
            With infCTeNorm.infCteSub
                .chCte = GetStringValue(rsInfCteSub.Fields.Item("U_chCte").Value)
                If Not String.IsNullOrEmpty(rsInfCteSub.Fields.Item("U_refCteAnu").Value) Then
                    'REFERENCIA A CTE ORIGINAL QUE ESTÁ SENDO SUBSTITUIDO
                    .Item = rsInfCteSub.Fields.Item("U_refCteAnu").Value
                End If

                If rsInfCteSub.Fields.Item("U_tomaICMS").Value = "1" Then
                    'INFORMAÇÕES REFERENTE AO TOMADOR
                    Dim TomaICMS As New Layouts.enviCTeOS.TCTeOSInfCteInfCTeNormInfCteSubTomaICMS

                    With TomaICMS
                        ' Inside tomaICMS the reference is chosen in order: the NF-e key, then the
                        ' CT-e key, otherwise a full refNF built from the row's fields.
                        If Not String.IsNullOrEmpty(rsInfCteSub.Fields.Item("U_refNFe").Value) Then
                            .ItemElementName = Layouts.enviCTeOS.ItemChoiceType2.refNFe
                            .Item = GetStringValue(rsInfCteSub.Fields.Item("U_refNFe").Value)
                        ElseIf Not String.IsNullOrEmpty(rsInfCteSub.Fields.Item("U_refCte").Value) Then
                            .ItemElementName = Layouts.enviCTeOS.ItemChoiceType2.refCte
                            .Item = GetStringValue(rsInfCteSub.Fields.Item("U_refCte").Value)
                        Else
                            .ItemElementName = Layouts.enviCTeOS.ItemChoiceType2.refNF
                            Dim refNF As New Layouts.enviCTeOS.TCTeOSInfCteInfCTeNormInfCteSubTomaICMSRefNF

                            With refNF
                                If String.IsNullOrEmpty(rsInfCteSub.Fields.Item("U_CNPJ").Value) Then
                                    .ItemElementName = Layouts.enviCTeOS.ItemChoiceType1.CPF
                                    .Item = GetStringValue(rsInfCteSub.Fields.Item("U_CPF").Value, True)
                                Else
                                    .ItemElementName = Layouts.enviCTeOS.ItemChoiceType1.CNPJ
                                    .Item = GetStringValue(rsInfCteSub.Fields.Item("U_CNPJ").Value, True)
                                End If
                                ' The model is padded to two digits before parsing, so a stored
                                ' "1" becomes "01" and is parsed as Item01.
                                ConvertEnum(.mod, GetStringValue(rsInfCteSub.Fields.Item("U_mod").Value.ToString.PadLeft(2, "0"c)), , 2)
                                .serie = GetStringValue(rsInfCteSub.Fields.Item("U_serie").Value)
                                .subserie = GetStringValue(rsInfCteSub.Fields.Item("U_subserie").Value)
                                .nro = GetStringValue(rsInfCteSub.Fields.Item("U_nro").Value)
                                .valor = GetNumericValue(rsInfCteSub.Fields.Item("U_valor").Value, 2)
                                .dEmi = GetDateValue(rsInfCteSub.Fields.Item("U_dEmi").Value)
                            End With

                            .Item = refNF

                        End If
                    End With

                    .Item = TomaICMS

                End If

            End With
        End If

    End Sub

    ''' <summary>
    ''' Each row adds one party allowed to download the XML, identified by CNPJ when it is filled
    ''' and by CPF otherwise.
    ''' </summary>
    Private Sub LoadAutXML()

        'AUTORIZAÇÃO PARA DOWNLOAD DO XML
        Dim qryAutXML = String.Format(QueryController.GetQuery("enviCTe.LoadAutXML.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

        Dim rsAutXML As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rsAutXML.DoQuery(qryAutXML)

        If Not rsAutXML.EoF Then
            Dim lista As New List(Of Layouts.enviCTeOS.TCTeOSInfCteAutXML)
            While Not rsAutXML.EoF

                Dim aut As New Layouts.enviCTeOS.TCTeOSInfCteAutXML

                With aut
                    If String.IsNullOrEmpty(rsAutXML.Fields.Item("U_CNPJ").Value) Then
                        .ItemElementName = Layouts.enviCTeOS.ItemChoiceType3.CPF
                        .Item = GetStringValue(rsAutXML.Fields.Item("U_CPF").Value, True)
                    Else
                        .ItemElementName = Layouts.enviCTeOS.ItemChoiceType3.CNPJ
                        .Item = GetStringValue(rsAutXML.Fields.Item("U_CNPJ").Value, True)
                    End If

                End With

                lista.Add(aut)

                rsAutXML.MoveNext()
            End While
            _TCTeOS.infCte.autXML = lista.ToArray
        End If

    End Sub

    ''' <summary>
    ''' Looks up the QR code URL for the environment, the issuer state and the emission type;
    ''' stripping "Item" turns Item1 into "1". The text is url?chCTe=&lt;key&gt;&amp;tpAmb=1 for
    ''' Item1 and tpAmb=2 otherwise. When no URL is found, infCTeSupl stays unset.
    ''' </summary>
    Private Sub LoadInfCTeSupl()
        'INFORMAÇÕES SUPLEMENTARES
        Dim url = WSSEFAZController.GetWSSefaz("CteQRCode", _Config.AmbienteCTe, _Config.Issuer.StateSAP, _TEnviCTeOS.CTe(0).infCte.ide.tpEmis.ToString.Replace("Item", "")).URL

        If Not String.IsNullOrEmpty(url) Then
            Dim chCte = _TCTeOS.infCte.Id.Replace("CTe", "")
            Dim tpAmb = If(_TCTeOS.infCte.ide.tpAmb = Layouts.enviCTeOS.TAmb.Item1, 1, 2)

            Dim infCTeSupl As New Layouts.enviCTeOS.TCTeOSInfCTeSupl
            infCTeSupl.qrCodCTe = $"{url}?chCTe={chCte}&tpAmb={tpAmb}"
            _TCTeOS.infCTeSupl = infCTeSupl
        End If
    End Sub

    ''' <summary>
    ''' Builds the road modal as its own object, serializes it and stores it as an XmlElement in
    ''' infModal.Any. Equal start and end states send NroRegEstadual, and different states send TAF.
    ''' The vehicle is added only when there is a plate, and its owner only when a CPF or CNPJ is
    ''' present. Nothing is added when the query returns no row.
    ''' </summary>
    Private Sub LoadRodo(ByRef infCTeNorm As Layouts.enviCTeOS.TCTeOSInfCteInfCTeNorm, ByRef rsIde As SAPbobsCOM.Recordset)
        'Gerando o infModal previamente para poder compactar o XML e gerar o QRCode
        Dim qryRodo = String.Format(QueryController.GetQuery("enviCTe.LoadRodoOS.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

        Dim rsRodo As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rsRodo.DoQuery(qryRodo)

        If Not rsRodo.EoF Then
            Dim infCTeRodo As New Layouts.ModalRodoviarioOS.rodoOS
            With infCTeRodo

                If rsIde.Fields.Item("U_UFIni").Value = rsIde.Fields.Item("U_UFFim").Value Then
                    .ItemElementName = Layouts.ModalRodoviarioOS.ItemChoiceType.NroRegEstadual
                    .Item = GetStringValue(rsRodo.Fields.Item("U_NroRegEst").Value)
                Else
                    .ItemElementName = Layouts.ModalRodoviarioOS.ItemChoiceType.TAF
                    .Item = GetStringValue(rsRodo.Fields.Item("U_TAF").Value)
                End If

                If Not String.IsNullOrEmpty(rsRodo.Fields.Item("U_Placa").Value) Then
                    infCTeRodo.veic = New Layouts.ModalRodoviarioOS.rodoOSVeic

                    With infCTeRodo.veic
                        .placa = GetStringValue(rsRodo.Fields.Item("U_Placa").Value)
                        .RENAVAM = GetStringValue(rsRodo.Fields.Item("U_RENAVAM").Value)
                        ConvertEnum(.UF, rsRodo.Fields.Item("U_UFLicenciado").Value, , 2) 'Cod Uf
                    End With

                    If Not String.IsNullOrEmpty(rsRodo.Fields.Item("U_CPF").Value) OrElse Not String.IsNullOrEmpty(rsRodo.Fields.Item("U_CNPJ").Value) Then
                        infCTeRodo.veic.prop = New Layouts.ModalRodoviarioOS.rodoOSVeicProp

                        With infCTeRodo.veic.prop

                            ' Unlike the taker and the authorized parties, the owner prefers the
                            ' CPF over the CNPJ when both are filled.
                            If Not String.IsNullOrEmpty(rsRodo.Fields.Item("U_CPF").Value) Then
                                .ItemElementName = Layouts.ModalRodoviarioOS.ItemChoiceType1.CPF
                                .Item = GetStringValue(rsRodo.Fields.Item("U_CPF").Value)
                            Else
                                .ItemElementName = Layouts.ModalRodoviarioOS.ItemChoiceType1.CNPJ
                                .Item = GetStringValue(rsRodo.Fields.Item("U_CNPJ").Value)
                            End If

                            If Not String.IsNullOrEmpty(rsRodo.Fields.Item("U_NroRegEstProprie").Value) Then
                                .Item1ElementName = Layouts.ModalRodoviarioOS.Item1ChoiceType.NroRegEstadual
                                .Item1 = GetStringValue(rsRodo.Fields.Item("U_NroRegEstProprie").Value)
                            Else
                                .Item1ElementName = Layouts.ModalRodoviarioOS.Item1ChoiceType.TAF
                                .Item1 = GetStringValue(rsRodo.Fields.Item("U_TAFProprie").Value)    'Tamanho máximo de 14 caracteres
                            End If

                            .xNome = GetStringValue(rsRodo.Fields.Item("U_NomeProprie").Value)
                            .IE = GetStringValue(rsRodo.Fields.Item("U_IEProprie").Value)    'Tamanho máximo de 14 caracteres
                            ' This call uses the one-character default, so a state abbreviation
                            ' fails the numeric test and is parsed by its name.
                            ConvertEnum(.UF, rsRodo.Fields.Item("U_UFProprie").Value)  'Cod SAP
                            ConvertEnum(.tpProp, rsRodo.Fields.Item("U_TpProprie").Value)

                        End With

                    End If
                End If

                .infFretamento = New Layouts.ModalRodoviarioOS.rodoOSInfFretamento

                With .infFretamento

                    ' tpFretamento takes CInt of the text, so the stored value must be numeric.
                    .tpFretamento = CInt(GetStringValue(rsRodo.Fields.Item("U_TpFretamento").Value))
                    .dhViagem = GetDatetimeValueWithTimeZone(rsRodo.Fields.Item("U_DtViagem").Value, rsRodo.Fields.Item("U_HrViagem").Value, _Config.TimeZone)
                End With
            End With

            ' infModal.Any holds raw XML, so the modal is serialized on its own and loaded back as
            ' an element. ChangeXml later strips the portal namespace from <rodoOS> in the
            ' envelope text.
            Dim modal As String = Helpers.XmlHelper.Serialize(infCTeRodo, System.Text.Encoding.UTF8)
            infCTeNorm.infModal = New Layouts.enviCTeOS.TCTeOSInfCteInfCTeNormInfModal

            With infCTeNorm.infModal
                .versaoModal = "4.00"
                .Any = GetXmlElement(modal)
            End With
        End If

    End Sub

    ''' <summary>
    ''' Removes the xmlns:xsi and xmlns:xsd declarations as exact text, in either order, then loads
    ''' the string through UTF-8 bytes and returns the root element. Declarations written with other
    ''' spacing stay in place.
    ''' </summary>
    Public Shared Function GetXmlElement(XmlUTF8 As String) As Xml.XmlElement
        'Alternativa é o uso do método GetXmlDocument(XmlUTF8).DocumentElement
        'Adaptações para ajuste de Schema da SEFAZ
        XmlUTF8 = XmlUTF8.Replace("xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema""", "")
        XmlUTF8 = XmlUTF8.Replace("xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance""", "")

        Dim oEnc As System.Text.Encoding = System.Text.Encoding.UTF8
        Dim pXmlizedString As Byte() = oEnc.GetBytes(XmlUTF8)
        Dim oMs As New System.IO.MemoryStream(pXmlizedString)
        oMs.Flush()
        oMs.Position = 0
        Dim oXmlDoc As New Xml.XmlDocument()
        oXmlDoc.PreserveWhitespace = False
        oXmlDoc.Load(oMs)

        Return oXmlDoc.DocumentElement
    End Function

    ''' <summary>
    ''' Applies the same clean-up and loading as GetXmlElement but returns the whole document. It is
    ''' used for signing, for the receipt query and for assembling cteOSProc.
    ''' </summary>
    Public Shared Function GetXmlDocument(XmlUTF8 As String) As Xml.XmlDocument
        'Adaptações para ajuste de Schema da SEFAZ
        XmlUTF8 = XmlUTF8.Replace("xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema""", "")
        XmlUTF8 = XmlUTF8.Replace("xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance""", "")

        Dim oEnc As System.Text.Encoding = System.Text.Encoding.UTF8
        Dim pXmlizedString As Byte() = oEnc.GetBytes(XmlUTF8)
        Dim oMs As New System.IO.MemoryStream(pXmlizedString)
        oMs.Flush()
        oMs.Position = 0
        Dim oXmlDoc As New Xml.XmlDocument()
        oXmlDoc.PreserveWhitespace = False
        oXmlDoc.Load(oMs)

        Return oXmlDoc
    End Function

    ''' <summary>
    ''' Null or empty input returns Nothing, so the optional value stays unset. Other text is
    ''' filtered by StringHelper: the full removal when RemoveAllCharEspecial is True, and the CT-e
    ''' variant otherwise.
    ''' </summary>
    Private Function GetStringValue(str As String, Optional RemoveAllCharEspecial As Boolean = False) As String
        If String.IsNullOrEmpty(str) Then
            Return Nothing
        End If

        If RemoveAllCharEspecial Then
            Return StringHelper.RemoveSpecialChars(str, Nothing)
        Else
            Return StringHelper.RemoveSpecialCharsCTe(str, Nothing)
        End If

    End Function

    'Se não precisa de outro tratamento, deve utilizar-se apenas o método acima
    Private Function GetStringContem(str As String, Optional RemoveAllCharEspecial As Boolean = False) As String
        ' Only maps null or empty to Nothing; any other text is returned unchanged.
        If String.IsNullOrEmpty(str) Then
            Return Nothing
        End If

        Return str

    End Function

    'Data no formato YYYY-MM-DD para emissão do XML
    Private Function GetDateValue(dt As Object) As String
        ' CDate parses the text with the current culture. The date 1899-12-30 is treated as no
        ' date and returns Nothing.
        Dim dateValue As Date = CDate(dt.ToString)

        If dateValue.ToString("yyyy-MM-dd") = "1899-12-30" Then
            Return Nothing
        End If

        Return dateValue.ToString("yyyy-MM-dd")
    End Function

    'Data e hora no formato YYYY-MM-DDTHH:MM:SS
    Private Function GetDatetimeValue(dt As Object, h As String) As String
        Dim dateValue As Date = CDate(dt.ToString)

        If dateValue.ToString("yyyy-MM-dd") = "1899-12-30" Then
            Return Nothing
        End If

        ' h holds HHmm without separators. Padding to four characters turns "830" into "0830",
        ' which gives T08:30:00.
        Dim hora = h.PadLeft(4, "0"c)

        Return String.Format("{0}T{1}:{2}:00", dateValue.ToString("yyyy-MM-dd"), Mid(hora, 1, 2), Mid(hora, 3, 2))

    End Function

    ''' <summary>
    ''' Builds the same text as GetDatetimeValue, but the result carries the time zone offset.
    ''' </summary>
    Private Function GetDatetimeValueWithTimeZone(dt As Object, h As String, t As TimeZoneInfo) As String

        Dim dateValue As Date = CDate(dt.ToString)

        If dateValue.ToString("yyyy-MM-dd") = "1899-12-30" Then
            Return Nothing
        End If

        Dim hora = h.PadLeft(4, "0"c)
        Dim dateString As String = String.Format("{0}T{1}:{2}:00", dateValue.ToString("yyyy-MM-dd"), Mid(hora, 1, 2), Mid(hora, 3, 2))
        ' The composed text is parsed back into a DateTime and passed with the time zone to
        ' XMLController, which returns the string with the offset.
        Dim dateTime As DateTime = DateTime.Parse(dateString)

        Return XMLController.GetDateWithTimeZone(dateTime, t)

    End Function

    ''' <summary>
    ''' FormatNumber follows the current culture, and the two replaces remove grouping and make the
    ''' decimal mark a dot when that culture groups with '.' and uses ',' for decimals. For example,
    ''' 1234.5 with 2 decimals goes from "1.234,50" to "1234,50" to "1234.50". With ZeroToNull, a
    ''' zero returns Nothing.
    ''' </summary>
    Private Function GetNumericValue(v As Object, qtyDec As Integer, Optional ZeroToNull As Boolean = False) As String
        If ZeroToNull And v = 0 Then
            Return Nothing
        End If

        Return FormatNumber(v, qtyDec).Replace(".", "").Replace(",", ".")
    End Function

    'Com dupla conversão
    Public Shared Sub ConvertEnum(ByRef ObjEnum As Object, ValorObjEnum As Object, Optional ByRef ObjSpecified As Object = Nothing, Optional QtyCharsValueObjEnum As Integer = 1)
        ' Converts a stored code into the enum type of ObjEnum, taken from its current runtime
        ' type. When the first QtyCharsValueObjEnum characters are numeric, the name parsed is
        ' "Item" plus the whole value: "3" gives Item3, and "12" with one character still gives
        ' Item12. Otherwise the value itself is parsed. Any failure sets ObjEnum to Nothing.
        Try
            Dim Valor As Object
            Dim tipoEnum As Type
            Dim enumVal As Integer

            Try
                'Para buscar os valores numericos que estão no inicio do código de transação
                enumVal = CInt(Mid(ValorObjEnum.ToString, 1, QtyCharsValueObjEnum))
                'o nome sempre é o valor prefixado com Item
                Valor = $"Item{ValorObjEnum}"
            Catch
                Valor = ValorObjEnum
            End Try

            tipoEnum = ObjEnum.GetType
            ' The late-bound Parse on an enum instance resolves to the shared Enum.Parse, with
            ' ignoreCase set to True.
            ObjEnum = tipoEnum.Assembly.CreateInstance(tipoEnum.FullName).Parse(tipoEnum, Valor, True)

            ' The Specified flag is touched only when a caller passes one. The calls in this class
            ' omit it and set their own *Specified properties instead.
            If ObjSpecified IsNot Nothing Then
                ObjSpecified = True
            End If
        Catch
            ObjEnum = Nothing

            If ObjSpecified IsNot Nothing Then
                ObjSpecified = False
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Production sending (tpAmb Item1) is refused unless the configuration flags a valid license.
    ''' The last recorded status then decides what happens. Authorized, cancelled, voided or
    ''' event-linked documents throw. Status 103 to 105 is polled through CheckCteRetRecepcao
    ''' instead of being sent again. Anything else goes to enviCTe.
    ''' </summary>
    Public Sub enviCTeSefaz(Optional CheckSefazReturn As Boolean = True)
        'Bloqueio do envio em produção sem licença válida
        If (_TCTeOS.infCte.ide.tpAmb = Layouts.enviCTeOS.TAmb.Item1 AndAlso Not _Config.ChaveAddOnValida) Then
            Throw New Exception($"Licença chave do {My.Resources.Resources.AddonName} inválida.")
        End If

        'Não tentar enviar caso o último status já seja de sucesso
        Dim lastStatus As Integer = GetLastStatusEnvCTeOS(_doc.DocEntry, _doc.DocObjectCodeEx, _SBOCompany)

        ' When the document has no event row, the status reads as 0, which falls through to a new
        ' send.
        If lastStatus = 100 Then
            Throw New Exception("Consta - CT-e OS já autorizado.")
        ElseIf lastStatus = 101 Then
            Throw New Exception("Consta - Cancelamento de CT-e OS homologado.")
        ElseIf lastStatus = 102 Then
            Throw New Exception("Consta - Inutilização de número homologado.")
        ElseIf lastStatus = 134 Or lastStatus = 135 Or lastStatus = 136 Then
            Throw New Exception("Consta - Evento registrado e vinculado ao CT-e OS.")
        ElseIf lastStatus = 103 Or lastStatus = 104 Or lastStatus = 105 Then
            CheckCteRetRecepcao(_doc.DocEntry, _doc.DocObjectCodeEx, _TCTeOS.infCte.Id.Replace("CTe", ""), _Config, _SBOCompany, False)
            Exit Sub
        End If

        enviCTe(CheckSefazReturn)


    End Sub

    ''' <summary>
    ''' Serializes the envelope once and derives two texts from it. Xml, with the &lt;CTe&gt;
    ''' wrapper tags and the rodoOS namespace removed, is signed and sent. Xml2, with the portal
    ''' namespace on &lt;CTe&gt; and the modal namespaces removed, is signed only for validation.
    ''' Validation runs before the URL lookup, so a schema error stops the process before SEFAZ is
    ''' contacted.
    ''' </summary>
    Private Sub enviCTe(CheckSefazReturn As Boolean)
        'PASSO 1 - Serializa o XML do CT-e OS
        Dim Xml As String = XmlHelper.Serialize(_TEnviCTeOS, System.Text.Encoding.UTF8)

        'PASSO 2 - Envia Requisição para SEFAZ
        'Conversão necessária
        Dim Xml2 As String = Xml
        ChangeXml(Xml)
        ChangeXmlAll(Xml2)

        Dim XmlDoc As Xml.XmlDocument = GetXmlDocument(Xml)
        ' Each document is signed separately on infCte with the certificate chosen by serial
        ' number, so the sent copy carries a signature over its own text.
        ClientCDController.SignXmlDocument(XmlDoc, "CTeOS", "infCte", _Config.NumSerieCertDig)

        Dim XmlDoc2 As Xml.XmlDocument = GetXmlDocument(Xml2)
        ClientCDController.SignXmlDocument(XmlDoc2, "CTeOS", "infCte", _Config.NumSerieCertDig)

        'XSD Validation
        Validate(XmlDoc2.OuterXml)

        Dim URL = WSSEFAZController.GetWSSefaz("CTeRecepcaoOSV4", _Config.AmbienteCTe, _Config.Issuer.StateSAP, _TEnviCTeOS.CTe(0).infCte.ide.tpEmis.ToString.Replace("Item", "")).URL

        'Solicita o serviço WebService
        Dim ws As New WS.RecepcaoOSV4.CTeRecepcaoOSV4
        ws.Url = URL
        ws.ClientCertificates.Add(ClientCDController.GetCertificate(_Config.NumSerieCertDig))


        Dim cteResult As Xml.XmlNode
        ' The signed root element is compressed with the GZip extension before it is handed to the
        ' web service.
        cteResult = ws.cteRecepcaoOS(XmlDoc.DocumentElement.OuterXml.GZip())

        Dim retConsReciCTe As Layouts.RetEnviCTeOS.TRetCTeOS = XmlHelper.Deserialize(GetType(Layouts.RetEnviCTeOS.TRetCTeOS), cteResult.OuterXml)

        'Registra o protocolo quando retornado
        Dim nProt As String = ""
        Dim dhRecbto As DateTime

        ' Without protCTe, nProt stays empty, and SaveEvent then stores the current time as the
        ' receipt time.
        If retConsReciCTe.protCTe IsNot Nothing Then
            nProt = retConsReciCTe.protCTe.infProt.nProt
            dhRecbto = retConsReciCTe.protCTe.infProt.dhRecbto
        End If

        'Salvar o evento com o status do Envio
        SaveEvent("CteRecepcaoOS", _TEnviCTeOS.versao, 1, retConsReciCTe.tpAmb.ToString.Replace("Item", ""), retConsReciCTe.cStat, retConsReciCTe.xMotivo, nProt, dhRecbto, XmlDoc.OuterXml, cteResult.OuterXml, _doc.DocEntry, _doc.DocObjectCodeEx, _SBOCompany)

        'Autorizado com sucesso
        If retConsReciCTe.cStat = "100" Then
            ' The processed XML is assembled only when the caller asks for it, from the event row
            ' that SaveEvent has just stored.
            If CheckSefazReturn Then
                SaveXmlProcCTe(_doc.DocEntry, _doc.DocObjectCodeEx, _SBOCompany)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Exact text replacements on the serialized envelope, so a tag written with other attributes
    ''' or spacing does not match.
    ''' </summary>
    Private Sub ChangeXml(ByRef XmlUTF8 As String)
        XmlUTF8 = XmlUTF8.Replace("<CTe>", "")
        XmlUTF8 = XmlUTF8.Replace("</CTe>", "")
        XmlUTF8 = XmlUTF8.Replace("<rodoOS xmlns=""http://www.portalfiscal.inf.br/cte"">", "<rodoOS>")

    End Sub

    ''' <summary>
    ''' Adds the portal namespace to each bare &lt;CTe&gt; and removes it from the modal root tags,
    ''' so the validated text carries the namespace on the CT-e root.
    ''' </summary>
    Private Sub ChangeXmlAll(ByRef XmlUTF8 As String)
        XmlUTF8 = XmlUTF8.Replace("<CTe>", "<CTe xmlns=""http://www.portalfiscal.inf.br/cte"">")
        XmlUTF8 = XmlUTF8.Replace("<rodo xmlns=""http://www.portalfiscal.inf.br/cte"">", "<rodo>")
        XmlUTF8 = XmlUTF8.Replace("<aereo xmlns=""http://www.portalfiscal.inf.br/cte"">", "<aereo>")
        XmlUTF8 = XmlUTF8.Replace("<aquav xmlns=""http://www.portalfiscal.inf.br/cte"">", "<aquav>")
        XmlUTF8 = XmlUTF8.Replace("<duto xmlns=""http://www.portalfiscal.inf.br/cte"">", "<duto>")
        XmlUTF8 = XmlUTF8.Replace("<ferrov xmlns=""http://www.portalfiscal.inf.br/cte"">", "<ferrov>")
        XmlUTF8 = XmlUTF8.Replace("<multimodal xmlns=""http://www.portalfiscal.inf.br/cte"">", "<multimodal>")

    End Sub

    ''' <summary>
    ''' Polls the result of a batch receipt. It reads environment, receipt number, state, emission
    ''' type and cUF from the stored event, then sends consReciCTe 4.00 with a header carrying cUF
    ''' and the version. The answer is recorded as a "CteRecepcaoOS" event.
    ''' </summary>
    Public Shared Sub CheckCteRetRecepcao(DocEntry As Integer, ObjType As String, chCte As String, ByRef Config As Models.ConfigCTeModel, ByRef c As SAPbobsCOM.Company, Optional CheckSefazReturn As Boolean = False)
        'For using TLS Security Protocol
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12

        Dim query = String.Format(QueryController.GetQuery("enviCTe.CheckCteRetRecepcao.R"), DocEntry, ObjType)

        Dim rs As SAPbobsCOM.Recordset = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rs.DoQuery(query)

        If Not rs.EoF Then
            'LeiauteConsReciCTe_4.00
            Dim infConsReciCTe As New Layouts.ConsReciCTe.TConsReciCTe
            With infConsReciCTe
                .versao = "4.00"
                ConvertEnum(.tpAmb, rs.Fields.Item("U_tpAmb").Value)
                .nRec = rs.Fields.Item("U_nRec").Value
            End With

            'CHAMADA DO SERVIÇO WEB SERVICE
            Dim Xml As String = XmlHelper.Serialize(infConsReciCTe, System.Text.Encoding.UTF8)

            Dim XmlDoc As Xml.XmlDocument = GetXmlDocument(Xml)

            Dim URL As String = WSSEFAZController.GetWSSefaz("CteRetRecepcao",
                                                            rs.Fields.Item("U_tpAmb").Value,
                                                            rs.Fields.Item("U_UFEnv").Value,
                                                            rs.Fields.Item("U_tpEmis").Value).URL

            Dim ws As New WS.RetRecepcao.CteRetRecepcao

            ws.Url = URL

            ws.ClientCertificates.Add(ClientCDController.GetCertificate(Config.NumSerieCertDig))

            Dim cteCabecMsg As New WS.RetRecepcao.cteCabecMsg
            cteCabecMsg.cUF = rs.Fields.Item("U_cUF").Value
            cteCabecMsg.versaoDados = infConsReciCTe.versao
            ws.cteCabecMsgValue = cteCabecMsg

            Dim verAplic As String = ""
            Dim cStat As String = ""
            Dim xMotivo As String = ""
            Dim dhRecbto As DateTime = Now()
            Dim nProt As String = ""
            Dim cteResult As Xml.XmlNode = ws.cteRetRecepcao(XmlDoc.DocumentElement)

            Dim retConsReciCTe As Layouts.RetConsReciCTe.TRetConsReciCTe = XmlHelper.Deserialize(GetType(Layouts.RetConsReciCTe.TRetConsReciCTe), cteResult.OuterXml)

            ' The batch-level cStat and xMotivo are kept unless a protocol in protCTe matches
            ' chCte; that protocol's values then replace them. When no protocol matches, dhRecbto
            ' stays at the current time.
            verAplic = retConsReciCTe.verAplic
            cStat = retConsReciCTe.cStat
            xMotivo = retConsReciCTe.xMotivo

            If retConsReciCTe.protCTe IsNot Nothing Then 'Caso tenha passado do lote em processamento, retorna um protocolo
                If retConsReciCTe.protCTe.Length > 0 Then
                    Dim infProt As Layouts.RetConsReciCTe.TProtCTeInfProt = Nothing

                    For i As Integer = 0 To retConsReciCTe.protCTe.Length - 1
                        Dim prot As Layouts.RetConsReciCTe.TProtCTe = retConsReciCTe.protCTe(i)

                        If prot.infProt IsNot Nothing Then
                            If prot.infProt.chCTe = chCte Then
                                infProt = prot.infProt
                                Exit For
                            End If
                        End If
                    Next

                    If infProt IsNot Nothing Then
                        verAplic = infProt.verAplic
                        cStat = infProt.cStat
                        xMotivo = infProt.xMotivo
                        dhRecbto = infProt.dhRecbto

                        If nProt IsNot Nothing Then
                            nProt = infProt.nProt
                        End If

                    End If
                End If

            End If


            SaveEvent("CteRecepcaoOS", infConsReciCTe.versao, 1, rs.Fields.Item("U_tpAmb").Value, cStat, xMotivo, nProt, dhRecbto, XmlDoc.OuterXml, cteResult.OuterXml, DocEntry, ObjType, c)

            'Caso o Status do CT-e tenha sido sucesso. Buscar o XML do Retorno da SEFAZ e gravar na tabela do CT-e 
            If cStat = "100" Then
                SaveXmlProcCTe(DocEntry, ObjType, c)
            End If

            ' With CheckSefazReturn, a still-processing answer (103 to 105) asks the user whether
            ' to poll again. Choosing the first button recurses with the same arguments, so each
            ' yes adds one call level and one more SaveEvent call.
            If CheckSefazReturn Then
                If cStat = "103" Or cStat = "104" Or cStat = "105" Then
                    Dim msg As String = $"SEFAZ retornou {cStat}-{xMotivo}. Deseja consultar novamente status?"
                    If SBOApplication.MessageBox(msg, 1, "Sim", "Não") = 1 Then
                        CheckCteRetRecepcao(DocEntry, ObjType, chCte, Config, c, CheckSefazReturn)
                        Exit Sub
                    End If
                End If
            End If


        End If

    End Sub

    'Consulta a situação do CT-e para os casos de rejeição 204 - Duplicidade
    Public Shared Sub CheckCteRetRecepcaoDupRej204(DocEntry As Integer, ObjType As String, chCte As String, ByRef Config As Models.ConfigCTeModel, ByRef c As SAPbobsCOM.Company)
        'For using TLS Security Protocol
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls Or System.Net.SecurityProtocolType.Tls11 Or System.Net.SecurityProtocolType.Tls12

        'Obter o último retorno para verificar a situação do envio
        Dim XmlQuery = String.Format(QueryController.GetQuery("enviCTe.CheckCteRetRecepcaoDup.R"), DocEntry, ObjType)
        ' The query must return exactly one row, and that row must carry status 204. No row
        ' throws, and more than one row is treated as the CT-e already being authorized.
        Dim rsXml As SAPbobsCOM.Recordset = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rsXml.DoQuery(XmlQuery)

        If rsXml.EoF Then
            Throw New Exception("Esta opção deve ser utilizada apenas em caso de status 204 - Duplicidade de CTe OS.")
        End If

        If rsXml.RecordCount > 1 Then
            Throw New Exception("CT-e já consta autorizado.")
        End If

        If rsXml.RecordCount = 1 Then
            If rsXml.Fields.Item("U_cStat").Value <> 204 Then
                Throw New Exception("Esta opção deve ser utilizada apenas em caso de status 204 - Duplicidade de CTe OS.")
            End If
        End If


        Dim v As String = "4.00"
        Dim versao As String = "4.00"
        Dim ws As New WS.CTe.v400.CTeConsultaV4
        Dim URL As String = WSSEFAZController.GetWSSefaz("CTeConsultaV4",
                                                        rsXml.Fields.Item("U_tpAmb").Value,
                                                        rsXml.Fields.Item("U_UFEnv").Value,
                                                        rsXml.Fields.Item("U_tpEmis").Value).URL
        ws.Url = URL
        ws.ClientCertificates.Add(ClientCDController.GetCertificate(Config.NumSerieCertDig))

        Dim tpAmb As String = rsXml.Fields.Item("U_tpAmb").Value
        Dim chaveCTe As String = rsXml.Fields.Item("U_chCTe").Value

        ' The consSitCTe request is written by hand with version 4.00, the stored environment and
        ' the access key. Its consSitCTe element is sent as the message body.
        Dim xml As String = String.Format("<?xml version=""1.0"" encoding=""UTF-8"" ?><consSitCTe versao=""{0}"" xmlns=""http://www.portalfiscal.inf.br/cte""><tpAmb>{1}</tpAmb><xServ>CONSULTAR</xServ><chCTe>{2}</chCTe></consSitCTe>", v, tpAmb, chaveCTe)

        Dim utf8Byte As Byte() = System.Text.Encoding.UTF8.GetBytes(xml)
        Dim utf8Xml As String = System.Text.Encoding.UTF8.GetString(utf8Byte)

        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.LoadXml(utf8Xml)

        Dim header = xmlDoc.GetElementsByTagName("consSitCTe")(0)
        Dim result As Xml.XmlNode = ws.cteConsultaCT(header)

        'Convert XmlNode em Object
        Dim retCTe As Layouts.TRetConsSitCTe = XmlHelper.Deserialize(GetType(Layouts.TRetConsSitCTe), result.OuterXml)
        Dim verAplic As String = ""
        Dim cStat As String = ""
        Dim xMotivo As String = ""
        Dim dhRecbto As DateTime = Now()
        Dim nProt As String = ""

        verAplic = retCTe.verAplic
        cStat = retCTe.cStat
        xMotivo = retCTe.xMotivo

        ' Any top-level status other than 100 throws, so events are saved here only for an
        ' authorized CT-e.
        If retCTe.cStat <> "100" Then
            Throw New Exception($"Nota não consta autorizada. Status atual {retCTe.cStat}, Motivo {retCTe.xMotivo}")
        End If

        If retCTe.Item IsNot Nothing Then
            Dim protCTe = DirectCast(retCTe.Item, Layouts.TRetConsSitCTeProtCTe)

            If protCTe IsNot Nothing Then
                Dim docRetXml As New Xml.XmlDocument
                ' The protocol fields are read by tag name from the untyped Any content, using the
                ' first element of each name. The stored U_XmlEnv is passed to SaveEvent as the
                ' sent XML, so SaveXmlProcCTe can pair it with this protocol.
                docRetXml.LoadXml(protCTe.Any.OuterXml)

                verAplic = docRetXml.GetElementsByTagName("verAplic")(0).InnerText
                cStat = docRetXml.GetElementsByTagName("cStat")(0).InnerText
                xMotivo = docRetXml.GetElementsByTagName("xMotivo")(0).InnerText
                dhRecbto = DateTime.Parse(docRetXml.GetElementsByTagName("dhRecbto")(0).InnerText)
                nProt = docRetXml.GetElementsByTagName("nProt")(0).InnerText

                'Registra o protocolo de autorização e gera o XML de processamento
                SaveEvent("CteRecepcaoOS", v, 1, rsXml.Fields.Item("U_tpAmb").Value, cStat, xMotivo, nProt, dhRecbto, rsXml.Fields.Item("U_XmlEnv").Value, result.OuterXml, DocEntry, ObjType, c)
                SaveXmlProcCTe(DocEntry, ObjType, c)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds cteOSProc by joining the CTeOS element of the sent XML with the protCTe element of
    ''' the returned XML of a row with cStat 100. It writes the result into that row's U_XmlRet,
    ''' replacing the raw response. A failed Update throws with the company's last error text.
    ''' </summary>
    Public Shared Sub SaveXmlProcCTe(DocEntry As Integer, ObjType As String, ByRef c As SAPbobsCOM.Company)
        Dim query As String = String.Format(QueryController.GetQuery("enviCTe.SaveXmlProcCTe.R"), DocEntry, ObjType)
        Dim rs As SAPbobsCOM.Recordset = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rs.DoQuery(query)

        If Not rs.EoF Then
            Dim Code As String
            Dim XmlEnv As String
            Dim XmlRet As String

            'Cria o XmlProc do CTe
            While Not rs.EoF
                ' Code and both XML texts are overwritten on each match, so when several rows have
                ' status 100 the last one returned wins.
                If rs.Fields.Item("U_cStat").Value = 100 Then
                    Code = rs.Fields.Item("Code").Value
                    XmlRet = rs.Fields.Item("U_XmlRet").Value
                    XmlEnv = rs.Fields.Item("U_XmlEnv").Value
                End If

                rs.MoveNext()
            End While

            Dim xmlEnvio As Xml.XmlDocument = GetXmlDocument(XmlEnv)
            Dim xmlRetorno As Xml.XmlDocument = GetXmlDocument(XmlRet)

            Dim xmlProc As String

            xmlProc = $"<?xml version=""1.0"" encoding=""UTF-8""?><cteOSProc versao=""4.00"" xmlns=""http://www.portalfiscal.inf.br/cte"">{xmlEnvio.GetElementsByTagName("CTeOS")(0).OuterXml}{xmlRetorno.GetElementsByTagName("protCTe")(0).OuterXml}</cteOSProc>"


            Dim userTable = UserTableController.GetUserTable("LORLEZA_CTE_RETEVECTE", c)

            If userTable.GetByKey(Code) Then
                userTable.UserFields.Fields.Item("U_XmlRet").Value = xmlProc
                If userTable.Update <> 0 Then
                    Throw New Exception(c.GetLastErrorDescription)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Emission type 7 or 8 is rejected when the issuer state is not in that type's list. The whole
    ''' XML is then checked against the cteOS schema, and the road modal against its own schema.
    ''' </summary>
    Private Sub Validate(ByRef Xml As String)
        'Forma de emissão = 7 permitida apenas para empresas dos estados: MT, MS, SP, AP, PE e RR (Outros estados devem conferir a Tabela de Código)
        If (_TCTeOS.infCte.ide.tpEmis = Layouts.enviCTeOS.TCTeOSInfCteIdeTpEmis.Item7) Then
            Dim ShortString As String = "MT,MS,SP,AP,PE,RR"
            ' The check is a substring search in the comma-separated list, so "SP" is found in the
            ' type 7 list.
            If ShortString.IndexOf(_Config.Issuer.StateSAP) = -1 Then
                Throw New Exception($"Forma de emissão = 7 permitida apenas para empresas dos estados: {ShortString}. Empresa deste CT-e OS domiciliada em {_Config.Issuer.StateSAP}.")
            End If
        End If

        'Forma de emissão = 8 permitida apenas para empresas dos estados listados abaixo
        If (_TCTeOS.infCte.ide.tpEmis = Layouts.enviCTeOS.TCTeOSInfCteIdeTpEmis.Item8) Then
            Dim ShortString As String = "RS,MG,PR,AC,AL,AM,BA,CE,DF,ES,GO,MA,PA,PB,PI,RJ,RN,RO,SC,SE,TO"
            If ShortString.IndexOf(_Config.Issuer.StateSAP) = -1 Then
                Throw New Exception($"Forma de emissão = 8 permitida apenas para empresas dos estados: {ShortString}. Empresa deste CT-e OS domiciliada em {_Config.Issuer.StateSAP}.")
            End If
        End If

        ' Validates against the cteOS schema path from InfoSchemaController, under the portal
        ' namespace.
        Dim SchemaHelper As New SchemaHelper(Xml, "http://www.portalfiscal.inf.br/cte", _InfoSchemaEnviCTe.Path)
        SchemaHelper.Validate()

        'Validação do Modal
        ValidateModal(Xml)

    End Sub


    'Validar conforme o Modal
    Private Sub ValidateModal(Xml As String)
        ' Deserializes the validated text back into an envelope. For a normal or substitute
        ' document with modal 01 and a service type other than 7, it checks infModal.Any against
        ' cteModalRodoviarioOS_v4.00.xsd. That file is found next to the main schema by removing
        ' "cteOS_v4.00.xsd" from its path. Errors are rethrown naming the modal, which stays empty
        ' if the failure comes before the modal is chosen.
        Dim ModalAtual As String = ""

        Try
            Dim FileNameModal As String = ""
            Dim TEnviCTeCurrentVersion As Layouts.enviCTeOS.TEnviCTeOS = XmlHelper.Deserialize(GetType(Layouts.enviCTeOS.TEnviCTeOS), Xml)

            If (TEnviCTeCurrentVersion.CTe(0).infCte.ide.tpCTe = 0) OrElse (TEnviCTeCurrentVersion.CTe(0).infCte.ide.tpCTe = Layouts.enviCTeOS.TFinCTe.Item3) Then '(Se CT-E tipo = "0-NORMAL" ou "3-SUBSTITUTO")
                If TEnviCTeCurrentVersion.CTe(0).infCte.ide.modal = Layouts.enviCTeOS.TModTranspOS.Item01 And Not TEnviCTeCurrentVersion.CTe(0).infCte.ide.tpServ = Layouts.enviCTeOS.TCTeOSInfCteIdeTpServ.Item7 Then '(Se um modal rodoviário)
                    FileNameModal = $"cteModalRodoviarioOS_v{_SchemaVersion}.xsd"
                    ModalAtual = "Rodoviário"
                    Dim path As String = $"{_InfoSchemaEnviCTe.Path.Replace("cteOS_v4.00.xsd", "")}{FileNameModal}"

                    Dim inf = TEnviCTeCurrentVersion.CTe(0).infCte.Item

                    Dim infCTeNorm As Layouts.enviCTeOS.TCTeOSInfCteInfCTeNorm = inf
                    Dim modal = infCTeNorm.infModal.Any.OuterXml


                    Dim SchemaHelper As New SchemaHelper(modal, "http://www.portalfiscal.inf.br/cte", path)
                    SchemaHelper.Validate()

                End If
            End If

        Catch ex As Exception
            Throw New Exception($"Ocorreu um erro ao validar o Modal '{ModalAtual}': {ex.Message}")
        End Try

    End Sub

    ''' <summary>
    ''' Upserts one LORLEZA_CTE_RETEVECTE row per event type, sequence, environment, status,
    ''' DocEntry and ObjType, so the same status for the same document overwrites its row. New Codes
    ''' are the table maximum plus one, padded to eight digits (41 gives "00000042"), and Name
    ''' copies Code. Every save, update included, takes the next U_Ordenador for the document.
    ''' Returns the Code.
    ''' </summary>
    Public Shared Function SaveEvent(tpEvent As String, versao As String, nEvento As Integer, Ambiente As String, Status As String, MotivoStatus As String, Recibo As String, DataRecibo As DateTime, XmlEnvio As String, XmlRetorno As String, DocEntry As Integer, ObjType As String, ByRef c As SAPbobsCOM.Company) As String
        Try
            Dim Code As String = String.Empty
            Dim Update As Boolean = False

            ' String arguments are embedded in the query text, so each one passes through
            ' EscapeSql first.
            Dim query As String = String.Format(QueryController.GetQuery("enviCTe.SaveEvent.R"), EscapeSql(tpEvent), nEvento, EscapeSql(Ambiente), EscapeSql(Status), DocEntry, EscapeSql(ObjType))
            Dim rs As SAPbobsCOM.Recordset = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rs.DoQuery(query)

            'Verifica se o evento já existe
            If Not rs.EoF Then
                Code = rs.Fields.Item("Code").Value
                Update = True
            End If

            Dim userTable = UserTableController.GetUserTable("LORLEZA_CTE_RETEVECTE", c)

            If Update Then
                userTable.GetByKey(Code) 'Registro existe
            Else
                Code = (UserTableController.GetMaxCode("LORLEZA_CTE_RETEVECTE") + 1).ToString.PadLeft(8, "0"c) 'Novo Registro
            End If

            userTable.Code = Code
            userTable.Name = Code
            userTable.UserFields.Fields.Item("U_versaoEvento").Value = versao
            userTable.UserFields.Fields.Item("U_tpEvento").Value = tpEvent
            userTable.UserFields.Fields.Item("U_nSeqEvento").Value = nEvento
            userTable.UserFields.Fields.Item("U_tpAmb").Value = Ambiente
            userTable.UserFields.Fields.Item("U_cStat").Value = Status
            ' Mid keeps at most the first 254 characters of the reason.
            userTable.UserFields.Fields.Item("U_xMotivo").Value = Mid(MotivoStatus, 1, 254)
            userTable.UserFields.Fields.Item("U_XmlEnv").Value = XmlEnvio
            userTable.UserFields.Fields.Item("U_XmlRet").Value = XmlRetorno
            userTable.UserFields.Fields.Item("U_DocEntry").Value = DocEntry
            userTable.UserFields.Fields.Item("U_ObjType").Value = ObjType

            ' Without a receipt number, the row is stamped with the current time instead of
            ' DataRecibo.
            If String.IsNullOrEmpty(Recibo) Then
                userTable.UserFields.Fields.Item("U_nRec").Value = ""
                userTable.UserFields.Fields.Item("U_dhRecbto").Value = Now.ToString("yyyy-MM-ddTHH:mm:ss")
            Else
                userTable.UserFields.Fields.Item("U_nRec").Value = Recibo
                userTable.UserFields.Fields.Item("U_dhRecbto").Value = DataRecibo.ToString("yyyy-MM-ddTHH:mm:ss")
            End If

            userTable.UserFields.Fields.Item("U_Ordenador").Value = GetOrderer(DocEntry, ObjType, c)

            If Update Then
                If userTable.Update <> 0 Then
                    Throw New Exception(c.GetLastErrorDescription)
                End If
            Else
                If userTable.Add <> 0 Then
                    Throw New Exception(c.GetLastErrorDescription)
                End If
            End If

            Return Code

        Catch ex As Exception
            ' The message goes to a log file before the exception is rethrown, so the caller still
            ' sees the failure.
            CreateLog(ex.Message)
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a quoted SQL literal: a'b becomes a''b.
    ''' Nothing is returned as Nothing.
    ''' </summary>
    Private Shared Function EscapeSql(value As String) As String
        If value Is Nothing Then
            Return Nothing
        End If

        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Writes the text to a timestamped file in the temporary folder when that folder exists. Every
    ''' error is swallowed, so logging cannot replace the exception being reported.
    ''' </summary>
    Private Shared Sub CreateLog(text As String)
        Try
            Dim Dir As String = UIController.GetTempDir()

            If Not String.IsNullOrEmpty(Dir) Then
                If IO.Directory.Exists(Dir) Then
                    Dim SaveTo As String = $"{Dir}\ErrorCTE-SaveEvent-{DateTime.Now:yyyy-MM-dd-HH-mm-ss}.txt"
                    My.Computer.FileSystem.WriteAllText(SaveTo, text, False, System.Text.Encoding.Default)
                End If
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Returns the document's current Ordenador plus one, so a stored 3 gives 4 and no row gives 1.
    ''' </summary>
    Private Shared Function GetOrderer(DocEntry As Integer, ObjType As String, ByRef c As SAPbobsCOM.Company) As Integer
        Dim Ordenador As Integer = 0

        Dim query = String.Format(QueryController.GetQuery("enviCTe.GetOrderer.R"), DocEntry, ObjType)
        Dim rs As SAPbobsCOM.Recordset = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rs.DoQuery(query)

        If Not rs.EoF Then
            Ordenador = rs.Fields.Item("Ordenador").Value
        End If

        Ordenador = Ordenador + 1

        Return Ordenador
    End Function

    ''' <summary>
    ''' Returns U_cStat from the first row of the query. With no row, Return Nothing yields 0 for
    ''' this Integer function.
    ''' </summary>
    Public Shared Function GetLastStatusEnvCTeOS(DocEntry As Integer, ObjType As Integer, ByRef c As SAPbobsCOM.Company) As Integer
        Dim query = String.Format(QueryController.GetQuery("enviCTeOS.GetLastStatusEnvCTe.R"), DocEntry, ObjType)
        Dim rs As SAPbobsCOM.Recordset = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rs.DoQuery(query)

        If Not rs.EoF Then
            Return rs.Fields.Item("U_cStat").Value
        End If

        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the reason text from the first row of the 204 query, or an empty string when there
    ''' is no row.
    ''' </summary>
    Public Shared Function GetLast204(DocEntry As Integer, ObjType As Integer, ByRef c As SAPbobsCOM.Company) As String
        Dim query = String.Format(QueryController.GetQuery("enviCTe.GetLast204.R"), DocEntry, ObjType)
        Dim rs As SAPbobsCOM.Recordset = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rs.DoQuery(query)

        If Not rs.EoF Then
            Return rs.Fields.Item("U_xMotivo").Value
        End If

        Return String.Empty

    End Function

    ''' <summary>
    ''' True when the cancellation query returns any row.
    ''' </summary>
    Public Shared Function CTeCancelled(DocEntry As Integer, ObjType As Integer, ByRef c As SAPbobsCOM.Company) As Boolean
        Dim query = String.Format(QueryController.GetQuery("enviCTe.CTeCancelled.R"), DocEntry, ObjType)
        Dim rs As SAPbobsCOM.Recordset = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rs.DoQuery(query)

        Return Not rs.EoF
    End Function

    ''' <summary>
    ''' Makes the same check through DirectAccessController. GetQuery takes the arguments itself,
    ''' and the result counts only when it is neither Nothing nor DBNull.
    ''' </summary>
    Public Shared Function CTeCancelledBySa(DocEntry As Integer, ObjType As Integer) As Boolean
        Dim sQuery = QueryController.GetQuery("enviCTe.CTeCancelled.R", DocEntry, ObjType)
        Dim oCTeCancelled = DirectAccessController.GetValue(sQuery)

        Return oCTeCancelled IsNot Nothing AndAlso oCTeCancelled IsNot DBNull.Value
    End Function

    ''' <summary>
    ''' "E" writes U_XmlEnv and any other character writes U_XmlRet. DirAux, when given, replaces
    ''' DirDacte, and the directory must already exist. Files go to a LORLEZA-XML subfolder, created
    ''' when missing, and an existing file of the same name is overwritten. The three matched cases
    ''' are named from the key or receipt number. Everything else is named from event type,
    ''' direction, sequence, DocEntry, ObjType and event code.
    ''' </summary>
    Public Shared Function SaveXml(EventCode As String, DirDacte As String, XmlEnvioRetorno As Char, ByRef c As SAPbobsCOM.Company, Optional OpenXml As Boolean = False, Optional DirAux As String = Nothing) As String
        Dim sQuery As String = String.Format(QueryController.GetQuery("enviCTe.SaveXml.R"), EscapeSql(EventCode))
        Dim rs As SAPbobsCOM.Recordset = c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)

        rs.DoQuery(sQuery)

        If rs.EoF Then
            Throw New Exception("Evento não encontrado.")
        End If

        If Not String.IsNullOrEmpty(DirAux) Then
            DirDacte = DirAux
        End If

        If Not My.Computer.FileSystem.DirectoryExists(DirDacte) Then
            Throw New Exception("Diretório de geração de DACT-e's não definido em Configurações iniciais.")
        End If

        ' IIf evaluates both field reads before choosing one of them.
        Dim Xml As String = IIf(XmlEnvioRetorno = "E", rs.Fields.Item("U_XmlEnv").Value, rs.Fields.Item("U_XmlRet").Value)

        If String.IsNullOrEmpty(Xml) Then
            Throw New Exception("Xml não encontrado/gerado.")
        End If

        Dim DirAnexo As String = $"{DirDacte}\LORLEZA-XML"

        If Not My.Computer.FileSystem.DirectoryExists(DirAnexo) Then
            My.Computer.FileSystem.CreateDirectory(DirAnexo)
        End If

        Dim Arquivo As String

        ' The special names apply only to returned XML ("R"). An authorized receipt result is
        ' named after the access key. Cancellation, event and voiding results are named after
        ' U_nRec.
        If rs.Fields.Item("U_tpEvento").Value = "CteRetRecepcao" And rs.Fields.Item("U_cStat").Value = 100 And XmlEnvioRetorno = "R" Then
            Arquivo = $"{DirAnexo}\CTe{rs.Fields.Item("U_chCTe").Value}.xml"
        ElseIf rs.Fields.Item("U_tpEvento").Value = "CteRecepcaoEvento" And XmlEnvioRetorno = "R" And (rs.Fields.Item("U_cStat").Value = 101 Or rs.Fields.Item("U_cStat").Value = 134 Or rs.Fields.Item("U_cStat").Value = 135 Or rs.Fields.Item("U_cStat").Value = 136) Then
            Arquivo = $"{DirAnexo}\{rs.Fields.Item("U_nRec").Value}-procEventoCTe.xml"
        ElseIf rs.Fields.Item("U_tpEvento").Value = "CteInutilizacao" And rs.Fields.Item("U_cStat").Value = 102 And XmlEnvioRetorno = "R" Then
            Arquivo = $"{DirAnexo}\{rs.Fields.Item("U_nRec").Value}-procInutCTe.xml"
        Else
            ' Example of the general name: event CteRecepcaoOS, direction R, sequence 1, DocEntry
            ' 10, ObjType 20 and code 00000042 give CteRecepcaoOS-R-1-10-20-00000042.xml.
            Arquivo = $"{DirAnexo}\{rs.Fields.Item("U_tpEvento").Value}-{XmlEnvioRetorno}-{rs.Fields.Item("U_nSeqEvento").Value}-{rs.Fields.Item("U_DocEntry").Value}-{rs.Fields.Item("U_ObjType").Value}-{EventCode}.xml"
        End If

        My.Computer.FileSystem.WriteAllText(Arquivo, Xml, False, System.Text.Encoding.UTF8)

        If OpenXml Then
            UIController.OpenFile(Arquivo)
        End If

        Return Arquivo

    End Function

    Public Shared Sub envCTeEmail(EventCode As String, Optional ByRef Config As Models.ConfigCTeModel = Nothing)
        ' Sends the stored XML of one event to contacts of the partners linked to it. The event
        ' must exist and the network must be available. The XML is written to a temporary folder,
        ' a DACTe PDF is added for authorized documents when configured, the message is sent, and
        ' the event is marked with U_EnvPN = "Y".
        Try
            Dim sQueryEvents = String.Format(QueryController.GetQuery("enviCTe.envCTeEmail.R"), EscapeSql(EventCode))
            Dim rsEvents As SAPbobsCOM.Recordset = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            rsEvents.DoQuery(sQueryEvents)

            If rsEvents.EoF Then
                Throw New Exception("Evento não encontrado.")
            End If

            Dim cStat As String = rsEvents.Fields.Item("U_cStat").Value
            Dim xMotivo As String = rsEvents.Fields.Item("U_xMotivo").Value
            Dim DocEntry As Integer = rsEvents.Fields.Item("U_DocEntry").Value
            Dim ObjType As Integer = rsEvents.Fields.Item("U_ObjType").Value
            Dim chCte As String = rsEvents.Fields.Item("U_chCTe").Value

            If Not My.Computer.Network.IsAvailable Then
                Throw New Exception("Rede indisponível.")
            End If

            'LISTA DE STATUS PERMITIDOS PARA ENVIO: 100, 101, 102, 134, 135 e 136

            If cStat = "0" Then
                Throw New Exception("Status não permite envio.")
            Else
                ' "0" is rejected separately because a substring search would find it inside
                ' "100". The other codes are checked with IndexOf on the list.
                Dim ShortStatus As String = "100,101,102,134,135,136"
                If ShortStatus.IndexOf(cStat) = -1 Then
                    Throw New Exception("Status não permite envio.")
                End If
            End If

            Dim LstSendEmail As New List(Of String)
            ' Partner codes come from GetPNSendEmail, and each partner is loaded to walk through
            ' its contact employees.
            Dim LsCardCode As List(Of String) = GetPNSendEmail(EventCode)
            Dim bp As SAPbobsCOM.BusinessPartners = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oBusinessPartners)

            ' Recipients are contacts flagged U_LORLEZA_CTe_RecebeCTe = "Y" that have an e-mail.
            ' Duplicates are dropped by exact string comparison, and one invalid address aborts
            ' the whole send.
            For Each cardCode As String In LsCardCode
                If (bp.GetByKey(cardCode)) Then
                    For c As Integer = 0 To bp.ContactEmployees.Count - 1
                        bp.ContactEmployees.SetCurrentLine(c)

                        If bp.ContactEmployees.UserFields.Fields.Item("U_LORLEZA_CTe_RecebeCTe").Value = "Y" Then
                            If Not String.IsNullOrEmpty(bp.ContactEmployees.E_Mail) Then

                                Dim isContact As Boolean = False
                                For Each marcado As String In LstSendEmail
                                    If marcado = bp.ContactEmployees.E_Mail Then
                                        isContact = True
                                        Exit For
                                    End If
                                Next

                                If Not isContact Then
                                    If EmailTriggerHelper.IsValid(bp.ContactEmployees.E_Mail) Then
                                        LstSendEmail.Add(bp.ContactEmployees.E_Mail)
                                    Else
                                        Throw New Exception($"E-mail '{bp.ContactEmployees.E_Mail}' do PN '{bp.CardCode}-{bp.CardName}' é inválido.")
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
            Next

            If LstSendEmail.Count = 0 Then
                Throw New Exception("Não foi encontrado e-mails válidos para o envio do CT-e OS.")
            End If

            ' The object type comes from the event's U_ObjType. The document is loaded again to
            ' read the date, series and serial for the subject line.
            Dim oDoc As SAPbobsCOM.Documents = SBOCompany.GetBusinessObject(ObjType)

            If Not oDoc.GetByKey(DocEntry) Then
                Throw New Exception("Documento não encontrado.")
            End If

            If Config Is Nothing Then
                Config = ConfigCTeController.GetConfigCTe(oDoc.BPL_IDAssignedToInvoice)
            End If

            Dim sAno As String = oDoc.DocDate.ToString("yyyy")
            Dim sSerie As String = oDoc.SeriesString
            Dim sNro As String = oDoc.SequenceSerial

            Dim sTitulo As String = String.Format("CTe OS - Ano {0} Serie {1} Nro {2} ", sAno, sSerie, sNro)
            Dim sAdicionalDocumento = String.Empty

            If Not String.IsNullOrEmpty(chCte) Then
                sAdicionalDocumento = String.Format("Chave de acesso: {0}", chCte)
            End If

            ' Placeholder {3} is vbCrLf. The body is the intro line, a blank line, the title, the
            ' access key line, the status and the description. Optional complementary text follows
            ' after another blank line.
            Dim sMensagem As String = String.Format("Segue anexo evento emitido pela empresa {0}.{3}{3}{4}{3}{5}{3}Status do Evento: {1}{3}Descrição do evento: {2}", Config.Issuer.RS, cStat, xMotivo, vbCrLf, sTitulo, sAdicionalDocumento)

            If Not String.IsNullOrEmpty(Config.EmailDescComplementar) Then
                sMensagem = $"{sMensagem}{vbCrLf}{vbCrLf}{Config.EmailDescComplementar}"
            End If

            Dim DirAux As String = $"{My.Application.Info.DirectoryPath}\AnexoEmailTMP"

            If Not My.Computer.FileSystem.DirectoryExists(DirAux) Then
                My.Computer.FileSystem.CreateDirectory(DirAux)
            End If

            ' For statuses 134 to 136 the sent XML ("E") is attached; for the other statuses, the
            ' returned XML.
            Dim RetEnv As String = "R"

            If cStat = "134" Or cStat = "135" Or cStat = "136" Then
                RetEnv = "E"
            End If

            ' DirAux overrides the configured DACTe folder, so the attachment lands in
            ' AnexoEmailTMP\LORLEZA-XML under the application folder.
            Dim sNomeArquivoXML = SaveXml(EventCode, Config.DirDacte, CChar(RetEnv), SBOCompany, False, DirAux)

            ' The PDF is generated and attached only for status 100 when EnviaPDFPN is on, and
            ' Using disposes the generator after the send.
            If Config.EnviaPDFPN And cStat = "100" Then
                Using DACTeCreator = New DACTeCreatorBySa(oDoc.DocEntry, oDoc.DocObjectCodeEx, oDoc.BPL_IDAssignedToInvoice, "67", "2", Config)
                    DACTeCreator.Generate(False)
                    EmailTriggerHelper.Send(Config, LstSendEmail, sTitulo, sMensagem, sNomeArquivoXML, DACTeCreator.PathPDFDACTe, False)
                End Using
            Else
                EmailTriggerHelper.Send(Config, LstSendEmail, sTitulo, sMensagem, sNomeArquivoXML, Nothing, False)
            End If

            'Atualiza o status para Enviado para não enviar mais o XML novamente.
            Dim userTable = UserTableController.GetUserTable("LORLEZA_CTE_RETEVECTE")

            ' The flag is set only after Send returns, so a send that throws leaves U_EnvPN
            ' unchanged.
            If userTable.GetByKey(EventCode) Then
                userTable.UserFields.Fields.Item("U_EnvPN").Value = "Y"
                userTable.Update()
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Collects distinct, non-empty partner codes from the PNNF, REM, EXPED, RECEB and DEST columns
    ''' of every row, in first-seen order. For example, a row with PNNF C1, REM C1 and DEST C2
    ''' yields C1, then C2.
    ''' </summary>
    Private Shared Function GetPNSendEmail(EventCode As String) As List(Of String)
        Dim ls As New List(Of String)

        Dim q = String.Format(QueryController.GetQuery("enviCTe.GetPNSendEmail.R"), EscapeSql(EventCode))
        Dim rs As SAPbobsCOM.Recordset = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        rs.DoQuery(q)

        If Not rs.EoF Then
            While Not rs.EoF
                Dim enc As Boolean = False
                For Each s As String In ls
                    If s = rs.Fields.Item("PNNF").Value Then
                        enc = True
                        Exit For
                    End If
                Next

                If Not enc Then
                    If Not String.IsNullOrEmpty(rs.Fields.Item("PNNF").Value) Then
                        ls.Add(rs.Fields.Item("PNNF").Value)
                    End If
                End If

                enc = False
                For Each s As String In ls
                    If s = rs.Fields.Item("REM").Value Then
                        enc = True
                        Exit For
                    End If
                Next

                If Not enc Then
                    If Not String.IsNullOrEmpty(rs.Fields.Item("REM").Value) Then
                        ls.Add(rs.Fields.Item("REM").Value)
                    End If
                End If

                enc = False
                For Each s As String In ls
                    If s = rs.Fields.Item("EXPED").Value Then
                        enc = True
                        Exit For
                    End If
                Next

                If Not enc Then
                    If Not String.IsNullOrEmpty(rs.Fields.Item("EXPED").Value) Then
                        ls.Add(rs.Fields.Item("EXPED").Value)
                    End If
                End If

                enc = False
                For Each s As String In ls
                    If s = rs.Fields.Item("RECEB").Value Then
                        enc = True
                        Exit For
                    End If
                Next

                If Not enc Then
                    If Not String.IsNullOrEmpty(rs.Fields.Item("RECEB").Value) Then
                        ls.Add(rs.Fields.Item("RECEB").Value)
                    End If
                End If

                enc = False
                For Each s As String In ls
                    If s = rs.Fields.Item("DEST").Value Then
                        enc = True
                        Exit For
                    End If
                Next

                If Not enc Then
                    If Not String.IsNullOrEmpty(rs.Fields.Item("DEST").Value) Then
                        ls.Add(rs.Fields.Item("DEST").Value)
                    End If
                End If

                rs.MoveNext()
            End While
        End If

        Return ls
    End Function
End Class
End Namespace
