' Stand-in for the licence and activation server (a vendor service that can't be had): it listens on
' http://localhost:<port>/ and refuses every request in the form the add-on reads as a refusal, a
' text starting with "EX|": as the SOAP result of GetLicencas (SvAtiv) and as the body of the REST
' calls (LicenseServerController). It never issues a licence key or an activation code.
Imports System.Net
Imports System.Text
Imports System.Xml

Public Module Program

    Public Const Refusal As String = "EX|Licença não encontrada para este cliente."

    Private _listener As HttpListener

    Public Sub Main(args As String())
        Dim port = If(args.Length > 0, CInt(args(0)), CInt(If(Environment.GetEnvironmentVariable("LICENSE_SERVER_PORT"), "8791")))
        Start(port)
        Console.WriteLine("licence stand-in on http://localhost:{0}/ (refuses everything)", port)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ''' <summary>Starts listening in the background; tests call it in process.</summary>
    Public Sub Start(port As Integer)
        If _listener IsNot Nothing Then Return
        _listener = New HttpListener()
        _listener.Prefixes.Add(String.Format("http://localhost:{0}/", port))
        _listener.Start()
        Dim t As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        t.Start()
    End Sub

    Private Sub Serve()
        While _listener IsNot Nothing AndAlso _listener.IsListening
            Dim ctx As HttpListenerContext
            Try
                ctx = _listener.GetContext()
            Catch
                Exit While
            End Try
            Try
                Answer(ctx)
            Catch
                ctx.Response.StatusCode = 500
            Finally
                ctx.Response.Close()
            End Try
        End While
    End Sub

    ''' <summary>
    ''' A SOAP call (a POST with an envelope) gets an envelope whose result is the refusal, in the
    ''' namespace of the called operation; anything else gets the refusal as plain text.
    ''' </summary>
    Private Sub Answer(ctx As HttpListenerContext)
        Dim body As String
        Using r As New IO.StreamReader(ctx.Request.InputStream, Encoding.UTF8)
            body = r.ReadToEnd()
        End Using
        Dim reply As String = Refusal
        Dim contentType = "text/plain; charset=utf-8"
        If body.Contains("Envelope") Then
            Dim doc As New XmlDocument()
            doc.LoadXml(body)
            Dim ns As New XmlNamespaceManager(doc.NameTable)
            Dim envNs = doc.DocumentElement.NamespaceURI
            ns.AddNamespace("s", envNs)
            Dim op = doc.SelectSingleNode("/s:Envelope/s:Body/*", ns)
            reply = String.Format("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""{0}""><soap:Body><{1}Response xmlns=""{2}""><{1}Result>{3}</{1}Result></{1}Response></soap:Body></soap:Envelope>",
                                  envNs, op.LocalName, op.NamespaceURI, System.Security.SecurityElement.Escape(Refusal))
            contentType = If(envNs.Contains("2003/05"), "application/soap+xml; charset=utf-8", "text/xml; charset=utf-8")
        End If
        Dim bytes = Encoding.UTF8.GetBytes(reply)
        ctx.Response.ContentType = contentType
        ctx.Response.ContentLength64 = bytes.Length
        ctx.Response.OutputStream.Write(bytes, 0, bytes.Length)
    End Sub

End Module
