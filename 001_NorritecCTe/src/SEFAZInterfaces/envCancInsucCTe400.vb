' Builds and sends a CT-e event of type 110191 that cancels a delivery-failure record. The
' constructor reads nProt, nProtIE and the sequence number through a query, serializes the inner
' evCancIECTe element and wraps it in a TEvento with Id, issuer, environment, organ and timestamp.
' evCancInsucCTe must be called afterwards: it signs the event, posts it to the web service picked
' by environment, state and access key, and on status "135" saves the event and stamps the
' matching user-table row; any other status raises an exception. Both steps use the shared
' SBOCompany connection.
Imports System.Net
Imports System.Xml

Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Layouts.EventoCTe.v400
Imports Norritec.CTe.Layouts
Imports Norritec.CTe.Models

Namespace SEFAZInterfaces

Public Class envCancInsucCTe400
    ''' <summary>
    ''' Filled by the constructor and read by evCancInsucCTe, so the constructor's values decide
    ''' what is signed and sent.
    ''' </summary>
    Private _TEvento As TEvento
    Private _Config As ConfigCTeModel
    Private _DocEntry As Integer
    Private _ObjType As String

    Private _TpEvento As String
    Private _chCTe As String
    Private _TpAmb As String
    ''' <summary>
    ''' Key of the user-table row that evCancInsucCTe updates after a successful return.
    ''' </summary>
    Private _Code As String

    Sub New(DocEntry As Integer, ObjType As String, tpEvento As String, chCTe As String, tpAmb As String, code As String, ByRef Config As ConfigCTeModel)
        ' Sets TLS 1.2 for the whole process before any web service call is made.
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

        _DocEntry = DocEntry
        _ObjType = ObjType

        _TpEvento = tpEvento
        _chCTe = chCTe
        _TpAmb = tpAmb
        _Code = code

        _Config = Config

        Dim IdLote As String = SHA1Controller.GetSHA1(_chCTe, "")

        Dim sqlRet As String = ""
        Dim evCancIE As New Layouts.evCancIECTe.evCancIECTe
        Dim nSeqEvento As String = "1"
        With evCancIE
            .descEvento = Layouts.evCancIECTe.evCancIECTeDescEvento.CancelamentodoInsucessodeEntregadoCTe
            'nProt
            'nProtIE
            sqlRet = String.Format(QueryController.GetQuery("evInsucCTe.New.R"), _DocEntry, _ObjType, _TpEvento)
            Dim RecordSet As SAPbobsCOM.Recordset = SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            Try
                RecordSet.DoQuery(sqlRet)

                ' If no row is found, nProt and nProtIE stay unset and the event is built without
                ' them, with sequence 1. Otherwise the sequence is that of the cancellation row.
                If Not RecordSet.EoF Then
                    .nProt = CStr(RecordSet.Fields.Item("U_nProt").Value)
                    .nProtIE = CStr(RecordSet.Fields.Item("U_nProtIE").Value)
                    ' CInt then ToString normalises the stored value, so a field holding 2 or 2.0
                    ' becomes "2".
                    nSeqEvento = CInt(RecordSet.Fields.Item("U_nSeqEvento").Value).ToString()
                End If
            Finally
                ' Runs in Finally so the COM recordset is released even when DoQuery throws.
                Helpers.ComObjectHelper.Release(RecordSet)
            End Try
        End With

        Dim xml As String = XmlHelper.Serialize(evCancIE, System.Text.Encoding.UTF8)
        ' Removes the default namespace attribute from the serialized text before it is embedded
        ' as detEvento's Any element.
        xml = xml.Replace(" xmlns=""http://www.portalfiscal.inf.br/cte""", "")


        _TEvento = New TEvento With {
            .versao = "4.00",
            .infEvento = New TEventoInfEvento With {
                .tpEvento = "110191",
                .chCTe = chCTe,
                .nSeqEvento = nSeqEvento
            }
        }

        With _TEvento.infEvento
            ' A CNPJ is used whenever one is set; the CPF is used only when the CNPJ is empty or
            ' Nothing.
            If Not String.IsNullOrEmpty(_Config.Issuer.CNPJ) Then
                .ItemElementName = ItemChoiceType.CNPJ
                .Item = StringHelper.RemoveSpecialChars(_Config.Issuer.CNPJ, Nothing)
            Else
                .ItemElementName = ItemChoiceType.CPF
                .Item = StringHelper.RemoveSpecialChars(_Config.Issuer.CPF, Nothing)
            End If

            ' The Id is "ID", then tpEvento, then the access key, then nSeqEvento padded with zeros
            ' to three digits. With nSeqEvento "1" it ends in "001".
            .Id = $"ID{.tpEvento}{.chCTe}{.nSeqEvento.PadLeft(3, "0"c)}"
            enviadorCTev400.ConvertEnum(.tpAmb, tpAmb)
            ' The organ code is taken from the first two characters of the access key, with 2
            ' passed as the digit count.
            enviadorCTev400.ConvertEnum(.cOrgao, Mid(chCTe, 1, 2), , 2)

            'Evento
            .detEvento = New TEventoInfEventoDetEvento With {
                .versaoEvento = "4.00",
                .Any = enviadorCTev400.GetXmlElement(xml)
            }

            'dhEvento
            Dim agora As Date = Now.AddMinutes(_Config.FusoHorario)
            ' Only the day is kept here and the time goes separately as "HHmm", so seconds are
            ' dropped: 14:07:45 ends up as 14:07:00.
            Dim dDate As Date = CDate(agora.ToString("yyyy-MM-dd"))
            Dim dTime As String = agora.ToString("HHmm")
            .dhEvento = GetDatetimeValueWithTimeZone(dDate, dTime, _Config.TimeZone)
        End With
    End Sub

    Private Function GetDatetimeValueWithTimeZone(d As Date, h As String, t As TimeZoneInfo) As String
        ' This date is treated as an empty value, so Nothing is returned instead of a timestamp.
        If d.ToString("yyyy-MM-dd") = "1899-12-30" Then
            Return Nothing
        Else
            ' A short time is padded, for example "930" becomes "0930" and is parsed as 09:30:00.
            Dim tsTime As String = h.PadLeft(4, "0"c)
            Dim dt As Date = Date.Parse($"{d.ToString("yyyy-MM-dd")}T{Mid(tsTime, 1, 2)}:{Mid(tsTime, 3, 2)}:00")
            Return XMLController.GetDateWithTimeZone(dt, t)
        End If
    End Function

    ''' <summary>
    ''' Parses ValorObjEnum into the enum type of ObjEnum. If the first QtyCharsValueObjEnum
    ''' characters are numeric, the name "Item" plus the whole value is used, so "1" becomes
    ''' "Item1"; otherwise the value is parsed as is, ignoring case. On any failure, including a
    ''' Nothing ObjEnum, ObjEnum becomes Nothing. ObjSpecified is set only when the caller passes a
    ''' non-Nothing variable.
    ''' </summary>
    Public Shared Sub ConvertEnum(ByRef ObjEnum As Object, ValorObjEnum As Object, Optional ByRef ObjSpecified As Object = Nothing, Optional ByVal QtyCharsValueObjEnum As Integer = 1)
        Try
            Dim Valor As Object
            Dim Tipo As Type

            Try
                Dim Tst As Integer = CInt(Mid(ValorObjEnum.ToString, 1, QtyCharsValueObjEnum))
                Valor = String.Format("Item{0}", ValorObjEnum)
            Catch
                Valor = ValorObjEnum
            End Try

            Tipo = ObjEnum.GetType

            ' Creates a default instance of the enum type and calls Enum.Parse through it by late
            ' binding.
            ObjEnum = Tipo.Assembly.CreateInstance(Tipo.FullName).Parse(Tipo, Valor, True)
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

    Private Function GetNumericValue(v As Object, qtyDec As Integer, Optional ZeroToNull As Boolean = False) As String
        If ZeroToNull And v = 0 Then
            Return Nothing
        Else
            Return FormatNumber(v, qtyDec).Replace(".", "").Replace(",", ".")
        End If
    End Function

    Private Function GetStringValue(str As String, Optional RemoveAllCharEspecial As Boolean = False) As String
        If String.IsNullOrEmpty(str) Then
            Return Nothing
        Else
            If RemoveAllCharEspecial Then
                Return StringHelper.RemoveSpecialChars(str, Nothing)
            Else
                Return StringHelper.RemoveSpecialCharsCTe(str, Nothing)
            End If
        End If
    End Function

    Public Sub evCancInsucCTe()
        Dim sXml As String = XmlHelper.Serialize(_TEvento, System.Text.Encoding.UTF8)
        ' Strips empty xmlns attributes left by serialization before the text is parsed and
        ' signed.
        sXml = sXml.Replace(" xmlns=""""", "")
        Dim xml As XmlDocument = enviadorCTev400.GetXmlDocument(sXml)

        ' Signs the infEvento element inside eventoCTe with the certificate found by serial
        ' number. This must happen after the XML is final, because any later change would break
        ' the signature.
        Controllers.ClientCDController.SignXmlDocument(xml, "eventoCTe", "infEvento", _Config.NumSerieCertDig)
        ' The environment enum name loses its "Item" prefix, so Item1 becomes "1". It is passed
        ' with the issuer's state and the 35th character of the access key to choose the endpoint.
        Dim _URL As String = WSSEFAZController.GetWSSefaz("CTeRecepcaoEventoV4", _TEvento.infEvento.tpAmb.ToString.Replace("Item", ""), _Config.Issuer.StateSAP, Mid(_TEvento.infEvento.chCTe, 35, 1)).URL

        Dim wsEvento As New WS.CTeRecepcaoEventoV4.CTeRecepcaoEventoV4
        wsEvento.Url = _URL
        ' The same certificate is attached for client authentication on the TLS connection.
        wsEvento.ClientCertificates.Add(ClientCDController.GetCertificate(_Config.NumSerieCertDig))
        Dim RetEvento As XmlNode = wsEvento.cteRecepcaoEvento(xml.DocumentElement)
        Dim oRet = CType(XmlHelper.Deserialize(GetType(Layouts.RetEventoCTe.TRetEvento), RetEvento.OuterXml), Layouts.RetEventoCTe.TRetEvento)

        Dim retEventoOK As Boolean = (oRet.infEvento.cStat = "135")

        If retEventoOK Then 'Evento registrado e vinculado a CT-e
            Dim xProc As XmlDocument = enviadorCTev400.GetXmlDocument(RetEvento.OuterXml)
            ' Builds procEventoCTe by joining the signed eventoCTe and the returned retEventoCTe
            ' under one root with version 4.00.
            Dim xEnd = $"<?xml version=""1.0"" encoding=""UTF-8""?><procEventoCTe versao=""4.00"" xmlns=""http://www.portalfiscal.inf.br/cte"">{xml.GetElementsByTagName("eventoCTe")(0).OuterXml}{xProc.GetElementsByTagName("retEventoCTe")(0).OuterXml}</procEventoCTe>"
            ' The code returned by SaveEvent is what gets stored on the user-table row below. The
            ' reason text is saved with the prefix "Insuc - ".
            Dim CodeRetEveCte As String = enviadorCTev400.SaveEvent("CteCancInsucesEvento", _TEvento.versao, _TEvento.infEvento.nSeqEvento, _TEvento.infEvento.tpAmb.ToString.Replace("Item", ""), oRet.infEvento.cStat, "Insuc - " & oRet.infEvento.xMotivo, oRet.infEvento.nProt, oRet.infEvento.dhRegEvento, xml.OuterXml, xEnd, _DocEntry, _ObjType, SBOCompany)

            ' Atualizando a Tabela do Aglutinador com o status do Insucesso da Entrega
            Dim aTable As SAPbobsCOM.UserTable = UserTableController.GetUserTable("LORLEZA_CTE_INFINSUC", Nothing)
            ' When no row has this key, nothing is updated and no error is raised.
            If aTable.GetByKey(_Code) Then 'Encontrou o Aglutinador
                aTable.UserFields.Fields.Item("U_CodeRetEveCte").Value = CodeRetEveCte
                aTable.UserFields.Fields.Item("U_nProtCIE").Value = oRet.infEvento.nProt ' Número do Protocolo que informa que o Cancelamento de Insucesso da Entrega do CT-e foi efetuado. 
                ' Update returns an integer code; any nonzero result converts to True and raises
                ' the company's last error text.
                If aTable.Update Then 'Falhou a atualização do aglutinador
                    Throw New Exception(SBOCompany.GetLastErrorDescription)
                End If
            End If
        Else
            ' No event is saved here, and the exception text carries the returned cStat and
            ' xMotivo.
            Throw New Exception($"Erro ao gerar Cancelamento de Insucesso na entrega. SEFAZ informa: {oRet.infEvento.cStat}-{oRet.infEvento.xMotivo}")
        End If
    End Sub

End Class
End Namespace
