Imports System.IO
Imports System.Text
Imports System.Reflection
Imports System.Threading
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports Office = Microsoft.Office.Core
Imports System.ComponentModel
Imports Ionic.Zip

Public Class FormTechSupport

    Private Const numReport2Attach As Integer = 2

    'Object & variables declaration
    Private oApp As New Outlook.Application
    Private pid As String
    Private sessionFolderPath As String

#Region "Constructor"
    ''' <summary>
    ''' Set by DoWorkCompleted once the report is done; CmdClose_Click waits on it.
    ''' </summary>
    Public ExitEvent As New Threading.AutoResetEvent(False)

    ''' <summary>
    ''' Main dialog constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Both stay disabled until DoWorkCompleted, so the mail and the close wait only start
        ' after the report is written.
        CmdClose.Enabled = False ' disable button until completed
        CmdEmailNow.Enabled = False ' disable button until completed


        If Environment.GetCommandLineArgs().Length >= 2 Then
            ' splice arguments
            Dim arguments() As String = Split(Environment.GetCommandLineArgs()(1), ",")
            sessionFolderPath = arguments(0)  ' 0 is full path string
            pid = arguments(1)   ' 1 is Product Id string 
        Else
            pid = "N/A"
            ' With no argument the product id is "N/A", and the report and zip paths are built
            ' relative to this default folder.
            sessionFolderPath = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\TelmeVio\BeltaVik Standard Edition\session"
        End If
    End Sub
#End Region

#Region "Write out the Sys Info"
    Public Delegate Sub setWriteLogCallBack(ByVal line As String)
    Public Sub WriteLog(ByVal line As String)
        ' Check If we need to invoke this function on a separate thread
        If Me.InvokeRequired Then
            ' Aha, we do, create a delegate to this function and telmevio by
            ' passing it to the Invoke method, this causes the delegate To be
            ' executed On the same thread As the form
            Me.Invoke(New setWriteLogCallBack(AddressOf WriteLog), _
                  New Object() {line})
        End If
    End Sub
#End Region

#Region "Progress Setup"

    Private Delegate Sub SetPercentageCallBack(ByVal percentage As Integer)


    'Set Progress bar value entry point
    Public Sub SetProgress(ByVal percentage As Integer)

        ' Check If we need to invoke this function on a separate thread
        If Me.InvokeRequired Then
            ' Create a delegate to this function and telmevio by
            ' passing it to the Invoke method
            Me.Invoke(New SetPercentageCallBack(AddressOf SetProgress), _
                  New Object() {percentage})
        Else
            ' Same thread, meaning safe to update ui
            Progress.Value = percentage
        End If
    End Sub

    'Set actual progress bar value 
    Private WriteOnly Property Percentage() As Integer
        Set(ByVal value As Integer)

            ' Clamps to the bar's range, e.g. 150 with a Maximum of 100 becomes 100.
            If value > Progress.Maximum Then
                value = Progress.Maximum
            ElseIf value < Progress.Minimum Then
                value = Progress.Minimum
            End If

            Progress.Value = value
            Progress.Update()
            Me.Refresh()


        End Set
    End Property
#End Region

#Region "Retrieve System Info Routines"

    'Get System Information
    Private Sub GetSystemInformation()

        ' Any failing step skips to the next line, so the report is still shown with rows missing
        ' and progress still reaches 100.
        On Error Resume Next

        ' The report goes one level above the session folder, e.g. "...\BeltaVik Standard
        ' Edition\session" gives "...\BeltaVik Standard Edition\support.html".
        Dim filePath As String = String.Format("{0}/../{1}", sessionFolderPath, "support.html")

        Dim TextWriter As New System.IO.StreamWriter(filePath)
        ' The folder of the running assembly; BeltaVik.dll and install.log are looked for there.
        Dim installPath As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)

        Dim dllPath As String = installPath & "/BeltaVik.dll"
        Dim productName As String = SystemInfo.GetProductName(dllPath)


        ' Callers pass 5 to 100, inside the bar's default range of 0 to 100.
        SetProgress(5)
        TextWriter.WriteLine("<HTML><BODY>")

        'Send bulk emails' version number 
        SetProgress(10)
        TextWriter.WriteLine("<BR>{0} {1}", productName, SystemInfo.GetFileVersion(dllPath))

        'product ID
        TextWriter.WriteLine("<BR>Product Id: {0}", pid)

        'Operating System, Office & .Net Framework Version
        TextWriter.WriteLine("<BR>{0}", SystemInfo.GetOutlookVersion)
        TextWriter.WriteLine("<BR>{0}", SystemInfo.GetOSVersion)
        TextWriter.WriteLine("<BR>Loaded .NET Framework {0}", Environment.Version.ToString)

        'MDAC
        TextWriter.WriteLine("<BR>MDAC {0}<HR>", SystemInfo.GetMDACVersion)

        '-----------------------------------------
        'Important System Information
        '-----------------------------------------

        'System Directory
        TextWriter.WriteLine("<BR>System Directory: {0}", Environment.SystemDirectory)

        'Install Directory
        TextWriter.WriteLine("<BR>Install Directory: {0}", installPath)

        'Profile Directory
        TextWriter.WriteLine("<BR>Profile Directory: {0}\TelmeVio\{1}", Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), productName)

        'Login Name
        TextWriter.WriteLine("<BR>Login as: {0}", Environment.UserName)

        'User Role
        SetProgress(25)

        ' Only the first matching role is written, so the order of these checks decides what a
        ' user in several roles sees.
        If My.User.IsInRole(ApplicationServices.BuiltInRole.AccountOperator) Then
            TextWriter.WriteLine("<BR>Role: AccountOperator")

        ElseIf My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator) Then
            TextWriter.WriteLine("<BR>Role: Administrator")

        ElseIf My.User.IsInRole(ApplicationServices.BuiltInRole.BackupOperator) Then
            TextWriter.WriteLine("<BR>Role: BackupOperator")

        ElseIf My.User.IsInRole(ApplicationServices.BuiltInRole.Guest) Then
            TextWriter.WriteLine("<BR>Role: Guest")

        ElseIf My.User.IsInRole(ApplicationServices.BuiltInRole.PowerUser) Then
            TextWriter.WriteLine("<BR>Role: PowerUser")

        ElseIf My.User.IsInRole(ApplicationServices.BuiltInRole.PrintOperator) Then
            TextWriter.WriteLine("<BR>Role: PrintOperator")

        ElseIf My.User.IsInRole(ApplicationServices.BuiltInRole.Replicator) Then
            TextWriter.WriteLine("<BR>Role: Replicator")

        ElseIf My.User.IsInRole(ApplicationServices.BuiltInRole.SystemOperator) Then
            TextWriter.WriteLine("<BR>Role: SystemOperator")

        ElseIf My.User.IsInRole(ApplicationServices.BuiltInRole.User) Then
            TextWriter.WriteLine("<BR>Role: User")

        End If

        'Outlook COM add-ins count
        SetProgress(30)
        TextWriter.WriteLine("<BR><BR><B>COMAddIns: {0} </B><HR>", oApp.COMAddIns.Count)

        'Outlook Loaded add-ins
        Dim oCOMAddIn As Office.COMAddIn
        If oApp.COMAddIns.Count > 0 Then

            ' Add-ins are numbered from 1 in the report.
            Dim i As Integer = 1
            For Each oCOMAddIn In oApp.COMAddIns
                TextWriter.WriteLine("{0}. {1}<BR>", i, oCOMAddIn.Description)
                i += 1
                oCOMAddIn = Nothing
            Next
        End If

        TextWriter.WriteLine("<BR>")

        'IE Version
        SetProgress(45)
        TextWriter.WriteLine("<BR>Internet Explorer {0}", SystemInfo.GetIEVersion)

        'Mailoutfrmt
        Dim emailFormat As String = SystemInfo.GetEmailFormat(oApp.Version)
        ' VB strings have no escape sequences, so this replaces the two characters backslash and
        ' n, not a line break.
        emailFormat = emailFormat.Replace("\n", "<BR>")
        TextWriter.WriteLine("<BR>{0}", emailFormat)

        'Autoselect encoding
        TextWriter.WriteLine("<BR>Outlook Auto-select encoding: {0}", SystemInfo.OutlookAutoSelectEncoding(oApp.Version))

        'Preferred encoding
        TextWriter.WriteLine("<BR>Outlook Preferred-encoding: {0}", SystemInfo.OutlookPreferredEncoding(oApp.Version))

        'Mailing List Information
        TextWriter.WriteLine("<BR><BR>Mailing List: {0}", SystemInfo.MailingList)
        TextWriter.WriteLine("<BR>Last Directory Access: {0}", SystemInfo.MailingListDir)
        TextWriter.WriteLine("<BR>Configurations OK: {0}", SystemInfo.Valid)
        TextWriter.WriteLine("<BR>File Mapping OK: {0}", SystemInfo.FileMappingOK)
        ' Flushes the header rows before the listings, which write through the same writer and
        ' must leave it open for the Close below.
        TextWriter.Flush()


        'Application listings
        SetProgress(65)
        TextWriter.WriteLine("<BR><BR><B>Installed Applications</B><HR>")
        If Not worker.CancellationPending Then SystemInfo.GetSoftwareListing(TextWriter)


        'Running Processes listings
        SetProgress(85)
        TextWriter.WriteLine("<BR><BR><B>Running Applications</B><HR>")
        If Not worker.CancellationPending Then SystemInfo.GetRunningProcesses(TextWriter)

        'write logfile
        TextWriter.Close()

        SetProgress(90)
        ' Navigates only after the writer is closed, so the browser loads the whole file.
        SetURL(filePath)

        SetProgress(100)


    End Sub


    Private Delegate Sub SetUrlCallBack(ByVal url As String)
    Private Sub SetURL(ByVal url As String)

        ' Check If we need to invoke this function on a separate thread
        If Me.InvokeRequired Then
            ' Create a delegate to this function and telmevio by
            ' passing it to the Invoke method
            Me.Invoke(New SetUrlCallBack(AddressOf SetURL), _
                  New Object() {url})
        Else
            ' Same thread, meaning safe to update ui
            Browser.Navigate(url)
        End If

    End Sub

#End Region

#Region "Send Email"
    Private Sub EmailNow()

        Dim progress As New FormWait(True)
        progress.SetStatusInfo("Preparing an email, please wait ...")
        progress.Show()

        Dim installPath As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)

        progress.SetPercentage(10)

        Dim Zip As New ZipFile

        progress.SetPercentage(30)

        'Add Profile & Install & Version Directories
        Dim folderPath = sessionFolderPath & "/../.."
        If Directory.Exists(folderPath) Then
            Zip.AddDirectory(IO.Path.GetDirectoryName(folderPath))
        End If

        progress.SetPercentage(70)

        'Get the install.log if Exist
        Dim zipfileName As String = String.Format("{0}/install.log", installPath)
        If IO.File.Exists(zipfileName) Then
            Zip.AddFile(zipfileName, "")
        End If

        progress.SetPercentage(80)

        'Set zip compression level to highest
        Zip.CompressionLevel = Ionic.Zlib.CompressionLevel.BestCompression

        'Save zip file
        zipfileName = String.Format("{0}/../../beltavik.zip", sessionFolderPath)
        Zip.Save(zipfileName)
        Zip.Dispose()

        progress.SetPercentage(90)

        'Write email dialog 
        Dim msg As Outlook.MailItem
        msg = oApp.CreateItem(Outlook.OlItemType.olMailItem)

        'Write support email address & email subject into message
        msg.To = "support@beltavik.example"
        msg.Subject = "Need Help with BeltaVik"
        ' The body is the text box as it stands, including the designer's placeholder text if the
        ' user did not change it.
        msg.Body = TextBoxProblemDesc.Text

        'Add attachments
        If IO.File.Exists(zipfileName) Then
            msg.Attachments.Add(zipfileName)
        End If


        progress.SetPercentage(100)
        progress.Close()

        msg.Send()

        msg = Nothing

        ' Closing raises FormClosing, which runs Cleanup.
        Me.Close()

    End Sub
#End Region

#Region "Thread worker for Get System Information"

    ''' <summary>
    ''' This runs on the worker thread, so GetSystemInformation reaches the controls only through
    ''' SetProgress and SetURL, which marshal with Invoke.
    ''' </summary>
    Private Sub worker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles worker.DoWork
        GetSystemInformation()
    End Sub


    Private Sub worker_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles worker.RunWorkerCompleted
        DoWorkCompleted()
    End Sub


    Private Sub CmdEmailNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdEmailNow.Click
        EmailNow()
    End Sub

    Private Delegate Sub DoWorkCompletedCallBack()
    Private Sub DoWorkCompleted()

        ' Check If we need to invoke this function on a separate thread
        If Me.InvokeRequired Then
            ' Create a delegate to this function and telmevio by
            ' passing it to the Invoke method

            Me.Invoke(New DoWorkCompletedCallBack(AddressOf DoWorkCompleted))

        Else
            CmdClose.Enabled = True 'enable button when completed
            CmdEmailNow.Enabled = True 'enable button when completed
            LabelWaitInfo.Text = "System Information Successfully retrieved"
            ' Once the report is done there is nothing left to cancel.
            CmdCancel.Enabled = False 'disable cancel button, don't let user abort.
            GroupBoxSysInfoWait.Visible = False
            ' An AutoResetEvent clears itself on each successful wait, so this set is consumed by
            ' one WaitOne.
            ExitEvent.Set()
        End If

    End Sub
#End Region

#Region "Close & Cancel Routine"
    Private Sub CmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancel.Click

        'Cancel the thread worker
        CmdCancel.Enabled = False
        worker.CancelAsync()

    End Sub


    Private Sub CmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdClose.Click

        If Not IsNothing(worker) Then
            worker.CancelAsync()
        End If

        Me.Hide()

        While ExitEvent.WaitOne(200)
            Application.DoEvents()
        End While

        Close()
    End Sub


    Private Sub FormTechSupport_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Cleanup()
    End Sub

    Private Sub Cleanup()

        ' Dropping the Outlook reference and forcing a collection lets the COM object be released
        ' while the form closes, not at some later collection.
        If Not IsNothing(oApp) Then
            oApp = Nothing
        End If
        GC.Collect()
        GC.WaitForPendingFinalizers()

    End Sub

#End Region

#Region "Form Calls"
    Private Sub FormTechSupport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With Opacity 0 the form closes at once and the worker is never started.
        If Me.Opacity = 0 Then
            Me.Close()
        Else
            worker.RunWorkerAsync()
        End If

    End Sub

    Private Sub FormTechSupport_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        If Me.Opacity = 0 Then
            Me.Close()
        End If
    End Sub


#End Region

End Class
