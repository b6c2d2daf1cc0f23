' Builds and sends a CT-e event of type 110190, which the code's messages call "Insucesso na
' entrega", to the SEFAZ event reception web service. The constructor reads the delivery-attempt
' row and the linked NF-e keys from SAP Business One queries, serializes them into the inner event
' detail, and wraps that detail in a version 4.00 TEvento kept in _TEvento. evInsucCTe then
' serializes, signs and posts that event. On acceptance it saves the processed XML and writes the
' event code and protocol back to a user-table row. The constructor must run first, because
' evInsucCTe only reads the fields the constructor fills.
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Net

Namespace SEFAZInterfaces
    Public Class envInsucCTe400
        Private _TEvento As Norritec.CTe.Layouts.EventoCTe.v400.TEvento
        Private _Config As Norritec.CTe.Models.ConfigCTeModel
        Private _DocEntry As Integer
        Private _ObjType As String
        Private _TpEvento As String
        Private _chCTe As String
        Private _TpAmb As String
        ''' <summary>
        ''' Key of the LORLEZA_CTE_INFINSUC row that evInsucCTe updates after SEFAZ accepts the
        ''' event.
        ''' </summary>
        Private _Code As String
        Private _nSeqEvent As String

        Public Sub New(DocEntry As Integer, ObjType As String, tpEvento As String, chCTe As String, tpAmb As String, code As String, ByRef Config As Norritec.CTe.Models.ConfigCTeModel, nSeqEvent As String)
            ' Sets TLS 1.2 for every later ServicePointManager connection in the process,
            ' including the web service call in evInsucCTe.
            System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

            _DocEntry = DocEntry
            _ObjType = ObjType
            _TpEvento = tpEvento
            _chCTe = chCTe
            _TpAmb = tpAmb
            _Code = code
            _Config = Config
            _nSeqEvent = nSeqEvent

            ' The result is later passed to Convert.FromBase64String, so GetSHA1 must return
            ' Base64 text or the constructor throws there.
            Dim hash As String = Norritec.CTe.Controllers.SHA1Controller.GetSHA1(_chCTe, "")
            Dim _Sql As String = ""
            Dim _Recordset As SAPbobsCOM.Recordset

            Dim infEve As New Norritec.CTe.Layouts.evIECTe.evIECTe

            With infEve
                .descEvento = Norritec.CTe.Layouts.evIECTe.evIECTeDescEvento.InsucessonaEntregadoCTe

                ' Nothing becomes an empty string, and single quotes are doubled before the values
                ' are formatted into the SQL text.
                _Sql = String.Format(Norritec.CTe.Controllers.QueryController.GetQuery("evInsucCTe.New.R"), _DocEntry, If(_ObjType, "").Replace("'", "''"), If(_TpEvento, "").Replace("'", "''"))
                _Recordset = SubMain.SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
                _Recordset.DoQuery(_Sql)

                ' With no matching row, the detail keeps only descEvento but is still serialized
                ' and wrapped into the event.
                If Not _Recordset.EoF Then
                    .nProt = _Recordset.Fields.Item("U_nProt").Value
                    .dhTentativaEntrega = GetDatetimeValueWithTimeZone(_Recordset.Fields.Item("U_DtTentativaEntrega").Value, _Recordset.Fields.Item("U_HrTentativaEntrega").Value, _Config.TimeZone)
                    ' The attempt number is zero-padded to three digits, so 2 becomes "002".
                    .nTentativa = GetStringValue(_Recordset.Fields.Item("U_nTentativa").Value.ToString.PadLeft(3, "0"))
                    ConvertEnum(.tpMotivo, _Recordset.Fields.Item("U_tpMotivo").Value)
                    .xJustMotivo = GetStringValue(_Recordset.Fields.Item("U_xJustMotivo").Value)
                    .latitude = GetNumericValue(_Recordset.Fields.Item("U_latitude").Value, 6)
                    .longitude = GetNumericValue(_Recordset.Fields.Item("U_longitude").Value, 6)
                    .hashTentativaEntrega = Convert.FromBase64String(hash)
                    .dhHashTentativaEntrega = GetDatetimeValueWithTimeZone(_Recordset.Fields.Item("U_DtTentativaEntrega").Value, _Recordset.Fields.Item("U_HrTentativaEntrega").Value, _Config.TimeZone)
                    LoadInfNFe(infEve)
                End If
                Helpers.ComObjectHelper.Release(_Recordset)

            End With

            Dim xml As String
            xml = Norritec.CTe.Helpers.XmlHelper.Serialize(infEve, Encoding.UTF8)
            ' Strips the namespace declaration that serialization adds, so the fragment placed
            ' into detEvento.Any carries none of its own.
            xml = xml.Replace(" xmlns=""http://www.portalfiscal.inf.br/cte""", "")

            _TEvento = New Norritec.CTe.Layouts.EventoCTe.v400.TEvento
            With _TEvento
                .versao = "4.00"

                .infEvento = New Norritec.CTe.Layouts.EventoCTe.v400.TEventoInfEvento
                With _TEvento.infEvento

                    .tpEvento = "110190"
                    .chCTe = chCTe
                    ' The sequence comes from the nSeqEvent argument, which also filters the invoice
                    ' query in LoadInfNFe. It defaults to 1 when empty.
                    .nSeqEvento = If(String.IsNullOrEmpty(_nSeqEvent), "1", CInt(_nSeqEvent).ToString())

                    If Not String.IsNullOrEmpty(_Config.Issuer.CNPJ) Then
                        .ItemElementName = Norritec.CTe.Layouts.EventoCTe.v400.ItemChoiceType.CNPJ
                        .Item = Norritec.CTe.Helpers.StringHelper.RemoveSpecialChars(_Config.Issuer.CNPJ)
                    Else
                        .ItemElementName = Norritec.CTe.Layouts.EventoCTe.v400.ItemChoiceType.CPF
                        .Item = Norritec.CTe.Helpers.StringHelper.RemoveSpecialChars(_Config.Issuer.CPF)
                    End If

                    ' With a 44-character key this gives 55 characters, e.g. "ID" + "110190" + key
                    ' + "001". The sequence is padded with zeros to three digits.
                    .Id = String.Format("ID{0}{1}{2}", .tpEvento, .chCTe, .nSeqEvento.PadLeft(3, "0"c))

                    enviadorCTev400.ConvertEnum(.tpAmb, tpAmb)
                    ' The first two characters of the access key are passed with a length of 2, so
                    ' the whole two-digit code becomes the enum item, e.g. "35" becomes Item35.
                    enviadorCTev400.ConvertEnum(.cOrgao, Mid(chCTe, 1, 2), , 2)

                    .detEvento = New Norritec.CTe.Layouts.EventoCTe.v400.TEventoInfEventoDetEvento
                    With .detEvento
                        .versaoEvento = "4.00"
                        .Any = enviadorCTev400.GetXmlElement(xml)
                    End With

                    ' FusoHorario is added as minutes to the local clock. Only the date and the
                    ' "HHmm" text survive, so seconds are dropped before the time-zone formatting.
                    Dim dhEvento As Date = Now.AddMinutes(_Config.FusoHorario)
                    Dim dtEvento As Date = dhEvento.ToString("yyyy-MM-dd")
                    Dim hrEvento As String = dhEvento.ToString("HHmm")

                    .dhEvento = GetDatetimeValueWithTimeZone(dtEvento, hrEvento, _Config.TimeZone)

                End With
            End With
        End Sub

        ''' <summary>
        ''' Adds one infEntrega entry, holding only the NF-e key, for each row the query returns for
        ''' this document and event sequence.
        ''' </summary>
        Private Sub LoadInfNFe(ByRef infDoc As Norritec.CTe.Layouts.evIECTe.evIECTe)
            Dim _Sql As String = ""
            Dim _Recordset As SAPbobsCOM.Recordset

            _Sql = String.Format(Norritec.CTe.Controllers.QueryController.GetQuery("enviCTe.LoadInsucNFe.R"), _DocEntry, If(_ObjType, "").Replace("'", "''"), If(_nSeqEvent, "").Replace("'", "''"))
            _Recordset = SubMain.SBOCompany.GetBusinessObject(SAPbobsCOM.BoObjectTypes.BoRecordset)
            _Recordset.DoQuery(_Sql)

            If Not _Recordset.EoF Then

                Dim infCTeNFe As New List(Of Norritec.CTe.Layouts.evIECTe.evIECTeInfEntrega)

                While Not _Recordset.EoF
                    Dim infNFe As New Norritec.CTe.Layouts.evIECTe.evIECTeInfEntrega
                    With infNFe

                        .chNFe = GetStringValue(_Recordset.Fields.Item("U_chNfe").Value)
                    End With
                    infCTeNFe.Add(infNFe)

                    _Recordset.MoveNext()
                End While

                ' infEntrega is assigned only when at least one row exists; otherwise it stays
                ' unset on the detail.
                infDoc.infEntrega = infCTeNFe.ToArray
            End If
            Helpers.ComObjectHelper.Release(_Recordset)

        End Sub

        ''' <summary>
        ''' Combines a date with an "HHmm" string. A date of 1899-12-30 is treated as empty and
        ''' yields Nothing. A time of "930" is padded to "0930" and parsed as 09:30:00 before the
        ''' time-zone offset is applied.
        ''' </summary>
        Private Function GetDatetimeValueWithTimeZone(d As Date, h As String, t As TimeZoneInfo) As String
            If d.ToString("yyyy-MM-dd") = "1899-12-30" Then
                Return Nothing
            End If

            Dim _Hora As String = h.PadLeft(4, "0")
            Dim _DataTimeEvent As DateTime = DateTime.Parse($"{d.ToString("yyyy-MM-dd")}T{Mid(_Hora, 1, 2)}:{Mid(_Hora, 3, 2)}:00")

            Return Norritec.CTe.Controllers.XMLController.GetDateWithTimeZone(_DataTimeEvent, t)
        End Function

        ''' <summary>
        ''' Sets an enum by name through late binding. Numeric input is prefixed with "Item", so
        ''' tpAmb "2" becomes Item2. Any failure sets the enum to Nothing and the optional Specified
        ''' flag to False.
        ''' </summary>
        Public Shared Sub ConvertEnum(ByRef ObjEnum As Object, ByVal ValorObjEnum As Object, Optional ByRef ObjSpecified As Object = Nothing, Optional QtyCharsValueObjEnum As Integer = 1)
            Try
                Dim newValue As Object
                Dim _TypeObj As Type
                Dim newValueString As Integer

                Try
                    ' The assignment to an Integer only tests whether the leading characters are
                    ' numeric. If that conversion throws, the raw value is used unprefixed. The
                    ' prefixed name always uses the whole value.
                    newValueString = Mid(ValorObjEnum.ToString, 1, QtyCharsValueObjEnum)
                    newValue = String.Format("Item{0}", ValorObjEnum)
                Catch
                    newValue = ValorObjEnum
                End Try

                _TypeObj = ObjEnum.GetType()
                ' Enum.Parse is called case-insensitively through an instance of the enum's own
                ' type. ObjSpecified is set only when the caller passed a variable.
                ObjEnum = _TypeObj.Assembly.CreateInstance(_TypeObj.FullName).Parse(_TypeObj, newValue, True)
                If Not ObjSpecified Is Nothing Then
                    ObjSpecified = True
                End If


            Catch
                ObjEnum = Nothing
                If Not ObjSpecified Is Nothing Then
                    ObjSpecified = False
                End If
                Exit Sub
            End Try
        End Sub

        ''' <summary>
        ''' Relies on a culture where FormatNumber writes dots for grouping and a comma for
        ''' decimals. Under such a culture, 1234.5 with 6 decimals gives "1.234,500000", which
        ''' becomes "1234.500000".
        ''' </summary>
        Private Function GetNumericValue(v As Object, qtyDec As Integer, Optional ZeroToNull As Boolean = False) As String
            If ZeroToNull And v = 0 Then
                Return Nothing
            End If

            Return FormatNumber(v, qtyDec).Replace(".", "").Replace(",", ".")
        End Function

        ''' <summary>
        ''' Empty or Nothing input returns Nothing. Otherwise the text goes through the general
        ''' special-character cleaner when requested, or else through the CT-e-specific one.
        ''' </summary>
        Private Function GetStringValue(str As String, Optional RemoveAllCharEspecial As Boolean = False) As String
            If String.IsNullOrEmpty(str) Then
                Return Nothing
            End If

            If RemoveAllCharEspecial Then
                Return Norritec.CTe.Helpers.StringHelper.RemoveSpecialChars(str)
            End If

            Return Norritec.CTe.Helpers.StringHelper.RemoveSpecialCharsCTe(str)
        End Function


        Public Sub evInsucCTe()
            Dim xXml As String = Norritec.CTe.Helpers.XmlHelper.Serialize(_TEvento, System.Text.Encoding.UTF8)
            ' The inner fragment has no namespace, so serialization leaves an empty xmlns on it.
            ' Removing that declaration lets the fragment inherit the CT-e namespace before
            ' signing.
            xXml = xXml.Replace(" xmlns=""""", "")
            Dim xXmlDoc As System.Xml.XmlDocument = enviadorCTev400.GetXmlDocument(xXml)

            '-> Assinatura do XML
            Norritec.CTe.Controllers.ClientCDController.SignXmlDocument(xXmlDoc, "eventoCTe", "infEvento", _Config.NumSerieCertDig)

            '-> Webservice
            Dim cte_ws As String = Norritec.CTe.Controllers.WSSEFAZController.GetWSSefaz("CTeRecepcaoEventoV4", _TEvento.infEvento.tpAmb.ToString.Replace("Item", ""), _Config.Issuer.StateSAP, Mid(_TEvento.infEvento.chCTe, 35, 1)).URL
            ' The URL is chosen by the ambient digit (the enum name without "Item"), the issuer's
            ' SAP state, and the 35th character of the access key. In the CT-e key layout, that
            ' character is the emission type.
            Dim ws As New Norritec.CTe.WS.CTeRecepcaoEventoV4.CTeRecepcaoEventoV4

            ws.Url = cte_ws
            ws.ClientCertificates.Add(Norritec.CTe.Controllers.ClientCDController.GetCertificate(_Config.NumSerieCertDig))
            ' The signed document element is posted, and the certificate found by its serial
            ' number authenticates the TLS connection.
            Dim xmlRet As System.Xml.XmlNode = ws.cteRecepcaoEvento(xXmlDoc.DocumentElement)

            Dim retEvento As Norritec.CTe.Layouts.RetEventoCTe.TRetEvento = Norritec.CTe.Helpers.XmlHelper.Deserialize(GetType(Norritec.CTe.Layouts.RetEventoCTe.TRetEvento), xmlRet.OuterXml)
            ' Only status 135 is handled as accepted. Any other status raises the exception below
            ' with the SEFAZ code and reason.
            If retEvento.infEvento.cStat = "135" Then
                Dim xmlRetDoc As System.Xml.XmlDocument = enviadorCTev400.GetXmlDocument(xmlRet.OuterXml)
                ' The processed document pairs the signed eventoCTe with the retEventoCTe returned
                ' by SEFAZ, inside a procEventoCTe root.
                Dim xmlProc As String = String.Format("<?xml version=""1.0"" encoding=""UTF-8""?><procEventoCTe versao=""4.00"" xmlns=""http://www.portalfiscal.inf.br/cte"">{0}{1}</procEventoCTe>", xXmlDoc.GetElementsByTagName("eventoCTe")(0).OuterXml, xmlRetDoc.GetElementsByTagName("retEventoCTe")(0).OuterXml)

                ' SaveEvent returns a code that links the stored event record to the user-table
                ' row updated next.
                Dim codeRetEve As String = enviadorCTev400.SaveEvent("CteInsucessoEvento", _TEvento.versao, _TEvento.infEvento.nSeqEvento, _TEvento.infEvento.tpAmb.ToString.Replace("Item", ""), retEvento.infEvento.cStat, $"Insuc - {retEvento.infEvento.xMotivo}", retEvento.infEvento.nProt, retEvento.infEvento.dhRegEvento, xXmlDoc.OuterXml, xmlProc, _DocEntry, _ObjType, SubMain.SBOCompany)

                Dim _UserTable As SAPbobsCOM.UserTable = Norritec.CTe.Controllers.UserTableController.GetUserTable("LORLEZA_CTE_INFINSUC", Nothing)
                ' If no row has this key, the event stays saved but nothing is written back. A
                ' failed Update throws with the SAP company's last error.
                If _UserTable.GetByKey(_Code) Then
                    _UserTable.UserFields.Fields.Item("U_CodeRetEveCte").Value = codeRetEve
                    _UserTable.UserFields.Fields.Item("U_nProtIE").Value = retEvento.infEvento.nProt

                    If _UserTable.Update <> 0 Then
                        Throw New Exception(SubMain.SBOCompany.GetLastErrorDescription)
                    End If
                End If

            Else
                Throw New Exception($"Erro ao gerar Insucesso na entrega. SEFAZ informa: {retEvento.infEvento.cStat}-{retEvento.infEvento.xMotivo}")
            End If
        End Sub

    End Class
End Namespace
