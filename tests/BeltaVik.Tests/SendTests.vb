Imports System.IO
Imports Microsoft.Office.Interop
Imports Xunit
Imports BeltaVik

' Issue 14: send now (engine beltavik.exe to the SMTP sink), send test e-mail, send with Outlook and
' preview, each from its button on a draft in the host's stand-ins.
Public Class SendTests
    ReadOnly tmp As String = TestHost.Fresh()
    ReadOnly token As String = Guid.NewGuid().ToString("N").Substring(0, 10)
    ReadOnly m As AddinModule
    ReadOnly sink As String = If(Environment.GetEnvironmentVariable("SMTP_SINK_DIR"), "/tmp/smtp-sink")

    Sub New()
        m = TestHost.StartAddin(False)
        m.RaiseStartupComplete(m.HostApplication)
        WELLANO_Config.Valid = True
        Dim c As WELLANO_Config = WELLANO_Config.Deserialize()
        c.m_senderEmail = "sender@example.com"
        c.Serialize()
    End Sub

    Private Function List(name As String, ParamArray lines() As String) As String
        File.WriteAllLines(Path.Combine(tmp, name), lines)
        Return Path.Combine(tmp, name)
    End Function

    ' Clicks a button with a draft to [to] open; answers the campaign name.
    Private Sub Click(button As Action, [to] As String, html As String)
        TestHost.NewMail(m, [to], html).CurrentItem.Subject = "Offer " & token
        TestHost.Answering(button, Sub(f)
                                       If TypeOf f Is FormInput Then CType(f, FormInput).TextBoxInput.Text = "Spring " & token
                                       f.Close()
                                   End Sub)
    End Sub

    ' The sink's messages to addresses of this test, waiting (bounded) for count of them.
    Private Function Sunk(count As Integer) As String()
        Dim found() As String = {}
        For i = 1 To 300
            found = Directory.GetFiles(sink).Select(AddressOf File.ReadAllText).Where(Function(t) t.Contains(token & "@")).ToArray()
            If found.Length >= count Then Exit For
            Threading.Thread.Sleep(200)
        Next
        Return found
    End Function

    Private Function Session() As String
        Dim dirs() As String = Directory.GetDirectories(WELLANO_Config.SessionPath)
        Assert.Single(dirs)
        Assert.StartsWith(Format(Date.Today, "ddMMyy"), Path.GetFileName(dirs(0)))
        For i = 1 To 300
            If File.Exists(Path.Combine(dirs(0), "report.html")) Then Exit For
            Threading.Thread.Sleep(200)
        Next
        Return dirs(0)
    End Function

    <Fact> Sub SendNowToTextListReachesSinkAndLeavesSessionFiles()
        Dim txt = List("list.txt", "a" & token & "@example.com", "b" & token & "@example.com", "c" & token & "@example.com")
        Click(AddressOf m.SendBeltaVikRibbonButton.PerformClick, txt, "<p>Hello</p>")
        Assert.Equal(3, Sunk(3).Length)
        Dim dir = Session()
        For Each f In {"beltavik.eml", "beltavik.cfg", "campaign.info", "beltavik.log", "report.txt", "report.html"}
            Assert.True(File.Exists(Path.Combine(dir, f)), f)
        Next
        Assert.Equal("Spring " & token, File.ReadAllLines(Path.Combine(dir, "campaign.info"))(0))
        Assert.Equal(3, File.ReadAllLines(Path.Combine(dir, "report.txt")).Count(Function(l) l.EndsWith(",Sent")))
    End Sub

    <Fact> Sub SendNowToCsvListFillsMergeFields()
        Dim csv = List("list.csv", "First Name,EMAIL", "Ann,a" & token & "@example.com", "Bob,b" & token & "@example.com", "Cy,c" & token & "@example.com")
        WELLANO_Config.MailingList = csv & ",CSV,1,HEADER"
        Click(AddressOf m.SendBeltaVikRibbonButton.PerformClick, csv, "<p>Dear #FIRST_NAME#</p>")
        Dim mails = Sunk(3)
        Assert.Equal(3, mails.Length)
        For Each who In {"Ann", "Bob", "Cy"}
            Assert.Single(mails, Function(t) t.Contains("Dear " & who) AndAlso t.Contains(who.ToLower()(0) & token & "@"))
        Next
        Session()
    End Sub

    <Fact> Sub InvalidToStopsWithItsMessage()
        Dim info As String = Nothing
        TestHost.NewMail(m, Path.Combine(tmp, "missing.txt"))
        TestHost.Answering(AddressOf m.SendBeltaVikRibbonButton.PerformClick, Sub(f)
                                                                                   If TypeOf f Is FormMessageBox Then info = CType(f, FormMessageBox).info.Text
                                                                                                                               f.Close()
                                                                               End Sub)
        Assert.StartsWith("Path not found. The distribution file/list is invalid.", info)
        Assert.Empty(Directory.GetDirectories(WELLANO_Config.SessionPath))
    End Sub

    <Fact> Sub SendTestWritesTestListAndSendsOne()
        Dim address = "t" & token & "@example.com"
        Click(AddressOf m.SendTestEmailRibbonButton.PerformClick, address, "<p>Test</p>")
        Assert.Equal({address}, File.ReadAllLines(Path.Combine(WELLANO_Config.PreviewPath, "testMailingList.txt")))
        Session()
        Assert.Single(Sunk(1))
    End Sub

    <Fact> Sub SendWithOutlookSendsOneItemPerAddress()
        Dim csv = List("list.csv", "NAME,EMAIL", "Ann,a@example.com", "Bob,b@example.com")
        WELLANO_Config.MailingList = csv & ",CSV,1,HEADER"
        Click(AddressOf m.SendWithOutlookRibbonButton.PerformClick, csv, "<p>Dear #NAME#, #EMAIL_ADDRESS#</p>")
        Dim sent = m.OutlookApp.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderSentMail).Items.Cast(Of Outlook.MailItem)
        Assert.Equal({"a@example.com", "b@example.com"}, sent.Select(Function(i) i.To).OrderBy(Function(s) s))
        Assert.Contains(sent, Function(i) i.HTMLBody.Contains("Dear Ann, a@example.com") AndAlso i.Subject = "Offer " & token)
    End Sub

    ' A read receipt asks for a disposition notification to the sender, a delivery report for a
    ' return receipt.
    <Theory>
    <InlineData(True, "disposition-notification-to", "return-receipt-to")>
    <InlineData(False, "return-receipt-to", "disposition-notification-to")>
    Sub ReceiptRequestWritesItsOwnHeader(readReceipt As Boolean, header As String, other As String)
        Dim draft As Outlook.MailItem = TestHost.NewMail(m, Nothing, "<p>Receipt</p>").CurrentItem
        If readReceipt Then draft.ReadReceiptRequested = True Else draft.OriginatorDeliveryReportRequested = True
        draft.Save()
        Assert.True(WELLANO_SendBeltaVik.SaveEml(draft, tmp, WELLANO_Config.Deserialize(), False))
        Dim lines = File.ReadAllLines(Path.Combine(tmp, WELLANO_Config.msgFileName)).Select(Function(l) l.ToLower())
        Assert.Contains(header & ": sender@example.com", lines)
        Assert.DoesNotContain(lines, Function(l) l.StartsWith(other & ":"))
    End Sub

    ' The user's template, then the draft's body; its embedded picture (content id in the body) is
    ' found by attachment position and content id. The draft itself stays.
    <Fact> Sub PreviewOpensTemplateWithDraftBody()
        Dim tpl As Outlook.MailItem = m.OutlookApp.CreateItem(Outlook.OlItemType.olMailItem)
        tpl.HTMLBody = "<p>Letterhead</p>"
        tpl.SaveAs(Path.Combine(WELLANO_Config.PreviewPath, "tpl.oft"))
        Dim pic = List("pic.png", "png")
        Dim draft = TestHost.NewMail(m, Nothing, "<p>Draft " & token & "<img src=""cid:img1""></p>").CurrentItem
        CType(draft.Attachments.Add(pic).MAPIOBJECT, OutlookStandIn.StoreAttachment)(&H3712001E) = "img1"
        draft.Save()
        TestHost.Answering(AddressOf m.PreviewMsgButton.PerformClick)
        ' outlook.exe /f <preview>: the host was started on it (and is closed here).
        Dim host = Process.GetProcesses().Where(Function(p) IO.File.Exists("/proc/" & p.Id & "/cmdline") AndAlso
                                                    IO.File.ReadAllText("/proc/" & p.Id & "/cmdline").Contains("/f" & vbNullChar & WELLANO_Config.PreviewPath & "\p")).ToList()
        host.ForEach(Sub(p) p.Kill())
        Assert.Single(host)
        Dim file = Directory.GetFiles(WELLANO_Config.PreviewPath, "p*.msg").Single()
        Dim preview As Outlook.MailItem = m.OutlookApp.Session.OpenSharedItem(file)
        Assert.Matches("(?s)Letterhead.*Draft " & token & "<img src=""cid:pic.png"">", preview.HTMLBody)
        Dim drafts = m.OutlookApp.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderDrafts).Items.Cast(Of Outlook.MailItem)
        Assert.Single(drafts, Function(i) i.HTMLBody.Contains("Draft " & token))
    End Sub
End Class
