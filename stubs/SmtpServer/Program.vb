' Stand-in for the mail server (SMTP can't be had here): listens on 127.0.0.1, accepts any login,
' and keeps each message it is given as <folder>/<n>.eml, with the envelope recipients first as
' "X-Envelope-To:" lines, so that a test can read the recipients and the attachments.
Imports System.Net
Imports System.Net.Sockets
Imports System.IO
Imports System.Text

Public Module Program

    Private _listener As TcpListener
    Private _folder As String
    Private _count As Integer

    Public Sub Main(args As String())
        Dim port = If(args.Length > 0, CInt(args(0)), CInt(If(Environment.GetEnvironmentVariable("SMTP_PORT"), "2525")))
        Dim folder = If(args.Length > 1, args(1), If(Environment.GetEnvironmentVariable("SMTP_SPOOL"), Path.Combine(Path.GetTempPath(), "norritec-smtp")))
        Start(port, folder)
        Console.WriteLine("SMTP stand-in on 127.0.0.1:{0}, messages in {1}", port, folder)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

    ''' <summary>Starts listening in the background; tests call it in process.</summary>
    Public Sub Start(port As Integer, folder As String)
        If _listener IsNot Nothing Then Return
        _folder = folder
        Directory.CreateDirectory(folder)
        _listener = New TcpListener(IPAddress.Loopback, port)
        _listener.Start()
        Dim t As New Threading.Thread(AddressOf Serve) With {.IsBackground = True}
        t.Start()
    End Sub

    Private Sub Serve()
        While True
            Dim client As TcpClient
            Try
                client = _listener.AcceptTcpClient()
            Catch
                Exit While
            End Try
            Dim t As New Threading.Thread(Sub() Session(client)) With {.IsBackground = True}
            t.Start()
        End While
    End Sub

    Private Sub Session(client As TcpClient)
        Using client
            Dim stream = client.GetStream()
            Dim reader As New StreamReader(stream, Encoding.ASCII)
            Dim writer As New StreamWriter(stream, Encoding.ASCII) With {.NewLine = vbCrLf, .AutoFlush = True}
            Dim recipients As New List(Of String)
            writer.WriteLine("220 localhost SMTP stand-in")
            Do
                Dim line = reader.ReadLine()
                If line Is Nothing Then Exit Do
                Dim verb = line.Split(" "c)(0).ToUpperInvariant()
                Select Case verb
                    Case "EHLO"
                        writer.WriteLine("250-localhost")
                        writer.WriteLine("250 AUTH LOGIN PLAIN")
                    Case "HELO", "NOOP"
                        writer.WriteLine("250 OK")
                    Case "AUTH"
                        Dim parts = line.Split(" "c)
                        If parts(1).ToUpperInvariant() = "LOGIN" Then
                            If parts.Length < 3 Then
                                writer.WriteLine("334 VXNlcm5hbWU6")
                                reader.ReadLine()
                            End If
                            writer.WriteLine("334 UGFzc3dvcmQ6")
                            reader.ReadLine()
                        ElseIf parts.Length < 3 Then
                            writer.WriteLine("334 ")
                            reader.ReadLine()
                        End If
                        writer.WriteLine("235 Authentication successful")
                    Case "MAIL"
                        recipients.Clear()
                        writer.WriteLine("250 OK")
                    Case "RCPT"
                        ' Any address is taken, even with no MAIL before it, whereas RFC 5321 has
                        ' a server answer a RCPT out of order with 503.
                        recipients.Add(line.Substring(line.IndexOf(":"c) + 1).Trim().Trim("<"c, ">"c))
                        writer.WriteLine("250 OK")
                    Case "DATA"
                        ' DATA is taken even when no RCPT was accepted; RFC 5321 has the server
                        ' refuse that with 503, but this stub then writes a message with no
                        ' X-Envelope-To lines.
                        writer.WriteLine("354 End data with <CR><LF>.<CR><LF>")
                        Dim message As New StringBuilder()
                        For Each r In recipients
                            message.Append("X-Envelope-To: ").Append(r).Append(vbCrLf)
                        Next
                        Do
                            Dim dataLine = reader.ReadLine()
                            If dataLine Is Nothing OrElse dataLine = "." Then Exit Do
                            If dataLine.StartsWith("..") Then dataLine = dataLine.Substring(1)
                            message.Append(dataLine).Append(vbCrLf)
                        Loop
                        Dim n = Threading.Interlocked.Increment(_count)
                        File.WriteAllText(Path.Combine(_folder, String.Format("{0:yyyyMMddHHmmssfff}-{1}.eml", DateTime.Now, n)), message.ToString(), Encoding.ASCII)
                        writer.WriteLine("250 OK: queued")
                    Case "RSET"
                        recipients.Clear()
                        writer.WriteLine("250 OK")
                    Case "QUIT"
                        writer.WriteLine("221 Bye")
                        Exit Do
                    Case Else
                        writer.WriteLine("502 Command not implemented")
                End Select
            Loop
        End Using
    End Sub

End Module
