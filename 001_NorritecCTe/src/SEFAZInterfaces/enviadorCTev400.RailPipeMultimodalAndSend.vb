' Builds the modal-specific block of a CT-e 4.00 document from SAP Business One query results, and
' sends the finished document to the SEFAZ synchronous reception service. The rail, pipeline and
' multimodal loaders share one path: run a named query with the current document's entry and
' object code, stop quietly on no rows, fill a layout object, serialize it to UTF-8 XML and store
' it in infCTeNorm.infModal with versaoModal "4.00". The value helpers turn raw recordset fields
' into the strings and enum members those layouts expect. enviCTeSefaz checks the document's last
' recorded status before enviCTe serializes, fixes namespaces, signs, validates, sends and records
' _TCTe.
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Extensions
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Layouts

Namespace SEFAZInterfaces
Partial Public Class enviadorCTev400

    ''' <summary>
    ''' Rail modal. It replaces any infModal already set on infCTeNorm, but only when the query
    ''' returns a row.
    ''' </summary>
    Private Sub LoadFerrov(ByRef infCTeNorm As Layouts.CTe.V400.TCTeInfCteInfCTeNorm)

        Dim sqlFerrov As String = String.Format(QueryController.GetQuery("enviCTe.LoadFerrov.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

        Dim recSetFerrov As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        recSetFerrov.DoQuery(sqlFerrov)

        ' No rail row means this modal is not filled, and infModal is left as it was.
        If recSetFerrov.EoF Then
            Exit Sub
        End If

        Dim ferrovsXml As String

        Dim ferrov = New Layouts.ModalFerroviario.ferrov
        With ferrov
            ConvertEnum(.tpTraf, recSetFerrov.Fields.Item("U_tpTraf").Value)
            .fluxo = GetStringValue(recSetFerrov.Fields.Item("U_fluxo").Value)
            .trafMut = New Layouts.ModalFerroviario.ferrovTrafMut
            With .trafMut
                ConvertEnum(.respFat, recSetFerrov.Fields.Item("U_respFat").Value)
                ConvertEnum(.ferrEmi, recSetFerrov.Fields.Item("U_ferrEmi").Value)
                .vFrete = GetNumericValue(recSetFerrov.Fields.Item("U_vFrete").Value, 2)
                .chCTeFerroOrigem = GetStringValue(recSetFerrov.Fields.Item("U_chCTeFerroOrigem").Value)

            End With

        End With

        ' The involved railways are loaded into trafMut before serializing, so they end up inside
        ' the same ferrov XML.
        LoadFerroEnv(ferrov.trafMut)

        ferrovsXml = XmlHelper.Serialize(ferrov, System.Text.Encoding.UTF8)

        infCTeNorm.infModal = New Layouts.CTe.V400.TCTeInfCteInfCTeNormInfModal

        With infCTeNorm.infModal
            .versaoModal = "4.00"
            .Any = GetXmlElement(ferrovsXml)
        End With

    End Sub

    ''' <summary>
    ''' Fills trafMut.ferroEnv with one entry per query row, in recordset order.
    ''' </summary>
    Private Sub LoadFerroEnv(ByRef trafMut As Layouts.ModalFerroviario.ferrovTrafMut)

        Dim sqlferroEnv As String = String.Format(QueryController.GetQuery("enviCTe.LoadFerroEnv.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

        Dim recSet As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        recSet.DoQuery(sqlferroEnv)

        ' Unlike the other loaders, an empty result is an error here, so a rail document cannot be
        ' sent without at least one involved railway.
        If recSet.EoF Then

            Throw New Exception("Para modal ferroviário, preencher as informações das 'Ferrovias Envolvidas'.")

        End If

        Dim ferroEnvs As New List(Of Layouts.ModalFerroviario.ferrovTrafMutFerroEnv)

        While Not recSet.EoF

            Dim ferroEnv As New Layouts.ModalFerroviario.ferrovTrafMutFerroEnv

            With ferroEnv
                .CNPJ = GetStringValue(recSet.Fields.Item("U_CNPJ").Value, True)
                ' A cInt longer than 10 characters is not assigned, and the field stays unset.
                If recSet.Fields.Item("U_cInt").Value.ToString.Length <= 10 Then
                    .cInt = GetStringValue(recSet.Fields.Item("U_cInt").Value)
                End If
                .IE = GetStringValue(recSet.Fields.Item("U_IE").Value, True)
                .xNome = GetStringValue(recSet.Fields.Item("U_xNome").Value)

                .enderFerro = New Layouts.ModalFerroviario.TEnderFer
                With .enderFerro
                    .xLgr = GetStringValue(recSet.Fields.Item("U_xLgr").Value)
                    .nro = GetStringValue(recSet.Fields.Item("U_nro").Value)
                    .xCpl = GetStringValue(recSet.Fields.Item("U_xCpl").Value)
                    .xBairro = GetStringValue(recSet.Fields.Item("U_xBairro").Value)
                    .cMun = GetStringValue(recSet.Fields.Item("U_cMun").Value)
                    .xMun = GetStringValue(recSet.Fields.Item("U_xMun").Value)
                    ' Passing True to GetStringValue selects StringHelper.RemoveSpecialChars
                    ' instead of the CT-e variant.
                    .CEP = GetStringValue(recSet.Fields.Item("U_CEP").Value, True)
                    ' Two characters are read for the state, so a code such as "SP" fails the
                    ' integer parse and is matched by name rather than as "Item" plus a number.
                    ConvertEnum(.UF, recSet.Fields.Item("U_UF").Value, , 2)

                End With
            End With

            ferroEnvs.Add(ferroEnv)
            recSet.MoveNext()

        End While

        trafMut.ferroEnv = ferroEnvs.ToArray()

    End Sub

    ''' <summary>
    ''' Pipeline modal, built the same way as the rail block but from a single row.
    ''' </summary>
    Private Sub LoadDuto(ByRef infCTeNorm As Layouts.CTe.V400.TCTeInfCteInfCTeNorm)

        Dim sqlDuto As String = String.Format(QueryController.GetQuery("enviCTe.LoadDuto.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

        Dim recSetDuto As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        recSetDuto.DoQuery(sqlDuto)

        If recSetDuto.EoF Then
            Exit Sub
        End If

        Dim dutoXml As String

        Dim dut = New Layouts.ModalDutoviario.duto
        With dut
            ' With ZeroToNull set, a tariff of 0 becomes Nothing, so the serializer omits vTar
            ' rather than writing 0.000000.
            .vTar = GetNumericValue(recSetDuto.Fields.Item("U_vTar").Value, 6, True)
            .dIni = GetDateValue(recSetDuto.Fields.Item("U_dIni").Value)
            .dFim = GetDateValue(recSetDuto.Fields.Item("U_dFim").Value)

        End With

        dutoXml = XmlHelper.Serialize(dut, System.Text.Encoding.UTF8)

        infCTeNorm.infModal = New Layouts.CTe.V400.TCTeInfCteInfCTeNormInfModal

        With infCTeNorm.infModal
            .versaoModal = "4.00"
            .Any = GetXmlElement(dutoXml)
        End With

    End Sub

    ''' <summary>
    ''' Multimodal block. Insurance data is included only when an insurer name is present.
    ''' </summary>
    Private Sub LoadMultimodal(ByRef infCTeNorm As Layouts.CTe.V400.TCTeInfCteInfCTeNorm)

        Dim sqlMultimodal As String = String.Format(QueryController.GetQuery("enviCTe.LoadMultimodal.R"), _doc.DocEntry, _doc.DocObjectCodeEx)

        Dim recSet As SAPbobsCOM.Recordset = _SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
        recSet.DoQuery(sqlMultimodal)

        If recSet.EoF Then
            Exit Sub
        End If

        Dim multimodalXml As String

        Dim mult = New Layouts.modalMultiModal.multimodal
        With mult
            .COTM = GetStringValue(recSet.Fields.Item("U_COTM").Value)
            ConvertEnum(.indNegociavel, recSet.Fields.Item("U_indNegociavel").Value)

            Dim xSeg As String = GetStringValue(recSet.Fields.Item("U_xSeg").Value)
            ' When xSeg is empty, no seg element is created, so CNPJ, nApol and nAver are ignored
            ' even if they are filled.
            If Not String.IsNullOrEmpty(xSeg) Then
                .seg = New Layouts.modalMultiModal.multimodalSeg
                .seg.infSeg = New Layouts.modalMultiModal.multimodalSegInfSeg
                .seg.infSeg.xSeg = xSeg
                .seg.infSeg.CNPJ = GetStringValue(recSet.Fields.Item("U_CNPJ").Value, True)
                .seg.nApol = GetStringValue(recSet.Fields.Item("U_nApol").Value)
                .seg.nAver = GetStringValue(recSet.Fields.Item("U_nAver").Value)
            End If

        End With

        multimodalXml = XmlHelper.Serialize(mult, System.Text.Encoding.UTF8)

        infCTeNorm.infModal = New Layouts.CTe.V400.TCTeInfCteInfCTeNormInfModal

        With infCTeNorm.infModal
            .versaoModal = "4.00"
            .Any = GetXmlElement(multimodalXml)
        End With

    End Sub

    ''' <summary>
    ''' Empty or null input yields Nothing, which keeps the optional element out of the serialized
    ''' XML. Any other value is passed through one of the two StringHelper cleaners.
    ''' </summary>
    Private Function GetStringValue(ByVal str As String, Optional ByVal RemoveAllCharEspecial As Boolean = False) As String
        If String.IsNullOrEmpty(str) Then
            Return Nothing
        Else

            If RemoveAllCharEspecial = True Then
                Return StringHelper.RemoveSpecialChars(str)
            Else
                Return StringHelper.RemoveSpecialCharsCTe(str)
            End If

        End If
    End Function

    Private Function GetStringContem(ByVal str As String, Optional ByVal RemoveAllCharEspecial As Boolean = False) As String
        If String.IsNullOrEmpty(str) Then
            Return Nothing

        Else

            Return str
        End If
    End Function

    ''' <summary>
    ''' Returns the date as yyyy-MM-dd. 1899-12-30 is treated as no date and gives Nothing.
    ''' </summary>
    Private Function GetDateValue(ByVal dt As Object) As String
        Dim aux As Date = CType(dt.ToString, Date)
        If aux.ToString("yyyy-MM-dd") = "1899-12-30" Then
            Return Nothing
        Else
            Return aux.ToString("yyyy-MM-dd")
        End If
    End Function

    Private Function GetDatetimeValue(ByVal dt As Object, h As String) As String
        Dim aux As Date = CType(dt.ToString, Date)
        If aux.ToString("yyyy-MM-dd") = "1899-12-30" Then
            Return Nothing
        Else
            ' h is the time as HHMM digits. For example "930" is padded to "0930", then split into
            ' "09" and "30", giving "T09:30:00" after the date.
            Dim svHr As String = h.PadLeft(4, "0")
            Return String.Format("{0}T{1}:{2}:00", aux.ToString("yyyy-MM-dd"), Mid(svHr, 1, 2), Mid(svHr, 3, 2))
        End If
    End Function

    Private Function GetDatetimeValueWithTimeZone(ByVal dt As Object, h As String, t As TimeZoneInfo) As String
        Dim aux As Date = CType(dt.ToString, Date)
        If aux.ToString("yyyy-MM-dd") = "1899-12-30" Then
            Return Nothing
        Else
            Dim svHr As String = h.PadLeft(4, "0")
            ' It builds the same local timestamp as GetDatetimeValue, parses it back to a
            ' DateTime, and lets XMLController format it with the offset of the given time zone.
            Dim auxDate As DateTime = DateTime.Parse(String.Format("{0}T{1}:{2}:00", aux.ToString("yyyy-MM-dd"), Mid(svHr, 1, 2), Mid(svHr, 3, 2)))

            Return XMLController.GetDateWithTimeZone(auxDate, t)
        End If
    End Function

    ''' <summary>
    ''' FormatNumber applies qtyDec decimals and the current culture's grouping. Under a culture
    ''' using "." for thousands and "," for decimals, 1234.5 with 2 decimals becomes "1.234,50",
    ''' then "1234,50", then "1234.50".
    ''' </summary>
    Private Function GetNumericValue(ByVal v As Object, ByVal qtyDec As Integer, Optional ByVal ZeroToNull As Boolean = False) As String
        If ZeroToNull = True And v = 0 Then
            Return Nothing
        Else
            Return FormatNumber(v, qtyDec, , , ).Replace(".", "").Replace(",", ".")
        End If
    End Function

    ''' <summary>
    ''' Maps a stored code onto a generated enum member and sets the optional Specified flag to
    ''' match. On any failure, ObjEnum is cleared and the flag is set to False. The flag is only
    ''' touched when an argument other than Nothing is passed.
    ''' </summary>
    Public Shared Sub ConvertEnum(ByRef ObjEnum As Object, ByVal ValorObjEnum As Object, Optional ByRef ObjSpecified As Object = Nothing, Optional QtyCharsValueObjEnum As Integer = 1)
        Try
            Dim ItemEnum As Object
            Dim TipoEnum As Type
            Dim ValorEnumerado As Integer

            Try
                ' If the first QtyCharsValueObjEnum characters parse as an integer, the member
                ' name is "Item" plus the whole value, so "2" becomes "Item2". Otherwise the value
                ' itself is used as the member name.
                ValorEnumerado = CInt(Mid(ValorObjEnum.ToString, 1, QtyCharsValueObjEnum))
                ItemEnum = String.Format("Item{0}", ValorObjEnum)
            Catch

                ItemEnum = ValorObjEnum
            End Try

            TipoEnum = ObjEnum.GetType
            ' ObjEnum's current value only supplies the enum type. The name is parsed
            ' case-insensitively through a late-bound Enum.Parse call on a fresh instance of that
            ' type.
            ObjEnum = TipoEnum.Assembly.CreateInstance(TipoEnum.FullName).Parse(TipoEnum, ItemEnum, True)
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
    ''' Public entry point for sending. It refuses documents whose last stored status shows they are
    ''' already final, and for some statuses it queries the earlier submission instead of sending
    ''' again.
    ''' </summary>
    Public Sub enviCTeSefaz(Optional ByVal CheckSefazReturn As Boolean = True)

        ' Item1 is the production environment in the CT-e schema, so the add-on key is only
        ' required there.
        If _TCTe.infCte.ide.tpAmb = Layouts.CTe.V400.TAmb.Item1 Then
            If _Config.ChaveAddOnValida = False Then
                Throw New Exception(String.Format("Licença chave do {0} inválida.", My.Resources.AddonName))
            End If

        End If


        Dim LastStatusEnvCTe As Integer = GetLastStatusEnvCTe(_doc.DocEntry, _doc.DocObjectCodeEx, _SBOCompany)

        If LastStatusEnvCTe = 100 Then
            Throw New Exception("Consta - CT-e já autorizado.")

        ElseIf LastStatusEnvCTe = 101 Then
            Throw New Exception("Consta - Cancelamento de CT-e homologado.")

        ElseIf LastStatusEnvCTe = 102 Then
            Throw New Exception("Consta - Inutilização de número homologado.")

        ElseIf LastStatusEnvCTe = 134 Or LastStatusEnvCTe = 135 Or LastStatusEnvCTe = 136 Then
            Throw New Exception("Consta - Evento registrado e vinculado ao CT-e.")

        ElseIf LastStatusEnvCTe = 103 Or LastStatusEnvCTe = 104 Or LastStatusEnvCTe = 105 Then
            ' For statuses 103 to 105, nothing is resent. The reception result is looked up using
            ' the access key, which is infCte.Id without its "CTe" prefix.
            CheckCteRetRecepcao(_doc.DocEntry, _doc.DocObjectCodeEx, _TCTe.infCte.Id.Replace("CTe", ""), _Config, _SBOCompany, False)

        Else
            enviCTe(CheckSefazReturn)

        End If


    End Sub

    ''' <summary>
    ''' Order matters. The namespace text must be fixed before parsing, signing must come after, and
    ''' validation must check the signed form.
    ''' </summary>
    Private Sub enviCTe(ByVal CheckSefazReturn As Boolean)

        Dim tcteXml As String = XmlHelper.Serialize(_TCTe, System.Text.Encoding.UTF8)

        ' This has to run on the string before signing, because any change after SignXmlDocument
        ' would invalidate the signature over infCte.
        CheckNamespaceModais(tcteXml)

        Dim EnviCTeXmlDoc As Xml.XmlDocument = GetXmlDocument(tcteXml)

        ClientCDController.SignXmlDocument(EnviCTeXmlDoc, "CTe", "infCte", _Config.NumSerieCertDig)

        Validate(EnviCTeXmlDoc.OuterXml)

        ' The endpoint depends on the service name, the configured environment, the issuer's state
        ' and the emission type digit, which is the tpEmis member name without "Item".
        Dim UrlSefaz As String = WSSEFAZController.GetWSSefaz("CTeRecepcaoSincV4", _Config.AmbienteCTe, _Config.Issuer.StateSAP, _TCTe.infCte.ide.tpEmis.ToString().Replace("Item", "")).URL

        Dim WS As New WS.CTeRecepcaoSincV4.CTeRecepcaoSincV4
        WS.Url = UrlSefaz
        WS.ClientCertificates.Add(ClientCDController.GetCertificate(_Config.NumSerieCertDig))

        ' The web service receives the signed root element as a GZip-compressed payload.
        Dim ret_EnviCTe As Xml.XmlNode = WS.cteRecepcao(EnviCTeXmlDoc.DocumentElement.OuterXml.GZip)

        Dim retEnviCTe = CType(XmlHelper.Deserialize(GetType(Layouts.RetEnviCTe.TRetEnviCTe), ret_EnviCTe.OuterXml), Layouts.RetEnviCTe.TRetEnviCTe)

        ' protCTe is present only in some responses. Otherwise, nProt stays empty and dhRecbto
        ' keeps its default value for the saved event.
        Dim nProt As String = ""
        Dim dhRecbto As Date
        If retEnviCTe.protCTe IsNot Nothing Then

            nProt = retEnviCTe.protCTe.infProt.nProt
            dhRecbto = retEnviCTe.protCTe.infProt.dhRecbto

        End If

        ' Every response is recorded, whatever its cStat, together with the sent and returned XML.
        SaveEvent("CteRecepcao", _TCTe.infCte.versao, 1, retEnviCTe.tpAmb.ToString.Replace("Item", ""), retEnviCTe.cStat, retEnviCTe.xMotivo, nProt, dhRecbto, EnviCTeXmlDoc.OuterXml, ret_EnviCTe.OuterXml, _doc.DocEntry, _doc.DocObjectCodeEx, _SBOCompany)

        ' The processed XML is stored only for status 100, and only when the caller asked for
        ' SEFAZ-return handling.
        If retEnviCTe.cStat = "100" Then
            If CheckSefazReturn Then
                SaveXmlProcCTe(_doc.DocEntry, _doc.DocObjectCodeEx, _SBOCompany)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Works on exact text. The root CTe gets the portal fiscal namespace, and the same declaration
    ''' is removed from each separately serialized modal element so that element falls under the
    ''' root's namespace. Tags serialized with other attributes or spacing are not matched.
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
