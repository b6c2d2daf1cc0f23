' Stand-in for the SEFAZ CT-e web services (state servers that can't be had): the HTTP/SOAP 1.2 side.
' It listens on http://localhost:<port>/<authoriser>/<environment>/<service> (the addresses of the
' add-on's Schemas/WS.xml), hands the request to Authoriser and answers with its return element.
Imports System.IO
Imports System.IO.Compression
Imports System.Net
Imports System.Text
Imports System.Xml

Public Module Program

    Public Const DefaultPort As Integer = 8792

    Private _listener As HttpListener

    Public Sub Main(args As String())
        Dim port = If(args.Length > 0, CInt(args(0)), CInt(If(Environment.GetEnvironmentVariable("SEFAZ_PORT"), CStr(DefaultPort))))
        Authoriser.StateFile = IO.Path.Combine(IO.Path.GetTempPath(), String.Format("sefaz-standin-{0}.xml", port))
        Authoriser.Load()
        Start(port)
        Console.WriteLine("SEFAZ stand-in on http://localhost:{0}/ (authorised CT-e kept in {1})", port, Authoriser.StateFile)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ''' <summary>Starts listening in the background; tests call it in process.</summary>
    Public Sub Start(port As Integer)
        If _listener IsNot Nothing Then Return
        Dim listener As New HttpListener()
        ' Plain HTTP on localhost is used, with no TLS and no client certificate. The SEFAZ
        ' services require HTTPS with the client's certificate.
        listener.Prefixes.Add(String.Format("http://localhost:{0}/", port))
        listener.Start()
        _listener = listener
        Dim t As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        t.Start()
    End Sub

    Public Sub [Stop]()
        If _listener Is Nothing Then Return
        _listener.Close()
        _listener = Nothing
    End Sub

    Private Sub Serve()
        Dim listener = _listener
        While listener.IsListening
            Dim ctx As HttpListenerContext
            Try
                ctx = listener.GetContext()
            Catch
                Exit While
            End Try
            Try
                Answer(ctx)
            Catch ex As Exception
                Reply(ctx, 500, Fault(ex.Message))
            Finally
                ctx.Response.Close()
            End Try
        End While
    End Sub

    Private Sub Answer(ctx As HttpListenerContext)
        Dim envelope As New XmlDocument()
        Using r As New StreamReader(ctx.Request.InputStream, Encoding.UTF8)
            envelope.LoadXml(r.ReadToEnd())
        End Using
        Dim soapNs = envelope.DocumentElement.NamespaceURI
        Dim ns As New XmlNamespaceManager(envelope.NameTable)
        ns.AddNamespace("s", soapNs)
        Dim msg = CType(envelope.SelectSingleNode("/s:Envelope/s:Body/*", ns), XmlElement)
        Dim wsdlNs = msg.NamespaceURI
        Dim service = wsdlNs.Substring(wsdlNs.LastIndexOf("/"c) + 1)
        ' The path is /<authoriser>/<environment>/<service>: the environment is that of the address called.
        Dim parts = ctx.Request.Url.AbsolutePath.Trim("/"c).Split("/"c)
        Dim env = If(parts.Length >= 3, parts(parts.Length - 2), "")

        ' The V4 synchronous services take the XML gzip-compressed in base64, the others the element itself.
        Dim data As New XmlDocument()
        If service = "CTeRecepcaoSincV4" OrElse service = "CTeRecepcaoOSV4" Then
            data.LoadXml(UnGZip(msg.InnerText.Trim()))
        Else
            data.LoadXml(msg.SelectSingleNode("*").OuterXml)
        End If

        ' The 3.00 services ("Cte...") take the cteCabecMsg header, whose versaoDados must be the data's version.
        If service.StartsWith("Cte") Then
            Dim cabec = envelope.SelectSingleNode("/s:Envelope/s:Header/*[local-name()='cteCabecMsg']", ns)
            If cabec Is Nothing Then Throw New Exception("242 Rejeição: Cabeçalho - Falta o elemento cteCabecMsg")
            Dim versao = data.DocumentElement.GetAttribute("versao")
            If versao = "" Then versao = CType(data.GetElementsByTagName("infCte")(0), XmlElement).GetAttribute("versao")
            If cabec("versaoDados", wsdlNs)?.InnerText <> versao Then Throw New Exception("239 Rejeição: Cabeçalho - Versão do arquivo XML não suportada")
        End If

        Dim op As String, result As XElement
        Select Case service
            Case "CTeRecepcaoSincV4", "CteRecepcaoOS", "CTeRecepcaoOSV4"
                op = If(service = "CTeRecepcaoSincV4", "cteRecepcao", "cteRecepcaoOS")
                result = Authoriser.Recepcao(data, env)
            Case "CteRecepcao"
                op = "cteRecepcaoLote" : result = Authoriser.RecepcaoLote(data, env)
            Case "CteRetRecepcao"
                op = "cteRetRecepcao" : result = Authoriser.RetRecepcao(data, env)
            Case "CteConsulta", "CTeConsultaV4"
                op = "cteConsultaCT" : result = Authoriser.Consulta(data, env)
            Case "CteRecepcaoEvento", "CTeRecepcaoEventoV4"
                op = "cteRecepcaoEvento" : result = Authoriser.Evento(data, env)
            Case Else
                Throw New Exception("Serviço desconhecido: " & service)
        End Select

        Dim body As New XElement(XName.Get(op & "Result", wsdlNs), result)
        Dim text = String.Format("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""{0}""><soap:Body>{1}</soap:Body></soap:Envelope>",
                                 soapNs, body.ToString(SaveOptions.DisableFormatting))
        Reply(ctx, 200, text)
    End Sub

    Private Function Fault(message As String) As String
        Return String.Format("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://www.w3.org/2003/05/soap-envelope""><soap:Body><soap:Fault><soap:Code><soap:Value>soap:Receiver</soap:Value></soap:Code><soap:Reason><soap:Text xml:lang=""pt"">{0}</soap:Text></soap:Reason></soap:Fault></soap:Body></soap:Envelope>",
                             System.Security.SecurityElement.Escape(message))
    End Function

    Private Sub Reply(ctx As HttpListenerContext, status As Integer, text As String)
        Dim bytes = Encoding.UTF8.GetBytes(text)
        ctx.Response.StatusCode = status
        ctx.Response.ContentType = "application/soap+xml; charset=utf-8"
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
    End Sub

    Private Function UnGZip(base64 As String) As String
        Using input As New MemoryStream(Convert.FromBase64String(base64)),
              gz As New GZipStream(input, CompressionMode.Decompress),
              r As New StreamReader(gz, Encoding.UTF8)
            Return r.ReadToEnd()
        End Using
    End Function

End Module
