Imports System.IO
Imports System.Data.SQLite
Imports System.Reflection
Imports Microsoft.Win32
Imports Xunit
Imports gschedule

' Each test opens the scheduler (Form1) and closes it again, as its named mutex allows one per process;
' its profile (LocalApplicationData) and the Outlook stand-in's mailbox in a temp folder.
Public Class SchedulerTests
    Implements IDisposable
    Shared ReadOnly tmp As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "gs" & Guid.NewGuid.ToString("N"))).FullName
    ReadOnly saved As String() = {Environment.GetEnvironmentVariable("XDG_DATA_HOME"), Environment.GetEnvironmentVariable("OUTLOOK_STANDIN_STORE")}
    ReadOnly form As Form1, view As ScheduleView, conn As String
    ReadOnly port As String = If(Environment.GetEnvironmentVariable("SMTP_SINK_PORT"), "2525")

    Sub New()
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(tmp, "data"))
        Environment.SetEnvironmentVariable("OUTLOOK_STANDIN_STORE", Path.Combine(tmp, "store"))
        form = New Form1
        form.WatchTimer.Stop() ' the tests tick by hand
        view = form.Controls.OfType(Of ScheduleView).Single
        conn = "Data Source=" & Path.Combine(Form1.appLog.userPath, "beltavik.db")
        Sql("DELETE FROM schedule")
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        form.NotifyIcon1.Visible = False ' a tray icon left to its finalizer hangs Mono at unload
        form.Dispose()
        With CType(GetType(Form1).GetField("m", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing), Threading.Mutex)
            .ReleaseMutex() ' Mono keeps a mutex its thread owns, and its name, past Close
            .Close()
        End With
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", saved(0))
        Environment.SetEnvironmentVariable("OUTLOOK_STANDIN_STORE", saved(1))
    End Sub

    Private Function Sql(text As String, ParamArray values As Object()) As Object
        Using db As New SQLiteConnection(conn), cmd As New SQLiteCommand(text, db)
            db.Open()
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ' A schedule as the add-in's Send Later leaves it: beltavik.msg, beltavik.eml, the session file
    ' encrypted under the row's session as beltavik.job, and a Waiting row. Returns the row id.
    Private Function AddSchedule(due As Date, subject As String) As Integer
        Dim session = Guid.NewGuid.ToString("N"), dir = Path.Combine(tmp, "schedule", session)
        Dim sessionPath = Path.Combine(tmp, "sessions", session)
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(tmp, "list.txt"), "b@example.com")
        Dim m As Outlook.MailItem = New Outlook.Application().CreateItem(Outlook.OlItemType.olMailItem)
        m.Subject = subject : m.To = "b@example.com" : m.HTMLBody = "<p>Hello</p>"
        m.SaveAs(Path.Combine(dir, "beltavik.msg"))
        File.WriteAllText(Path.Combine(dir, "beltavik.eml"), "From: a@example.com" & vbCrLf & "Subject: " & subject & vbCrLf & vbCrLf & "Hello" & vbCrLf)
        Dim job As New CAPICOM.EncryptedData
        job.SetSecret(session)
        job.Content = CfgText(sessionPath)
        File.WriteAllText(Path.Combine(dir, "beltavik.job"), job.Encrypt())
        Sql("INSERT INTO schedule(date, display_date, campaign_name, list_path, schedule_path, session, session_path, run_status, status) VALUES(@p0, @p1, @p2, 'list', @p3, @p4, @p5, 0, 'Waiting')",
            due.Ticks, Format(due, "dd MMM yyyy HH:mm"), subject, dir, session, sessionPath)
        view.RefreshDB()
        Return CInt(Sql("SELECT max(id) FROM schedule"))
    End Function

    Private Function CfgText(sessionPath As String) As String
        Return "DISTRIBUTION FILE=" & Path.Combine(tmp, "list.txt") & vbCrLf & "BCC MODE=0" & vbCrLf & "MESSAGE FILE=" & sessionPath & "/beltavik.eml" & vbCrLf & "HOST=127.0.0.1," & port & ",," & vbCrLf
    End Function

    Private Function Row(id As Integer, column As String) As String
        Return CStr(Sql("SELECT " & column & " FROM schedule WHERE id=@p0", id))
    End Function

    Private Sub Tick()
        GetType(Form1).GetMethod("WatchTimer_Tick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {Nothing, EventArgs.Empty})
    End Sub

    ' The trial as ModPicture keeps it: first use daysAgo days back (hidden item and act table),
    ' last run now + aheadDays, runsDone of the 15 runs used.
    Private Sub Trial(daysAgo As Integer, aheadDays As Integer, runsDone As Integer)
        Dim u As New BeltaVikHelp.GM_OutlookUtil, first = Date.Now.AddDays(-daysAgo).Ticks.ToString
        u.SetProperty(ModPicture.oApp, "", "BeltaVikAct_D", first)
        u.SetProperty(ModPicture.oApp, "", "BeltaVikAct_DLast", Date.Now.AddDays(aheadDays).Ticks.ToString)
        u.SetProperty(ModPicture.oApp, "", "BeltaVikAct_C", (runsDone * 12).ToString)
        ModPicture.BorderStyleD = first
        ModPicture.BorderStyleC = (180 - runsDone * 12).ToString
    End Sub

    <Fact> Sub DueScheduleIsRunByTheEngineAndLaterOneWaits()
        Trial(0, 0, 0)
        Dim subject = "Campaign " & Guid.NewGuid.ToString("N")
        Dim due = AddSchedule(Date.Now.AddMinutes(-1), subject), later = AddSchedule(Date.Now.AddHours(1), "Later")
        Tick()
        Dim sessionPath = Row(due, "session_path")
        Assert.Equal(CfgText(sessionPath), File.ReadAllText(sessionPath & "/beltavik.cfg"))
        Assert.Equal(File.ReadAllText(Row(due, "schedule_path") & "/beltavik.eml"), File.ReadAllText(sessionPath & "/beltavik.eml"))
        Assert.Equal(subject, File.ReadAllText(sessionPath & "/campaign.info").Trim)
        Assert.Equal({"2", "Done", "0", "Waiting"}, {Row(due, "run_status"), Row(due, "status"), Row(later, "run_status"), Row(later, "status")})
        Assert.NotNull(New Outlook.Application().Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderSentMail).Items(subject))
        ' The engine reports into the session folder and sends to the SMTP sink.
        Dim sink = If(Environment.GetEnvironmentVariable("SMTP_SINK_DIR"), "/tmp/smtp-sink")
        Dim until = Date.Now.AddSeconds(30)
        Do Until File.Exists(sessionPath & "/report.html") OrElse Date.Now > until
            Threading.Thread.Sleep(200)
        Loop
        Assert.Equal("b@example.com,Sent", File.ReadAllText(sessionPath & "/report.txt").Trim)
        Assert.Contains(Directory.GetFiles(sink), Function(f) File.ReadAllText(f).Contains(subject))
    End Sub

    ' Within 30 days of first use and 15 runs the rows run; past either, or with the last run
    ' ahead of the clock, they are paused.
    <Theory>
    <InlineData(29, 0, 0, "Done", "Done")>
    <InlineData(31, 0, 0, "Paused (Trial period has expired)", "Paused (Trial period has expired)")>
    <InlineData(0, 1, 0, "Paused (Trial period has expired)", "Paused (Trial period has expired)")>
    <InlineData(0, 0, 14, "Done", "Paused (Trial period has expired)")>
    Sub TrialWindowDecidesWhetherDueRowsRun(daysAgo As Integer, aheadDays As Integer, runsDone As Integer, first As String, second As String)
        Trial(daysAgo, aheadDays, runsDone)
        Dim a = AddSchedule(Date.Now.AddMinutes(-1), "A")
        Tick()
        Dim b = AddSchedule(Date.Now.AddMinutes(-1), "B")
        Tick()
        Assert.Equal({first, second}, {Row(a, "status"), Row(b, "status")})
    End Sub

    ' A schedule whose session file cannot be made (no beltavik.job, or a session that does not open
    ' it) stays Waiting, and the engine is not started on it.
    <Theory>
    <InlineData("missing job")>
    <InlineData("wrong session")>
    Sub DueRowWithoutItsSessionFileIsNotRun(fault As String)
        Trial(0, 0, 0)
        Dim id = AddSchedule(Date.Now.AddMinutes(-1), "Broken")
        If fault = "missing job" Then File.Delete(Row(id, "schedule_path") & "/beltavik.job") Else Sql("UPDATE schedule SET session='other' WHERE id=@p0", id)
        Tick()
        Assert.Equal({"0", "Waiting", "False"}, {Row(id, "run_status"), Row(id, "status"), File.Exists(Row(id, "session_path") & "/campaign.info").ToString})
    End Sub

    ' The copy filed in Sent Items from the saved message is a read, sent mail.
    <Fact> Sub SentCopyOfSavedMessageIsRead()
        Dim subject = "Sent " & Guid.NewGuid.ToString("N")
        Dim id = AddSchedule(Date.Now.AddHours(1), subject)
        ModOutlook.CreateSentMailItem(Row(id, "schedule_path") & "/beltavik.msg")
        Dim sent As Outlook.MailItem = New Outlook.Application().Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderSentMail).Items(subject)
        Assert.Equal({True, False}, {sent.Sent, sent.UnRead})
    End Sub

    ' Clicking Schedule Date sorts by the date itself (2 Jan before 1 Feb), and each further click
    ' reverses the order.
    <Fact> Sub ScheduleDateHeaderFlipsDateOrder()
        AddSchedule(New Date(2031, 2, 1), "Feb") : AddSchedule(New Date(2031, 1, 2), "Jan")
        Dim grid = view.DataGridViewSchedule, order = New List(Of String)
        Dim col = grid.Columns("Schedule Date").Index
        For i = 1 To 3
            GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New DataGridViewCellMouseEventArgs(col, -1, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))})
            order.Add(CStr(grid.Rows(0).Cells("Campaign Name").Value))
        Next
        Assert.Equal({"Jan", "Feb", "Jan"}, order)
    End Sub

    ' An instance closed after its work opens again for the next statement.
    <Fact> Sub SqliteWorksAgainAfterClose()
        Dim id = AddSchedule(Date.Now.AddHours(1), "Reopen"), db As New Sqlite(Path.Combine(Form1.appLog.userPath, "beltavik.db"))
        db.Update("schedule", "status", "First", id)
        db.Close()
        db.Update("schedule", "status", "Second", id)
        db.Close()
        Assert.Equal("Second", Row(id, "status"))
    End Sub

    <Fact> Sub DeleteRemovesFolderAndRow()
        Dim id = AddSchedule(Date.Now.AddHours(1), "To delete"), dir = Row(id, "schedule_path")
        Dim grid = view.DataGridViewSchedule
        grid.Rows(0).Selected = True
        AnsweringYes(Sub() GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(view.ButtonDelete, {EventArgs.Empty}))
        Assert.False(Directory.Exists(dir))
        Assert.Equal(0L, Sql("SELECT count(*) FROM schedule"))
    End Sub

    ' Runs action while each modal box it opens is answered Yes.
    Private Sub AnsweringYes(action As Action)
        Dim yes As New Timer With {.Interval = 200}
        AddHandler yes.Tick, Sub()
                                 For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                     If f.Modal Then f.DialogResult = DialogResult.Yes
                                 Next
                             End Sub
        yes.Start()
        action()
        yes.Dispose()
    End Sub

    ' Exit > Yes closes the running scheduler for good: the icon leaves the tray on the UI thread,
    ' not in a finalizer at process end.
    <Fact> Sub ExitYesSaysGoodByeAndDisposesTrayIcon()
        Dim since = Date.Now.Ticks, disposed = False
        AddHandler form.NotifyIcon1.Disposed, Sub() disposed = True
        Dim window = form.Handle ' a window to close, as the program's start has
        form.WatchTimer.Start()
        AnsweringYes(AddressOf form.ExitToolStripMenuItem.PerformClick)
        Assert.Equal({1L, True}, {Sql("SELECT count(*) FROM log WHERE message='Good Bye' AND date>=@p0", since), disposed})
    End Sub

    <Fact> Sub RunAtStartupTogglesRunKeyAndSetting()
        Registry.CurrentUser.DeleteSubKeyTree(Form1.sKey, False) ' a fresh profile has no Run key
        Dim value = Function() Registry.CurrentUser.OpenSubKey(Form1.sKey).GetValue("BeltaVik Scheduler")
        Dim exe = """" & Path.GetDirectoryName(GetType(Form1).Assembly.Location) & "\gschedule.exe"""
        Dim item = form.RunAtWinStartMenuItem
        item.Checked = False
        item.PerformClick()
        Assert.Equal({True, exe}, {Global.gschedule.My.Settings.RunAtWindowsStartup, value()})
        item.PerformClick()
        Assert.Equal({False, Nothing}, {Global.gschedule.My.Settings.RunAtWindowsStartup, value()})
    End Sub
End Class
