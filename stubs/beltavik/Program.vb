' Stand-in for the sending engine beltavik.exe, which the add-in (002) and the scheduler (004) start as
'   beltavik.exe -s "<session folder>/beltavik.cfg" -p "100" -i "<session id>"
' It reads the session file of WELLANO_Config.SerializeSession, sends the beltavik.eml of
' WELLANO_Mail.MsgToEml over SMTP to HOST (MailKit) to every address of the DISTRIBUTION FILE
' (BCC MODE=0: one message per recipient with its #FIELD# tags filled; else one message with the
' list in Bcc) and writes beltavik.log, report.txt (address,Sent|Failed) and report.html into the
' session folder. One connection serves the whole list; -p is not used.
Imports System.IO
Imports System.Linq
Imports MailKit.Net.Smtp
Imports MimeKit

Module Program
    Private log As StreamWriter
    Private ReadOnly strict As New ParserOptions With {.AllowAddressesWithoutDomain = False}

    Function Main(ByVal args As String()) As Integer
        Dim cfgFile As String = Nothing, id As String = ""
        For i = 0 To args.Length - 2
            If args(i) = "-s" Then cfgFile = args(i + 1)
            If args(i) = "-i" Then id = args(i + 1)
        Next
        If cfgFile Is Nothing Then
            Console.Error.WriteLine("usage: beltavik -s <session folder>/beltavik.cfg -p <n> -i <session id>")
            Return 2
        End If
        Dim dir As String = Path.GetDirectoryName(Path.GetFullPath(cfgFile))
        log = New StreamWriter(Path.Combine(dir, "beltavik.log"), True) With {.AutoFlush = True}
        Dim results As New List(Of String())
        Dim subject As String = ""
        Try
            Write("session " & id & " from " & cfgFile)
            Dim cfg As New Dictionary(Of String, String)
            For Each line In File.ReadAllLines(cfgFile)
                Dim eq As Integer = line.IndexOf("="c)
                If eq > 0 Then cfg(line.Substring(0, eq).Trim.ToUpper) = line.Substring(eq + 1).Trim
            Next
            Dim list = ReadList(cfg("DISTRIBUTION FILE"))
            Dim eml As Byte() = File.ReadAllBytes(cfg("MESSAGE FILE"))
            Dim template As MimeMessage = MimeMessage.Load(New MemoryStream(eml))
            subject = If(template.Subject, "")
            Dim bcc As Boolean = cfg("BCC MODE") <> "0"
            Write(String.Format("{0} recipients, {1} mode, message ""{2}""", list.Count, If(bcc, "BCC", "personalised"), subject))

            Dim host() As String = cfg("HOST").Split({","c}, 4)
            Using client As New SmtpClient()
                Dim timeout As Integer
                If Integer.TryParse(If(cfg.ContainsKey("SOCKET TIMEOUT"), cfg("SOCKET TIMEOUT"), ""), timeout) AndAlso timeout > 0 Then client.Timeout = timeout * 1000
                Try
                    client.Connect(host(0), If(host.Length > 1 AndAlso host(1) <> "", CInt(host(1)), 25), MailKit.Security.SecureSocketOptions.Auto)
                    If host.Length > 3 AndAlso host(2) <> "" AndAlso client.Capabilities.HasFlag(SmtpCapabilities.Authentication) Then client.Authenticate(host(2), host(3))
                    Write("connected to " & host(0))
                Catch ex As Exception
                    Write("cannot connect to " & host(0) & ": " & ex.Message)
                End Try
                If bcc Then
                    Dim m As MimeMessage = MimeMessage.Load(New MemoryStream(eml))
                    Dim rcpts As New List(Of MailboxAddress)
                    For Each r In list
                        Try
                            rcpts.Add(MailboxAddress.Parse(strict, r("EMAIL_ADDRESS")))
                        Catch ex As Exception
                            results.Add({r("EMAIL_ADDRESS"), "Failed: " & ex.Message})
                        End Try
                    Next
                    m.Bcc.AddRange(rcpts)
                    Dim status As String = Send(client, m, rcpts)
                    For Each a In rcpts
                        results.Add({a.Address, status})
                    Next
                Else
                    For Each r In list
                        Dim m As MimeMessage = MimeMessage.Load(New MemoryStream(eml))
                        Dim status As String
                        Try
                            If m.Subject IsNot Nothing Then m.Subject = Merge(m.Subject, r)
                            For Each part In m.BodyParts.OfType(Of TextPart)()
                                Dim text As String = part.Text
                                If Merge(text, r) <> text Then part.SetText("utf-8", Merge(text, r))
                            Next
                            Dim rcpt As MailboxAddress = MailboxAddress.Parse(strict, r("EMAIL_ADDRESS"))
                            m.To.Clear()
                            m.To.Add(rcpt)
                            status = Send(client, m, {rcpt})
                        Catch ex As Exception
                            status = "Failed: " & ex.Message
                        End Try
                        results.Add({r("EMAIL_ADDRESS"), status})
                    Next
                End If
                If client.IsConnected Then client.Disconnect(True)
            End Using
        Catch ex As Exception
            Write("error: " & ex.Message)
        End Try

        Dim sent As Integer = results.Where(Function(x) x(1) = "Sent").Count
        Using txt As New StreamWriter(Path.Combine(dir, "report.txt"))
            For Each x In results
                ' Only the word Failed here: the Failed List tool takes every status holding "Sent" as delivered.
                txt.WriteLine(x(0) & "," & If(x(1) = "Sent", "Sent", "Failed"))
            Next
        End Using
        Using html As New StreamWriter(Path.Combine(dir, "report.html"))
            html.WriteLine("<title>BeltaVik " & Net.WebUtility.HtmlEncode(subject) & "</title>")
            html.WriteLine("<html><body><p>Session {0}: {1} of {2} sent</p><table border=""1""><tr><th>Address</th><th>Status</th></tr>", Net.WebUtility.HtmlEncode(id), sent, results.Count)
            For Each x In results
                html.WriteLine("<tr><td>{0}</td><td>{1}</td></tr>", Net.WebUtility.HtmlEncode(x(0)), Net.WebUtility.HtmlEncode(x(1)))
            Next
            html.WriteLine("</table></body></html>")
        End Using
        Write(String.Format("done: {0} of {1} sent", sent, results.Count))
        log.Close()
        Return If(sent = results.Count AndAlso results.Count > 0, 0, 1)
    End Function

    ''' <summary>Each recipient: EMAIL_ADDRESS plus, for a CSV with a header, every column by its header name.</summary>
    Function ReadList(ByVal spec As String) As List(Of Dictionary(Of String, String))
        Dim f() As String = spec.Split(","c)
        Dim list As New List(Of Dictionary(Of String, String))
        If f.Length > 3 AndAlso f(1).ToUpper = "CSV" Then
            ' path,CSV,<address column, from 0>,HEADER|NOHEADER[,...]
            Dim col As Integer = CInt(f(2))
            Using p As New FileIO.TextFieldParser(f(0))
                p.SetDelimiters(",")
                Dim names() As String = If(f(3).ToUpper = "HEADER", p.ReadFields(), Nothing)
                Do Until p.EndOfData
                    Dim row() As String = p.ReadFields()
                    If row Is Nothing OrElse row.Length <= col OrElse row(col) = "" Then Continue Do
                    Dim r As New Dictionary(Of String, String)
                    If names IsNot Nothing Then
                        For c = 0 To Math.Min(row.Length, names.Length) - 1
                            r(names(c).ToUpper.Replace(" ", "_")) = row(c)
                        Next
                    End If
                    r("EMAIL_ADDRESS") = row(col)
                    list.Add(r)
                Loop
            End Using
        Else
            ' path,TEXT or a plain path: one address per line
            For Each line In File.ReadAllLines(f(0))
                If line.Trim <> "" Then list.Add(New Dictionary(Of String, String) From {{"EMAIL_ADDRESS", line.Trim}})
            Next
        End If
        Return list
    End Function

    Function Merge(ByVal text As String, ByVal fields As Dictionary(Of String, String)) As String
        For Each kv In fields
            text = text.Replace("#" & kv.Key & "#", kv.Value)
        Next
        Return text
    End Function

    Function Send(ByVal client As SmtpClient, ByVal m As MimeMessage, ByVal rcpts As IEnumerable(Of MailboxAddress)) As String
        Try
            If Not client.IsConnected Then Throw New InvalidOperationException("not connected to the SMTP server")
            Dim sender As MailboxAddress = m.From.Mailboxes.FirstOrDefault()
            If sender Is Nothing Then Throw New InvalidOperationException("the message has no From address")
            client.Send(m, sender, rcpts)
            Return "Sent"
        Catch ex As Exception
            Write("failed to " & String.Join(" ", rcpts) & ": " & ex.Message)
            Return "Failed: " & ex.Message
        End Try
    End Function

    Sub Write(ByVal text As String)
        log.WriteLine(Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & text)
    End Sub
End Module
