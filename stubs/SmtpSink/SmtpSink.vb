' Stands for the mail server the suite sends to: a local SMTP sink for runs and tests. It listens on
' 127.0.0.1, port $SMTP_SINK_PORT (default 2525), accepts every message and writes each one as a file
' <time>-<n>.eml into $SMTP_SINK_DIR (default /tmp/smtp-sink), headed by X-Envelope-From and
' X-Envelope-To lines that carry the SMTP envelope (Bcc recipients are only there).
Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Threading

Module SmtpSink
    Private ReadOnly dir As String = If(Environment.GetEnvironmentVariable("SMTP_SINK_DIR"), "/tmp/smtp-sink")
    Private ReadOnly latin1 As Text.Encoding = Text.Encoding.GetEncoding(28591)
    Private count As Integer

    Sub Main()
        Directory.CreateDirectory(dir)
        Dim listener As New TcpListener(IPAddress.Loopback, CInt(If(Environment.GetEnvironmentVariable("SMTP_SINK_PORT"), "2525")))
        listener.Start()
        Do
            Dim t As New Thread(AddressOf Serve) With {.IsBackground = True}
            t.Start(listener.AcceptTcpClient())
        Loop
    End Sub

    Sub Serve(ByVal client As Object)
        Using c As TcpClient = CType(client, TcpClient)
            Dim r As New StreamReader(c.GetStream(), latin1)
            Dim w As New StreamWriter(c.GetStream(), latin1) With {.AutoFlush = True, .NewLine = vbCrLf}
            Dim from As String = "", rcpt As New List(Of String)
            Try
            w.WriteLine("220 smtp-sink ready")
            Do
                Dim line As String = r.ReadLine()
                If line Is Nothing Then Exit Do
                Dim cmd As String = line.ToUpperInvariant()
                If cmd.StartsWith("MAIL FROM:") Then
                    from = line.Substring(10).Trim()
                    rcpt.Clear()
                ElseIf cmd.StartsWith("RCPT TO:") Then
                    rcpt.Add(line.Substring(8).Trim())
                ElseIf cmd = "DATA" Then
                    w.WriteLine("354 end with <CRLF>.<CRLF>")
                    Dim msg As New Text.StringBuilder("X-Envelope-From: " & from & vbCrLf & "X-Envelope-To: " & String.Join(", ", rcpt) & vbCrLf)
                    line = r.ReadLine()
                    Do Until line Is Nothing OrElse line = "."
                        msg.Append(If(line.StartsWith("."), line.Substring(1), line) & vbCrLf)
                        line = r.ReadLine()
                    Loop
                    File.WriteAllText(Path.Combine(dir, String.Format("{0:yyyyMMddHHmmss}-{1:D4}.eml", Now, Interlocked.Increment(count))), msg.ToString(), latin1)
                ElseIf cmd = "QUIT" Then
                    w.WriteLine("221 bye")
                    Exit Do
                End If
                ' EHLO, HELO, RSET, NOOP and the rest are simply accepted.
                w.WriteLine("250 OK")
            Loop
            Catch ex As IOException
                ' A client that hangs up (the start-up probe of build.sh does) ends only its own session.
            End Try
        End Using
    End Sub
End Module
