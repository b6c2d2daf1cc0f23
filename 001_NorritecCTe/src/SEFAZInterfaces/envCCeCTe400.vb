' Builds a CT-e correction letter (event type 110110, layout 4.00) from SAP Business One data and
' sends it to SEFAZ. The constructor reads the correction rows and then the event header through
' two DI API queries keyed by the same event code. It serializes the rows as the event body and
' nests them in a TEvento held in a field, identifying the issuer by CNPJ or CPF. evCCeCTe must
' run afterwards: it signs and posts that TEvento and, on an accepted status, saves the event and
' writes the returned code back to the event row.
Imports Norritec.CTe.Layouts.EventoCTe.v400
Imports System.Net
Imports System.Xml
Imports Norritec.CTe.Models
Imports Norritec.CTe.Layouts.RetEventoCTe
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Controllers

Namespace SEFAZInterfaces
Public Class envCCeCTe400

    ''' <summary>
    ''' Built only by the constructor when the header query finds a row; evCCeCTe depends on it.
    ''' </summary>
    Private _TEvento As TEvento
    Private _Config As ConfigCTeModel
    Private _DocEntry As Integer
    Private _ObjType As String
    ''' <summary>
    ''' Key of the event row: it feeds both queries and is used again to write the return code after
    ''' sending.
    ''' </summary>
    Private _CodeEvCCeCTe As String

    Public Sub New(DocEntry As Integer, ObjType As String, CodeEvCCeCTe As String, ByRef Config As ConfigCTeModel)

        ' This setting is global to the process, so every later HTTPS call, including the SEFAZ
        ' request, uses TLS 1.2.
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

        _DocEntry = DocEntry
        _ObjType = ObjType
        _CodeEvCCeCTe = CodeEvCCeCTe
        _Config = Config

        'Recuperar o header contendo grupos e campos a serem alterados
        Dim _Qry As String = ""
        ' A null code becomes an empty string and quotes are doubled for the SQL literal: a'b
        ' becomes a''b.
        Dim _CodeQry As String = If(_CodeEvCCeCTe, "").Replace("'", "''")

        _Qry = String.Format(QueryController.GetQuery("evCCeCTe.New.R"), _CodeQry)

        ' The same recordset is reused for the header query; it is released at the end of the
        ' constructor.
        Dim _RecordSet As SAPbobsCOM.Recordset = CType(SubMain.SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset), SAPbobsCOM.Recordset)
        _RecordSet.DoQuery(_Qry)

        Dim _evCCeCTe As New Layouts.EvCCeCTe.v400.evCCeCTe

        With _evCCeCTe
            .descEvento = Layouts.EvCCeCTe.v400.evCCeCTeDescEvento.CartadeCorreção
            .xCondUso = Layouts.EvCCeCTe.v400.evCCeCTeXCondUso.ACartadeCorreçãoédisciplinadapeloArt58BdoCONVÊNIOSINIEF0689FicapermitidaautilizaçãodecartadecorreçãopararegularizaçãodeerroocorridonaemissãodedocumentosfiscaisrelativosàprestaçãodeserviçodetransportedesdequeoerronãoestejarelacionadocomIasvariáveisquedeterminamovalordoimpostotaiscomobasedecálculoalíquotadiferençadepreçoquantidadevalordaprestaçãoIIacorreçãodedadoscadastraisqueimpliquemudançadoemitentetomadorremetenteoudodestinatárioIIIadatadeemissãooudesaída

            ' Without correction rows, infCorrecao stays unset.
            If Not _RecordSet.EoF Then
                Dim _Grupo As List(Of Layouts.EvCCeCTe.v400.evCCeCTeInfCorrecao) = New List(Of Layouts.EvCCeCTe.v400.evCCeCTeInfCorrecao)
                While Not _RecordSet.EoF
                    Dim _InfCorrecao As Layouts.EvCCeCTe.v400.evCCeCTeInfCorrecao = New Layouts.EvCCeCTe.v400.evCCeCTeInfCorrecao

                    With _InfCorrecao
                        .grupoAlterado = _RecordSet.Fields.Item("U_grupoAlterado").Value
                        .campoAlterado = _RecordSet.Fields.Item("U_campoAlterado").Value
                        .valorAlterado = _RecordSet.Fields.Item("U_valorAlterado").Value
                        ' Only positive item numbers are written, padded to two digits: 7 becomes
                        ' "07"; zero or less leaves the field unset.
                        If _RecordSet.Fields.Item("U_nroItemAlterado").Value > 0 Then
                            .nroItemAlterado = _RecordSet.Fields.Item("U_nroItemAlterado").Value
                            .nroItemAlterado = .nroItemAlterado.PadLeft(2, "0")
                        End If
                    End With

                    _Grupo.Add(_InfCorrecao)
                    _RecordSet.MoveNext()
                End While

                .infCorrecao = _Grupo.ToArray
            End If
        End With

        Dim _Xml As String = XmlHelper.Serialize(_evCCeCTe, System.Text.Encoding.UTF8)
        ' The body's default namespace declaration is stripped before the text becomes
        ' detEvento.Any.
        _Xml = _Xml.Replace(" xmlns=""http://www.portalfiscal.inf.br/cte""", "")

        _Qry = String.Format(QueryController.GetQuery("evCCeCTe.New.R2"), _CodeQry)
        _RecordSet.DoQuery(_Qry)

        If Not _RecordSet.EoF Then
            ' In production (tpAmb "1") an invalid add-on license key aborts construction.
            If _RecordSet.Fields.Item("U_tpAmb").Value = "1" Then
                If Not _Config.ChaveAddOnValida Then
                    Throw New Exception(String.Format("Licença chave do {0} inválida.", My.Resources.Resources.AddonName))
                End If
            End If

            'Criar tag raiz
            _TEvento = New TEvento
            With _TEvento
                .versao = "4.00"

                _TEvento.infEvento = New TEventoInfEvento
                With _TEvento.infEvento
                    .tpEvento = "110110"
                    .chCTe = _RecordSet.Fields.Item("U_chCTe").Value
                    .nSeqEvento = _RecordSet.Fields.Item("U_nSeqEvento").Value
                    ' A non-empty CNPJ takes precedence; otherwise the CPF is sent.
                    ' ItemElementName tells the serializer which element name to write for Item.
                    If Not String.IsNullOrEmpty(_Config.Issuer.CNPJ) Then
                        .ItemElementName = ItemChoiceType.CNPJ
                        .Item = StringHelper.RemoveSpecialChars(_Config.Issuer.CNPJ, Nothing)
                    Else
                        .ItemElementName = ItemChoiceType.CPF
                        .Item = StringHelper.RemoveSpecialChars(_Config.Issuer.CPF, Nothing)
                    End If
                    ' The sequence is padded to three digits: nSeqEvento 1 gives "ID110110", then
                    ' the access key, then "001".
                    .Id = String.Format("ID{0}{1}{2}", .tpEvento, .chCTe, .nSeqEvento.ToString.PadLeft(3, "0"c))
                    enviadorCTev400.ConvertEnum(.tpAmb, _RecordSet.Fields.Item("U_tpAmb").Value, Nothing, 1)
                    ' The state code comes from the first two characters of the access key.
                    enviadorCTev400.ConvertEnum(.cOrgao, Mid(_RecordSet.Fields.Item("U_chCTe").Value, 1, 2), Nothing, 2)


                    .detEvento = New TEventoInfEventoDetEvento
                    With .detEvento
                        'Atribuição do valor da versao do leiaute.
                        .versaoEvento = "4.00"

                        .Any = enviadorCTev400.GetXmlElement(_Xml)
                    End With

                    ' The clock is shifted by FusoHorario minutes, and seconds are dropped because
                    ' only the date and HHmm pass on.
                    Dim _Agora As Date = Now.AddMinutes(_Config.FusoHorario)
                    Dim _Data As Date = CDate(_Agora.ToString("yyyy-MM-dd"))
                    Dim _Hora As String = _Agora.ToString("HHmm")
                    .dhEvento = GetDatetimeValueWithTimeZone(_Data, _Hora, _Config.TimeZone)


                End With
            End With
        End If

        ' Releases the COM recordset after both queries, whether or not a header row was found; an
        ' exception thrown earlier skips this.
        Helpers.ComObjectHelper.Release(_RecordSet)
    End Sub

    Private Function GetDatetimeValueWithTimeZone(d As Date, h As String, t As TimeZoneInfo) As String
        ' The OLE Automation zero date counts as empty and yields no timestamp.
        If d.ToString("yyyy-MM-dd") = "1899-12-30" Then
            Return Nothing
        End If

        ' A three-digit hour such as "815" is padded to "0815" and parsed as 08:15:00 before the
        ' time-zone offset of t is applied.
        Dim _H As String = h.PadLeft(4, "0")
        Dim _DateTime As Date = Date.Parse(String.Format("{0}T{1}:{2}:00", d.ToString("yyyy-MM-dd"), Mid(_H, 1, 2), Mid(_H, 3, 2)))

        Dim _Retorno As String = CTe.Controllers.XMLController.GetDateWithTimeZone(_DateTime, t)

        Return _Retorno
    End Function

    ''' <summary>
    ''' Needs the TEvento built by the constructor; it signs it, sends it and records the result.
    ''' </summary>
    Public Sub evCCeCTe()

        'Serialização do XML
        Dim _Xml As String = XmlHelper.Serialize(_TEvento, System.Text.Encoding.UTF8)
        ' Empty xmlns declarations are removed from the serialized text before it is loaded and
        ' signed.
        _Xml = _Xml.Replace(" xmlns=""""", "")

        'Converte para o objeto XmlDocument
        Dim _XmlDocument As XmlDocument = enviadorCTev400.GetXmlDocument(_Xml)

        'Assinatura do XML
        CTe.Controllers.ClientCDController.SignXmlDocument(_XmlDocument, "eventoCTe", "infEvento", _Config.NumSerieCertDig)

        'Cria a variável SEFAZ para envio do evento
        Dim _WsSefaz As CTe.WS.CTeRecepcaoEventoV4.CTeRecepcaoEventoV4
        ' The endpoint is chosen by service name, environment digit (e.g. Item2 gives 2), issuer
        ' state and the 35th key character, the emission type in the access-key layout.
        Dim _ws As Models.WSSefazModel = CTe.Controllers.WSSEFAZController.GetWSSefaz("CTeRecepcaoEventoV4", _TEvento.infEvento.tpAmb.ToString.Replace("Item", ""), _Config.Issuer.StateSAP, Mid(_TEvento.infEvento.chCTe, 35, 1))

        'Define a URL do Serviço
        Dim _urlSefaz As String = _ws.URL

        'Parametrização do Serviço
        _WsSefaz = New WS.CTeRecepcaoEventoV4.CTeRecepcaoEventoV4
        _WsSefaz.Url = _urlSefaz
        _WsSefaz.ClientCertificates.Add(Controllers.ClientCDController.GetCertificate(_Config.NumSerieCertDig))

        'Envia XmlDocument para a Sefaz
        Dim _Ret As XmlNode = _WsSefaz.cteRecepcaoEvento(_XmlDocument.DocumentElement)

        'Desserialização do XML
        Dim _TRetEvento As TRetEvento = XmlHelper.Deserialize(GetType(TRetEvento), _Ret.OuterXml)

        'Evento registrado
        If _TRetEvento.infEvento.cStat = "134" Or _TRetEvento.infEvento.cStat = "135" Or _TRetEvento.infEvento.cStat = "136" Then

            Dim _xmlDocRet As XmlDocument = enviadorCTev400.GetXmlDocument(_Ret.OuterXml)

            Dim proc As String
            ' The signed eventoCTe and the returned retEventoCTe, the first match of each, are
            ' wrapped in procEventoCTe in that order.
            proc = String.Format("<?xml version=""1.0"" encoding=""UTF-8""?><procEventoCTe versao=""4.00"" xmlns=""http://www.portalfiscal.inf.br/cte"">{0}{1}</procEventoCTe>", _XmlDocument.GetElementsByTagName("eventoCTe")(0).OuterXml, _xmlDocRet.GetElementsByTagName("retEventoCTe")(0).OuterXml)

            ' SaveEvent stores the request and the processed XML with the protocol data against
            ' the source document; the code it returns goes to the event row.
            Dim _RetEvent As String = enviadorCTev400.SaveEvent("CteRecepcaoEvento",
                                                _TEvento.versao,
                                                _TEvento.infEvento.nSeqEvento,
                                                _TEvento.infEvento.tpAmb.ToString.Replace("Item", ""),
                                                _TRetEvento.infEvento.cStat,
                                                String.Concat("CCe - ", _TRetEvento.infEvento.xMotivo),
                                                _TRetEvento.infEvento.nProt,
                                                CDate(_TRetEvento.infEvento.dhRegEvento),
                                                _XmlDocument.OuterXml,
                                                proc,
                                                _DocEntry,
                                                _ObjType, SubMain.SBOCompany)

            'Atualiza o código do retorno do evento
            Dim _UserTable As SAPbobsCOM.UserTable = UserTableController.GetUserTable("LORLEZA_CTE_EVCCECTE", SubMain.SBOCompany)
            ' When the event row is missing, the return code is silently not stored.
            If _UserTable.GetByKey(_CodeEvCCeCTe) Then
                _UserTable.UserFields.Fields.Item("U_CodeRetEveCte").Value = _RetEvent
                ' Update returns 0 on success, so any nonzero code is True here and raises the
                ' company's last error text.
                If _UserTable.Update() Then
                    Throw New Exception($"{SubMain.SBOCompany.GetLastErrorDescription}")
                End If
            End If
        Else
            ' Statuses other than 134, 135 and 136 raise an error with cStat and xMotivo, and
            ' nothing is saved.
            Throw New Exception(String.Format("Erro ao gerar CC-e. SEFAZ informa: {0}-{1}", _TRetEvento.infEvento.cStat, _TRetEvento.infEvento.xMotivo))
        End If
    End Sub

End Class
End Namespace
