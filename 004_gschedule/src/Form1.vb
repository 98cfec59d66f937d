Imports System.Runtime.InteropServices.Marshal
Imports Microsoft.Win32
Imports System.IO

Public Class Form1
#Region " Constructor "
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        NotifyIcon1.Text = NotifyIcon1.Text.Replace("\n", Environment.NewLine)
        ' The designer stores a literal "\n" in the tray text. It is turned into a real line break
        ' above before being copied to the balloon.
        NotifyIcon1.BalloonTipText = NotifyIcon1.Text
        NotifyIcon1.ShowBalloonTip(10000)

        ' The minimum size is 60% of the primary monitor, for example 1152x648 on a 1920x1080
        ' screen.
        Me.MinimumSize = New Size(System.Windows.Forms.SystemInformation.PrimaryMonitorSize.Width * 0.6, SystemInformation.PrimaryMonitorSize.Height * 0.6)

        RunAtWinStartMenuItem.Checked = My.Settings.RunAtWindowsStartup
        Log("Starting")

        Dim newInstance As Boolean
        ' The mutex is created already owned. If another scheduler holds it, this process kills
        ' itself, so only one instance polls the database and launches campaigns.
        m = New Threading.Mutex(True, "C9549C12-3A30-486b-9040-2BD058F87722", newInstance)
        If Not newInstance Then
            Diagnostics.Process.GetCurrentProcess().Kill()
        End If
        Log("Obtained mutex")

        m_dbPath = appLog.userPath & "/beltavik.db"
        Dim o As Outlook.Application
        o = CreateObject("Outlook.Application")
        ModPicture.Load(o, appLog.userPath, m_dbPath)
        o = Nothing

        appLog.log("Completed loading")

        m_scheduleCtrl = New ScheduleView(m_dbPath)
        m_scheduleCtrl.Dock = DockStyle.Fill
        ' Its size is the form's less the margin (Paint and Resize below), not its children's extent.
        m_scheduleCtrl.AutoSize = False
        m_scheduleCtrl.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Me.Controls.Add(m_scheduleCtrl)

        WatchTimer.Enabled = True
        WatchTimer.Start()

        NotifyIcon1.Text = "BeltaVik Scheduler"
    End Sub
