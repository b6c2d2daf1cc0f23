' Builds a version 4.00 CT-e document tree from an SAP Business One document and its stored CT-e
' records. The constructor resolves the configuration and schema info, then DataBind runs a fixed
' chain of loaders, each filling one part of _TCTe from database queries. The loaders share state
' through private fields: LoadIde stores the taker indicator and the IE indicator, and
' LoadIndIeToma reads both. The access key is either read from the stored record or generated and
' saved back, and AccesKeyCTe returns it without its prefix.
Imports SAPbobsCOM
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Layouts.CTe.V400
Imports Norritec.CTe.Models

Namespace SEFAZInterfaces
    Partial Public Class enviadorCTev400

        ''' <summary>
        ''' The source business document, whose DocEntry, object code and branch locate the CT-e
        ''' configuration and records.
        ''' </summary>
        Private _doc As Documents
        Private _Config As Models.ConfigCTeModel
        Private _TCTe As Layouts.CTe.V400.TCTe

        Private _SBOCompany As Company
        Private _InfoSchemaEnviCTe As Models.InfoSchemaModel
        ''' <summary>
        ''' Fixed schema folder name used by the constructor to locate the CT-e schemas.
        ''' </summary>
        Private _SchemaVersion = "4.00"
        Private _CRT As String
        Private _Remet As String
        ''' <summary>
        ''' Taker role code read from U_toma in LoadIde: "0" to "3" select remetente, expedidor,
        ''' recebedor or destinatário, and "4" selects the separate toma4 block.
        ''' </summary>
        Private _IndToma As String
        ''' <summary>
        ''' Taker IE indicator from U_indIEToma; -1 makes LoadIndIeToma derive it from the taker's
        ''' IE, while 1, 2 and 9 are applied as given.
        ''' </summary>
        Private _IndIeToma As Integer
        ''' <summary>
        ''' Cargo block filled by LoadIde only when tpCTe is "0" or "3"; for other types it stays
        ''' Nothing.
        ''' </summary>
        Private _infCarga As TCTeInfCteInfCTeNormInfCarga
#Region "Construtores"
        Public Sub New(ByRef Doc As Documents,
                      ByVal SchemaVersion As String,
                      Optional ByRef Config As Models.ConfigCTeModel = Nothing)
            ' ServicePointManager is process-wide, so this forces TLS 1.2 for every later
            ' connection in the process, not only for this sender.
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12
            _doc = Doc

            ' Without a supplied configuration, the one for the document's assigned branch is
            ' loaded.
            If Config Is Nothing Then
                _Config = ConfigCTeController.GetConfigCTe(_doc.BPL_IDAssignedToInvoice)
            Else
                _Config = Config
            End If

            Dim SchemaLocation = $"{My.Application.Info.DirectoryPath}\Schemas\{_SchemaVersion}"
            _InfoSchemaEnviCTe = InfoSchemaController.GetInfoSchema("cte", SchemaLocation)

            _SBOCompany = B1.Forms.Adapters.ApplicationAdapter.GetCompany
            ' Runs the whole build inside the constructor, so a failing loader throws from New and
            ' no usable instance is returned.
            DataBind()
        End Sub
#End Region
#Region "Propriedades"
        ''' <summary>
        ''' Valid only after LoadIde has set infCte.Id to "CTe" plus the key. For an Id of "CTeK" it
        ''' returns "K".
        ''' </summary>
        Public ReadOnly Property AccesKeyCTe As String
            Get
                Return _TCTe.infCte.Id.Replace("CTe", "")
            End Get
        End Property
#End Region
        ''' <summary>
        ''' Order matters: LoadCTe creates the root that every later loader writes into, and
        ''' LoadIndIeToma runs after the party loaders because it reads their IE fields.
        ''' </summary>
        Private Sub DataBind()
            LoadEnviCTe()
            LoadCTe()
            LoadIde()
            LoadCompl()
            LoadEmi()
            LoadRem()
            LoadExped()
            LoadReceb()
            LoadDest()
            LoadIndIeToma()

            LoadComp()
            LoadICMS()
            LoadICMS_UFDEST()
            LoadAutXML()
            LoadInfNFF()
            LoadInfCTeSupl()
        End Sub

        Private Sub LoadIndIeToma()
            ' _IndIeToma is an Integer, so it is compared numerically with -1 here and with 1, 2
            ' and 9 below.
            If _IndIeToma = "-1" Then
                Dim ReceiverIE = ""
                Select Case _IndToma
                    Case "0"
                        If (_TCTe.infCte.[rem] IsNot Nothing) Then ReceiverIE = _TCTe.infCte.[rem].IE
                    Case "1"
                        If (_TCTe.infCte.exped IsNot Nothing) Then ReceiverIE = _TCTe.infCte.exped.IE
                    Case "2"
                        If (_TCTe.infCte.receb IsNot Nothing) Then ReceiverIE = _TCTe.infCte.receb.IE
                    Case "3"
                        If (_TCTe.infCte.dest IsNot Nothing) Then ReceiverIE = _TCTe.infCte.dest.IE
                    Case "4"
                        ' For taker "4", ide.Item holds the toma4 block set by LoadToma4 in
                        ' LoadIde, so its IE is read directly.
                        Dim T4 As TCTeInfCteIdeToma4 = _TCTe.infCte.ide.Item
                        ReceiverIE = T4.IE
                End Select

                ' No IE gives indicator 9. The literal "ISENTO" or "ISENTA" gives 2, and any other
                ' value counts as a contributor and gives 1.
                If String.IsNullOrEmpty(ReceiverIE) Then
                    _TCTe.infCte.ide.indIEToma = TCTeInfCteIdeIndIEToma.Item9
                ElseIf ReceiverIE = "ISENTO" Or ReceiverIE = "ISENTA" Then
                    _TCTe.infCte.ide.indIEToma = TCTeInfCteIdeIndIEToma.Item2
                Else
                    _TCTe.infCte.ide.indIEToma = TCTeInfCteIdeIndIEToma.Item1
                End If

            Else
                ' Values other than 1, 2 and 9 leave indIEToma unset.
                Select Case _IndIeToma
                    Case "1"
                        _TCTe.infCte.ide.indIEToma = TCTeInfCteIdeIndIEToma.Item1
                    Case "2"
                        _TCTe.infCte.ide.indIEToma = TCTeInfCteIdeIndIEToma.Item2
                    Case "9"
                        _TCTe.infCte.ide.indIEToma = TCTeInfCteIdeIndIEToma.Item9
                End Select
            End If
        End Sub

        Private Sub LoadEnviCTe()
        End Sub

        Private Sub LoadCTe()
            ' Replaces any previous tree, so this must be the first loader that writes to _TCTe.
            _TCTe = New Layouts.CTe.V400.TCTe()
            _TCTe.infCte = New TCTeInfCte()
            _TCTe.infCte.versao = _InfoSchemaEnviCTe.Version
        End Sub

        Private Sub LoadIde()
            Dim sQueryFormat = QueryController.GetQuery("enviCTe.LoadIde.R")
            Dim rs As Recordset = _SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
            Try
            ' Exactly one stored CT-e row is expected for this DocEntry and object code. When no
            ' row is found, sending is refused.
            rs.DoQuery(String.Format(sQueryFormat, _doc.DocEntry, _doc.DocObjectCodeEx))
            If rs.EoF Then
                Throw New Exception("CT-e não Cadastrado. Rever informações antes do envio.")
            End If

            ' Checked before any date conversion, because both dhEmi and dhCont need the
            ' configured time zone.
            If _Config.TimeZone Is Nothing Then
                Throw New Exception("Não foi configurado um TimeZone nas configurações do CT-e.")
            End If

            _CRT = rs.Fields.Item("U_CRT").Value
            _Remet = rs.Fields.Item("U_rem").Value

            Dim chCte As String = String.Empty
            Dim cDV As String = String.Empty
            ' Runs before the ide block is built because it may generate cDV, which is copied into
            ' ide below.
            SetCTeAccessKey(rs, chCte, cDV)

            _TCTe.infCte.ide = New TCTeInfCteIde
            _TCTe.infCte.Id = $"CTe{chCte}"

            With _TCTe.infCte.ide
                ConvertEnum(.cUF, rs.Fields.Item("U_cUF").Value, Nothing, 2)
                .cCT = GetStringValue(rs.Fields.Item("U_cCT").Value, False)
                .CFOP = GetStringValue(rs.Fields.Item("U_CFOP").Value, False)
                .natOp = GetStringValue(rs.Fields.Item("U_natOp").Value, False)
                ConvertEnum(.[mod], rs.Fields.Item("U_mod").Value, Nothing, 2)
                .serie = GetStringValue(rs.Fields.Item("U_serie").Value, False)
                .nCT = GetStringValue(rs.Fields.Item("U_nCT").Value, False)
                .dhEmi = GetDatetimeValueWithTimeZone(rs.Fields.Item("U_dEmi").Value, rs.Fields.Item("U_hEmi").Value, _Config.TimeZone)
                ConvertEnum(.tpImp, rs.Fields.Item("U_tpImp").Value, Nothing, 1)
                ConvertEnum(.tpEmis, rs.Fields.Item("U_tpEmis").Value, Nothing, 1)
                .cDV = GetStringValue(cDV, False)
                ConvertEnum(.tpAmb, rs.Fields.Item("U_tpAmb").Value, Nothing, 1)
                ConvertEnum(.tpCTe, rs.Fields.Item("U_tpCTe").Value, Nothing, 1)
                ConvertEnum(.procEmi, rs.Fields.Item("U_procEmi").Value, Nothing, 1)
                .verProc = GetStringValue(rs.Fields.Item("U_verProc").Value, False)
                ConvertEnum(.indGlobalizado, rs.Fields.Item("U_indGlobalizado").Value, .indGlobalizadoSpecified, 1)
                .cMunEnv = GetStringValue(rs.Fields.Item("U_cMunEnv").Value, False)
                .xMunEnv = GetStringValue(rs.Fields.Item("U_xMunEnv").Value, False)
                ConvertEnum(.UFEnv, rs.Fields.Item("U_UFEnv").Value, Nothing, 2)
                ConvertEnum(.modal, rs.Fields.Item("U_modal").Value, Nothing, 2)
                ConvertEnum(.tpServ, rs.Fields.Item("U_tpServ").Value, Nothing, 1)
                .cMunIni = GetStringValue(rs.Fields.Item("U_cMunIni").Value, False)
                .xMunIni = GetStringValue(rs.Fields.Item("U_xMunIni").Value, False)
                ConvertEnum(.UFIni, rs.Fields.Item("U_UFIni").Value, Nothing, 2)
                .cMunFim = GetStringValue(rs.Fields.Item("U_cMunFim").Value, False)
                .xMunFim = GetStringValue(rs.Fields.Item("U_xMunFim").Value, False)
                ConvertEnum(.UFFim, rs.Fields.Item("U_UFFim").Value, Nothing, 2)
                ConvertEnum(.retira, rs.Fields.Item("U_retira").Value, Nothing, 1)
                .xDetRetira = GetStringValue(rs.Fields.Item("U_xDetRetira").Value, False)
                .dhCont = GetDatetimeValueWithTimeZone(rs.Fields.Item("U_dCont").Value, rs.Fields.Item("U_hCont").Value, _Config.TimeZone)
                .xJust = GetStringValue(rs.Fields.Item("U_xJust").Value, False)
                _IndIeToma = GetStringValue(rs.Fields.Item("U_indIEToma").Value, False)

            End With

            ' Taker "4" needs the full toma4 party data from LoadToma4. Other codes only need the
            ' numeric role in a toma3 block, and Integer.Parse throws if U_toma is not numeric.
            _IndToma = rs.Fields.Item("U_toma").Value
            If _IndToma = "4" Then
                LoadToma4()
            Else
                Dim T3 As New TCTeInfCteIdeToma3
                T3.toma = Integer.Parse(rs.Fields.Item("U_toma").Value)
                _TCTe.infCte.ide.Item = T3
            End If

            _TCTe.infCte.vPrest = New TCTeInfCteVPrest()
            With _TCTe.infCte.vPrest
                .vRec = GetNumericValue(rs.Fields.Item("U_vRec").Value, 2, False)
                .vTPrest = GetNumericValue(rs.Fields.Item("U_vTPrest").Value, 2, False)
            End With

            _TCTe.infCte.imp = New TCTeInfCteImp()
            With _TCTe.infCte.imp
                .vTotTrib = GetNumericValue(rs.Fields.Item("U_vTotTrib").Value, 2, True)
                .infAdFisco = GetStringValue(rs.Fields.Item("U_infAdFisco").Value, False)
            End With

            ' Cargo data is read only for CT-e types "0" and "3"; other types leave _infCarga
            ' unset.
            If (rs.Fields.Item("U_tpCTe").Value = "0" Or rs.Fields.Item("U_tpCTe").Value = "3") Then
                _infCarga = New TCTeInfCteInfCTeNormInfCarga
                With _infCarga
                    .vCarga = GetNumericValue(rs.Fields.Item("U_vCarga").Value, 2, False)
                    .proPred = GetStringValue(rs.Fields.Item("U_proPred").Value, False)
                    .xOutCat = GetStringValue(rs.Fields.Item("U_xOutCat").Value, False)
                    .vCargaAverb = GetNumericValue(rs.Fields.Item("U_vCargaAverb").Value, 2, True)
                End With
            End If

            ' Receives the still-open recordset, so it must run before the Finally block releases
            ' it.
            LoadTipoCte(rs)
            Finally
                ' The recordset is a COM object, so it is released here even when a validation
                ' above throws.
                Helpers.ComObjectHelper.Release(rs)
            End Try
        End Sub

        ''' <summary>
        ''' cDV is passed ByRef into the key generator, which fills it alongside the key.
        ''' </summary>
        Private Sub SetCTeAccessKey(ByRef rsIde As Recordset, ByRef chCte As String, ByRef cDV As String)
            chCte = rsIde.Fields.Item("U_chCTe").Value
            cDV = rsIde.Fields.Item("U_cDV").Value

            ' A stored key is reused as is. Only an empty one triggers generation from the ide
            ' fields and the issuer CNPJ, with the emission date formatted as two-digit year then
            ' two-digit month.
            If String.IsNullOrEmpty(chCte) Then
                Dim cCT As String = rsIde.Fields.Item("U_cCT").Value
                Dim cUF As String = rsIde.Fields.Item("U_cUF").Value
                Dim AAMM = CDate(rsIde.Fields.Item("U_dEmi").Value).ToString("yyMM")
                Dim Mod_ As String = rsIde.Fields.Item("U_mod").Value
                Dim Serie As String = rsIde.Fields.Item("U_serie").Value
                Dim nCT As String = rsIde.Fields.Item("U_nCT").Value
                Dim tpEmis As String = rsIde.Fields.Item("U_tpEmis").Value

                ' Cleared so that a stale stored check digit is not kept beside a newly generated
                ' key.
                cDV = String.Empty
                chCte = AccessKeyController.GetCTeAccessKey(cUF,
                                                            AAMM,
                                                            _Config.Issuer.CNPJ,
                                                            Mod_,
                                                            Serie,
                                                            nCT,
                                                            tpEmis,
                                                            cCT,
                                                            cDV)
                ' Saves the new key and check digit to the stored record by its Code, so later
                ' builds of the same CT-e read them back instead of generating again.
                AccessKeyController.SaveAccessKeyOnLORLEZA_CTE_IDE(rsIde.Fields.Item("Code").Value,
                                                               chCte,
                                                               cDV)
            End If
        End Sub

    End Class

End Namespace
