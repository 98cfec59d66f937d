Imports System.IO
Imports System.Threading
Imports Microsoft.Win32
Imports Xunit
Imports BeltaVik

' The jobs that come with the add-in's start, each through AddinModule's handlers as the host clicks
' them; the add-in runs in its trial (the licence stand-in refuses) on a fresh mailbox and user folder.
Public Class AddinJobsTests
    Implements IDisposable
    ReadOnly tmp As String = Fresh()
    ReadOnly m As AddinModule = StartAddin(False)
    Const AppPaths = "HKEY_LOCAL_MACHINE\Software\Microsoft\Windows\CurrentVersion\App Paths\beltavik.exe"

    Sub New()
        m.RaiseStartupComplete(m.HostApplication)
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        m.RaiseBeginShutdown()
    End Sub

    Private Shared Function WaitForFile(file As String) As String
        For i = 1 To 100
            If IO.File.Exists(file) AndAlso New FileInfo(file).Length > 0 Then Return IO.File.ReadAllText(file).TrimEnd()
            Thread.Sleep(100)
        Next
        Return Nothing
    End Function

    ' Start-up with an explorer: registry defaults, user folders, shipped files copied, the trial welcome.
    <Fact> Sub StartupSetsUpTheUserAndWelcomesToTheTrial()
        Registry.CurrentUser.DeleteSubKeyTree(WELLANO_Config.regKey, False)
        Fresh()
        Dim s = StartAddin()
        Dim left As String = Nothing
        Dim shown = Answering(Sub() s.RaiseStartupComplete(s.HostApplication),
                              Sub(f)
                                  If TypeOf f Is FormWelcome Then left = CType(f, FormWelcome).Day.Text & ", " & CType(f, FormWelcome).Time.Text
                                  f.Close()
                              End Sub)
        Assert.Equal("30 days left, 15 runs left", left)
        Dim user = WELLANO_Config.runtime.userPath
        For Each p In {"session", "schedule", "preview", "distribution list", "config.xml", "report.xsl", "preview/tpl.oft"}
            Assert.True(File.Exists(Path.Combine(user, p)) OrElse Directory.Exists(Path.Combine(user, p)), p)
        Next
        Assert.Equal("en", Registry.GetValue("HKEY_CURRENT_USER\" & WELLANO_Config.regKey, "Language", Nothing))
        Assert.Equal("Y", Registry.GetValue("HKEY_CURRENT_USER\" & WELLANO_Config.regKey, "Display WordMail Warning", Nothing))
    End Sub

    <Fact> Sub TrialGateOpensOnAFreshMailboxAndClosesOnceTheRunsAreUsedUp()
        Dim status As String = Nothing
        ModPicture.Connect(status)
        Assert.Equal("Connected", status)
        For i = 1 To 15
            ModPicture.TryCImage(status)
            Assert.Equal("Connected", status)
        Next
        ModPicture.Connect(status)
        Assert.Equal("Disconnected", status)
    End Sub

    <Fact> Sub AboutShowsTheEvaluationLicence()
        Dim licence As String = Nothing
        Answering(AddressOf m.AboutBeltaVikButton.PerformClick, Sub(f)
                                                                    licence = CType(f, FormAbout).License.Text
                                                                    f.Close()
                                                                End Sub)
        Assert.Equal("License Status: Evaluation", licence)
    End Sub

    <Fact> Sub ActivateIsRefused()
        Dim texts As New List(Of String)
        Answering(AddressOf m.ActivateBeltaVikButton.PerformClick,
                  Sub(f)
                      Dim sn = TryCast(f, FrmSn)
                      If sn Is Nothing Then
                          texts.Add(MessageText(f))
                          f.Close()
                      Else
                          sn.TextBoxName.Text = "Ann Lee"
                          sn.TextBoxRegCode1.Text = "AB12-CD34-EF56-GH78-IJ90-KL12"
                          sn.BeginInvoke(Sub()
                                             sn.ButtonRegister.PerformClick()
                                             sn.Close()
                                         End Sub)
                      End If
                  End Sub)
        Assert.Equal({"Activation failed"}, texts)
        Assert.NotEqual(FormWindowState.Normal, ModPretty.WinFormState)
    End Sub

    <Fact> Sub BuyOnTheWelcomeIsAnsweredUnpaid()
        Dim s = StartAddin()
        Dim texts As New List(Of String)
        Answering(Sub() s.RaiseStartupComplete(s.HostApplication),
                  Sub(f)
                      If TypeOf f Is FormWelcome Then
                          f.BeginInvoke(Sub()
                                            CType(f, FormWelcome).ButtonBuy.PerformClick()
                                            f.Close()
                                        End Sub)
                      Else
                          texts.Add(MessageText(f))
                          f.Close()
                      End If
                  End Sub)
        Assert.Contains(texts, Function(t) t.StartsWith("[-25] An error has occurred. This order has not gone through."))
    End Sub

    ' Here no program opens a URL (Mono's Process.Start(url) starts none): each falls back to its message.
    <Fact> Sub OnlineManualAndProductUpdateFallBackToTheirMessage()
        Dim texts As New List(Of String)
        Answering(Sub()
                      m.OnlineManualButton.PerformClick()
                      m.RibbonTabProductUpdateButton.PerformClick()
                  End Sub, Sub(f)
                               texts.Add(MessageText(f))
                               f.Close()
                           End Sub)
        Assert.Equal({Global.BeltaVik.My.MySettings.Default.URLTEXT_1008, Global.BeltaVik.My.MySettings.Default.URLTEXT_1005}, texts)
    End Sub

    <Fact> Sub SendForAssistanceStartsTechSupportInfoWithSessionAndId()
        Dim install = Directory.CreateDirectory(Path.Combine(tmp, "install")).FullName
        File.WriteAllText(Path.Combine(install, "TechSupportInfo.exe"), "#!/bin/sh" & vbLf & "echo ""$@"" > """ & install & "/args""" & vbLf)
        Process.Start("chmod", "+x """ & Path.Combine(install, "TechSupportInfo.exe") & """").WaitForExit()
        Dim installed = Registry.GetValue(AppPaths, "Path", Nothing)
        Registry.SetValue(AppPaths, "Path", install & "/")
        Try
            m.SendForAssistanceButton.PerformClick()
            Assert.Equal(WELLANO_Config.SessionPath & "," & New WELLANO_Loop().Sid, WaitForFile(Path.Combine(install, "args")))
        Finally
            Registry.SetValue(AppPaths, "Path", installed)
        End Try
    End Sub

    <Fact> Sub LocateReportFilesOpensTheSessionFolder()
        Dim log = Path.Combine(tmp, "stubs.log")
        Environment.SetEnvironmentVariable("STUB_LOG", log)
        m.RibbonTabLocateReportFilesButton.PerformClick()
        Assert.Equal("explorer " & WELLANO_Config.SessionPath.Replace("\", "/"), WaitForFile(log))
    End Sub

    <Fact> Sub DeleteAllReportsEmptiesTheSessionFolder()
        File.WriteAllText(Directory.CreateDirectory(WELLANO_Config.SessionPath & "\151226_1").FullName & "/report.html", "<p/>")
        Dim texts As New List(Of String)
        Answering(AddressOf m.RibbonTabDeleteReportsButton.PerformClick, Sub(f)
                                                                             texts.Add(MessageText(f))
                                                                             If texts.Count = 1 Then Press(f, DialogResult.Yes) Else f.Close()
                                                                         End Sub)
        Assert.Equal({"Are you sure you want to delete ALL report files?", "Successfully deleted BeltaVik delivery reports"}, texts)
        Assert.Empty(Directory.GetFileSystemEntries(WELLANO_Config.SessionPath))
    End Sub

    ' Entries per report page: a value up to the maximum (100) is kept, a larger one refused (the
    ' shipped 50 stays), zero falls back to the maximum.
    <Theory>
    <InlineData("30", 30)>
    <InlineData("150", 50)>
    <InlineData("0", 100)>
    Sub ReportPaginationKeepsRefusesOrFallsBack(entry As String, expected As Integer)
        Answering(AddressOf m.RibbonTabReportPaginationButton.PerformClick,
                  Sub(f)
                      If TypeOf f Is FormInput Then
                          CType(f, FormInput).TextBoxInput.Text = entry
                          CType(f, FormInput).ButtonOK.PerformClick()
                      Else
                          f.Close()
                      End If
                  End Sub)
        Assert.Equal(expected, WELLANO_Config.Deserialize().m_reportPerPage)
    End Sub

    <Fact> Sub InspectorActivateListsTheTagsAndInsertTagPastesOne()
        Dim csv = Path.Combine(tmp, "list.csv")
        File.WriteAllText(csv, "First Name,Email" & vbCrLf & "Ann,ann@example.com" & vbCrLf)
        Dim mail = NewMail(m, csv, "<html><body><p>Hi </p></body></html>").CurrentItem
        Assert.Equal({"Date & Time", "Dear Sir or Madam,", "Best regards,", "To unsubscribe, reply with UNSUBSCRIBE in the subject.", "FIRST_NAME", "EMAIL"},
                     m.FrequentPhaseDropDown.Items.Select(Function(i) i.Caption))
        m.FrequentPhaseDropDown.PerformAction(4)
        Assert.Equal("<html><body><p>Hi </p>#FIRST_NAME#</body></html>", mail.HTMLBody)
    End Sub

    <Fact> Sub HtmlSourceEditPageIsBoundToTheBody()
        Dim inspector = NewMail(m, Nothing, "<p>a</p>")
        m.MenuIHtmlSourceEditButton.PerformClick()
        Assert.Equal("HTML Source Edit", inspector.CurrentFormPage)
        Dim box = inspector.ModifiedFormPages("HTML Source Edit").Controls._GetItemByIndex(0)
        Assert.Equal("<p>a</p>", box.Text)
        box.Text = "<p>b</p>"
        Assert.Equal("<p>b</p>", inspector.CurrentItem.HTMLBody)
    End Sub

    <Fact> Sub AddWebPageTakesTheBrowsersDocument()
        Dim mail = NewMail(m, Nothing, "<p>old</p>").CurrentItem
        Dim page As String = "unset"
        Answering(AddressOf m.RibbonTabAddWebPageButton.PerformClick, Sub(f)
                                                                          Dim w = CType(f, FormWeb)
                                                                          w.TextBoxURL.Text = "example.com"
                                                                          w.ButtonGo.PerformClick()
                                                                          page = w.WebBrowser1.DocumentText
                                                                          w.ButtonAddToEmail.PerformClick()
                                                                      End Sub)
        Assert.Equal(page, mail.HTMLBody)
    End Sub

    <Fact> Sub AddHtmlReplacesTheBody()
        Dim mail = NewMail(m, Nothing, "<p>old</p>").CurrentItem
        Answering(AddressOf m.RibbonTabAddHTMLButton.PerformClick, Sub(f)
                                                                       CType(f, FormText).TextBoxHTMLSource.Text = "<b>new</b>"
                                                                       CType(f, FormText).ButtonAddHTML.PerformClick()
                                                                   End Sub)
        Assert.Equal("<b>new</b>", mail.HTMLBody)
    End Sub

    ' Only the placeholder goes when the box is entered; pasted source stays when focus comes back.
    <Fact> Sub AddHtmlKeepsTheSourceWhenTheBoxIsEnteredAgain()
        Dim mail = NewMail(m, Nothing, "<p>old</p>").CurrentItem
        Answering(AddressOf m.RibbonTabAddHTMLButton.PerformClick, Sub(f)
                                                                       Dim t = CType(f, FormText)
                                                                       t.TextBoxHTMLSource.Focus()
                                                                       t.TextBoxHTMLSource.Text = "<b>new</b>"
                                                                       t.ButtonAddHTML.Focus()
                                                                       t.TextBoxHTMLSource.Focus()
                                                                       t.ButtonAddHTML.PerformClick()
                                                                   End Sub)
        Assert.Equal("<b>new</b>", mail.HTMLBody)
    End Sub
End Class
