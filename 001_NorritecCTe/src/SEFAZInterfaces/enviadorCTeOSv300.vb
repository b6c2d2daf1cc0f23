' Builds a service-order CT-e (a TEnviCTeOS holding one TCTeOS) from the rows tied to an SAP
' Business One document, then signs it, validates it, sends it to the SEFAZ reception web service
' and records every exchange as a row in an event user table. The constructor loads the
' configuration and schema info and runs DataBind right away. DataBind's Load* steps read the
' document's data through named queries and fill the layout tree in a fixed order, and each later
' step relies on nodes that earlier steps created. enviCTeSefaz checks the last stored status and
' then either sends through enviCTe or polls the pending receipt through CheckCteRetRecepcao.
' Shared members store replies through SaveEvent, merge the stored request and the authorization
' into a cteOSProc document, write stored XML to disk and mail it to the business partners linked
' to the document.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports B1.Forms
Imports B1.Forms.Adapters
Imports B1Tax.Utils.Abstractions
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Layouts
Imports Norritec.CTe.Layouts.enviCTeOS
Imports Norritec.CTe.Models
Imports Norritec.CTe.Utils
Imports Norritec.CTe.WS

Namespace SEFAZInterfaces

    ''' <summary>
    ''' An instance holds one document's CT-e OS tree from construction until sending; the shared
    ''' members work only from stored event rows and need no instance.
    ''' </summary>
    Public Class enviadorCTeOSv300

#Region " Variables "

        ''' <summary>
        ''' The source document. Its DocEntry and DocObjectCodeEx fill the placeholders of every
        ''' named query, and LoadCobr reads its installments and down payments directly.
        ''' </summary>
        Private _doc As SAPbobsCOM.Documents
        ''' <summary>
        ''' Supplies issuer data, time zone, certificate serial, environment and mail settings to
        ''' the loading, signing and sending steps.
        ''' </summary>
        Private _Config As ConfigCTeModel
        ''' <summary>
        ''' Root of the request that enviCTe serializes. Its versao comes from the schema info and
        ''' is copied into infCte and into the SOAP header.
        ''' </summary>
        Private _TEnviCTeOS As TEnviCTeOS
        ''' <summary>
        ''' The single CT-e placed in _TEnviCTeOS.CTe; most Load* methods write into its infCte.
        ''' </summary>
        Private _TCTeOS As TCTeOS
        Private _SBOCompany As SAPbobsCOM.Company
        ''' <summary>
        ''' Schema info for "cteOS". Version becomes versao, and Path is the XSD that Validate
        ''' checks against and from which ValidateModal derives the road modal XSD path.
        ''' </summary>
        Private _InfoSchemaEnviCTe As InfoSchemaModel
        ''' <summary>
        ''' Declared without a type, so it is an Object holding a string; it names the schema folder
        ''' in the constructor and the modal XSD file in ValidateModal.
        ''' </summary>
        Private _SchemaVersion = "3.00"
        ''' <summary>
        ''' Filled from U_toma in LoadIde.
        ''' </summary>
        Private _IndToma As String
        ''' <summary>
        ''' Declared as Integer, so the text read from U_indIEToma is converted on assignment and an
        ''' empty field becomes 0. LoadIndIeToma derives the indicator from the toma IE when the
        ''' value is -1, maps 1, 2 and 9 directly, and leaves the indicator unchanged for any other
        ''' value, including 0.
        ''' </summary>
        Private _IndIeToma As Integer

#End Region


        ''' <summary>
        ''' Sets TLS 1.2 on the process-wide ServicePointManager before any web service call,
        ''' resolves the config and schema info, and builds the whole CT-e tree through DataBind.
        ''' Missing data therefore raises here rather than at send time. SetCTeAccessKey may already
        ''' write a generated key to the database during construction.
        ''' </summary>
        Public Sub New(ByRef Doc As SAPbobsCOM.Documents, SchemaVersion As String, Optional ByRef Config As ConfigCTeModel = Nothing)

            Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12

            'Default
            _doc = Doc

            ' Without a config from the caller, the one for the document's branch
            ' (BPL_IDAssignedToInvoice) is loaded.
            If Config Is Nothing Then
                _Config = ConfigCTeController.GetConfigCTe(_doc.BPL_IDAssignedToInvoice)
            Else
                _Config = Config
            End If

            ' The folder comes from _SchemaVersion; for an application folder X the result is
            ' "X\Schemas\3.00".
            Dim DirSchema = String.Format("{0}\Schemas\{1}", My.Application.Info.DirectoryPath, _SchemaVersion)

            _InfoSchemaEnviCTe = InfoSchemaController.GetInfoSchema("cteOS", DirSchema)

            _TEnviCTeOS = New TEnviCTeOS
            ' Company connection used for every recordset this instance opens.
            _SBOCompany = ApplicationAdapter.GetCompany()

            DataBind()

        End Sub

        ''' <summary>
        ''' Id is "CTe" followed by the key set in LoadIde, so removing "CTe" leaves the bare access
        ''' key. The constructor has already run DataBind, so Id is set whenever this is read.
        ''' </summary>
        Public ReadOnly Property AccesKeyCTe() As String
            Get
                Return _TCTeOS.infCte.Id.Replace("CTe", "")
            End Get
        End Property

