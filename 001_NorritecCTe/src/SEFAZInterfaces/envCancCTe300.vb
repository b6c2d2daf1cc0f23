' Builds a CT-e cancellation event in layout 3.00 and sends it to the SEFAZ event service. The
' constructor checks the license for production and wraps an evCancCTe block (protocol and
' justification) in a TEvento with the key, issuer CNPJ, environment, organ and timestamp, then
' keeps it in a field. evCancCTe must be called afterwards to serialize, sign and post the event.
' On an accepted status the signed event and the reply are merged into a procEventoCTe and saved
' once per linked document; any other status raises an exception.
Imports System.Xml

Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Enums
Imports Norritec.CTe.Helpers
Imports Norritec.CTe.Layouts
Imports Norritec.CTe.Layouts.EventoCTe
Imports Norritec.CTe.Models
Imports Norritec.CTe.WS

Namespace SEFAZInterfaces
    Public Class envCancCTe300

        ''' <summary>
        ''' Built by the constructor and read by evCancCTe; its tpAmb, cOrgao, chCTe and versao
        ''' drive the URL lookup, the SOAP header and the saved record.
        ''' </summary>
        Private _TEvento As Layouts.EventoCTe.v300.TEvento
        Private _Config As Models.ConfigCTeModel
        Private _DocEntry As Integer
        Private _ObjType As String
        Private _BaseEntry As Integer
        Private _BaseType As String

        Public Sub New(ByVal DocEntry As Integer, ByVal ObjType As String, ByVal BaseEntry As Integer, ByVal BaseType As String, ByVal tpAmb As String, ByVal chCTe As String, ByVal nProt As String, ByVal xJust As String, ByRef Config As Models.ConfigCTeModel)
            ' ServicePointManager is process-wide, so this forces TLS 1.2 on every later
            ' connection in the application.
            Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12

            ' The license is checked only when tpAmb is "1"; any other value builds the event even
            ' with an invalid key.
            If tpAmb = "1" Then
                If Not Config.ChaveAddOnValida Then
                    Throw New Exception($"Licença chave do {My.Resources.Resources.AddonName} inválida.")
                End If
            End If

            'Config
            Me._DocEntry = DocEntry
            Me._ObjType = ObjType
            Me._BaseEntry = BaseEntry
            Me._BaseType = BaseType
            Me._Config = Config

            Dim evCancCTe = New Layouts.EvCancCTe.v300.evCancCTe
            evCancCTe.descEvento = Layouts.EvCancCTe.v300.evCancCTeDescEvento.Cancelamento
            evCancCTe.nProt = nProt
            evCancCTe.xJust = xJust

            ' Serializa
            Dim strXML = XmlHelper.Serialize(evCancCTe, Text.Encoding.UTF8)
            ' The namespace is stripped before the string becomes detEvento.Any, so the block
            ' carries no declaration of its own inside the event.
            strXML = strXML.Replace(" xmlns=""http://www.portalfiscal.inf.br/cte""", "")

            Me._TEvento = New Layouts.EventoCTe.v300.TEvento
            With Me._TEvento
                .versao = "3.00"

                .infEvento = New Layouts.EventoCTe.v300.TEventoInfEvento
                With .infEvento
                    .tpEvento = "110111"
                    .chCTe = chCTe
                    .nSeqEvento = "1"

                    'Id
                    .CNPJ = StringHelper.RemoveSpecialChars(Me._Config.Issuer.CNPJ, Nothing)
                    ' The sequence gets one "0" in front, so nSeqEvento "1" yields
                    ' ID110111{chCTe}01.
                    .Id = $"ID{ .tpEvento }{ .chCTe }0{ .nSeqEvento }"

                    'Outros
                    enviadorCTev300.ConvertEnum(.tpAmb, tpAmb, Nothing, 1)
                    ' The first two characters of the key become cOrgao, which evCancCTe also
                    ' sends as cUF in the header.
                    enviadorCTev300.ConvertEnum(.cOrgao, Mid(chCTe, 1, 2), Nothing, 2)

                    .detEvento = New Layouts.EventoCTe.v300.TEventoInfEventoDetEvento
                    With .detEvento
                        .versaoEvento = "3.00"
                        .Any = enviadorCTev300.GetXmlElement(strXML)
                    End With

                    'Data e Hora
                    Dim agora As Date = DateAndTime.Now.AddMinutes(Me._Config.FusoHorario)
                    ' The clock is shifted by FusoHorario minutes and split into a date and an
                    ' "HHmm" string, so seconds are lost: 14:07:52 becomes "1407".
                    Dim dtb1 As Date = CDate(agora.ToString("yyyy-MM-dd"))
                    Dim dtb2 As String = agora.ToString("HHmm")
                    .dhEvento = GetDatetimeValueWithTimeZone(dtb1, dtb2,
                                     Me._Config.TimeZone)
                End With
            End With
        End Sub

        Private Function GetDatetimeValueWithTimeZone(d As Date, h As String, t As TimeZoneInfo) As String
            If d.ToString("yyyy-MM-dd") = "1899-12-30" Then Return Nothing

            ' Padding lets "905" read as 09:05; the text is rebuilt as yyyy-MM-ddTHH:mm:00 and
            ' formatted with the given zone.
            Dim _h = h.PadLeft(4, "0"c)
            Dim dt As Date = DateTime.Parse($"{d.ToString("yyyy-MM-dd")}T{Mid(_h, 1, 2)}:{Mid(_h, 3, 2)}:00")

            Return XMLController.GetDateWithTimeZone(dt, t)
        End Function

        Public Sub evCancCTe()
            Dim eventoXMLString = XmlHelper.Serialize(Me._TEvento, Text.Encoding.UTF8)
            ' Empty default-namespace declarations are removed so nested elements inherit the
            ' event's namespace when reparsed.
            eventoXMLString = eventoXMLString.Replace(" xmlns=""""", "")
            Dim eventoXML = enviadorCTev300.GetXmlDocument(eventoXMLString)
            ' Signing comes after every edit, since this signed document is both sent and embedded
            ' in procEventoCTe.
            ClientCDController.SignXmlDocument(eventoXML, "eventoCTe", "infEvento", Me._Config.NumSerieCertDig)
            ' Removing "Item" turns the enum names back into plain codes; with the issuer state
            ' and the 35th character of the key they select the URL.
            Dim URL = WSSEFAZController.GetWSSefaz("CteRecepcaoEvento", Me._TEvento.infEvento.tpAmb.ToString.Replace("Item", ""), Me._Config.Issuer.StateSAP, Mid(Me._TEvento.infEvento.chCTe, 35, 1)).URL
            Dim WebService As New RecepcaoEvento.CteRecepcaoEvento
            WebService.Url = URL
            WebService.ClientCertificates.Add(ClientCDController.GetCertificate(Me._Config.NumSerieCertDig))
            Dim cteCab As New RecepcaoEvento.cteCabecMsg
            With cteCab
                .cUF = Me._TEvento.infEvento.cOrgao.ToString.Replace("Item", "")
                .versaoDados = Me._TEvento.versao
            End With
            WebService.cteCabecMsgValue = cteCab
            Dim resNode As XmlNode = WebService.cteRecepcaoEvento(eventoXML.DocumentElement)

            'Verifica o retorno do lote
            Dim retEventoCTe = DirectCast(XmlHelper.Deserialize(GetType(Layouts.RetEventoCTe.TRetEvento), resNode.OuterXml), Layouts.RetEventoCTe.TRetEvento)

            ' Only 134, 135 or 136 count as accepted; every other status goes to the exception.
            Dim Eventos = If(retEventoCTe.infEvento.cStat = "134" Or retEventoCTe.infEvento.cStat = "135" Or retEventoCTe.infEvento.cStat = "136", True, False)

            If Eventos Then
                Dim envEvento As XmlDocument = enviadorCTev300.GetXmlDocument(resNode.OuterXml)
                Dim proccte = $"<?xml version=""1.0"" encoding=""UTF-8""?><procEventoCTe versao=""3.00"" xmlns=""http://www.portalfiscal.inf.br/cte"">{eventoXML.GetElementsByTagName("eventoCTe")(0).OuterXml}{envEvento.GetElementsByTagName("retEventoCTe")(0).OuterXml}</procEventoCTe>"
                enviadorCTev300.SaveEvent("CteRecepcaoEvento", Me._TEvento.versao, Me._TEvento.infEvento.nSeqEvento, Me._TEvento.infEvento.tpAmb.ToString.Replace("Item", ""), retEventoCTe.infEvento.cStat, "Cancelamento - " & retEventoCTe.infEvento.xMotivo, retEventoCTe.infEvento.nProt, retEventoCTe.infEvento.dhRegEvento, eventoXML.OuterXml, proccte, Me._DocEntry, Me._ObjType, SubMain.SBOCompany)
                ' The same record is saved again against the base document, so both documents
                ' carry the cancellation.
                enviadorCTev300.SaveEvent("CteRecepcaoEvento", Me._TEvento.versao, Me._TEvento.infEvento.nSeqEvento, Me._TEvento.infEvento.tpAmb.ToString.Replace("Item", ""), retEventoCTe.infEvento.cStat, "Cancelamento - " & retEventoCTe.infEvento.xMotivo, retEventoCTe.infEvento.nProt, retEventoCTe.infEvento.dhRegEvento, eventoXML.OuterXml, proccte, Me._BaseEntry, Me._BaseType, SubMain.SBOCompany)
            Else
                ' Nothing is saved on rejection; the message carries the returned code and reason.
                Throw New Exception($"Erro ao cancelar CT-e. SEFAZ informa: {retEventoCTe.infEvento.cStat }-{retEventoCTe.infEvento.xMotivo}")
            End If

        End Sub

    End Class
End Namespace
