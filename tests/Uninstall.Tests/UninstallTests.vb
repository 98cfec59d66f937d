Imports System.Configuration
Imports System.IO
Imports Xunit

Public Class UninstallTests
    ' The program's My.Settings (application-scoped: set here through the settings indexer).
    Private Shared ReadOnly Settings As ApplicationSettingsBase = GetType(Global.Uninstall.Uninstall).Assembly.GetType("Uninstall.My.MySettings").GetProperty("Default").GetValue(Nothing)

    ' Shows the wizard, presses Yes (and Cancel, if asked), waits until it leaves the progress page, closing
    ' each message box on the way; returns that page, what the MsiExec.exe stand-in recorded into log and the
    ' message boxes' texts.
    Private Shared Function PressYes(f As Form, Optional log As String = Nothing, Optional cancel As Boolean = False) As String()
        log = If(log, Path.GetTempFileName())
        Environment.SetEnvironmentVariable("STUB_LOG", log)
        Dim shown As New List(Of Form)
        f.Show()
        Dim tabs = CType(f.Controls.Find("TabWizard", True)(0), TabControl)
        Using t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                   For Each m In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso Not shown.Contains(x)).ToList()
                                       shown.Add(m)
                                       m.Close()
                                   Next
                               End Sub
            t.Start()
            CType(f.Controls.Find("YesUninstallButton", True)(0), Button).PerformClick()
            If cancel Then CType(f.Controls.Find("CancelUninstallButton", True)(0), Button).PerformClick()
            Dim until = Date.Now.AddSeconds(30)
            Do While tabs.SelectedTab.Name = "TabPage2" AndAlso Date.Now < until
                Application.DoEvents()
            Loop
        End Using
        Dim page = tabs.SelectedTab.Name
        f.Close()
        ' Mono's MessageBoxForm keeps its text in msgbox_text.
        Dim texts = shown.Select(Function(m) CStr(m.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(m))).ToList()
        For Each m In shown : m.Dispose() : Next
        Return {page, If(File.Exists(log), File.ReadAllText(log).Trim(), ""), String.Join("|", texts)}
    End Function

    <Fact>
    Public Sub YesRemovesTheConfiguredProductWithMsiExec()
        Settings.Reload()
        Dim f As New Global.Uninstall.Uninstall()
        Assert.Equal("Uninstall BeltaVik Standard Edition", f.Text)
        Assert.Equal({"TabPage3", "MsiExec.exe /qn /x {392AB74D-D72B-48A7-92C4-0D9E66CA0049}", ""}, PressYes(f))
    End Sub

    <Theory>
    <InlineData("392ab74dd72b48a792c40d9e66ca0049", "TabPage3", "MsiExec.exe /qn /x {392AB74D-D72B-48A7-92C4-0D9E66CA0049}")>
    <InlineData("not a product code", "TabPage1", "")>
    Public Sub WorkerPassesABracedGuidAndStartsNothingForAnythingElse(code As String, page As String, recorded As String)
        Settings.Reload()
        Settings("ProductCode") = code
        Assert.Equal({page, recorded}, PressYes(New Global.Uninstall.Uninstall()).Take(2))
    End Sub

    ' MsiExec.exe ending with an error code (the stand-in exits 2 when its log's folder is missing), or
    ' Cancel while it still runs (the stand-in waits on a fifo as its log until PressYes reads it), does
    ' not reach the done page: the wizard goes back to its first page, after the error in a message box.
    <Theory>
    <InlineData(False, "", "MsiExec.exe ended with error code 2.")>
    <InlineData(True, "MsiExec.exe /qn /x {392AB74D-D72B-48A7-92C4-0D9E66CA0049}", "")>
    Public Sub FailedOrCancelledUninstallGoesBackToTheFirstPage(cancel As Boolean, recorded As String, message As String)
        Settings.Reload()
        Dim log = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        If cancel Then Process.Start("mkfifo", log).WaitForExit() Else log = Path.Combine(log, "log")
        Assert.Equal({"TabPage1", recorded, message}, PressYes(New Global.Uninstall.Uninstall(), log, cancel))
    End Sub

    ' With both settings empty the program takes its name and code from the command line; the test
    ' runner's own command line always holds two or more arguments, so the usage message is not reached here.
    <Fact>
    Public Sub EmptySettingsTakeNameFromTheCommandLine()
        Settings("ProgramName") = ""
        Settings("ProductCode") = ""
        Dim f As New Global.Uninstall.Uninstall()
        Settings.Reload()
        Assert.Equal("Uninstall " & Environment.GetCommandLineArgs()(1), f.Text)
        f.Dispose()
    End Sub
End Class
