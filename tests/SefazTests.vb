Imports System.Security.Cryptography.X509Certificates
Imports System.Xml
Imports Norritec.CTe
Imports Norritec.CTe.Controllers
Imports Norritec.CTe.Extensions
Imports Norritec.CTe.Helpers
Imports Xunit

''' <summary>
''' The SEFAZ side of the CT-e documents, through the add-on's own web-service clients, Schemas/WS.xml,
''' signer (ClientCDController) and readers (XmlHelper with the Layouts), against the SEFAZ stand-in
''' (stubs/SefazServer) started in process on the port WS.xml names.
''' </summary>
Public Class SefazTests

    Private Const Port As Integer = 8792
    Private Shared _cert As X509Certificate2

    ''' <summary>A test certificate made with openssl (Mono has no CertificateRequest), used as SubMain wires CDController in.</summary>
    Private Shared Sub Prepare()
        If _cert IsNot Nothing Then Return
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "sefaz-tests-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Dim run = Sub(args As String)
                      Using p = Process.Start(New ProcessStartInfo("openssl", args) With {.WorkingDirectory = dir, .UseShellExecute = False, .RedirectStandardError = True})
                          p.StandardError.ReadToEnd()
                          p.WaitForExit()
                      End Using
                  End Sub
        run("req -x509 -newkey rsa:2048 -nodes -keyout k.pem -out c.pem -days 30 -subj ""/CN=TRANSPORTES TESTE LTDA:12345678000195""")
        run("pkcs12 -export -inkey k.pem -in c.pem -out c.pfx -passout pass:teste -keypbe PBE-SHA1-3DES -certpbe PBE-SHA1-3DES -macalg sha1")
        _cert = New X509Certificate2(IO.Path.Combine(dir, "c.pfx"), "teste", X509KeyStorageFlags.Exportable)
        ClientCDController.FuncGetCertificate = Function(serial) _cert
        ' The stand-in is an exe of the solution beside the tests: started in process.
        Type.GetType("SefazServer.Program, SefazServer", True).GetMethod("Start").Invoke(Nothing, New Object() {Port})
    End Sub

    ''' <summary>A signed CT-e 4.00 whose key agrees with its data (the fields the key is made of).</summary>
    Private Shared Function SignedCTe(nCT As Integer) As XmlDocument
        Dim cCT = New Random().Next(10000000, 99999999).ToString()
        Dim key43 = "35" & Now.ToString("yyMM") & "12345678000195" & "57" & "001" & nCT.ToString("000000000") & "1" & cCT
        Dim sum = 0
        For i = 0 To 42
            sum += CInt(key43(42 - i).ToString()) * (2 + i Mod 8)
        Next
        Dim cDV = If(sum Mod 11 < 2, 0, 11 - sum Mod 11)
        Dim doc As New XmlDocument()
        doc.LoadXml(String.Format("<CTe xmlns=""http://www.portalfiscal.inf.br/cte""><infCte versao=""4.00"" Id=""CTe{0}{1}""><ide><cUF>35</cUF><cCT>{2}</cCT><CFOP>5353</CFOP><mod>57</mod><serie>1</serie><nCT>{3}</nCT><dhEmi>{4}</dhEmi><tpEmis>1</tpEmis><cDV>{1}</cDV><tpAmb>2</tpAmb></ide><emit><CNPJ>12345678000195</CNPJ></emit></infCte></CTe>",
                                  key43, cDV, cCT, nCT, Now.ToString("yyyy-MM-ddTHH:mm:sszzz")))
        ClientCDController.SignXmlDocument(doc, "CTe", "infCte", _cert.SerialNumber)
        Return doc
    End Function

    ''' <summary>
    ''' Sending a CT-e 4.00 as enviadorCTev400 does: the address from WS.xml, the gzip body, the
    ''' return read by XmlHelper into retCTe with its protCTe; the same key again is a duplicity
    ''' (204, no protCTe), and the duplicity review's consult by key (enviadorCTev400.9) finds the
    ''' authorisation with the same protocol.
    ''' </summary>
    <Fact>
    Public Sub SendAuthorisesAndConsultFindsTheProtocol()
        Prepare()
        Dim doc = SignedCTe(1)
        Dim ws As New WS.CTeRecepcaoSincV4.CTeRecepcaoSincV4
        ws.Url = WSSEFAZController.GetWSSefaz("CTeRecepcaoSincV4", "2", "SP", "1").URL
        ws.ClientCertificates.Add(ClientCDController.GetCertificate(_cert.SerialNumber))

        Dim ret = CType(XmlHelper.Deserialize(GetType(Layouts.RetEnviCTe.TRetEnviCTe), ws.cteRecepcao(StringEtension.GZip(doc.DocumentElement.OuterXml)).OuterXml), Layouts.RetEnviCTe.TRetEnviCTe)
        Assert.Equal("100", ret.cStat)
        Dim nProt As String = ret.protCTe.infProt.nProt
        Assert.Equal(15, nProt.Length)

        Dim again = CType(XmlHelper.Deserialize(GetType(Layouts.RetEnviCTe.TRetEnviCTe), ws.cteRecepcao(StringEtension.GZip(doc.DocumentElement.OuterXml)).OuterXml), Layouts.RetEnviCTe.TRetEnviCTe)
        Assert.Equal("204", again.cStat)
        Assert.Null(again.protCTe)

        Dim key = doc.DocumentElement("infCte").GetAttribute("Id").Substring(3)
        Dim consulta As New WS.CTe.v400.CTeConsultaV4 With {.Url = WSSEFAZController.GetWSSefaz("CTeConsultaV4", "2", "SP", "1").URL}
        Dim q As New XmlDocument()
        q.LoadXml(String.Format("<consSitCTe versao=""4.00"" xmlns=""http://www.portalfiscal.inf.br/cte""><tpAmb>2</tpAmb><xServ>CONSULTAR</xServ><chCTe>{0}</chCTe></consSitCTe>", key))
        Dim sit = XmlHelper.Deserialize(Of Layouts.TRetConsSitCTe)(consulta.cteConsultaCT(q.DocumentElement).OuterXml)
        Assert.Equal("100", sit.cStat)
        Dim prot As New XmlDocument()
        prot.LoadXml(CType(sit.Item, Layouts.TRetConsSitCTeProtCTe).Any.OuterXml)
        Assert.Equal(nProt, prot.GetElementsByTagName("nProt")(0).InnerText)
    End Sub

    ''' <summary>
    ''' WSSEFAZController picks the authoriser by state and emission type (SVSP, SVRS, the state's
    ''' own, the contingency services) and finds its address in WS.xml; an unknown type is refused.
    ''' </summary>
    <Theory>
    <InlineData("SP", "1", "/SP/2/")>
    <InlineData("PE", "1", "/SVSP/2/")>
    <InlineData("BA", "5", "/SVRS/2/")>
    <InlineData("MG", "7", "/SVCRS/2/")>
    <InlineData("RS", "8", "/SVCSP/2/")>
    Public Sub AddressFollowsTheAuthoriser(state As String, tpEmis As String, path As String)
        Dim url = WSSEFAZController.GetWSSefaz("CteRecepcaoEvento", "2", state, tpEmis).URL
        Assert.StartsWith("http://localhost:" & Port & path, url)
        Assert.Throws(Of Exception)(Function() WSSEFAZController.GetWSSefaz("CteRecepcaoEvento", "2", state, "4"))
    End Sub

End Class
