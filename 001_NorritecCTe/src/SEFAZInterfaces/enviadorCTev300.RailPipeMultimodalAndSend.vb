' Builds the railway, pipeline and multimodal sections of a CT-e and sends the signed batch to the
' SEFAZ reception web service. Each Load routine runs a named query for the current document
' (_doc.DocEntry and DocObjectCodeEx), fills a modal object, serializes it on its own and puts the
' result into infCTeNorm.infModal.Any with versaoModal "3.00". The value helpers turn recordset
' fields into schema text, returning Nothing so that empty values are left out. enviCTeSefaz
' checks the license and the last recorded status, then either re-queries an earlier receipt or
' calls enviCTe. enviCTe serializes, corrects namespaces, signs, validates, sends, logs the answer
' and may poll the result.
Imports System.Security.Cryptography.X509Certificates
Imports System.Xml
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Models
Imports Norritec.CTe.Helpers
Imports SAPbobsCOM

Namespace SEFAZInterfaces
    Partial Public Class enviadorCTev300

        ''' <summary>
        ''' Only the first row of the query is read; when the query returns no rows, infModal is
        ''' left untouched.
        ''' </summary>
        Private Sub LoadFerrov(ByRef infCTeNorm As Layouts.ProcCTe.v300.TCTeInfCteInfCTeNorm)
            Dim query As String

            query = String.Format(QueryController.GetQuery("enviCTe.LoadFerrov.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

            Dim rs As Recordset = _SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
            rs.DoQuery(query)

            If rs.EoF = False Then
                Dim Entidade As New Layouts.ModalFerroviario.ferrov
                Dim str As String
                With Entidade
                    ' ConvertEnum maps the stored code to the enum member; an unparseable code
                    ' leaves the field Nothing instead of raising.
                    ConvertEnum(.tpTraf, rs.Fields.Item("U_tpTraf").Value)
                    .fluxo = GetStringValue(rs.Fields.Item("U_fluxo").Value)
                    .trafMut = New Layouts.ModalFerroviario.ferrovTrafMut
                    With .trafMut
                        ConvertEnum(.respFat, rs.Fields.Item("U_respFat").Value)
                        ConvertEnum(.ferrEmi, rs.Fields.Item("U_ferrEmi").Value)
                        ' Two decimals; zero is kept, because ZeroToNull is False.
                        .vFrete = GetNumericValue(rs.Fields.Item("U_vFrete").Value, 2, False)
                        .chCTeFerroOrigem = GetStringValue(rs.Fields.Item("U_chCTeFerroOrigem").Value)
                    End With
                End With
                ' Must run before serialization so the involved railways end up inside trafMut; it
                ' throws when none are registered, which aborts the whole rail modal.
                LoadFerroEnv(Entidade.trafMut)
                ' The modal is serialized separately and then attached as a raw element, so it
                ' carries its own namespace declaration; CheckNamespaceModais strips that later.
                str = XmlHelper.Serialize(Entidade, System.Text.Encoding.UTF8)
                infCTeNorm.infModal = New Layouts.ProcCTe.v300.TCTeInfCteInfCTeNormInfModal
                With infCTeNorm.infModal
                    .versaoModal = "3.00"
                    .Any = GetXmlElement(str)
                End With

            End If

        End Sub

        ''' <summary>
        ''' Each returned row becomes one ferroEnv entry, in query order; the array replaces any
        ''' earlier value on trafMut.
        ''' </summary>
        Private Sub LoadFerroEnv(ByRef trafMut As Layouts.ModalFerroviario.ferrovTrafMut)
            Dim query As String

            query = String.Format(QueryController.GetQuery("enviCTe.LoadFerroEnv.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

            Dim rs As Recordset = _SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
            rs.DoQuery(query)

            If rs.EoF = False Then
                Dim lista As New List(Of Layouts.ModalFerroviario.ferrovTrafMutFerroEnv)
                While rs.EoF = False
                    Dim rec As New Layouts.ModalFerroviario.ferrovTrafMutFerroEnv
                    With rec
                        ' The True flag strips every special character, leaving only the digits of
                        ' CNPJ, IE and CEP.
                        .CNPJ = GetStringValue(rs.Fields.Item("U_CNPJ").Value, True)
                        ' cInt is filled only when the stored text is at most 10 characters;
                        ' longer values leave the element out instead of failing validation.
                        If rs.Fields.Item("U_cInt").Value.ToString.Length <= 10 Then .cInt = GetStringValue(rs.Fields.Item("U_cInt").Value)
                        .IE = GetStringValue(rs.Fields.Item("U_IE").Value, True)
                        .xNome = GetStringValue(rs.Fields.Item("U_xNome").Value)
                        .enderFerro = New Layouts.ModalFerroviario.TEnderFer
                        With .enderFerro
                            .xLgr = GetStringValue(rs.Fields.Item("U_xLgr").Value)
                            .nro = GetStringValue(rs.Fields.Item("U_nro").Value)
                            .xCpl = GetStringValue(rs.Fields.Item("U_xCpl").Value)
                            .xBairro = GetStringValue(rs.Fields.Item("U_xBairro").Value)
                            .cMun = GetStringValue(rs.Fields.Item("U_cMun").Value)
                            .xMun = GetStringValue(rs.Fields.Item("U_xMun").Value)
                            .CEP = GetStringValue(rs.Fields.Item("U_CEP").Value, True)
                            ' QtyCharsValueObjEnum 2 makes ConvertEnum test two characters; a
                            ' state code such as "SP" fails CInt, so the raw text is parsed as the
                            ' enum name.
                            ConvertEnum(.UF, rs.Fields.Item("U_UF").Value, Nothing, 2)
                        End With
                    End With
                    lista.Add(rec)
                    rs.MoveNext()
                End While
                trafMut.ferroEnv = lista.ToArray
            Else
                Throw New Exception("Para modal ferroviário, preencher as informações das 'Ferrovias Envolvidas'.")
            End If

        End Sub


        Private Sub LoadDuto(ByRef infCTeNorm As Layouts.ProcCTe.v300.TCTeInfCteInfCTeNorm)
            Dim query As String

            query = String.Format(QueryController.GetQuery("enviCTe.LoadDuto.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

            Dim rs As Recordset = _SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
            rs.DoQuery(query)

            If rs.EoF = False Then
                Dim Entidade As New Layouts.ModalDutoviario.duto
                Dim str As String
                With Entidade
                    ' Six decimals, and a zero tariff returns Nothing so vTar is omitted.
                    .vTar = GetNumericValue(rs.Fields.Item("U_vTar").Value, 6, True)
                    ' A blank date field comes back as the 1899-12-30 base date, which
                    ' GetDateValue turns into Nothing.
                    .dIni = GetDateValue(rs.Fields.Item("U_dIni").Value)
                    .dFim = GetDateValue(rs.Fields.Item("U_dFim").Value)
                End With

                str = XmlHelper.Serialize(Entidade, System.Text.Encoding.UTF8)

                infCTeNorm.infModal = New Layouts.ProcCTe.v300.TCTeInfCteInfCTeNormInfModal
                With infCTeNorm.infModal
                    .versaoModal = "3.00"
                    .Any = GetXmlElement(str)
                End With
            End If

        End Sub

        Private Sub LoadMultimodal(ByRef infCTeNorm As Layouts.ProcCTe.v300.TCTeInfCteInfCTeNorm)
            Dim query As String

            query = String.Format(QueryController.GetQuery("enviCTe.LoadMultimodal.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

            Dim rs As Recordset = _SBOCompany.GetBusinessObject(BoObjectTypes.BoRecordset)
            rs.DoQuery(query)

            If rs.EoF = False Then
                Dim Entidade As New Layouts.modalMultiModal.multimodal
                Dim str As String
                With Entidade
                    .COTM = GetStringValue(rs.Fields.Item("U_COTM").Value)
                    Dim xSeg As String
                    ConvertEnum(.indNegociavel, rs.Fields.Item("U_indNegociavel").Value)
                    xSeg = GetStringValue(rs.Fields.Item("U_xSeg").Value)
                    ' The insurance block is created only when an insurer name exists; CNPJ,
                    ' policy and endorsement numbers are ignored otherwise.
                    If String.IsNullOrEmpty(xSeg) = False Then
                        .seg = New Layouts.modalMultiModal.multimodalSeg
                        .seg.infSeg = New Layouts.modalMultiModal.multimodalSegInfSeg
                        .seg.infSeg.xSeg = xSeg
                        .seg.infSeg.CNPJ = GetStringValue(rs.Fields.Item("U_CNPJ").Value, True)
                        .seg.nApol = GetStringValue(rs.Fields.Item("U_nApol").Value)
                        .seg.nAver = GetStringValue(rs.Fields.Item("U_nAver").Value)
                    End If
                End With

                str = XmlHelper.Serialize(Entidade, System.Text.Encoding.UTF8)

                infCTeNorm.infModal = New Layouts.ProcCTe.v300.TCTeInfCteInfCTeNormInfModal
                With infCTeNorm.infModal
                    .versaoModal = "3.00"
                    .Any = GetXmlElement(str)
                End With
            End If

        End Sub

        ''' <summary>
        ''' Empty or null input returns Nothing so the serializer omits the element instead of
        ''' writing an empty tag; otherwise characters are filtered with the general or the CT-e
        ''' specific rule.
        ''' </summary>
        Private Function GetStringValue(str As String, Optional RemoveAllCharEspecial As Boolean = False) As String
            If String.IsNullOrEmpty(str) Then Return Nothing

            If RemoveAllCharEspecial Then
                Return Helpers.StringHelper.RemoveSpecialChars(str, Nothing)
            Else
                Return Helpers.StringHelper.RemoveSpecialCharsCTe(str, Nothing)
            End If

        End Function

        Private Function GetStringContem(str As String, Optional RemoveAllCharEspecial As Boolean = False) As String
            If String.IsNullOrEmpty(str) Then Return Nothing
            Return str
        End Function

        ''' <summary>
        ''' CDate parses with the current culture; the 1899-12-30 base date counts as empty and
        ''' yields Nothing, any other date is written as yyyy-MM-dd.
        ''' </summary>
        Private Function GetDateValue(dt As Object) As String
            Dim dtConvert As Date = CDate(dt.ToString)
            If dtConvert.ToString("yyyy-MM-dd") = "1899-12-30" Then Return Nothing
            Return dtConvert.ToString("yyyy-MM-dd")
        End Function

        Private Function GetDatetimeValue(dt As Object, h As String) As String

            Dim dtConvert As Date = CDate(dt.ToString)
            If dtConvert.ToString("yyyy-MM-dd") = "1899-12-30" Then Return Nothing

            ' The time arrives as an hhmm number string, so padding to four digits makes "830"
            ' become "0830", giving T08:30:00.
            Dim hora As String = h.PadLeft(4, "0"c)
            Return String.Format("{0}T{1}:{2}:00", dtConvert.ToString("yyyy-MM-dd"), Mid(hora, 1, 2), Mid(hora, 3, 2))

        End Function


        ''' <summary>
        ''' Same composition as GetDatetimeValue, but the text is parsed back into a DateTime so
        ''' XMLController can attach the offset of the given time zone.
        ''' </summary>
        Private Function GetDatetimeValueWithTimeZone(dt As Object, h As String, t As TimeZoneInfo) As String

            Dim dtConvert As Date = CDate(dt.ToString)
            If dtConvert.ToString("yyyy-MM-dd") = "1899-12-30" Then Return Nothing

            Dim hora As String = h.PadLeft(4, "0"c)
            Dim dtwTime As DateTime = DateTime.Parse(String.Format("{0}T{1}:{2}:00", dtConvert.ToString("yyyy-MM-dd"), Mid(hora, 1, 2), Mid(hora, 3, 2)))

            Return XMLController.GetDateWithTimeZone(dtwTime, t)

        End Function


        ''' <summary>
        ''' FormatNumber applies the current culture; with "." for grouping and "," as decimal mark,
        ''' 1234.5 with two decimals gives "1.234,50", then "1234,50", then "1234.50".
        ''' </summary>
        Private Function GetNumericValue(v As Object, qtyDec As Integer, Optional ZeroToNull As Boolean = False) As String
            If ZeroToNull = True And v = 0 Then Return Nothing
            Return (FormatNumber(v, qtyDec).Replace(".", "").Replace(",", "."))
        End Function


        ''' <summary>
        ''' Converts a stored code into the matching member of the enum already held in ObjEnum. The
        ''' enum's type comes from ObjEnum's current value, so ObjEnum must not be Nothing. On
        ''' success ObjSpecified is set True, on any failure ObjEnum becomes Nothing and
        ''' ObjSpecified False; a caller that passes no flag gets neither.
        ''' </summary>
        Public Shared Sub ConvertEnum(ByRef ObjEnum As Object, ValorObjEnum As Object, Optional ByRef ObjSpecified As Object = Nothing, Optional ByVal QtyCharsValueObjEnum As Integer = 1)
            Try
                Dim obj As Object
                Dim intValueObjEnum As Integer
                Dim objType As Type

                Try
                    ' Only the leading characters are checked for a number, but the whole value is
                    ' used: "12" with the default length gives "Item12", while "2" gives "Item2".
                    intValueObjEnum = CInt(Mid(ValorObjEnum.ToString, 1, QtyCharsValueObjEnum))
                    obj = String.Format("Item{0}", ValorObjEnum)
                Catch
                    obj = ValorObjEnum
                End Try

                objType = ObjEnum.GetType
                ' Parse is called late-bound on a throwaway enum instance, ignoring case; an
                ' unknown name throws and falls into the outer Catch.
                ObjEnum = objType.Assembly.CreateInstance(objType.FullName).Parse(objType, obj, True)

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


        Public Sub enviCTeSefaz(Optional CheckSefazReturn As Boolean = True)
            ' The license key is checked only when tpAmb is Item1; any other environment skips it.
            If _TCTe.infCte.ide.tpAmb = Layouts.ProcCTe.v300.TAmb.Item1 Then
                If _Config.ChaveAddOnValida = False Then
                    Throw New Exception($"Licença chave do {My.Resources.Resources.AddonName} inválida.")
                End If
            End If

            ' The last status recorded for this document decides the path: final states raise,
            ' receipt states re-query, anything else sends a new batch.
            Dim lastStatus As Integer = GetLastStatusEnvCTe(_doc.DocEntry, CInt(_doc.DocObjectCodeEx), _SBOCompany)

            If lastStatus = 100 Then Throw New Exception("Consta - CT-e já autorizado.")
            If lastStatus = 101 Then Throw New Exception("Consta - Cancelamento de CT-e homologado.")
            If lastStatus = 102 Then Throw New Exception("Consta - Inutilização de número homologado.")
            If lastStatus = 134 Or lastStatus = 135 Or lastStatus = 136 Then Throw New Exception("Consta - Evento registrado e vinculado ao CT-e.")

            If lastStatus = 103 Or lastStatus = 104 Or lastStatus = 105 Then
                ' For these codes the batch is not sent again; the existing receipt is queried
                ' with the key taken from infCte.Id minus its "CTe" prefix.
                CheckCteRetRecepcao(_doc.DocEntry, _doc.DocObjectCodeEx, _TCTe.infCte.Id.Replace("CTe", ""), _Config, _SBOCompany, False)
            Else

                enviCTe(CheckSefazReturn)

            End If
        End Sub


        Private Sub enviCTe(CheckSefazReturn As Boolean)

            Dim xml As String = XmlHelper.Serialize(_TEnviCTe, System.Text.Encoding.UTF8)
            ' The namespace fix edits the raw text, so it must come before signing; any change
            ' after the signature would invalidate it.
            CheckNamespaceModais(xml)

            Dim xmlDoc As XmlDocument = GetXmlDocument(xml)
            ' The signature covers the infCte element of the CTe node, using the certificate
            ' chosen by serial number.
            ClientCDController.SignXmlDocument(xmlDoc, "CTe", "infCte", _Config.NumSerieCertDig)

            ' Schema validation runs on the signed text, which is exactly what is sent.
            Validate(xmlDoc.OuterXml)

            ' The endpoint depends on the configured environment, the issuer's state and the
            ' emission type, the latter taken from the enum name without its "Item" prefix.
            Dim url As String = WSSEFAZController.GetWSSefaz("CteRecepcao", CStr(CInt(_Config.AmbienteCTe)), _Config.Issuer.StateSAP, _TEnviCTe.CTe(0).infCte.ide.tpEmis.ToString.Replace("Item", "")).URL

            Dim ws As New WS.Recepcao.CteRecepcao
            ws.Url = url
            ws.ClientCertificates.Add(ClientCDController.GetCertificate(_Config.NumSerieCertDig))

            Dim codigoUF As New WS.Recepcao.cteCabecMsg
            codigoUF.cUF = _TEnviCTe.CTe(0).infCte.ide.cUF.ToString.Replace("Item", "")
            codigoUF.versaoDados = _TEnviCTe.versao
            ws.cteCabecMsgValue = codigoUF

            ' The signed document element is passed as the batch body; the header tells the
            ' service the state code and the layout version.
            Dim retEnviCTe As XmlNode = ws.cteRecepcaoLote(xmlDoc.DocumentElement)

            Dim enviRetConsCTe As Layouts.RetEnviCTe.v300.TRetEnviCTe = CType(XmlHelper.Deserialize(GetType(Layouts.RetEnviCTe.v300.TRetEnviCTe), retEnviCTe.OuterXml), Layouts.RetEnviCTe.v300.TRetEnviCTe)
            Dim retRec As String = ""
            Dim dhRecbto As Date
            If enviRetConsCTe.infRec IsNot Nothing Then
                retRec = enviRetConsCTe.infRec.nRec
                ' When the answer has no infRec, retRec stays empty and dhRecbto keeps the default
                ' Date.
                dhRecbto = CDate(enviRetConsCTe.infRec.dhRecbto)
            End If

            ' Every answer is logged, including rejections, before the status is examined.
            SaveEvent("CteRecepcao", _TEnviCTe.versao, 1, enviRetConsCTe.tpAmb.ToString.Replace("Item", ""), enviRetConsCTe.cStat, enviRetConsCTe.xMotivo, retRec, dhRecbto, xmlDoc.OuterXml, retEnviCTe.OuterXml, _doc.DocEntry, _doc.DocObjectCodeEx, _SBOCompany)

            ' Only status 103 leads to a follow-up query, and only when the caller asked for it;
            ' other codes end here after logging.
            If enviRetConsCTe.cStat = "103" Then

                If CheckSefazReturn = True Then
                    CheckCteRetRecepcao(_doc.DocEntry, _doc.DocObjectCodeEx, _TCTe.infCte.Id.Replace("CTe", ""), _Config, _SBOCompany, CheckSefazReturn)
                End If

            End If

        End Sub

        ''' <summary>
        ''' Adds the CT-e namespace to the unqualified CTe root and removes the repeated declaration
        ''' from each modal element, so those elements inherit it from their parent. The match is
        ''' exact text, so the tags must appear exactly as written here.
        ''' </summary>
        Private Sub CheckNamespaceModais(ByRef XmlUTF8 As String)
            XmlUTF8 = XmlUTF8.Replace("<CTe>", "<CTe xmlns=""http://www.portalfiscal.inf.br/cte"">")

            XmlUTF8 = XmlUTF8.Replace("<rodo xmlns=""http://www.portalfiscal.inf.br/cte"">", "<rodo>")
            XmlUTF8 = XmlUTF8.Replace("<aereo xmlns=""http://www.portalfiscal.inf.br/cte"">", "<aereo>")
            XmlUTF8 = XmlUTF8.Replace("<aquav xmlns=""http://www.portalfiscal.inf.br/cte"">", "<aquav>")
            XmlUTF8 = XmlUTF8.Replace("<duto xmlns=""http://www.portalfiscal.inf.br/cte"">", "<duto>")
            XmlUTF8 = XmlUTF8.Replace("<ferrov xmlns=""http://www.portalfiscal.inf.br/cte"">", "<ferrov>")
            XmlUTF8 = XmlUTF8.Replace("<multimodal xmlns=""http://www.portalfiscal.inf.br/cte"">", "<multimodal>")


        End Sub

    End Class

End Namespace