#End Region

    Friend Shared appLog As New BeltaVikHelp.GM_ThisAssembly

    Private Delegate Sub LogDelegate(ByVal [text] As String)
    ''' <summary>
    ''' Marshals calls from other threads onto the UI thread before writing the log.
    ''' </summary>
    Friend Sub Log(ByVal msg As String)
        If Me.InvokeRequired Then
            Dim d As New LogDelegate(AddressOf Log)
            Me.Invoke(d, New Object() {msg})
        Else
            appLog.log(msg)
        End If
    End Sub

    Private Sub AboutBeltaVikToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutBeltaVikStripMenuItem.Click
        Dim oAbout As New FormAbout
        oAbout.ShowDialog()
    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Dim dr As DialogResult = MessageBox.Show("Are you sure you want to stop scheduling email campaigns?" _
                                                 & Environment.NewLine & "By exiting this BeltaVik " _
                                                 & "scheduler, emails scheduled will not run on time.", _
                                                 "Exiting?", _
                                                 MessageBoxButtons.YesNo, _
                                                 MessageBoxIcon.Question)

        If dr = Windows.Forms.DialogResult.Yes Then
            WatchTimer.Stop()
            Me.Close()
        Else
            NotifyIcon1.BalloonTipText = "BeltaVik Scheduler is still running..."
            NotifyIcon1.ShowBalloonTip(10000)
        End If
    End Sub

#Region " Declaration "
    Private m_dbPath As String = String.Empty
    Friend Const sDbName As String = "beltavik.db"

    Friend Const sKey As String = "SOFTWARE\Microsoft\Windows\CurrentVersion\Run"

    Private Shared m As System.Threading.Mutex
#End Region

    Private WithEvents m_scheduleCtrl As ScheduleView

    Friend Const iWndMargin As Integer = 10
#Region " WatchTimer "
    Private Sub WatchTimer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WatchTimer.Tick
        Try
            SyncLock WatchTimer
                Dim status As String = String.Empty
                Connect(status)
                ' Due schedules are processed only while WinFormState is Normal or the connect
                ' status equals the configured value. Otherwise every schedule goes to
                ' SetDeadSchedule with -1.
                If WinFormState = FormWindowState.Normal OrElse status = My.Settings.CONNECT_STATUS Then
                    m_scheduleCtrl.SetValidSchedule()

                    'connect to db
                    Dim connstring As String = String.Format(My.Settings.DbConnectionString, m_dbPath)

                    'connect to runable schedule
                    Dim selstring As String = String.Empty
                    ' The date column holds DateTime ticks, so due rows are those at or before the
                    ' current local tick count. In Normal state, rows with run_status 1 are taken
                    ' as well as 0.
                    If WinFormState = FormWindowState.Normal Then
                        selstring = "SELECT * FROM schedule WHERE run_status<" & 2 & " AND " _
                                            & "date <= " & DateTime.Now.Ticks.ToString
                    Else
                        selstring = "SELECT * FROM schedule WHERE run_status=" & 0 & " AND " _
                                            & "date <= " & DateTime.Now.Ticks.ToString
                    End If
                    Dim da As New Data.SQLite.SQLiteDataAdapter(selstring, connstring)
                    Dim dt As New DataTable("Task")
                    da.Fill(dt)

                    If dt.Rows.Count > 0 Then
                        For Each dr As DataRow In dt.Rows
                            Dim schedule_path As String = dr("schedule_path")

                            Dim session_path As String = dr("session_path")
                            ' All paths below are joined with "/", so the stored path is
                            ' normalised to the same separator.
                            session_path = session_path.Replace("\", "/")
                            ' The session value is the password that decrypts beltavik.job into
                            ' beltavik.cfg. The cfg must exist before beltavik.exe is started with -s;
                            ' a row whose cfg could not be made stays Waiting for a later tick.
                            Dim cfgMade As Boolean = CreateConfigFile(schedule_path, session_path, dr("session"))

                            If cfgMade AndAlso System.IO.File.Exists(schedule_path & "/beltavik.eml") Then

                                System.IO.File.Copy(schedule_path & "/beltavik.eml", session_path & "/beltavik.eml", True)
                                If System.IO.File.Exists(session_path & "/beltavik.eml") Then
                                    ' The row is marked done once the message copy is confirmed
                                    ' and before beltavik.exe starts. A later failure in this row
                                    ' therefore does not make it run again on the next tick.
                                    m_scheduleCtrl.SetDoneSchedule(CInt(dr("id")))
                                    Dim sw As New IO.StreamWriter(session_path & "/campaign.info")
                                    sw.WriteLine(dr("campaign_name"))
                                    sw.Close()

                                    If WinFormState <> FormWindowState.Normal Then
                                        status = String.Empty
                                        Dim imageValue As Double = 0
                                        TryCImage(status, imageValue)
                                    End If

                                    ' Each argument is quoted for paths with spaces; the exe path
                                    ' goes apart from them, unquoted and joined with "/" as well.
                                    ' session_path already has forward slashes; the session goes as stored.
                                    Dim gomailcmd As String = " -s """ & session_path & "/beltavik.cfg" & """" _
                                        & " -p """ & "100" & """" _
                                        & " -i """ & dr("session") & Chr(34)

                                    Process.Start(ExecutingPath() & "/beltavik.exe", gomailcmd)

                                    CreateSentMailItem(schedule_path & "/beltavik.msg")
                                End If
                            End If


                        Next
                    End If

                    da.Dispose()

                Else
                    m_scheduleCtrl.SetDeadSchedule(-1)
                End If
            End SyncLock
        Catch ex As Exception
            Log(ex.ToString)
        End Try
    End Sub
#End Region


#Region " Scheduler UI "
    Private Sub RunAtWinStartMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RunAtWinStartMenuItem.Click
        RunAtWinStartMenuItem.Checked = Not RunAtWinStartMenuItem.Checked
        My.Settings.RunAtWindowsStartup = RunAtWinStartMenuItem.Checked

        Dim RegKey As RegistryKey = Registry.CurrentUser.CreateSubKey(sKey)

        If Not IsNothing(RegKey) Then
            If RunAtWinStartMenuItem.Checked Then
                RegKey.SetValue("BeltaVik Scheduler", """" & ExecutingPath() & "\gschedule.exe""")
            Else
                ' Passing False means no error is raised when the value is already absent.
                RegKey.DeleteValue("BeltaVik Scheduler", False)
            End If

            ' close the key
            RegKey.Close()
        End If
    End Sub

    Private Sub ShowScheduleToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowScheduleToolStripMenuItem.Click
        ' Undoes the zero opacity set when the form was first shown.
        Opacity = 100
        Width = 700
        Height = 500

        m_scheduleCtrl.RefreshDB()
        Show()
        BringToFront()
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' While the timer runs, closing only hides the form to the tray. Exit stops the timer
        ' first so the close goes through.
        If WatchTimer.Enabled Then
            Me.Hide()
            e.Cancel = True
            NotifyIcon1.BalloonTipText = "BeltaVik Scheduler is still running ..."
            NotifyIcon1.ShowBalloonTip(10000)

            Log("User closes form, but still running in system tray")
        Else
            Log("Good Bye")
            NotifyIcon1.Dispose()
        End If
    End Sub

    Private Sub Form1_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        ' The form starts invisible and hidden, so the program begins in the tray.
        Opacity = 0
        Me.Hide()
        NotifyIcon1.Text = "BeltaVik Scheduler"
    End Sub

    Private Sub m_scheduleCtrl_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles m_scheduleCtrl.Paint
        ' The control fills the form less a 10 pixel margin, for example 690x490 in a 700x500
        ' form.
        m_scheduleCtrl.Size = New Size(Width - iWndMargin, Height - iWndMargin)
    End Sub

    Private Sub m_scheduleCtrl_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_scheduleCtrl.Resize
        If WindowState = FormWindowState.Maximized Or WindowState = FormWindowState.Normal Then
            m_scheduleCtrl.Size = New Size(Width - iWndMargin, Height - iWndMargin)
        End If
    End Sub

    Private Function CreateConfigFile(ByVal origDir As String, ByVal destDir As String, ByVal code As String) As Boolean
        ' An error here does not stop the tick. A missing beltavik.job or a wrong password leaves
        ' beltavik.cfg empty or absent; the error is logged and False returned.
        On Error Resume Next
        If Not System.IO.Directory.Exists(destDir) Then System.IO.Directory.CreateDirectory(destDir)

        Dim oEnc As New CAPICOM.EncryptedData
        Dim sr As New IO.StreamReader(origDir & "/beltavik.job")
        Dim sw As New IO.StreamWriter(destDir & "/beltavik.cfg")

        oEnc.SetSecret(code, CAPICOM.CAPICOM_SECRET_TYPE.CAPICOM_SECRET_PASSWORD)
        oEnc.Decrypt(sr.ReadToEnd)
        sw.Write(oEnc.Content)
        oEnc = Nothing

        sr.Close()
        sw.Close()
        If Err.Number = 0 Then Return True
        Log("beltavik.cfg not made from " & origDir & "/beltavik.job: " & Err.Description)
        Return False
    End Function
#End Region
End Class
