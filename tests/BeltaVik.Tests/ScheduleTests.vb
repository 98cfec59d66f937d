Imports System.IO
Imports System.Data.SQLite
Imports System.Reflection
Imports Microsoft.Office.Interop
Imports Microsoft.Win32
Imports Xunit
Imports BeltaVik

' Issue 15: a campaign scheduled for later (Schedule, FormPickSchedule, the side pane), run by the
' scheduler gschedule (004).
Public Class ScheduleTests
    ReadOnly tmp As String = TestHost.Fresh()
    ReadOnly m As AddinModule = TestHost.StartAddin(False)
    ReadOnly token As String = Guid.NewGuid.ToString("N").Substring(0, 10)

    Sub New()
        m.RaiseStartupComplete(m.HostApplication) ' the trial starts
    End Sub

    ' A draft with subject Later <token> to a text list of the given addresses, in its inspector.
    Private Function Draft(ParamArray addresses() As String) As Outlook.Inspector
        Dim list = Path.Combine(tmp, "list.txt")
        File.WriteAllLines(list, addresses)
        Dim i = TestHost.NewMail(m, list, "<p>Hello</p>")
        i.CurrentItem.Subject = "Later " & token
        i.CurrentItem.Save()
        Return i
    End Function

    Private Function Rows() As DataRowCollection
        Dim dt As New DataTable
        Using da As New SQLiteDataAdapter("SELECT * FROM schedule ORDER BY id", "Data Source=" & WELLANO_Config.DbFile)
            da.Fill(dt)
        End Using
        Return dt.Rows
    End Function

    ' Row i's values and that its job decrypts with its session to the session file of spec.
    Private Sub AssertSchedule(i As Integer, at As Date, name As String, list As String, spec As String)
        Dim r = Rows()(i), dir As String = r("schedule_path"), sessionPath As String = r("session_path")
        Assert.Equal({at.Ticks.ToString, Format(at, "dd MMM yyyy HH:mm"), name, list, "0", "Waiting"},
                     {"date", "display_date", "campaign_name", "list_path", "run_status", "status"}.Select(Function(k) CStr(r(k))))
        Assert.StartsWith(WELLANO_Config.SchedulePath & "\", dir)
        Assert.StartsWith(WELLANO_Config.SessionPath & "\" & Format(at, "ddMMyyHHmmss"), sessionPath)
        Dim c = WELLANO_Config.Deserialize(), expected = Path.Combine(tmp, i & ".cfg")
        c.m_mailinglist = spec
        c.m_workingPath = sessionPath
        c.SerializeSession(expected)
        Dim job As New CAPICOM.EncryptedData
        job.SetSecret(r("session"))
        job.Decrypt(File.ReadAllText(dir & "\beltavik.job"))
        Assert.Equal(File.ReadAllText(expected), job.Content)
        Assert.Contains("Subject: Later " & token, File.ReadAllText(dir & "\beltavik.eml"))
        Assert.Equal("Later " & token, CType(m.OutlookApp.Session.OpenSharedItem(dir & "\beltavik.msg"), Outlook.MailItem).Subject)
    End Sub

    <Fact> Sub CreateNewScheduleWritesMessagesJobAndWaitingRow()
        Dim insp = Draft("a@example.com"), list As String = insp.CurrentItem.To
        Dim due = Date.Today.AddDays(1).AddHours(9)
        Assert.True(New Schedule(insp, due, list, list & ",TEXT", "Spring").CreateNewSchedule())
        Assert.Equal(1, Schedule.Count)
        AssertSchedule(0, due, "Spring", list, list & ",TEXT")
    End Sub

    ' OK for tomorrow (or the given day) at 23:59 with the campaign name; returns the texts of the
    ' message boxes shown (Yes to a question) until the form closes or is idle again.
    Private Function Pick(f As FormPickSchedule, name As String, Optional day As Date = Nothing) As List(Of String)
        Dim shown As New List(Of String)
        f.dtPicker.Value = If(day = Nothing, Date.Today.AddDays(1), day)
        f.MinuteComboBox.Text = "59"
        f.HourComboBox.Text = "23"
        f.TextBoxCampaignName.Text = name
        TestHost.Answering(Sub()
                               f.CreateScheduleButton.PerformClick()
                               Dim until = Date.Now.AddSeconds(60)
                               Do While Not f.IsDisposed AndAlso f.Cursor Is Cursors.WaitCursor AndAlso Date.Now < until
                                   Application.DoEvents()
                               Loop
                           End Sub, Sub(b)
                                        shown.Add(b.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(b))
                                        If shown.Last.EndsWith("?") Then b.DialogResult = DialogResult.Yes Else b.Close()
                                    End Sub)
        Return shown
    End Function

    <Fact> Sub FormRefusesPastDateAndQuotesThenAutoSchedulesEachPart()
        Dim f As New FormPickSchedule(Draft("a@example.com", "b@example.com", "c@example.com"))
        f.Show()
        Assert.Equal({"This schedule occurs in the past." & Environment.NewLine & "Only future date is acceptable"}, Pick(f, "Spring", Date.Today.AddDays(-1)))
        Assert.Equal({"Campaign name cannot contain ' or "" characters."}, Pick(f, "Bob's"))
        Assert.Equal(0, Schedule.Count)
        ' One address a part, every 30 minutes; gschedule.exe is started from the install folder: none here.
        f.CheckBoxAutoSchedule.Checked = True
        f.TextBoxNumEmail.Text = "1"
        f.ComboBoxMinutes.Text = "30"
        Const appPaths = "HKEY_LOCAL_MACHINE\" & WELLANO_Config.regBeltaVik
        Dim install = Registry.GetValue(appPaths, "Path", Nothing)
        Registry.SetValue(appPaths, "Path", tmp)
        Try
            Assert.Equal("3 schedules added successfully", Pick(f, "Spring").Last)
        Finally
            Registry.SetValue(appPaths, "Path", install)
        End Try
        Assert.True(f.IsDisposed)
        Assert.Equal(3, Schedule.Count)
        For i = 0 To 2
            Dim part = tmp & "\list_" & (i + 1) & ".txt"
            AssertSchedule(i, Date.Today.AddDays(2).AddMinutes(30 * i - 1), "Spring", part, part & ",TEXT")
        Next
    End Sub

    <Fact> Sub SidePaneShowsTheSelectedScheduleItemInItsFolderOnly()
        Dim app As Outlook.Application = m.OutlookApp
        Dim inbox = app.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderInbox)
        Dim post As Outlook.PostItem = app.CreateItem(Outlook.OlItemType.olPostItem)
        Dim item As OutlookStandIn.StoreItem = post.MAPIOBJECT
        For Each p In {"BeltaVikScheduleId=7", "BeltaVikScheduleCompleted=No", "BeltaVikMailingList=/x/list.txt"}
            item(OutlookStandIn.MailStore.NamedTag("{00020329-0000-0000-C000-000000000046}", p.Split("="c)(0)) Or &H1E) = p.Split("="c)(1)
        Next
        item(OutlookStandIn.MailStore.NamedTag("{00020329-0000-0000-C000-000000000046}", "BeltaVikScheduleDate") Or &H40) = New Date(2030, 1, 2, 15, 4, 0)
        Dim explorer = app.Explorers.Add(inbox.Folders.Add("BeltaVik Schedule"))
        explorer.Display()
        explorer.AddToSelection(post)
        Using pane As New ADXOlFormSchedule With {.OutlookAppObj = app}
            pane.RaiseSelectionChange()
            Assert.True(pane.Visible)
            Assert.Equal({"02/01/2030 03:04 PM", "list.txt", "No"}, {pane.ScheduleDateLabel.Text, pane.MailingListLabel.Text, pane.ScheduleStatusLabel.Text})
            explorer.CurrentFolder = inbox
            pane.RaiseSelectionChange()
            Assert.False(pane.Visible)
        End Using
        explorer.Close()
    End Sub

    ' The scheduler's own tick runs a schedule the add-in made, due now, through the engine to the sink.
    <Fact> Sub DueScheduleIsRunByTheSchedulerToTheSink()
        Dim c = WELLANO_Config.Deserialize()
        c.m_senderEmail = "sender@example.com"
        c.Serialize()
        Dim s As New Schedule(Draft(token & "@example.com"), Date.Now, "list.txt", Path.Combine(tmp, "list.txt") & ",TEXT", "Spring " & token)
        Assert.True(s.CreateNewSchedule())
        Dim scheduler As New gschedule.Form1
        Try
            GetType(gschedule.Form1).GetMethod("WatchTimer_Tick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(scheduler, {Nothing, EventArgs.Empty})
        Finally
            ' A tray icon left to its finalizer hangs Mono at unload.
            CType(GetType(gschedule.Form1).GetProperty("NotifyIcon1", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(scheduler), NotifyIcon).Visible = False
            scheduler.Dispose()
            With CType(GetType(gschedule.Form1).GetField("m", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), Threading.Mutex)
                .ReleaseMutex() ' Mono keeps an owned mutex's name past Close
                .Close()
            End With
        End Try
        Assert.Equal("Done", Rows()(0)("status"))
        Dim sessionPath As String = Rows()(0)("session_path")
        Assert.Equal("Spring " & token, File.ReadAllText(sessionPath & "/campaign.info").Trim)
        Assert.NotNull(m.OutlookApp.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderSentMail).Items("Later " & token))
        Dim sink = If(Environment.GetEnvironmentVariable("SMTP_SINK_DIR"), "/tmp/smtp-sink")
        For i = 1 To 300
            If File.Exists(sessionPath & "/report.html") Then Exit For
            Threading.Thread.Sleep(200)
        Next
        Assert.Equal(token & "@example.com,Sent", File.ReadAllText(sessionPath & "/report.txt").Trim)
        Assert.Contains(Directory.GetFiles(sink), Function(f) File.ReadAllText(f).Contains("Later " & token))
    End Sub
End Class
