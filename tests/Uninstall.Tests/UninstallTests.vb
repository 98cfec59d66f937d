Imports System.Configuration
Imports System.IO
Imports Xunit

Public Class UninstallTests
    ' The program's My.Settings (application-scoped: set here through the settings indexer).
    Private Shared ReadOnly Settings As ApplicationSettingsBase = GetType(Global.Uninstall.Uninstall).Assembly.GetType("Uninstall.My.MySettings").GetProperty("Default").GetValue(Nothing)

    ' Shows the wizard, presses Yes, waits for page 3; returns what the MsiExec.exe stand-in recorded.
    Private Shared Function PressYes(f As Form) As String
        Dim log = Path.GetTempFileName()
        Environment.SetEnvironmentVariable("STUB_LOG", log)
        f.Show()
        Dim tabs = CType(f.Controls.Find("TabWizard", True)(0), TabControl)
        CType(f.Controls.Find("YesUninstallButton", True)(0), Button).PerformClick()
        Dim until = Date.Now.AddSeconds(30)
        Do While tabs.SelectedTab.Name <> "TabPage3" AndAlso Date.Now < until
            Application.DoEvents()
        Loop
        Assert.Equal("TabPage3", tabs.SelectedTab.Name)
        f.Close()
        Return File.ReadAllText(log).Trim()
    End Function

    <Fact>
    Public Sub YesRemovesTheConfiguredProductWithMsiExec()
        Settings.Reload()
        Dim f As New Global.Uninstall.Uninstall()
        Assert.Equal("Uninstall BeltaVik Standard Edition", f.Text)
        Assert.Equal("MsiExec.exe /qn /x {392AB74D-D72B-48A7-92C4-0D9E66CA0049}", PressYes(f))
    End Sub

    <Theory>
    <InlineData("392ab74dd72b48a792c40d9e66ca0049", "MsiExec.exe /qn /x {392AB74D-D72B-48A7-92C4-0D9E66CA0049}")>
    <InlineData("not a product code", "")>
    Public Sub WorkerPassesABracedGuidAndStartsNothingForAnythingElse(code As String, recorded As String)
        Settings.Reload()
        Settings("ProductCode") = code
        Assert.Equal(recorded, PressYes(New Global.Uninstall.Uninstall()))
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