#Region " Load XML "

        ''' <summary>
        ''' The order matters. LoadEnviCTe sets the version that LoadCTe copies, and LoadCTe creates
        ''' _TCTeOS. LoadIde creates ide, toma, vPrest, imp and the type-specific Item, including
        ''' cobr, which reads ide.serie and nCT. Only after that can LoadPercur, LoadComp, the tax
        ''' loaders and LoadIndIeToma fill those nodes. LoadInfCTeSupl comes last because it needs
        ''' Id, tpAmb and tpEmis.
        ''' </summary>
        Private Sub DataBind()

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

        ''' <summary>
        ''' Runs after LoadIde, which set both _IndIeToma and, through LoadToma, infCte.toma. In the
        ''' derive branch, an IE of Nothing gives Item9, "ISENTO" or "ISENTA" gives Item2, and any
        ''' other IE gives Item1; for example, a numeric IE yields Item1.
        ''' </summary>
        Private Sub LoadIndIeToma()

            'Definir indicadrio de ie
            If _IndIeToma = "-1" Then

                With _TCTeOS.infCte.toma

                    ' Under VB string comparison Nothing equals an empty string, so an empty IE
                    ' also lands on Item9.
                    Select Case .IE
                        Case Nothing
                            _TCTeOS.infCte.ide.indIEToma = enviCTeOS.TCTeOSInfCteIdeIndIEToma.Item9
                        Case "ISENTO", "ISENTA"
                            _TCTeOS.infCte.ide.indIEToma = enviCTeOS.TCTeOSInfCteIdeIndIEToma.Item2
                        Case Else
                            _TCTeOS.infCte.ide.indIEToma = enviCTeOS.TCTeOSInfCteIdeIndIEToma.Item1
                    End Select

                End With

            Else

                'Valor do campo LORLEZA_CTE_IDE.U_indIEToma
                Select Case _IndIeToma
                    ' Each accepted value maps to the enum member with the same digit.
                    Case "1"
                        _TCTeOS.infCte.ide.indIEToma = enviCTeOS.TCTeOSInfCteIdeIndIEToma.Item1
                    Case "2"
                        _TCTeOS.infCte.ide.indIEToma = enviCTeOS.TCTeOSInfCteIdeIndIEToma.Item2
                    Case "9"
                        _TCTeOS.infCte.ide.indIEToma = enviCTeOS.TCTeOSInfCteIdeIndIEToma.Item9
                End Select

            End If

        End Sub

        ''' <summary>
        ''' The request version comes from the schema info read in the constructor.
        ''' </summary>
        Private Sub LoadEnviCTe()

            _TEnviCTeOS.versao = _InfoSchemaEnviCTe.Version

        End Sub

        ''' <summary>
        ''' Creates the single CT-e and wraps it in a one-element array, so CTe(0) in later code
        ''' always refers to _TCTeOS; infCte repeats the request version.
        ''' </summary>
        Private Sub LoadCTe()

            _TCTeOS = New TCTeOS

            _TEnviCTeOS.CTe = {_TCTeOS}

            _TCTeOS.infCte = New TCTeOSInfCte()
            _TCTeOS.infCte.versao = _TEnviCTeOS.versao

        End Sub

        ''' <summary>
        ''' Reads the identification row and fills ide, the toma, the vPrest totals, the imp header
        ''' and the type-specific block. It throws when the document has no identification row, or
        ''' when the config has no time zone, because every date-time here goes through
        ''' GetDatetimeValueWithTimeZone.
        ''' </summary>
        Private Sub LoadIde()

            Dim Query = String.Format(QueryController.GetQuery("enviCTe.LoadIde.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim RSide = DirectCast(_SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            RSide.DoQuery(Query)

            If RSide.EoF Then Throw New Exception("CT-e OS não Cadastrado. Rever informações antes do envio.")
            If _Config.TimeZone Is Nothing Then Throw New Exception("Não foi configurado um TimeZone nas configurações do CT-e.")

            ' Filled by SetCTeAccessKey, either from the stored key or by generating a new one.
            Dim cteKeyAccess As String = String.Empty
            Dim cDV As String = String.Empty
            SetCTeAccessKey(RSide, cteKeyAccess, cDV)

            _TCTeOS.infCte.ide = New TCTeOSInfCteIde()


            ' Id must carry the "CTe" prefix; AccesKeyCTe, LoadInfCTeSupl and the send code strip
            ' it off again.
            _TCTeOS.infCte.Id = String.Format("CTe{0}", cteKeyAccess)
            With _TCTeOS.infCte.ide

                ' The width is 2 for two-digit codes such as cUF, mod, UF and modal, and 1 for
                ' single-digit fields. ConvertEnum uses the width only to test whether the value
                ' is numeric; for example, "35" becomes Item35.
                ConvertEnum(.cUF, RSide.Fields.Item("U_cUF").Value, Nothing, 2)
                .cCT = GetStringValue(RSide.Fields.Item("U_cCT").Value)
                .CFOP = GetStringValue(RSide.Fields.Item("U_CFOP").Value)
                .natOp = GetStringValue(RSide.Fields.Item("U_natOp").Value)
                ConvertEnum(.mod, RSide.Fields.Item("U_mod").Value, Nothing, 2)
                .serie = GetStringValue(RSide.Fields.Item("U_serie").Value)
                .nCT = GetStringValue(RSide.Fields.Item("U_nCT").Value)
                ' dhEmi joins the date field, the HHMM hour field and the configured time zone
                ' into one timestamp.
                .dhEmi = GetDatetimeValueWithTimeZone(RSide.Fields.Item("U_dEmi").Value, RSide.Fields.Item("U_hEmi").Value, _Config.TimeZone)
                ConvertEnum(.tpImp, RSide.Fields.Item("U_tpImp").Value, Nothing, 1)
                ConvertEnum(.tpEmis, RSide.Fields.Item("U_tpEmis").Value, Nothing, 1)
                ' cDV comes from SetCTeAccessKey, so it matches the key even when that key was
                ' just generated.
                .cDV = GetStringValue(cDV)
                ConvertEnum(.tpAmb, RSide.Fields.Item("U_tpAmb").Value, Nothing, 1)
                ConvertEnum(.tpCTe, RSide.Fields.Item("U_tpCTe").Value, Nothing, 1)
                ConvertEnum(.procEmi, RSide.Fields.Item("U_procEmi").Value, Nothing, 1)
                .verProc = GetStringValue(RSide.Fields.Item("U_verProc").Value)
                .cMunEnv = GetStringValue(RSide.Fields.Item("U_cMunEnv").Value)
                .xMunEnv = GetStringValue(RSide.Fields.Item("U_xMunEnv").Value)
                ConvertEnum(.UFEnv, RSide.Fields.Item("U_UFEnv").Value, Nothing, 2)
                ConvertEnum(.modal, RSide.Fields.Item("U_modal").Value, Nothing, 2)
                ConvertEnum(.tpServ, RSide.Fields.Item("U_tpServ").Value, Nothing, 1)

                .cMunIni = GetStringValue(RSide.Fields.Item("U_cMunIni").Value)
                .xMunIni = GetStringValue(RSide.Fields.Item("U_xMunIni").Value)

                ConvertEnum(.UFIni, RSide.Fields.Item("U_UFIni").Value, Nothing, 2)
                ' The *Specified flags make XmlSerializer write the optional UFIni and UFFim
                ' elements.
                .UFIniSpecified = True

                .cMunFim = GetStringValue(RSide.Fields.Item("U_cMunFim").Value)
                .xMunFim = GetStringValue(RSide.Fields.Item("U_xMunFim").Value)
                ConvertEnum(.UFFim, RSide.Fields.Item("U_UFFim").Value, Nothing, 2)
                .UFFimSpecified = True
                ' A contingency date equal to the sentinel date gives Nothing, so dhCont is left
                ' out when the field is not filled.
                .dhCont = GetDatetimeValueWithTimeZone(RSide.Fields.Item("U_dCont").Value, RSide.Fields.Item("U_hCont").Value, _Config.TimeZone)
                .xJust = GetStringValue(RSide.Fields.Item("U_xJust").Value)
                ' Stored for LoadIndIeToma, which DataBind runs later.
                _IndIeToma = GetStringValue(RSide.Fields.Item("U_indIEToma").Value)

            End With

            _IndToma = RSide.Fields.Item("U_toma").Value

            ' LoadToma runs its own query and reads nothing from this recordset.
            LoadToma()

            _TCTeOS.infCte.vPrest = New TCTeOSInfCteVPrest

            With _TCTeOS.infCte.vPrest
                ' Values become two-decimal strings with a "." separator; for example, 1500
                ' becomes "1500.00".
                .vRec = GetNumericValue(RSide.Fields.Item("U_vRec").Value, 2)
                .vTPrest = GetNumericValue(RSide.Fields.Item("U_vTPrest").Value, 2)
            End With

            _TCTeOS.infCte.imp = New TCTeOSInfCteImp

            With _TCTeOS.infCte.imp
                ' With ZeroToNull, a zero vTotTrib becomes Nothing and its element is left out.
                .vTotTrib = GetNumericValue(RSide.Fields.Item("U_vTotTrib").Value, 2, True)
                .infAdFisco = GetStringValue(RSide.Fields.Item("U_infAdFisco").Value)
            End With

            ' Receives this same recordset because the type, modal, UF and reference-key fields
            ' are all in the identification row.
            LoadTipoCte(RSide)

        End Sub

        ''' <summary>
        ''' Reuses U_chCTe and U_cDV when a key is stored. Otherwise it builds the key from the UF
        ''' code, the emission year and month, the issuer CNPJ, model, series, number, emission type
        ''' and cCT, with cDV returned as an output. Both are saved back to the identification row
        ''' by its Code, so later runs read the stored key instead of generating it again.
        ''' </summary>
        Private Sub SetCTeAccessKey(ByRef rsIde As SAPbobsCOM.Recordset, ByRef chCte As String, ByRef cDV As String)

            chCte = rsIde.Fields.Item("U_chCTe").Value
            cDV = rsIde.Fields.Item("U_cDV").Value

            If String.IsNullOrEmpty(chCte) Then
                Dim _cCT As String = rsIde.Fields.Item("U_cCT").Value
                Dim cUF As String = rsIde.Fields.Item("U_cUF").Value
                ' Two-digit year followed by two-digit month of the emission date.
                Dim AnoMes As String = CDate(rsIde.Fields.Item("U_dEmi").Value).ToString("yyMM")
                Dim _mod As String = rsIde.Fields.Item("U_mod").Value
                Dim _serie As String = rsIde.Fields.Item("U_serie").Value
                Dim _nCT As String = rsIde.Fields.Item("U_nCT").Value
                Dim _tpEmis As String = rsIde.Fields.Item("U_tpEmis").Value

                ' Cleared so that the check digit comes only from the generator's output.
                cDV = String.Empty
                chCte = AccessKeyController.GetCTeAccessKey(cUF, AnoMes, _Config.Issuer.CNPJ, _mod, _serie, _nCT, _tpEmis, _cCT, cDV)

                AccessKeyController.SaveAccessKeyOnLORLEZA_CTE_IDE(rsIde.Fields.Item("Code").Value, chCte, cDV)
            End If

        End Sub

        ''' <summary>
        ''' Fills toma from its own query; when the query returns no row, toma stays unset.
        ''' </summary>
        Private Sub LoadToma()

            Dim Query4 = String.Format(QueryController.GetQuery("enviCTe.LoadToma4.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim RSToma4 = DirectCast(_SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            RSToma4.DoQuery(Query4)

            If Not RSToma4.EoF Then

                Dim Toma4 As New TCTeOSInfCteToma

                With Toma4

                    ' CNPJ wins when it is filled, otherwise the CPF is used; ItemElementName
                    ' tells the serializer which element name to write for Item.
                    If String.IsNullOrEmpty(RSToma4.Fields.Item("U_CNPJ").Value) Then
                        .ItemElementName = ItemChoiceType.CPF
                        .Item = GetStringValue(RSToma4.Fields.Item("U_CPF").Value, True)
                    Else
                        .ItemElementName = ItemChoiceType.CNPJ
                        .Item = GetStringValue(RSToma4.Fields.Item("U_CNPJ").Value, True)
                    End If

                    ' Identifiers and phone get the stricter cleanup (RemoveAllCharEspecial),
                    ' while names get the CT-e cleanup.
                    .IE = GetStringValue(RSToma4.Fields.Item("U_IE").Value, True)
                    .xNome = GetStringValue(RSToma4.Fields.Item("U_xNome").Value)
                    .xFant = GetStringValue(RSToma4.Fields.Item("U_xFant").Value)
                    .fone = GetStringValue(RSToma4.Fields.Item("U_fone").Value, True)
                    ' The e-mail passes through unchanged, except that an empty value becomes
                    ' Nothing.
                    .email = GetStringContem(RSToma4.Fields.Item("U_email").Value, True)

                End With

                ' The address is attached before toma is set on infCte.
                LoadAddressToma(Toma4)

                _TCTeOS.infCte.toma = Toma4

            End If

        End Sub

        ''' <summary>
        ''' Fills enderToma only when the address query returns a row; otherwise the toma has no
        ''' address element.
        ''' </summary>
        Private Sub LoadAddressToma(ByRef toma4 As TCTeOSInfCteToma)

            Dim QueryEnderToma = String.Format(QueryController.GetQuery("enviCTe.LoadAddressToma.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim RsEnderToma = DirectCast(_SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            RsEnderToma.DoQuery(QueryEnderToma)

            If Not RsEnderToma.EoF Then

                toma4.enderToma = New TEndereco
                With toma4.enderToma

                    .xLgr = GetStringValue(RsEnderToma.Fields.Item("U_xLgr").Value)
                    .nro = GetStringValue(RsEnderToma.Fields.Item("U_nro").Value)
                    .xCpl = GetStringValue(RsEnderToma.Fields.Item("U_xCpl").Value)
                    .xBairro = GetStringValue(RsEnderToma.Fields.Item("U_xBairro").Value)
                    .cMun = GetStringValue(RsEnderToma.Fields.Item("U_cMun").Value)
                    .xMun = GetStringValue(RsEnderToma.Fields.Item("U_xMun").Value)
                    .CEP = GetStringValue(RsEnderToma.Fields.Item("U_CEP").Value, True)
                    ' The UF is cleaned first and then parsed; a letter code such as "SP" is not
                    ' numeric, so ConvertEnum parses it by name.
                    ConvertEnum(.UF, GetStringValue(RsEnderToma.Fields.Item("U_UF").Value), Nothing, 2)
                    .cPais = GetStringValue(RsEnderToma.Fields.Item("U_cPais").Value)
                    .xPais = GetStringValue(RsEnderToma.Fields.Item("U_xPais").Value)

                End With

            End If

        End Sub

        ''' <summary>
        ''' compl is always created and attached, even when no complement row exists, so LoadObsCont
        ''' and LoadObsFisco always have an object to fill.
        ''' </summary>
        Private Sub LoadCompl()

            Dim compl As New TCTeOSInfCteCompl

            Dim Query1 = String.Format(QueryController.GetQuery("enviCTe.LoadCompl.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim RS1 = DirectCast(_SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            RS1.DoQuery(Query1)

            If Not RS1.EoF Then

                With compl

                    .xCaracAd = GetStringValue(RS1.Fields.Item("U_xCaracAd").Value)
                    .xCaracSer = GetStringValue(RS1.Fields.Item("U_xCaracSer").Value)
                    .xEmi = GetStringValue(RS1.Fields.Item("U_xEmi").Value)
                    .xObs = GetStringValue(RS1.Fields.Item("U_xObs").Value)

                End With

            End If

            LoadObsCont(compl)
            LoadObsFisco(compl)

            _TCTeOS.infCte.compl = compl

        End Sub

        ''' <summary>
        ''' Adds one infPercurso per returned row, in query order. With no rows, infPercurso stays
        ''' Nothing and the serializer leaves it out. Requires ide from LoadIde.
        ''' </summary>
        Private Sub LoadPercur()

            Dim Query1 = String.Format(QueryController.GetQuery("enviCTe.LoadPercur.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim RS1 = DirectCast(_SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            RS1.DoQuery(Query1)

            If Not RS1.EoF Then
                Dim percursos As New List(Of enviCTeOS.TCTeOSInfCteIdeInfPercurso)
                ' The loop is entered only after the EoF check and reads the current row before
                ' MoveNext, so each row, the last included, is added exactly once. The same shape
                ' recurs in the other list loaders.
                Do While (True)
                    Dim percurso As New enviCTeOS.TCTeOSInfCteIdeInfPercurso

                    With percurso
                        ConvertEnum(.UFPer, RS1.Fields.Item("U_xUFPer").Value, Nothing, 2)
                    End With

                    percursos.Add(percurso)
                    RS1.MoveNext()
                    If RS1.EoF Then Exit Do
                Loop
                _TCTeOS.infCte.ide.infPercurso = percursos.ToArray
            End If

        End Sub

        ''' <summary>
        ''' Adds one ObsCont per row of its query; with no rows, compl.ObsCont stays unset.
        ''' </summary>
        Private Sub LoadObsCont(ByRef compl As TCTeOSInfCteCompl)

            Dim Query1 = String.Format(QueryController.GetQuery("enviCTe.LoadObsCont.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim RS1 = DirectCast(_SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            RS1.DoQuery(Query1)

            If Not RS1.EoF Then

                Dim obsConts As New List(Of TCTeOSInfCteComplObsCont)

                Do While (True)

                    Dim obs As New TCTeOSInfCteComplObsCont

                    With obs
                        .xCampo = GetStringValue(RS1.Fields.Item("U_xCampo").Value)
                        .xTexto = GetStringValue(RS1.Fields.Item("U_xTexto").Value)
                    End With

                    obsConts.Add(obs)
                    RS1.MoveNext()
                    If RS1.EoF Then Exit Do
                Loop

                compl.ObsCont = obsConts.ToArray

            End If

        End Sub
        ''' <summary>
        ''' Works like LoadObsCont but fills ObsFisco from its own query.
        ''' </summary>
        Private Sub LoadObsFisco(ByRef compl As TCTeOSInfCteCompl)

            Dim Query1 = String.Format(QueryController.GetQuery("enviCTe.LoadObsFisco.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim RS1 = DirectCast(_SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            RS1.DoQuery(Query1)

            If Not RS1.EoF Then

                Dim obsFiscos As New List(Of TCTeOSInfCteComplObsFisco)
                Do While (True)

                    Dim obs As New TCTeOSInfCteComplObsFisco

                    With obs
                        .xCampo = GetStringValue(RS1.Fields.Item("U_xCampo").Value)
                        .xTexto = GetStringValue(RS1.Fields.Item("U_xTexto").Value)
                    End With

                    obsFiscos.Add(obs)
                    RS1.MoveNext()
                    If RS1.EoF Then Exit Do
                Loop

                compl.ObsFisco = obsFiscos.ToArray

            End If

        End Sub

        ''' <summary>
        ''' The emitter is built entirely from the configuration, not from a query.
        ''' </summary>
        Private Sub LoadEmi()

            _TCTeOS.infCte.emit = New TCTeOSInfCteEmit

            With _TCTeOS.infCte.emit

                .CNPJ = GetStringValue(_Config.Issuer.CNPJ, True)
                .IE = GetStringValue(_Config.Issuer.IE, True)
                .IEST = GetStringValue(_Config.Issuer.IEST, True)
                .xNome = GetStringValue(_Config.Issuer.RS)
                ' CRTSpecified makes the serializer write CRT, and the fixed text "3" is parsed to
                ' Item3.
                .CRTSpecified = True
                ConvertEnum(.CRT, "3", Nothing, 1)

            End With

            _TCTeOS.infCte.emit.enderEmit = New TEndeEmi

            With _TCTeOS.infCte.emit.enderEmit

                .xLgr = GetStringValue(_Config.Issuer.Street)
                .nro = GetStringValue(_Config.Issuer.Number)
                .xCpl = GetStringValue(_Config.Issuer.AddressComplement)
                .xBairro = GetStringValue(_Config.Issuer.Neighborhood)
                ' The IBGE county code gets the stricter cleanup, like the other numeric
                ' identifiers.
                .cMun = GetStringValue(_Config.Issuer.IBGECounty.CountyCode, True)
                .xMun = GetStringValue(_Config.Issuer.IBGECounty.CountyName)
                .CEP = GetStringValue(_Config.Issuer.CEP, True)
                ConvertEnum(.UF, _Config.Issuer.StateSAP, Nothing, 2)
                .fone = GetStringValue(_Config.Issuer.Phone, True)

            End With

        End Sub

        ''' <summary>
        ''' Adds the service value components to the vPrest created in LoadIde, with each value
        ''' formatted to two decimals.
        ''' </summary>
        Private Sub LoadComp()

            Dim Query1 = String.Format(QueryController.GetQuery("enviCTe.LoadComp.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim RS1 = DirectCast(_SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            RS1.DoQuery(Query1)

            If Not RS1.EoF Then

                Dim vComps As New List(Of TCTeOSInfCteVPrestComp)

                Do While (True)

                    Dim vComp As New TCTeOSInfCteVPrestComp

                    With vComp
                        .xNome = GetStringValue(RS1.Fields.Item("U_xNome").Value)
                        .vComp = GetNumericValue(RS1.Fields.Item("U_vComp").Value, 2)
                    End With

                    vComps.Add(vComp)
                    RS1.MoveNext()
                    If RS1.EoF Then Exit Do
                Loop

                _TCTeOS.infCte.vPrest.Comp = vComps.ToArray

            End If

        End Sub

        ''' <summary>
        ''' Chooses the ICMS type from U_CST and fills only the fields that type carries. A CST
        ''' outside the listed cases leaves item at Nothing, so imp.ICMS is not created.
        ''' </summary>
        Private Sub LoadICMS()

            Dim item As Object

            Dim Query1 = String.Format(QueryController.GetQuery("enviCTe.LoadICMS.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim RS1 = DirectCast(_SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            RS1.DoQuery(Query1)

            If Not RS1.EoF Then

                Dim cstValue As String = RS1.Fields.Item("U_CST").Value

                Select Case cstValue

                    Case "00"

                        Dim ICMS00 As New TImpOSICMS00

                        With ICMS00
                            .CST = TImpOSICMS00CST.Item00
                            .vBC = GetNumericValue(RS1.Fields.Item("U_vBC").Value, 2)
                            .pICMS = GetNumericValue(RS1.Fields.Item("U_pICMS").Value, 2)
                            .vICMS = GetNumericValue(RS1.Fields.Item("U_vICMS").Value, 2)
                        End With

                        item = ICMS00

                    Case "20"

                        Dim ICMS20 As New TImpOSICMS20

                        With ICMS20
                            .CST = TImpOSICMS20CST.Item20
                            .pRedBC = GetNumericValue(RS1.Fields.Item("U_pRedBC").Value, 2)
                            .vBC = GetNumericValue(RS1.Fields.Item("U_vBC").Value, 2)
                            .pICMS = GetNumericValue(RS1.Fields.Item("U_pICMS").Value, 2)
                            .vICMS = GetNumericValue(RS1.Fields.Item("U_vICMS").Value, 2)
                        End With

                        item = ICMS20

                    ' These three CSTs share one type whose CST enum is parsed from the text; for
                    ' example, "41" becomes Item41.
                    Case "40", "41", "51"

                        Dim ICMS45 As New TImpOSICMS45

                        With ICMS45
                            ConvertEnum(.CST, cstValue, Nothing, 2)
                        End With

                        item = ICMS45

                    ' "81" maps to the other-UF type, whose CST enum is fixed at Item90.
                    Case "81"

                        Dim ICMSOutraUF As New TImpOSICMSOutraUF

                        With ICMSOutraUF
                            .CST = TImpOSICMSOutraUFCST.Item90
                            ' With ZeroToNull, a zero reduction becomes Nothing and its element is
                            ' left out.
                            .pRedBCOutraUF = GetNumericValue(RS1.Fields.Item("U_pRedBC").Value, 2, True)
                            .vBCOutraUF = GetNumericValue(RS1.Fields.Item("U_vBC").Value, 2)
                            .pICMSOutraUF = GetNumericValue(RS1.Fields.Item("U_pICMS").Value, 2)
                            .vICMSOutraUF = GetNumericValue(RS1.Fields.Item("U_vICMS").Value, 2)
                        End With

                        item = ICMSOutraUF

                    Case "80", "90"

                        Dim ICMS90 As New TImpOSICMS90

                        With ICMS90
                            .CST = TImpOSICMS90CST.Item90
                            ' pRedBC and vCred are both left out when they are zero.
                            .pRedBC = GetNumericValue(RS1.Fields.Item("U_pRedBC").Value, 2, True)
                            .vBC = GetNumericValue(RS1.Fields.Item("U_vBC").Value, 2)
                            .pICMS = GetNumericValue(RS1.Fields.Item("U_pICMS").Value, 2)
                            .vICMS = GetNumericValue(RS1.Fields.Item("U_vICMS").Value, 2)
                            .vCred = GetNumericValue(RS1.Fields.Item("U_vCred").Value, 2, True)
                        End With

                        item = ICMS90

                    ' "SN" is not a number; it selects the TImpOSICMSSN group with the fixed CST
                    ' Item90 and indSN Item1.
                    Case "SN"

                        Dim ICMSSN As New TImpOSICMSSN()

                        With ICMSSN
                            .CST = TImpOSICMSSNCST.Item90
                            .indSN = TImpOSICMSSNIndSN.Item1
                        End With

                        item = ICMSSN

                End Select

                ' The TImpOS wrapper is created only when one of the cases above matched.
                If Not item Is Nothing Then

                    _TCTeOS.infCte.imp.ICMS = New TImpOS
                    _TCTeOS.infCte.imp.ICMS.Item = item

                End If

            End If

        End Sub

        ''' <summary>
        ''' The group is added only when its query returns a row; all seven values are two-decimal
        ''' strings.
        ''' </summary>
        Private Sub LoadICMS_UFDEST()

            Dim Query1 = String.Format(QueryController.GetQuery("enviCTe.LoadICMS_UFDEST.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim RS1 = DirectCast(_SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            RS1.DoQuery(Query1)
            'Este grupo deve ser informado nas operações interestaduais com consumidor final, contribuinte ou não do ICMS.

            If Not RS1.EoF Then

                Dim ICMSUFFim As New TCTeOSInfCteImpICMSUFFim

                With ICMSUFFim
                    .vBCUFFim = GetNumericValue(RS1.Fields.Item("U_vBCUFFim").Value, 2)
                    .pICMSUFFim = GetNumericValue(RS1.Fields.Item("U_pICMSUFFim").Value, 2)
                    .pICMSInter = GetNumericValue(RS1.Fields.Item("U_pICMSInter").Value, 2)
                    .vICMSUFFim = GetNumericValue(RS1.Fields.Item("U_vICMSUFFim").Value, 2)
                    .vICMSUFIni = GetNumericValue(RS1.Fields.Item("U_vICMSUFIni").Value, 2)
                    .pFCPUFFim = GetNumericValue(RS1.Fields.Item("U_pFCPUFFim").Value, 2)
                    .vFCPUFFim = GetNumericValue(RS1.Fields.Item("U_vFCPUFFim").Value, 2)
                End With

                _TCTeOS.infCte.imp.ICMSUFFim = New TCTeOSInfCteImpICMSUFFim
                _TCTeOS.infCte.imp.ICMSUFFim = ICMSUFFim

            End If

        End Sub

        ''' <summary>
        ''' Reads the federal tax values; vIR comes from the U_vIRRF column. ZeroToNull is not used,
        ''' so zero values are still written.
        ''' </summary>
        Private Sub LoadTribFed()

            Dim Query1 = String.Format(QueryController.GetQuery("enviCTe.LoadTribFed.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim RS1 = DirectCast(_SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            RS1.DoQuery(Query1)

            If Not RS1.EoF Then

                Dim TribFed As New TCTeOSInfCteImpInfTribFed

                With TribFed
                    .vPIS = GetNumericValue(RS1.Fields.Item("U_vPIS").Value, 2)
                    .vCOFINS = GetNumericValue(RS1.Fields.Item("U_vCOFINS").Value, 2)
                    .vIR = GetNumericValue(RS1.Fields.Item("U_vIRRF").Value, 2)
                    .vINSS = GetNumericValue(RS1.Fields.Item("U_vINSS").Value, 2)
                    .vCSLL = GetNumericValue(RS1.Fields.Item("U_vCSLL").Value, 2)
                End With

                _TCTeOS.infCte.imp.infTribFed = TribFed

            End If

        End Sub

        ''' <summary>
        ''' Picks the infCte choice from U_tpCTe. "0" and "3" build infCTeNorm, "1" builds a
        ''' complement that references U_chCteComp, and "2" builds an annulment with its key and
        ''' declaration date. Any other value leaves infCte.Item unset.
        ''' </summary>
        Private Sub LoadTipoCte(ByRef rsIde As SAPbobsCOM.Recordset)

            If (rsIde.Fields.Item("U_tpCTe").Value = "0") Or (rsIde.Fields.Item("U_tpCTe").Value = "3") Then

                Dim infCteNorm As New TCTeOSInfCteInfCTeNorm

                ' LoadInfServ throws when no cargo row exists, so a normal or substitute CT-e OS
                ' cannot be built without one.
                LoadInfServ(infCteNorm)
                LoadDocRef(infCteNorm)
                LoadInfSeg(infCteNorm)
                ' Only type "3" gets the substitution group.
                If rsIde.Fields.Item("U_tpCTe").Value = "3" Then LoadInfCteSub(infCteNorm)

                ' The stored modal is compared with enCTeModal.Rodoviario; only that modal gets an
                ' infModal block here.
                If rsIde.Fields.Item("U_modal").Value = Models.enCTeModal.Rodoviario Then

                    LoadRodo(infCteNorm, rsIde)

                End If

                ' The charges come from the SAP document itself, not from a query.
                LoadCobr(infCteNorm)
                _TCTeOS.infCte.Item = infCteNorm

            ElseIf rsIde.Fields.Item("U_tpCTe").Value = "1" Then

                Dim infCteCom = New TCTeOSInfCteInfCteComp

                With infCteCom

                    .chCTe = _
                        GetStringValue(rsIde.Fields.Item("U_chCteComp").Value)

                End With

                _TCTeOS.infCte.Item = infCteCom


            ElseIf rsIde.Fields.Item("U_tpCTe").Value = "2" Then

                Dim infCctAnu = New TCTeOSInfCteInfCteAnu

                With infCctAnu

                    .chCte = GetStringValue(rsIde.Fields.Item("U_chCteAnu").Value)
                    .dEmi = GetDateValue(rsIde.Fields.Item("U_dEmiDecAnu").Value)

                End With

                _TCTeOS.infCte.Item = infCctAnu

            End If

        End Sub

        ''' <summary>
        ''' Each row becomes one infDocRef whose ItemsElementName and Items arrays are filled in
        ''' step. The serializer pairs the two arrays by index, so reordering one list without the
        ''' other would put values under the wrong element names.
        ''' </summary>
        Private Sub LoadDocRef(ByRef infDoc As TCTeOSInfCteInfCTeNorm)

            Dim Query1 = String.Format(QueryController.GetQuery("enviCTe.LoadInfNf.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim RS1 = DirectCast(_SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            RS1.DoQuery(Query1)

            If Not RS1.EoF Then

                Dim infDocRef As New List(Of TCTeOSInfCteInfCTeNormInfDocRef)

                Do While (True)

                    Dim DocRef = New TCTeOSInfCteInfCTeNormInfDocRef

                    Dim lstItemsChoiceType As New List(Of ItemsChoiceType)
                    Dim lstItems As New List(Of String)

                    With New TCTeOSInfCteInfCTeNormInfDocRef

                        lstItemsChoiceType.Add(ItemsChoiceType.nDoc)
                        lstItems.Add(GetStringValue(RS1.Fields.Item("U_nDoc").Value))

                        lstItemsChoiceType.Add(ItemsChoiceType.serie)
                        lstItems.Add(GetStringValue(RS1.Fields.Item("U_serie").Value))

                        lstItemsChoiceType.Add(ItemsChoiceType.subserie)
                        ' The subserie slot is filled from U_nPed.
                        lstItems.Add(GetStringValue(RS1.Fields.Item("U_nPed").Value))

                        lstItemsChoiceType.Add(ItemsChoiceType.dEmi)
                        ' The date goes out as "yyyy-MM-dd", or as Nothing when it is blank.
                        lstItems.Add(GetDateValue(RS1.Fields.Item("U_dEmi").Value))

                        lstItemsChoiceType.Add(ItemsChoiceType.vDoc)
                        ' vDoc is cleaned as text and is not reformatted through GetNumericValue.
                        lstItems.Add(GetStringValue(RS1.Fields.Item("U_vNF").Value))

                    End With

                    DocRef.ItemsElementName = lstItemsChoiceType.ToArray
                    DocRef.Items = lstItems.ToArray

                    infDocRef.Add(DocRef)
                    RS1.MoveNext()
                    If RS1.EoF Then Exit Do
                Loop

                infDoc.infDocRef = infDocRef.ToArray

            End If

        End Sub

        ''' <summary>
        ''' Builds cobr from the document's down payment and installments. The Installments property
        ''' is read inside a Try; if reading it throws, no cobr is built.
        ''' </summary>
        Private Sub LoadCobr(ByRef infCTeNorm As TCTeOSInfCteInfCTeNorm)

            Dim Instllmnts As SAPbobsCOM.Document_Installments
            Try
                Instllmnts = _doc.Installments
            Catch ex As Exception
                Instllmnts = Nothing
            End Try

            If Instllmnts IsNot Nothing Then

                If _doc.Installments.Count > 0 Then

                    Dim VFat As Double = 0

                    Dim dups As New List(Of TCTeOSInfCteInfCTeNormCobrDup)

                    'Caso exista Valor de Adiantamento
                    If _doc.DownPaymentAmount > 0 Then

                        ' The down-payment duplicate is dated at the document date. When drawn
                        ' down payments exist, the loop leaves the posting date of the last drawn
                        ' line instead.
                        Dim dtVecAd = _doc.DocDate

                        If _doc.DownPaymentsToDraw.Count > 0 And _doc.DownPaymentsToDraw.AmountToDraw > 0 Then

                            For piad = 0 To _doc.DownPaymentsToDraw.Count - 1

                                _doc.DownPaymentsToDraw.SetCurrentLine(piad)
                                dtVecAd = _doc.DownPaymentsToDraw.PostingDate

                            Next piad

                        End If

                        Dim dupAd As New TCTeOSInfCteInfCTeNormCobrDup
                        ' The down payment is always duplicate 1, and iAdj shifts the installment
                        ' numbers up by one.
                        dupAd.nDup = 1
                        dupAd.dVenc = dtVecAd.ToString("yyyy-MM-dd")
                        dupAd.vDup = GetNumericValue(_doc.DownPaymentAmount, 2)

                        dups.Add(dupAd)
                        VFat = VFat + _doc.DownPaymentAmount

                    End If

                    Dim iAdj As Integer = 0
                    If _doc.DownPaymentAmount > 0 Then iAdj = 1

                    For i = 0 To _doc.Installments.Count - 1

                        _doc.Installments.SetCurrentLine(i)

                        ' Installments with a zero total are skipped but still use up their
                        ' number. For example, a down payment of 100 with installments of 200, 0
                        ' and 300 gives nDup 1, 2 and 4, and VFat 600.
                        If _doc.Installments.Total > 0 Then

                            Dim dup As New TCTeOSInfCteInfCTeNormCobrDup

                            dup.nDup = i + 1 + iAdj
                            dup.dVenc = _doc.Installments.DueDate.ToString("yyyy-MM-dd")
                            dup.vDup = GetNumericValue(_doc.Installments.Total, 2)

                            dups.Add(dup)
                            VFat = VFat + _doc.Installments.Total

                        End If

                    Next

                    If dups.Count > 0 Then

                        infCTeNorm.cobr = New TCTeOSInfCteInfCTeNormCobr

                        With infCTeNorm.cobr

                            .fat = New TCTeOSInfCteInfCTeNormCobrFat

                            With .fat
                                ' The invoice number is serie-nCT; series 1 with number 123 gives
                                ' "1-123".
                                .nFat = String.Format("{0}-{1}", _TCTeOS.infCte.ide.serie, _TCTeOS.infCte.ide.nCT)
                                .vOrig = GetNumericValue(VFat, 2, True)
                                ' A zero discount with ZeroToNull becomes Nothing, so vDesc is
                                ' left out and vOrig equals vLiq.
                                .vDesc = GetNumericValue(0.0, 2, True)
                                .vLiq = GetNumericValue(VFat, 2, True)
                            End With

                            .dup = dups.ToArray

                        End With

                    End If

                End If

            End If

        End Sub

        ''' <summary>
        ''' Requires the service description row and throws when it is missing. The quantity uses
        ''' four decimals, and infQ is added only when the quantity is positive.
        ''' </summary>
        Private Sub LoadInfServ(ByRef infCTeNorm As TCTeOSInfCteInfCTeNorm)

            Dim Query1 = String.Format(QueryController.GetQuery("enviCTe.LoadInfSerq.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim RS1 = DirectCast(_SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            RS1.DoQuery(Query1)

            If Not RS1.EoF Then

                Dim infServico As New enviCTeOS.TCTeOSInfCteInfCTeNormInfServico

                infServico.xDescServ = GetStringValue(RS1.Fields.Item("U_DescServ").Value)

                infCTeNorm.infServico = infServico

                ' GetNumericValue returns a string; the comparison below converts it back to a
                ' number.
                Dim qCarga As String = GetNumericValue(RS1.Fields.Item("U_qCarga").Value, 4)
                If qCarga > 0 Then

                    Dim infQ As New enviCTeOS.TCTeOSInfCteInfCTeNormInfServicoInfQ
                    infQ.qCarga = qCarga

                    infCTeNorm.infServico.infQ = infQ

                End If

            Else

                Throw New Exception("'Informações de Carga do CT-e OS' devem ser preenchidas.")

            End If

        End Sub

        ''' <summary>
        ''' Adds one seg per row; respSeg is a single-digit enum.
        ''' </summary>
        Private Sub LoadInfSeg(ByRef infCTeNorm As TCTeOSInfCteInfCTeNorm)

            Dim Query1 = String.Format(QueryController.GetQuery("enviCTe.LoadSeg.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim RS1 = DirectCast(_SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            RS1.DoQuery(Query1)

            If Not RS1.EoF Then

                Dim segs As New List(Of TCTeOSInfCteInfCTeNormSeg)

                Do While (True)

                    Dim seg As New TCTeOSInfCteInfCTeNormSeg

                    With seg

                        ConvertEnum(.respSeg, RS1.Fields.Item("U_respSeg").Value, Nothing, 1)
                        .xSeg = GetStringValue(RS1.Fields.Item("U_xSeg").Value)
                        .nApol = GetStringValue(RS1.Fields.Item("U_nApol").Value)

                    End With

                    segs.Add(seg)
                    RS1.MoveNext()
                    If RS1.EoF Then Exit Do
                Loop

                infCTeNorm.seg = segs.ToArray

            End If

        End Sub

        ''' <summary>
        ''' Fills the substitution group for tpCTe "3". Item first gets the U_refCteAnu key when it
        ''' is filled. When U_tomaICMS is "1", Item is reassigned to the tomaICMS group, which
        ''' replaces that key.
        ''' </summary>
        Private Sub LoadInfCteSub(ByRef infCTeNorm As TCTeOSInfCteInfCTeNorm)

            Dim Query1 = String.Format(QueryController.GetQuery("enviCTe.LoadInfCteSub.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim RS1 = DirectCast(_SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            RS1.DoQuery(Query1)

            If Not RS1.EoF Then

                infCTeNorm.infCteSub = New TCTeOSInfCteInfCTeNormInfCteSub

                With infCTeNorm.infCteSub

                    .chCte = _
                        GetStringValue(RS1.Fields.Item("U_chCte").Value)

                    If Not String.IsNullOrEmpty(RS1.Fields.Item("U_refCteAnu").Value) Then
                        .Item = RS1.Fields.Item("U_refCteAnu").Value
                    End If

                    If RS1.Fields.Item("U_tomaICMS").Value = "1" Then

                        Dim tomaICMS As New TCTeOSInfCteInfCTeNormInfCteSubTomaICMS

                        With tomaICMS

                            ' Reference priority is the NF-e key, then the CT-e key, and otherwise
                            ' the refNF group built from the remaining fields.
                            If Not String.IsNullOrEmpty(RS1.Fields.Item("U_refNFe").Value) Then

                                .ItemElementName = ItemChoiceType2.refNFe
                                .Item = _
                                    GetStringValue(RS1.Fields.Item("U_refNFe").Value)

                            ElseIf Not String.IsNullOrEmpty(RS1.Fields.Item("U_refCte").Value) Then

                                .ItemElementName = ItemChoiceType2.refCte
                                .Item = _
                                    GetStringValue(RS1.Fields.Item("U_refCte").Value)

                            Else

                                .ItemElementName = ItemChoiceType2.refNF

                                Dim refNF As New TCTeOSInfCteInfCTeNormInfCteSubTomaICMSRefNF

                                With refNF

                                    If String.IsNullOrEmpty(RS1.Fields.Item("U_CNPJ").Value) Then
                                        .ItemElementName = ItemChoiceType1.CPF
                                        .Item = GetStringValue(RS1.Fields.Item("U_CPF").Value, True)
                                    Else
                                        .ItemElementName = ItemChoiceType1.CNPJ
                                        .Item = GetStringValue(RS1.Fields.Item("U_CNPJ").Value, True)
                                    End If

                                    ' The model is left-padded to two digits before parsing; for
                                    ' example, "1" becomes "01" and then Item01.
                                    ConvertEnum(.mod, GetStringValue(RS1.Fields.Item("U_mod").Value.ToString.PadLeft(2, "0")), Nothing, 2)
                                    .serie = GetStringValue(RS1.Fields.Item("U_serie").Value)
                                    .subserie = GetStringValue(RS1.Fields.Item("U_subserie").Value)
                                    .nro = GetStringValue(RS1.Fields.Item("U_nro").Value)
                                    .valor = GetNumericValue(RS1.Fields.Item("U_valor").Value, 2)
                                    .dEmi = GetDateValue(RS1.Fields.Item("U_dEmi").Value)

                                End With

                                .Item = refNF

                            End If

                        End With

                        .Item = tomaICMS

                    End If

                End With

            End If

        End Sub

        ''' <summary>
        ''' Adds one autXML per row, using the CNPJ when it is filled and the CPF otherwise.
        ''' </summary>
        Private Sub LoadAutXML()

            Dim Query1 = String.Format(QueryController.GetQuery("enviCTe.LoadAutXML.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim RS1 = DirectCast(_SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            RS1.DoQuery(Query1)

            If Not RS1.EoF Then

                Dim autXMLs As New List(Of TCTeOSInfCteAutXML)

                Do While (True)

                    Dim autXML As New TCTeOSInfCteAutXML

                    With autXML

                        If String.IsNullOrEmpty(RS1.Fields.Item("U_CNPJ").Value) Then
                            .ItemElementName = ItemChoiceType3.CPF
                            .Item = GetStringValue(RS1.Fields.Item("U_CPF").Value, True)
                        Else
                            .ItemElementName = ItemChoiceType3.CNPJ
                            .Item = GetStringValue(RS1.Fields.Item("U_CNPJ").Value, True)
                        End If

                    End With

                    autXMLs.Add(autXML)

                    RS1.MoveNext()

                    If RS1.EoF Then Exit Do

                Loop

                _TCTeOS.infCte.autXML = autXMLs.ToArray

            End If

        End Sub

        ''' <summary>
        ''' Adds the QR code supplement when a "CteQRCode" URL exists for the environment, issuer
        ''' state and emission type. The emission type becomes its digit by dropping the "Item"
        ''' prefix; for example, Item1 gives "1".
        ''' </summary>
        Private Sub LoadInfCTeSupl()

            Dim UrlWS As String = WSSEFAZController.GetWSSefaz("CteQRCode", _Config.AmbienteCTe, _Config.Issuer.StateSAP, _TEnviCTeOS.CTe(0).infCte.ide.tpEmis.ToString.Replace("Item", "")).URL

            If Not String.IsNullOrEmpty(UrlWS) Then

                Dim chave As String = _TCTeOS.infCte.Id.Replace("CTe", "")
                ' Any environment other than Item1 is sent as 2.
                Dim ambiente As Integer = If(_TCTeOS.infCte.ide.tpAmb = enviCTeOS.TAmb.Item1, 1, 2)
                ' For a URL U, key K and environment 1, the result is "U?chCTe=K&tpAmb=1".
                Dim infCTeSupl As New enviCTeOS.TCTeOSInfCTeSupl With {
                    .qrCodCTe = $"{UrlWS}?chCTe={chave}&tpAmb={ambiente}"
                }

                _TCTeOS.infCTeSupl = infCTeSupl
            End If

        End Sub

        ''' <summary>
        ''' Builds the road modal OS block from its own query, serializes it on its own and embeds
        ''' the result as an XmlElement in infModal.Any. That is how a block defined by a separate
        ''' schema goes inside the main tree.
        ''' </summary>
        Private Sub LoadRodo(ByRef infCTeNorm As TCTeOSInfCteInfCTeNorm, ByRef rsIde As SAPbobsCOM.Recordset)

            Dim Query1 = String.Format(QueryController.GetQuery("enviCTe.LoadRodoOS.R"), _doc.DocEntry, _doc.DocObjectCodeEx)
            Dim RS1 = DirectCast(_SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            RS1.DoQuery(Query1)

            If Not RS1.EoF Then

                Dim rodoOS As New Layouts.modalRodoviarioOS.v300.rodoOS

                With rodoOS

                    ' When the start and end UF are the same, the NroRegEstadual choice is
                    ' written; otherwise TAF is written.
                    If rsIde.Fields.Item("U_UFIni").Value = rsIde.Fields.Item("U_UFFim").Value Then
                        .ItemElementName = Layouts.modalRodoviarioOS.v300.ItemChoiceType.NroRegEstadual
                        .Item = GetStringValue(RS1.Fields.Item("U_NroRegEst").Value)
                    Else
                        .ItemElementName = Layouts.modalRodoviarioOS.v300.ItemChoiceType.TAF
                        .Item = GetStringValue(RS1.Fields.Item("U_TAF").Value)
                    End If

                End With

                rodoOS.veic = New Layouts.modalRodoviarioOS.v300.rodoOSVeic

                With rodoOS.veic

                    .placa = GetStringValue(RS1.Fields.Item("U_Placa").Value)
                    .RENAVAM = GetStringValue(RS1.Fields.Item("U_RENAVAM").Value)
                    ConvertEnum(.UF, RS1.Fields.Item("U_UFLicenciado").Value, Nothing, 2)

                End With

                ' The owner group is added only when a CPF or CNPJ is filled; in this group the
                ' CPF takes precedence over the CNPJ.
                If (Not String.IsNullOrEmpty(RS1.Fields.Item("U_CPF").Value)) OrElse (Not String.IsNullOrEmpty(RS1.Fields.Item("U_CNPJ").Value)) Then

                    rodoOS.veic.prop = New Layouts.modalRodoviarioOS.v300.rodoOSVeicProp

                    With rodoOS.veic.prop

                        If Not String.IsNullOrEmpty(RS1.Fields.Item("U_CPF").Value) Then
                            .ItemElementName = Layouts.modalRodoviarioOS.v300.ItemChoiceType1.CPF
                            .Item = GetStringValue(RS1.Fields.Item("U_CPF").Value)
                        Else
                            .ItemElementName = Layouts.modalRodoviarioOS.v300.ItemChoiceType1.CNPJ
                            .Item = GetStringValue(RS1.Fields.Item("U_CNPJ").Value)
                        End If

                        ' The owner's NroRegEstadual is used when filled; otherwise the owner's
                        ' TAF is used.
                        If Not String.IsNullOrEmpty(RS1.Fields.Item("U_NroRegEstProprie").Value) Then
                            .Item1ElementName = Layouts.modalRodoviarioOS.v300.Item1ChoiceType.NroRegEstadual
                            .Item1 = GetStringValue(RS1.Fields.Item("U_NroRegEstProprie").Value)
                        Else
                            .Item1ElementName = Layouts.modalRodoviarioOS.v300.Item1ChoiceType.TAF
                            .Item1 = GetStringValue(RS1.Fields.Item("U_TAFProprie").Value)
                        End If

                        .xNome = GetStringValue(RS1.Fields.Item("U_NomeProprie").Value)
                        .IE = GetStringValue(RS1.Fields.Item("U_IEProprie").Value)
                        ConvertEnum(.UF, RS1.Fields.Item("U_UFProprie").Value, Nothing, 1)
                        ConvertEnum(.tpProp, RS1.Fields.Item("U_TpProprie").Value, Nothing, 1)

                    End With

                End If

                ' infFretamento is always created, whether or not its fields are filled.
                rodoOS.infFretamento = New Layouts.modalRodoviarioOS.v300.rodoOSInfFretamento

                With rodoOS.infFretamento

                    .tpFretamento = GetStringValue(RS1.Fields.Item("U_TpFretamento").Value)
                    ' The trip date-time uses the same HHMM and time zone handling as dhEmi.
                    .dhViagem = GetDatetimeValueWithTimeZone(RS1.Fields.Item("U_DtViagem").Value, RS1.Fields.Item("U_HrViagem").Value, _Config.TimeZone)

                End With

                ' The serialized text goes through GetXmlElement, which strips the xsi and xsd
                ' declarations before parsing.
                Dim Xml As String = Helpers.XmlHelper.Serialize(rodoOS, System.Text.Encoding.UTF8)

                infCTeNorm.infModal = New TCTeOSInfCteInfCTeNormInfModal

                With infCTeNorm.infModal

                    .versaoModal = "3.00"
                    .Any = GetXmlElement(Xml)

                End With

            End If

        End Sub

#End Region

#Region " GetCTeAuth False "

        ''' <summary>
        ''' Removes the xsi and xsd namespace declarations that XmlSerializer puts on the root, in
        ''' either order. It then parses the text from a UTF-8 memory stream and returns the root
        ''' element.
        ''' </summary>
        Public Shared Function GetXmlElement(ByVal XmlUTF8 As String) As XmlElement

            ''Este XmlUTF8 não pode usar referencia de variável para não afetar outros metodos
            XmlUTF8 = XmlUTF8.Replace("xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema""", "")
            XmlUTF8 = XmlUTF8.Replace("xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance""", "")

            Dim buff() As Byte
            buff = System.Text.Encoding.UTF8.GetBytes(XmlUTF8)

            Dim stream = New MemoryStream(buff)
            stream.Flush()
            ' The position is reset to the start before Load reads the stream.
            stream.Position = 0

            Dim doc = New XmlDocument
            ' Whitespace-only text nodes are not kept in the loaded document.
            doc.PreserveWhitespace = False
            doc.Load(stream)

            Return doc.DocumentElement
        End Function

        ''' <summary>
        ''' Does the same cleanup and loading as GetXmlElement but returns the whole document, so
        ''' callers can sign it or search it by tag name.
        ''' </summary>
        Public Shared Function GetXmlDocument(ByVal XmlUTF8 As String) As XmlDocument

            XmlUTF8 = XmlUTF8.Replace("xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema""", "")
            XmlUTF8 = XmlUTF8.Replace("xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance""", "")

            Dim buff() As Byte
            buff = System.Text.Encoding.UTF8.GetBytes(XmlUTF8)

            Dim stream = New MemoryStream(buff)
            stream.Flush()
            stream.Position = 0

            Dim doc = New XmlDocument
            doc.PreserveWhitespace = False
            doc.Load(stream)

            Return doc

        End Function

#End Region

#Region " Helpers "

        ''' <summary>
        ''' Empty or Nothing input returns Nothing, so the serializer leaves the element out.
        ''' Otherwise the text goes through one of two StringHelper cleanups, the stricter one when
        ''' RemoveAllCharEspecial is True.
        ''' </summary>
        Private Function GetStringValue(ByVal str As String, Optional ByVal RemoveAllCharEspecial As Boolean = False) As String

            If String.IsNullOrEmpty(str) Then Return Nothing

            If RemoveAllCharEspecial Then
                Return StringHelper.RemoveSpecialChars(str, Nothing)
            Else
                Return StringHelper.RemoveSpecialCharsCTe(str, Nothing)
            End If

        End Function

        ''' <summary>
        ''' Returns Nothing for empty input and the text unchanged otherwise.
        ''' </summary>
        Private Function GetStringContem(ByVal str As String, Optional ByVal RemoveAllCharEspecial As Boolean = False) As String

            If String.IsNullOrEmpty(str) Then Return Nothing

            Return str

        End Function

        ''' <summary>
        ''' Converts through the value's string form. The sentinel date compared here means "no
        ''' date" and gives Nothing; any other date gives "yyyy-MM-dd".
        ''' </summary>
        Private Function GetDateValue(ByVal dt As Object) As String

            Dim dtValue = CDate(dt.ToString)
            If dtValue.ToString("yyyy-MM-dd") = "1899-12-30" Then
                Return Nothing
            End If

            Return dtValue.ToString("yyyy-MM-dd")

        End Function

        ''' <summary>
        ''' Follows the same sentinel rule as GetDateValue. h is an HHMM hour padded to four digits;
        ''' for example, "930" becomes "0930" and the result ends in "T09:30:00".
        ''' </summary>
        Private Function GetDatetimeValue(ByVal dt As Object, ByVal h As String) As String

            Dim dtValue = CDate(dt.ToString)
            If dtValue.ToString("yyyy-MM-dd") = "1899-12-30" Then
                Return Nothing
            End If

            Dim hora = h.PadLeft(4, "0")

            Return String.Format("{0}T{1}:{2}:00", dtValue.ToString("yyyy-MM-dd"), Mid(hora, 1, 2), Mid(hora, 3, 2))

        End Function

        ''' <summary>
        ''' Builds the same local date-time text as GetDatetimeValue, parses it into a DateTime and
        ''' lets XMLController.GetDateWithTimeZone format it for the given zone. h must not be
        ''' Nothing, because PadLeft is called on it.
        ''' </summary>
        Private Function GetDatetimeValueWithTimeZone(ByVal dt As Object, ByVal h As String, ByVal t As TimeZoneInfo) As String

            Dim dtValue = CDate(dt.ToString)
            If dtValue.ToString("yyyy-MM-dd") = "1899-12-30" Then
                Return Nothing
            End If

            Dim hora = h.PadLeft(4, "0")

            ' For example, the hour "1405" gives a time of 14:05:00 on the given date.
            Dim datetimeUTC As DateTime = DateTime.Parse(String.Format("{0}T{1}:{2}:00", dtValue.ToString("yyyy-MM-dd"), Mid(hora, 1, 2), Mid(hora, 3, 2)))

            Return XMLController.GetDateWithTimeZone(datetimeUTC, t)

        End Function

        ''' <summary>
        ''' With ZeroToNull, a zero value returns Nothing. Otherwise FormatNumber applies the
        ''' current culture, the dots are removed and the comma becomes a dot. Under a culture with
        ''' "." for thousands and "," for decimals, 1234.5 at two decimals goes "1.234,50" then
        ''' "1234.50".
        ''' </summary>
        Private Function GetNumericValue(ByVal v As Object, ByVal qtyDec As Integer, Optional ByVal ZeroToNull As Boolean = False) As String

            If ZeroToNull And v = 0 Then
                Return Nothing
            End If

            Return FormatNumber(v, qtyDec).Replace(".", "").Replace(",", ".")

        End Function

        ''' <summary>
        ''' Parses a value into the enum type already held by ObjEnum, ignoring case. If the first
        ''' QtyCharsValueObjEnum characters are numeric, the member name is "Item" plus the whole
        ''' value ("01" gives "Item01"); otherwise the value itself is the name ("SP"). On any
        ''' failure ObjEnum becomes Nothing and ObjSpecified, when given, becomes False. Callers
        ''' pass properties such as .cUF, which VB copies in and writes back after the call.
        ''' </summary>
        Public Shared Sub ConvertEnum(ByRef ObjEnum As Object, ByVal ValorObjEnum As Object, Optional ByRef ObjSpecified As Object = Nothing, Optional ByVal QtyCharsValueObjEnum As Integer = 1)

            Try

                Dim Item As Object
                Dim tipo As Type
                Dim Valor As Integer

                Try
                    Valor = CInt(Mid(ValorObjEnum.ToString, 1, QtyCharsValueObjEnum))
                    Item = String.Format("Item{0}", ValorObjEnum)
                Catch
                    Item = ValorObjEnum
                End Try

                tipo = ObjEnum.GetType
                ' ObjEnum must already hold a value for GetType to work. An instance of the enum
                ' is created only to reach the shared Enum.Parse through late binding.
                ObjEnum = tipo.Assembly.CreateInstance(tipo.FullName).Parse(tipo, Item, True)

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
        ''' Doubles each single quote so the value can sit inside a quoted SQL literal; Nothing
        ''' stays Nothing.
        ''' </summary>
        Private Shared Function EscapeSql(ByVal value As String) As String

            If value Is Nothing Then Return Nothing

            Return value.Replace("'", "''")

        End Function

#End Region

#Region "Send SEFAZ"


        ''' <summary>
        ''' Entry point for sending; in environment Item1 the add-on license key must be valid. The
        ''' last stored status decides what happens: 100, 101, 102 and 134 to 136 stop with a
        ''' message, 103 to 105 query the pending receipt instead of sending again, and any other
        ''' status sends, including 0 for no history.
        ''' </summary>
        Public Sub enviCTeSefaz(Optional ByVal CheckSefazReturn As Boolean = True)

            'Validar licença
            If _TCTeOS.infCte.ide.tpAmb = enviCTeOS.TAmb.Item1 Then
                If Not _Config.ChaveAddOnValida Then Throw New Exception($"Licença chave do {My.Resources.Resources.AddonName} inválida.")
            End If

            Dim LastStatus = GetLastStatusEnvCTeOS(_doc.DocEntry, _doc.DocObjectCodeEx, _SBOCompany)

            If LastStatus = 100 Then Throw New Exception("Consta - CT-e OS já autorizado.")
            If LastStatus = 101 Then Throw New Exception("Consta - Cancelamento de CT-e OS homologado.")
            If LastStatus = 102 Then Throw New Exception("Consta - Inutilização de número homologado.")
            If LastStatus = 134 Or LastStatus = 135 Or LastStatus = 136 Then Throw New Exception("Consta - Evento registrado e vinculado ao CT-e OS.")
            If LastStatus = 103 Or LastStatus = 104 Or LastStatus = 105 Then

                ' CheckSefazReturn is False on this path, so the user is never prompted.
                CheckCteRetRecepcao(_doc.DocEntry, _doc.DocObjectCodeEx, _TCTeOS.infCte.Id.Replace("CTe", ""), _Config, _SBOCompany, False)

            Else

                enviCTe(CheckSefazReturn)

            End If

        End Sub

        ''' <summary>
        ''' Serializes the request once and derives two texts from it. XmlCTe, with the literal CTe
        ''' tags removed, is signed and sent. XmlCTeAll, with the CTe namespace added, is signed
        ''' separately and used only for schema validation. Validation runs before the web service
        ''' call, so a document that fails it is never sent.
        ''' </summary>
        Private Sub enviCTe(ByVal CheckSefazReturn As Boolean)

            Dim XmlCTe = XmlHelper.Serialize(_TEnviCTeOS, System.Text.Encoding.UTF8)
            ' Strings are immutable, so ChangeXml and ChangeXmlAll each edit their own text.
            Dim XmlCTeAll = XmlCTe

            ChangeXml(XmlCTe)
            ChangeXmlAll(XmlCTeAll)

            ' Loaded as a DOM so that SignXmlDocument can sign its infCte element.
            Dim XmlDoc = GetXmlDocument(XmlCTe)

            'Assinatura  do XML
            Controllers.ClientCDController.SignXmlDocument(XmlDoc, "CTeOS", "infCte", _Config.NumSerieCertDig)

            Dim XmlDocAll = GetXmlDocument(XmlCTeAll)

            'Assinatura  do XML
            Controllers.ClientCDController.SignXmlDocument(XmlDocAll, "CTeOS", "infCte", _Config.NumSerieCertDig)

            'Validando Schema
            Validate(XmlDocAll.OuterXml)

            ' The web service URL is looked up by service name, environment, issuer state and
            ' emission type digit.
            Dim WSEFAZ = WSSEFAZController.GetWSSefaz("CteRecepcaoOS", _Config.AmbienteCTe, _Config.Issuer.StateSAP, _TEnviCTeOS.CTe(0).infCte.ide.tpEmis.ToString.Replace("Item", ""))
            Dim cteClient As New WS.RecepcaoOS.CteRecepcaoOS

            With cteClient

                .Url = WSEFAZ.URL

                ' The client certificate is chosen by the serial in the config, the same serial
                ' used for signing.
                .ClientCertificates.Add(ClientCDController.GetCertificate(_Config.NumSerieCertDig))

                Dim cabec = New Norritec.CTe.WS.RecepcaoOS.cteCabecMsg
                ' The header cUF is the enum name without "Item"; for example, Item35 gives "35".
                cabec.cUF = _TEnviCTeOS.CTe(0).infCte.ide.cUF.ToString.Replace("Item", "")
                cabec.versaoDados = _TEnviCTeOS.versao
                .cteCabecMsgValue = cabec

                'Envio de CTe
                Dim retorno = .cteRecepcaoOS(XmlDoc.DocumentElement)

                'Tratamento de retorno
                Dim retRecepcao As Layouts.RetEnviCTeOS.TRetCTeOS = DirectCast(
                Helpers.XmlHelper.Deserialize(GetType(Layouts.RetEnviCTeOS.TRetCTeOS), retorno.OuterXml), Layouts.RetEnviCTeOS.TRetCTeOS)

                ' nProt stays empty and dhRecbto keeps its default value when the reply has no
                ' protCTe.
                Dim nProt = ""
                Dim dhRecbto As DateTime
                If retRecepcao.protCTe IsNot Nothing Then
                    nProt = retRecepcao.protCTe.infProt.nProt
                    dhRecbto = retRecepcao.protCTe.infProt.dhRecbto
                End If

                ' Every reply is stored as event sequence 1 with both the request and the response
                ' XML, whatever its status.
                SaveEvent("CteRecepcaoOS", _TEnviCTeOS.versao, 1, retRecepcao.tpAmb.ToString.Replace("Item", ""), retRecepcao.cStat, retRecepcao.xMotivo,
                          nProt, dhRecbto, XmlDoc.OuterXml, retorno.OuterXml, _doc.DocEntry, _doc.DocObjectCodeEx, _SBOCompany)

                ' A "103" reply leads to a receipt query only when the caller asked for follow-up.
                If retRecepcao.cStat = "103" Then

                    If CheckSefazReturn Then
                        CheckCteRetRecepcao(_doc.DocEntry, _doc.DocObjectCodeEx, _TCTeOS.infCte.Id.Replace("CTe", ""), _Config, _SBOCompany, CheckSefazReturn)
                    End If

                End If

            End With

        End Sub

        ''' <summary>
        ''' Removes the literal "&lt;CTe&gt;" and "&lt;/CTe&gt;" tags and drops the namespace
        ''' declaration on rodoOS. It takes the text ByRef, so the caller's variable is changed.
        ''' </summary>
        Private Sub ChangeXml(ByRef XmlUTF8 As String)

            XmlUTF8 = XmlUTF8.Replace("<CTe>", "")
            XmlUTF8 = XmlUTF8.Replace("</CTe>", "")
            XmlUTF8 = XmlUTF8.Replace("<rodoOS xmlns=""http://www.portalfiscal.inf.br/cte"">", "<rodoOS>")

        End Sub

        ''' <summary>
        ''' Adds the CTe namespace to "&lt;CTe&gt;" and removes the namespace declaration from the
        ''' root of each embedded modal block it lists.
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

#End Region

#Region "Events"

        ''' <summary>
        ''' Queries the pending receipt using the stored nRec, environment, UF and emission type,
        ''' and does nothing when that query returns no row. The batch-level status is used unless a
        ''' protCTe in the reply matches chCte, in which case that protocol's status, reason, time
        ''' and number are used instead. The result is stored as a "CteRetRecepcao" event. Status
        ''' "100" triggers SaveXmlProcCTe, and with CheckSefazReturn, statuses 103 to 105 ask the
        ''' user and call this method again while the answer is yes.
        ''' </summary>
        Public Shared Sub CheckCteRetRecepcao(ByVal DocEntry As Integer, ByVal ObjType As String, ByVal chCte As String, ByRef Config As Models.ConfigCTeModel, ByRef c As SAPbobsCOM.Company, Optional ByVal CheckSefazReturn As Boolean = False)

            ' This is a shared entry point, so TLS 1.2 is set here too, for callers that never
            ' built an instance.
            Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12

            Dim Query = String.Format(QueryController.GetQuery("enviCTe.CheckCteRetRecepcao.R"), DocEntry, ObjType)
            Dim RS = DirectCast(c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            RS.DoQuery(Query)

            If Not RS.EoF Then

                Dim TConsRecCT As New Norritec.CTe.Layouts.ConsReciCTe.TConsReciCTe

                With TConsRecCT
                    .versao = "3.00"
                    ' The stored environment digit is parsed by ConvertEnum; for example, "1"
                    ' becomes Item1.
                    ConvertEnum(.tpAmb, RS.Fields.Item("U_tpAmb").Value, Nothing, 1)
                    .nRec = RS.Fields.Item("U_nRec").Value
                End With

                Dim Xml = Helpers.XmlHelper.Serialize(TConsRecCT, System.Text.Encoding.UTF8)
                Dim XmlDoc = GetXmlDocument(Xml)

                Dim UrlWS As String = WSSEFAZController.GetWSSefaz("CteRetRecepcao", RS.Fields.Item("U_tpAmb").Value, RS.Fields.Item("U_UFEnv").Value, RS.Fields.Item("U_tpEmis").Value).URL
                Dim cteClient As New Norritec.CTe.WS.RetRecepcao.CteRetRecepcao

                cteClient.Url = UrlWS
                cteClient.ClientCertificates.Add(ClientCDController.GetCertificate(Config.NumSerieCertDig))

                Dim cabec = New Norritec.CTe.WS.RetRecepcao.cteCabecMsg
                cabec.cUF = RS.Fields.Item("U_cUF").Value
                cabec.versaoDados = TConsRecCT.versao
                cteClient.cteCabecMsgValue = cabec

                Dim verAplic As String = ""
                Dim cStat As String = ""
                Dim xMotivo As String = ""
                ' These defaults stay when no matching protocol is found: the current time and an
                ' empty protocol number.
                Dim dhRecbto As DateTime = Now
                Dim nProt As String = ""

                'Envio de CTe
                Dim retorno = cteClient.cteRetRecepcao(XmlDoc.DocumentElement)

                Dim RetRecepcao As Layouts.RetConsReciCTe.TRetConsReciCTe = DirectCast(
                    Helpers.XmlHelper.Deserialize(GetType(Layouts.RetConsReciCTe.TRetConsReciCTe), retorno.OuterXml), Layouts.RetConsReciCTe.TRetConsReciCTe)

                verAplic = RetRecepcao.verAplic
                cStat = RetRecepcao.cStat
                xMotivo = RetRecepcao.xMotivo

                Dim prot As Layouts.RetConsReciCTe.TProtCTeInfProt = Nothing

                'Verificar e tratar lote
                If RetRecepcao.protCTe IsNot Nothing Then
                    If RetRecepcao.protCTe.Length > 0 Then
                        For i As Integer = 0 To RetRecepcao.protCTe.Length - 1
                            Dim protNav = RetRecepcao.protCTe(i)
                            If protNav.infProt IsNot Nothing Then
                                ' Matching on the access key picks this document's protocol out of
                                ' a batch reply.
                                If protNav.infProt.chCTe = chCte Then
                                    prot = protNav.infProt
                                    Exit For
                                End If
                            End If
                        Next
                        If prot IsNot Nothing Then
                            verAplic = prot.verAplic
                            cStat = prot.cStat
                            xMotivo = prot.xMotivo
                            dhRecbto = prot.dhRecbto
                            If nProt IsNot Nothing Then
                                nProt = prot.nProt
                            End If
                        End If
                    End If
                End If


                'Atualiza o LORLEZA_CTE_RETEVECTE
                SaveEvent("CteRetRecepcao", TConsRecCT.versao, 1, RS.Fields.Item("U_tpAmb").Value, cStat, xMotivo, nProt, dhRecbto, XmlDoc.OuterXml, retorno.OuterXml, DocEntry, ObjType, c)

                ' Only an authorized result builds the combined cteOSProc XML.
                If cStat = "100" Then

                    SaveXmlProcCTe(DocEntry, ObjType, c)

                End If

                If CheckSefazReturn Then
                    If cStat = "103" Or cStat = "104" Or cStat = "105" Then

                        ' Button 1 is "Sim"; any other answer ends the polling.
                        If SubMain.SBOApplication.MessageBox($"SEFAZ retornou {cStat}-{xMotivo}. Deseja consultar novamente status?", "1", "Sim", "Não", "") = 1 Then

                            CheckCteRetRecepcao(DocEntry, ObjType, chCte, Config, c, CheckSefazReturn)

                        End If

                    End If

                End If

            End If

        End Sub

        ''' <summary>
        ''' Applies to a document whose stored event is a single 204 row, and sends the stored key
        ''' to the "CteConsultaProtocolo" service. Only a "100" reply is accepted; any other reply
        ''' throws with the returned status and reason. The protocol fields are read from the
        ''' embedded protocol by tag name, stored as a "CteRecepcao" event and merged into cteOSProc
        ''' through SaveXmlProcCTe.
        ''' </summary>
        Public Shared Sub CheckCteRetRecepcaoDupRej204(ByVal DocEntry As Integer, ByVal ObjType As String, ByVal chCte As String, ByRef Config As Models.ConfigCTeModel, ByRef c As SAPbobsCOM.Company)

            Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12

            Dim Query = String.Format(QueryController.GetQuery("enviCTe.CheckCteRetRecepcaoDup.R"), DocEntry, ObjType)
            Dim RS = DirectCast(c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            RS.DoQuery(Query)

            If RS.EoF Then Throw New Exception("Esta opção deve ser utilizada apenas em caso de status 204 - Duplicidade de CTe OS.")
            ' Two or more rows from this query are taken to mean the document is already
            ' authorized.
            If RS.RecordCount > 1 Then Throw New Exception("CT-e já consta autorizado.")
            ' A single row must carry status 204.
            If RS.RecordCount = 1 AndAlso RS.Fields.Item("U_cStat").Value <> 204 Then Throw New Exception("Esta opção deve ser utilizada apenas em caso de status 204 - Duplicidade de CTe OS.")

            Dim CteProtVersion As String = "3.00"
            Dim CteConsultaVersion As String = "3.00"

            Dim consulta = New WS.CTe.v300.CteConsulta
            Dim _cabec = New Norritec.CTe.WS.CTe.v300.cteCabecMsg
            _cabec.cUF = RS.Fields.Item("U_cUF").Value
            _cabec.versaoDados = CteProtVersion
            consulta.cteCabecMsgValue = _cabec

            Dim UrlWS As String = WSSEFAZController.GetWSSefaz("CteConsultaProtocolo", RS.Fields.Item("U_tpAmb").Value, RS.Fields.Item("U_UFEnv").Value, RS.Fields.Item("U_tpEmis").Value).URL

            consulta.Url = UrlWS
            consulta.ClientCertificates.Add(ClientCDController.GetCertificate(Config.NumSerieCertDig))

            Dim tpAmb As String = RS.Fields.Item("U_tpAmb").Value
            Dim chaveCTe As String = RS.Fields.Item("U_chCTe").Value

            ' The request is built as literal text from the stored environment and key, then
            ' loaded so that its root element can be passed to the client.
            Dim sXml = $"<?xml version=""1.0"" encoding=""UTF-8"" ?><consSitCTe versao=""{CteProtVersion}"" xmlns=""http://www.portalfiscal.inf.br/cte""><tpAmb>{tpAmb}</tpAmb><xServ>CONSULTAR</xServ><chCTe>{chaveCTe}</chCTe></consSitCTe>"
            Dim bXml() As Byte = System.Text.Encoding.UTF8.GetBytes(sXml)
            Dim sOutput As String = System.Text.Encoding.UTF8.GetString(bXml)
            Dim docDist As New XmlDocument
            docDist.LoadXml(sOutput)
            Dim xmlCabec = docDist.GetElementsByTagName("consSitCTe")(0)

            Dim xml = consulta.cteConsultaCT(xmlCabec)

            Dim ConsSit As Layouts.TRetConsSitCTe = DirectCast(
                Helpers.XmlHelper.Deserialize(GetType(Layouts.TRetConsSitCTe), xml.OuterXml), Layouts.TRetConsSitCTe)

            Dim verAplic = ""
            Dim cStat = ""
            Dim xMotivo = ""
            Dim dhRecbto = Now
            Dim nProt = ""

            verAplic = ConsSit.verAplic
            cStat = ConsSit.cStat
            xMotivo = ConsSit.xMotivo

            If ConsSit.cStat <> "100" Then
                Throw New Exception($"Nota não consta autorizada. Status atual {ConsSit.cStat}, Motivo {ConsSit.xMotivo}")
            Else

                ' When the reply has no protocol item, nothing is stored.
                If ConsSit.Item IsNot Nothing Then

                    Dim CteProt As Layouts.TRetConsSitCTeProtCTe = DirectCast(ConsSit.Item, Layouts.TRetConsSitCTeProtCTe)

                    If CteProt IsNot Nothing Then

                        Dim docRetConsSitCTeProtNfe As New XmlDocument
                        docRetConsSitCTeProtNfe.LoadXml(CteProt.Any.OuterXml)

                        ' Each value is the text of the first element with that tag; if a tag is
                        ' absent, indexing the empty list throws.
                        verAplic = docRetConsSitCTeProtNfe.GetElementsByTagName("verAplic")(0).InnerText
                        cStat = docRetConsSitCTeProtNfe.GetElementsByTagName("cStat")(0).InnerText
                        xMotivo = docRetConsSitCTeProtNfe.GetElementsByTagName("xMotivo")(0).InnerText
                        dhRecbto = DateTime.Parse(docRetConsSitCTeProtNfe.GetElementsByTagName("dhRecbto")(0).InnerText)
                        nProt = docRetConsSitCTeProtNfe.GetElementsByTagName("nProt")(0).InnerText

                        SaveEvent("CteRecepcao", CteProtVersion, 1, RS.Fields.Item("U_tpAmb").Value, cStat, xMotivo, nProt, dhRecbto, xmlCabec.OuterXml, xml.OuterXml, DocEntry, ObjType, c)
                        SaveXmlProcCTe(DocEntry, ObjType, c)

                    End If

                End If


            End If

        End Sub

        ''' <summary>
        ''' Merges the document's stored request with its authorization reply into a cteOSProc
        ''' document and writes it into the authorized row's U_XmlRet. Nothing is written unless the
        ''' loop finds that row.
        ''' </summary>
        Private Shared Sub SaveXmlProcCTe(ByVal DocEntry As Integer, ByVal ObjType As String, ByRef c As SAPbobsCOM.Company)

            Dim Query = String.Format(QueryController.GetQuery("enviCTe.SaveXmlProcCTe.R"), DocEntry, ObjType)
            Dim rs = DirectCast(c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            rs.DoQuery(Query)

            Dim Code As String
            Dim XmlEnv As String
            Dim XmlRet As String

            If Not rs.EoF Then

                ' Walks every event row returned for the document and sorts each row by its
                ' U_cStat.
                Do While (Not rs.EoF)

                    If rs.Fields.Item("U_cStat").Value = 100 Then
                        Code = rs.Fields.Item("Code").Value
                        XmlRet = rs.Fields.Item("U_XmlRet").Value
                    ElseIf rs.Fields.Item("U_cStat").Value = 103 Then
                        XmlEnv = rs.Fields.Item("U_XmlEnv").Value
                    ElseIf rs.Fields.Item("U_cStat").Value = 204 AndAlso String.IsNullOrEmpty(XmlEnv) Then
                        XmlEnv = rs.Fields.Item("U_XmlEnv").Value
                    End If

                    rs.MoveNext()

                Loop

                ' This needs a 100 row and a 103 or 204 row for the document. XmlEnv comes from the
                ' 103 row, or else the 204 row, which holds the request stored by enviCTe, and XmlRet from the 100 row.
                ' If several rows share a status, the last one in query order wins.
                Dim docEnv = GetXmlDocument(XmlEnv)
                Dim docRet = GetXmlDocument(XmlRet)

                ' The first CTeOS element of the stored request and the first protCTe of the return
                ' are wrapped together in one cteOSProc document.
                Dim XmlProcCTe = $"<?xml version=""1.0"" encoding=""UTF-8""?><cteOSProc versao=""3.00"" xmlns=""http://www.portalfiscal.inf.br/cte"">{docEnv.GetElementsByTagName("CTeOS")(0).OuterXml}{docRet.GetElementsByTagName("protCTe")(0).OuterXml}</cteOSProc>"

                ' Updates the row whose Code was taken from the status 100 row in the loop above.
                Dim udCte = UserTableController.GetUserTable("LORLEZA_CTE_RETEVECTE", c)

                If udCte.GetByKey(Code) Then

                    ' The 100 row's U_XmlRet is replaced by the combined document, so later reads
                    ' of that row get cteOSProc rather than the raw return.
                    udCte.UserFields.Fields.Item("U_XmlRet").Value = XmlProcCTe

                    If udCte.Update <> 0 Then
                        Throw New Exception(c.GetLastErrorDescription)
                    End If

                End If

            End If

        End Sub

#End Region

#Region "Validate"

        ''' <summary>
        ''' Before schema validation, emission types 7 and 8 are allowed only for issuers in the
        ''' states listed. The issuer's state is looked up with IndexOf in the comma-separated list;
        ''' for example, "SP" is found in the first list. The whole request is then validated
        ''' against the cteOS XSD, and the road modal against its own XSD.
        ''' </summary>
        Private Sub Validate(ByRef Xml As String)

            'Contingência Offline FS-DE
            If _TCTeOS.infCte.ide.tpEmis = enviCTeOS.TCTeOSInfCteIdeTpEmis.Item7 Then
                Dim st = "MT,MS,SP,AP,PE,RR"
                If st.IndexOf(_Config.Issuer.StateSAP) = -1 Then
                    Throw New Exception(String.Format("Forma de emissão = 7 permitida apenas para empresas dos estados: {0}. Empresa deste CT-e OS domiciliada em {1}.", st, _Config.Issuer.StateSAP))
                End If
            End If

            'Contingência SVC-AN
            If _TCTeOS.infCte.ide.tpEmis = enviCTeOS.TCTeOSInfCteIdeTpEmis.Item8 Then
                Dim st = "RS,MG,PR,AC,AL,AM,BA,CE,DF,ES,GO,MA,PA,PB,PI,RJ,RN,RO,SC,SE,TO"
                If st.IndexOf(_Config.Issuer.StateSAP) = -1 Then
                    Throw New Exception(String.Format("Forma de emissão = 8 permitida apenas para empresas dos estados: {0}. Empresa deste CT-e OS domiciliada em {1}.", st, _Config.Issuer.StateSAP))
                End If
            End If

            ' Validates against the CT-e namespace using the XSD path loaded in the constructor.
            Dim SchemaHelper As New SchemaHelper(Xml, "http://www.portalfiscal.inf.br/cte", _InfoSchemaEnviCTe.Path)
            SchemaHelper.Validate()

            ValidateModal(Xml)

        End Sub

        ''' <summary>
        ''' Deserializes the text back to TEnviCTeOS to reach infModal.Any. When the CT-e is normal
        ''' or substitute and its modal is Item01, that element alone is validated against the road
        ''' modal XSD. The modal XSD path replaces the main file name, so ".../cteOS_v3.00.xsd"
        ''' becomes ".../cteModalRodoviarioOS_v3.00.xsd".
        ''' </summary>
        Private Sub ValidateModal(ByVal Xml As String)

            Dim modal = ""

            Try

                Dim xmlerror As String = ""

                Dim TEnviCT As TEnviCTeOS = DirectCast(
                                Helpers.XmlHelper.Deserialize(GetType(TEnviCTeOS), Xml), TEnviCTeOS)

                If TEnviCT.CTe(0).infCte.ide.tpCTe = TFinCTe.Item0 OrElse TEnviCT.CTe(0).infCte.ide.tpCTe = TFinCTe.Item3 Then

                    If TEnviCT.CTe(0).infCte.ide.modal = TModTranspOS.Item01 Then 'Item01 Rodoviario

                        xmlerror = String.Format("cteModalRodoviarioOS_v{0}.xsd", _SchemaVersion)
                        modal = "Rodoviário"

                        Dim DirSchemaModal = _InfoSchemaEnviCTe.Path.Replace("cteOS_v3.00.xsd", "") + xmlerror

                        Dim infCTeNorm = DirectCast(TEnviCT.CTe(0).infCte.Item, TCTeOSInfCteInfCTeNorm)

                        Dim xmlModal = infCTeNorm.infModal.Any.OuterXml
                        Dim SchemaHelperModal As New SchemaHelper(xmlModal, "http://www.portalfiscal.inf.br/cte", DirSchemaModal)
                        SchemaHelperModal.Validate()

                    End If

                End If

            Catch ex As Exception

                ' Every failure in this method, deserialization included, is rethrown with the
                ' modal name, which is still empty if the failure came before the modal was known.
                Throw New Exception(String.Format("Ocorreu um erro ao validar o Modal '{0}': {1}", modal, ex.Message))

            End Try

        End Sub

#End Region

#Region "Save File"

        ''' <summary>
        ''' Inserts or updates one row in the event user table. A row matching event type, sequence,
        ''' environment, status and document is updated; otherwise a new row is added. Name mirrors
        ''' Code, and without a receipt number the current time is stored as the receipt time.
        ''' Errors are written to a temp log file and rethrown, and the Code is returned.
        ''' </summary>
        Public Shared Function SaveEvent(ByVal tpEvent As String, ByVal versao As String, ByVal nEvento As Integer, ByVal Ambiente As String, ByVal Status As String, ByVal MotivoStatus As String, ByVal Recibo As String, ByVal DataRecibo As DateTime, ByVal XmlEnvio As String, ByVal XmlRetorno As String, ByVal DocEntry As Integer, ByVal ObjType As String, ByRef c As SAPbobsCOM.Company) As String

            Try

                Dim Code As String = String.Empty
                Dim IsUpdate As Boolean = False

                ' Every text argument is escaped by EscapeSql before it goes into the query text.
                Dim Query = String.Format(QueryController.GetQuery("enviCTe.SaveEvent.R"), EscapeSql(tpEvent), nEvento, EscapeSql(Ambiente), EscapeSql(Status), DocEntry, EscapeSql(ObjType))

                Dim RS = DirectCast(c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
                RS.DoQuery(Query)

                If Not RS.EoF Then
                    Code = RS.Fields.Item("Code").Value
                    IsUpdate = True
                End If

                Dim ud = UserTableController.GetUserTable("LORLEZA_CTE_RETEVECTE", c)

                If IsUpdate Then
                    ud.GetByKey(Code)
                Else
                    ' A new Code is the table's maximum plus one, padded to eight digits; for
                    ' example, 41 gives "00000042".
                    Code = (UserTableController.GetMaxCode("LORLEZA_CTE_RETEVECTE") + 1).ToString.PadLeft(8, "0")
                End If

                ud.Code = Code
                ud.Name = Code

                ud.UserFields.Fields().Item("U_versaoEvento").Value = versao
                ud.UserFields.Fields().Item("U_tpEvento").Value = tpEvent
                ud.UserFields.Fields().Item("U_nSeqEvento").Value = nEvento
                ud.UserFields.Fields().Item("U_tpAmb").Value = Ambiente
                ud.UserFields.Fields().Item("U_cStat").Value = Status
                ' Mid keeps at most the first 254 characters; shorter text is unchanged.
                ud.UserFields.Fields().Item("U_xMotivo").Value = Mid(MotivoStatus, 1, 254)
                ud.UserFields.Fields().Item("U_XmlEnv").Value = XmlEnvio
                ud.UserFields.Fields().Item("U_XmlRet").Value = XmlRetorno
                ud.UserFields.Fields().Item("U_DocEntry").Value = DocEntry
                ud.UserFields.Fields().Item("U_ObjType").Value = ObjType

                If String.IsNullOrEmpty(Recibo) Then
                    ud.UserFields.Fields().Item("U_nRec").Value = ""
                    ud.UserFields.Fields().Item("U_dhRecbto").Value = Now.ToString("yyyy-MM-ddTHH:mm:ss")
                Else
                    ud.UserFields.Fields().Item("U_nRec").Value = Recibo
                    ud.UserFields.Fields().Item("U_dhRecbto").Value = DataRecibo.ToString("yyyy-MM-ddTHH:mm:ss")
                End If

                ' GetOrderer returns one more than the document's current value, so each save,
                ' updates included, gets a higher Ordenador.
                ud.UserFields.Fields().Item("U_Ordenador").Value = GetOrderer(DocEntry, ObjType, c)

                If IsUpdate Then

                    If ud.Update <> 0 Then Throw New Exception(c.GetLastErrorDescription)

                Else

                    If ud.Add <> 0 Then Throw New Exception(c.GetLastErrorDescription)

                End If

                Return Code

            Catch ex As Exception
                CreateLog(ex.Message)
                Throw ex
            End Try

        End Function

        ''' <summary>
        ''' Writes the message to a file named with the current timestamp in the temp folder, if
        ''' that folder exists. Any failure here is swallowed, so logging never replaces the
        ''' original exception. Two logs in the same second share a file name, and the later one
        ''' replaces the earlier.
        ''' </summary>
        Private Shared Sub CreateLog(ByVal text As String)

            Try

                Dim DirDoc = UIController.GetTempDir()

                If Not String.IsNullOrEmpty(DirDoc) Then

                    If IO.Directory.Exists(DirDoc) Then

                        Dim PathErr As String = String.Format("{0}\ErrorCTE-SaveEvent-{1:yyyy-MM-dd-HH-mm-ss}.txt", DirDoc, Date.Now)
                        My.Computer.FileSystem.WriteAllText(PathErr, text, False, System.Text.Encoding.Default)

                    End If

                End If

            Catch

            End Try

        End Sub

        ''' <summary>
        ''' Returns the stored Ordenador plus one, so a document with no rows starts at 1.
        ''' </summary>
        Private Shared Function GetOrderer(ByVal DocEntry As Integer, ByVal ObjType As String, ByRef c As SAPbobsCOM.Company) As Integer

            Dim Ordenador As Integer = 0

            Dim Query = String.Format(QueryController.GetQuery("enviCTe.GetOrderer.R"), DocEntry, ObjType)

            Dim RS = DirectCast(c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            RS.DoQuery(Query)

            If Not RS.EoF Then

                Ordenador = RS.Fields.Item("Ordenador").Value

            End If

            Ordenador = Ordenador + 1

            Return Ordenador

        End Function

        ''' <summary>
        ''' Returns the status of the most recent event as chosen by its query, or 0 when the
        ''' document has no events; enviCTeSefaz sends in that case.
        ''' </summary>
        Public Shared Function GetLastStatusEnvCTeOS(ByVal DocEntry As Integer, ByVal ObjType As Integer, ByRef c As SAPbobsCOM.Company) As Integer

            Dim Query = String.Format(QueryController.GetQuery("enviCTeOS.GetLastStatusEnvCTe.R"), DocEntry, ObjType)

            Dim RS = DirectCast(c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            RS.DoQuery(Query)

            If Not RS.EoF Then

                Return RS.Fields.Item("U_cStat").Value

            Else
                Return 0
            End If

        End Function

        ''' <summary>
        ''' Returns the reason text of the latest 204 event, or an empty string when there is none.
        ''' </summary>
        Public Shared Function GetLast204(ByVal DocEntry As Integer, ByVal ObjType As Integer, ByRef c As SAPbobsCOM.Company) As String

            Dim Query = String.Format(QueryController.GetQuery("enviCTe.GetLast204.R"), DocEntry, ObjType)

            Dim RS = DirectCast(c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            RS.DoQuery(Query)

            If Not RS.EoF Then

                Return RS.Fields.Item("U_xMotivo").Value

            Else
                Return String.Empty
            End If

        End Function

        ''' <summary>
        ''' True when the cancellation query returns any row.
        ''' </summary>
        Public Shared Function CTeCancelled(ByVal DocEntry As Integer, ByVal ObjType As Integer, ByRef c As SAPbobsCOM.Company) As Boolean

            Dim Query = String.Format(QueryController.GetQuery("enviCTe.CTeCancelled.R"), DocEntry, ObjType)

            Dim RS = DirectCast(c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            RS.DoQuery(Query)

            Return (Not RS.EoF)

        End Function

        ''' <summary>
        ''' Runs the same named query through DirectAccessController and returns True when the value
        ''' is neither Nothing nor DBNull.
        ''' </summary>
        Public Shared Function CTeCancelledBySa(ByVal DocEntry As Integer, ByVal ObjType As Integer) As Boolean

            Dim Query = QueryController.GetQuery("enviCTe.CTeCancelled.R", DocEntry, ObjType)

            Dim PathXmlDacteNF = DirectAccessController.GetValue(Query)
            Return (PathXmlDacteNF IsNot Nothing AndAlso PathXmlDacteNF IsNot DBNull.Value)

        End Function

        ''' <summary>
        ''' Writes an event's request XML (flag "E") or its return XML (any other flag, normally
        ''' "R") to a fixed subfolder of the directory. DirAux replaces DirDacte when given; the
        ''' directory must already exist, while the subfolder is created when missing. Throws when
        ''' the event is not found or its stored XML is empty, and returns the file path.
        ''' </summary>
        Public Shared Function SaveXml(ByVal EventCode As String, ByVal DirDacte As String, ByVal XmlEnvioRetorno As Char, ByRef c As SAPbobsCOM.Company, Optional ByVal OpenXml As Boolean = False, Optional DirAux As String = Nothing) As String

            Dim Query As String = String.Format(QueryController.GetQuery("enviCTe.SaveXml.R"), EscapeSql(EventCode))
            Dim rs = DirectCast(c.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            rs.DoQuery(Query)

            If rs.EoF Then Throw New Exception("Evento não encontrado.")

            If Not String.IsNullOrEmpty(DirAux) Then DirDacte = DirAux

            If Not My.Computer.FileSystem.DirectoryExists(DirDacte) Then
                Throw New Exception("Diretório de geração de DACT-e's não definido em Configurações iniciais.")
            End If

            Dim XmlContent As String

            ' IIf reads both fields before choosing one of them.
            XmlContent = IIf(XmlEnvioRetorno = "E", rs.Fields.Item("U_XmlEnv").Value, rs.Fields.Item("U_XmlRet").Value)

            If String.IsNullOrEmpty(XmlContent) Then Throw New Exception("Xml não encontrado/gerado.")

            Dim DirDocXml = String.Format("{0}\LORLEZA-XML", DirDacte)

            If Not My.Computer.FileSystem.DirectoryExists(DirDocXml) Then My.Computer.FileSystem.CreateDirectory(DirDocXml)

            Dim PathXml As String

            ' An authorized CteRetRecepcao return is named after the access key, so key K gives
            ' "CTeK.xml". Event and inutilização returns are named by receipt number, and
            ' everything else by event type, flag, sequence, document, object type and event code.
            If rs.Fields.Item("U_tpEvento").Value = "CteRetRecepcao" And rs.Fields.Item("U_cStat").Value = 100 And XmlEnvioRetorno = "R" Then

                PathXml = String.Format("{0}\CTe{1}.xml", DirDocXml, rs.Fields.Item("U_chCTe").Value)

            ElseIf rs.Fields.Item("U_tpEvento").Value = "CteRecepcaoEvento" And XmlEnvioRetorno = "R" And (rs.Fields.Item("U_cStat").Value = 101 Or rs.Fields.Item("U_cStat").Value = 134 Or rs.Fields.Item("U_cStat").Value = 135 Or rs.Fields.Item("U_cStat").Value = 136) Then

                PathXml = String.Format("{0}\{1}-procEventoCTe.xml", DirDocXml, rs.Fields.Item("U_nRec").Value)

            ElseIf rs.Fields.Item("U_tpEvento").Value = "CteInutilizacao" And rs.Fields.Item("U_cStat").Value = 102 And XmlEnvioRetorno = "R" Then

                PathXml = String.Format("{0}\{1}-procInutCTe.xml", DirDocXml, rs.Fields.Item("U_nRec").Value)

            Else

                PathXml = String.Format("{0}\{1}-{2}-{3}-{4}-{5}-{6}.xml", DirDocXml, rs.Fields.Item("U_tpEvento").Value, XmlEnvioRetorno, rs.Fields.Item("U_nSeqEvento").Value, rs.Fields.Item("U_DocEntry").Value, rs.Fields.Item("U_ObjType").Value, EventCode)

            End If

            ' An existing file with the same name is overwritten.
            My.Computer.FileSystem.WriteAllText(PathXml, XmlContent, False, System.Text.Encoding.UTF8)

            If OpenXml Then UIController.OpenFile(PathXml)

            Return PathXml

        End Function

#End Region

#Region "Email"

        ''' <summary>
        ''' Mails a stored event to the document's business partners. It requires the network, a
        ''' status in the allowed list and at least one contact flagged "Y" to receive it. Each
        ''' e-mail is collected once, and a single invalid address stops the whole send. The XML
        ''' goes to a temporary folder under the application folder, the PDF is attached only for
        ''' status 100 when the config asks for it, and the event is then marked U_EnvPN = "Y".
        ''' </summary>
        Public Shared Sub envCTeEmail(ByVal EventCode As String, Optional ByRef Config As Models.ConfigCTeModel = Nothing)

            Try

                Dim Query = String.Format(QueryController.GetQuery("enviCTe.envCTeEmail.R"), EscapeSql(EventCode))
                Dim RS = DirectCast(SubMain.SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
                RS.DoQuery(Query)

                If RS.EoF Then Throw New Exception("Evento não encontrado.")

                Dim cStat As String = RS.Fields.Item("U_cStat").Value
                Dim xMotivo As String = RS.Fields.Item("U_xMotivo").Value
                Dim DocEntry As Integer = RS.Fields.Item("U_DocEntry").Value
                Dim ObjType As Integer = RS.Fields.Item("U_ObjType").Value
                Dim chCTe As String = RS.Fields.Item("U_chCTe").Value

                If Not My.Computer.Network.IsAvailable Then Throw New Exception("Rede indisponível.")
                If cStat = "0" Then Throw New Exception("Status não permite envio.")

                Dim AllowedStatus = "100,101,102,134,135,136"

                ' cStat must occur in the comma-separated list of statuses allowed for mailing.
                If AllowedStatus.IndexOf(cStat) = -1 Then Throw New Exception("Status não permite envio.")

                Dim paraLst As New List(Of String)
                Dim PNLst = GetPNSendEmail(EventCode)

                Dim PN As SAPbobsCOM.BusinessPartners
                PN = SubMain.SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.oBusinessPartners)

                For Each CardCode As String In PNLst

                    If PN.GetByKey(CardCode) Then

                        For i As Integer = 0 To PN.ContactEmployees.Count - 1

                            PN.ContactEmployees.SetCurrentLine(i)

                            If PN.ContactEmployees.UserFields.Fields.Item("U_LORLEZA_CTe_RecebeCTe").Value = "Y" Then

                                If Not String.IsNullOrEmpty(PN.ContactEmployees.E_Mail) Then

                                    Dim exist = False

                                    For Each _email In paraLst
                                        If _email = PN.ContactEmployees.E_Mail Then
                                            exist = True
                                            Exit For
                                        End If
                                    Next

                                    If Not exist Then
                                        If Helpers.EmailTriggerHelper.IsValid(PN.ContactEmployees.E_Mail) Then
                                            paraLst.Add(PN.ContactEmployees.E_Mail)
                                        Else
                                            Throw New Exception(String.Format("E-mail '{0}' do PN '{1}-{2}' é inválido.", PN.ContactEmployees.E_Mail, PN.CardCode, PN.CardName))
                                        End If
                                    End If
                                End If
                            End If
                        Next
                    End If
                Next

                If paraLst.Count = 0 Then Throw New Exception("Não foi encontrado e-mails válidos para o envio do CT-e OS.")

                Dim doc As SAPbobsCOM.Documents
                ' ObjType from the event row selects which kind of business object to load.
                doc = SubMain.SBOCompany.GetBusinessObject(ObjType)

                If Not doc.GetByKey(DocEntry) Then Throw New Exception("Documento não encontrado.")
                If Config Is Nothing Then Config = ConfigCTeController.GetConfigCTe(doc.BPL_IDAssignedToInvoice)

                Dim NumDoc_Ano As String = doc.DocDate.ToString("yyyy")
                Dim NumDoc_Serie As String = doc.SeriesString
                Dim NumDoc_Num As String = doc.SequenceSerial
                ' For year Y, series S and number N the subject is "CTe OS - Ano Y Serie S Nro N
                ' ".
                Dim NumDocFormatado As String = String.Format("CTe OS - Ano {0} Serie {1} Nro {2} ", NumDoc_Ano, NumDoc_Serie, NumDoc_Num)

                Dim TextoChaveAcesso As String = String.Empty
                If Not String.IsNullOrEmpty(chCTe) Then TextoChaveAcesso = String.Format("Chave de acesso: {0}", chCTe)

                Dim DescEvento As String = String.Format("Segue anexo evento emitido pela empresa {0}.{3}{3}{4}{3}{5}{3}Status do Evento: {1}{3}Descrição do evento: {2}", Config.Issuer.RS, cStat, xMotivo, vbNewLine, NumDocFormatado, TextoChaveAcesso)

                If Not String.IsNullOrEmpty(Config.EmailDescComplementar) Then
                    DescEvento = String.Format("{0}{2}{2}{1}", DescEvento, Config.EmailDescComplementar, vbNewLine)
                End If

                Dim LocalPath As String = String.Format("{0}\AnexoEmailTMP", My.Application.Info.DirectoryPath)

                If Not My.Computer.FileSystem.DirectoryExists(LocalPath) Then
                    My.Computer.FileSystem.CreateDirectory(LocalPath)
                End If

                Dim XmlEnvRet = "R"
                ' Statuses 134 to 136 attach the request XML; all other statuses attach the return
                ' XML.
                If cStat = "134" Or cStat = "135" Or cStat = "136" Then XmlEnvRet = "E"
                Dim PathCte = SaveXml(EventCode, Config.DirDacte, CChar(XmlEnvRet), SubMain.SBOCompany, False, LocalPath)

                If Config.EnviaPDFPN And cStat = "100" Then

                    ' Using disposes the DACTE generator after the mail is sent, so its PDF path
                    ' is used only inside this block.
                    Using DACTe As New DACTeCreatorBySa(doc.DocEntry, doc.DocObjectCodeEx, doc.BPL_IDAssignedToInvoice, "67", "1", Config)
                        DACTe.Generate(False)
                        Helpers.EmailTriggerHelper.Send(Config, paraLst, NumDocFormatado, DescEvento, PathCte, DACTe.PathPDFDACTe, False)
                    End Using

                Else

                    Helpers.EmailTriggerHelper.Send(Config, paraLst, NumDocFormatado, DescEvento, PathCte, Nothing, False)

                End If

                Dim ud = UserTableController.GetUserTable("LORLEZA_CTE_RETEVECTE")

                Dim code = EventCode

                ' The event is marked as mailed only after the send call returned without an
                ' exception.
                If ud.GetByKey(code) Then

                    ud.UserFields.Fields.Item("U_EnvPN").Value = "Y"

                    ud.Update()

                End If

            Catch ex As Exception
                Throw ex
            End Try

        End Sub

        ''' <summary>
        ''' Collects partner codes from the PNNF, REM, EXPED, RECEB and DEST columns of every row,
        ''' skipping empty codes and codes already collected, in first-seen order, so each partner
        ''' is mailed once.
        ''' </summary>
        Private Shared Function GetPNSendEmail(ByVal EventCode As String) As List(Of String)

            Dim CardCodeList As New List(Of String)

            Dim Query = String.Format(QueryController.GetQuery("enviCTe.GetPNSendEmail.R"), EscapeSql(EventCode))
            Dim RS = DirectCast(SubMain.SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
            RS.DoQuery(Query)

            If Not RS.EoF Then

                While (Not RS.EoF)
                    Dim Exist As Boolean = False
                    For Each item In CardCodeList
                        If item = RS.Fields.Item("PNNF").Value Then
                            Exist = True
                            Exit For
                        End If
                    Next
                    If Not Exist Then
                        If Not String.IsNullOrEmpty(RS.Fields.Item("PNNF").Value) Then
                            CardCodeList.Add(RS.Fields.Item("PNNF").Value)
                        End If
                    End If

                    Exist = False
                    For Each item In CardCodeList
                        If item = RS.Fields.Item("REM").Value Then
                            Exist = True
                            Exit For
                        End If
                    Next
                    If Not Exist Then
                        If Not String.IsNullOrEmpty(RS.Fields.Item("REM").Value) Then
                            CardCodeList.Add(RS.Fields.Item("REM").Value)
                        End If
                    End If

                    Exist = False
                    For Each item In CardCodeList
                        If item = RS.Fields.Item("EXPED").Value Then
                            Exist = True
                            Exit For
                        End If
                    Next
                    If Not Exist Then
                        If Not String.IsNullOrEmpty(RS.Fields.Item("EXPED").Value) Then
                            CardCodeList.Add(RS.Fields.Item("EXPED").Value)
                        End If
                    End If

                    Exist = False
                    For Each item In CardCodeList
                        If item = RS.Fields.Item("RECEB").Value Then
                            Exist = True
                            Exit For
                        End If
                    Next
                    If Not Exist Then
                        If Not String.IsNullOrEmpty(RS.Fields.Item("RECEB").Value) Then
                            CardCodeList.Add(RS.Fields.Item("RECEB").Value)
                        End If
                    End If

                    Exist = False
                    For Each item In CardCodeList
                        If item = RS.Fields.Item("DEST").Value Then
                            Exist = True
                            Exit For
                        End If
                    Next
                    If Not Exist Then
                        If Not String.IsNullOrEmpty(RS.Fields.Item("DEST").Value) Then
                            CardCodeList.Add(RS.Fields.Item("DEST").Value)
                        End If
                    End If

                    RS.MoveNext()
                End While

            End If

            Return CardCodeList

        End Function

#End Region


    End Class

End Namespace
