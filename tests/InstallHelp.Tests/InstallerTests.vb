Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports Xunit
Imports InstallHelp

' Installer's switches, each through its own method, in a fresh current folder (install.log goes there).
Public Class InstallerTests
    Implements IDisposable
    Const AddIn = "Software\Microsoft\Office\Outlook\AddIns\BeltaVik.AddinModule" ' the add-in's ProgId, the key the host reads
    ReadOnly tmp As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "ih" & Guid.NewGuid().ToString("N"))).FullName
    ReadOnly dll As String = GetType(InstallerTests).Assembly.Location
    ReadOnly app As Installer
    ReadOnly guard As New Timer With {.Interval = 500}

    Sub New()
        Environment.CurrentDirectory = tmp
        app = New Installer
        ' A job's error message box closes (the test then fails) instead of blocking the run.
        AddHandler guard.Tick, Sub() If Application.OpenForms.Count > 0 Then Application.OpenForms(0).Close()
        guard.Start()
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        guard.Dispose()
        Directory.Delete(tmp, True)
    End Sub

    ' regasm calls these for the public classes of this assembly (the /register job's effect).
    <ComRegisterFunction> Public Shared Sub Reg(t As Type)
        File.AppendAllText("com.txt", "reg " & t.Name & vbLf)
    End Sub
    <ComUnregisterFunction> Public Shared Sub Unreg(t As Type)
        File.AppendAllText("com.txt", "unreg " & t.Name & vbLf)
    End Sub

    Private Function LogText() As String
        app.Log("end") ' flushes
        Using r As New StreamReader(New FileStream("install.log", FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return r.ReadToEnd()
        End Using
    End Function

    <Fact> Sub MkdirAndMkudirCreateFolders()
        app.MakeDir(tmp & "\a\b")
        app.MakeUserDir(tmp & "\u")
        Assert.True(Directory.Exists(Path.Combine(tmp, "a", "b")))
        Assert.True(Directory.Exists(Path.Combine(tmp, "u", Environment.UserName)))
    End Sub

    <Fact> Sub RegisterAndUnregisterCallRegasm()
        Assert.True(app.RegisterDll(dll))
        Assert.True(app.UnregisterDll(dll))
        Assert.False(app.RegisterDll("missing.dll"))
        Dim log = LogText()
        Assert.Contains("RegisterDll - regasm.exe  /silent """ & dll & """", log)
        Assert.Contains("Types registered successfully", log)
        Assert.Contains("UnregisterDll - regasm.exe  /unregister /silent """ & dll & """", log)
        Assert.Contains("Types un-registered successfully", log)
        Assert.Contains("Unable to locate input assembly 'missing.dll'", log)
        Assert.Equal("reg InstallerTests" & vbLf & "unreg InstallerTests" & vbLf, File.ReadAllText("com.txt"))
    End Sub

    ' regasm is taken from the .NET Framework's folder that the registry names (it is not on the search path there).
    <Fact> Sub RegasmComesFromTheFrameworkFolder()
        Const NetKey = "Software\Microsoft\.NETFramework"
        Dim oldRoot = Registry.LocalMachine.OpenSubKey(NetKey)?.GetValue("InstallRoot")
        Dim v = Environment.Version
        Dim regasm = Path.Combine(Directory.CreateDirectory(Path.Combine(tmp, "fw", String.Format("v{0}.{1}.{2}", v.Major, v.Minor, v.Build))).FullName, "regasm.exe")
        File.WriteAllText(regasm, "#!/bin/sh" & vbLf & "echo framework regasm ""$@""" & vbLf)
        Shell("chmod +x " & regasm, AppWinStyle.Hide, True)
        Registry.LocalMachine.CreateSubKey(NetKey).SetValue("InstallRoot", Path.Combine(tmp, "fw") & "/")
        Try
            Assert.True(app.RegisterDll(dll))
            Assert.True(app.UnregisterDll(dll))
        Finally
            If oldRoot Is Nothing Then Registry.LocalMachine.DeleteSubKeyTree(NetKey, False) Else Registry.LocalMachine.CreateSubKey(NetKey).SetValue("InstallRoot", oldRoot)
        End Try
        Dim log = LogText()
        Assert.Contains("framework regasm /silent " & dll, log)
        Assert.Contains("framework regasm /unregister /silent " & dll, log)
    End Sub

    ' A DLL path with spaces (as under "Program Files") reaches regasm and regsvr32 as one argument.
    <Fact> Sub DllPathWithSpacesIsPassedWhole()
        Dim folder = Directory.CreateDirectory(Path.Combine(tmp, "Program Files")).FullName
        Dim spaced = Path.Combine(folder, Path.GetFileName(dll))
        File.Copy(dll, spaced)
        Assert.True(app.RegisterDll(spaced))
        Assert.True(app.UnregisterDll(spaced))
        Assert.Equal("reg InstallerTests" & vbLf & "unreg InstallerTests" & vbLf, File.ReadAllText("com.txt"))
        app.Regsvr32(Path.Combine(folder, "x.ocx"))
        app.UnRegsvr32(Path.Combine(folder, "x.ocx"))
        Dim log = LogText()
        Assert.Contains("regsvr32.exe /s  """ & Path.Combine(folder, "x.ocx") & """", log)
        Assert.Contains("regsvr32.exe /u """ & Path.Combine(folder, "x.ocx") & """", log)
    End Sub

    <Fact> Sub ConnectSetsLoadBehaviorOnlyWhereTheAddInKeyExists()
        Dim hadUserKey = Registry.CurrentUser.OpenSubKey(AddIn) IsNot Nothing
        Dim hadMachineKey = Registry.LocalMachine.OpenSubKey(AddIn) IsNot Nothing
        Using k = Registry.CurrentUser.CreateSubKey(AddIn)
            k.SetValue("LoadBehavior", 2) ' disabled by Outlook
        End Using
        Try
            app.ConnectAddIn("{00000000-0000-0000-0000-000000000001}", dll, False)
            Assert.Equal(3, Registry.CurrentUser.OpenSubKey(AddIn).GetValue("LoadBehavior"))
            Assert.Equal(hadMachineKey, Registry.LocalMachine.OpenSubKey(AddIn) IsNot Nothing)
            Dim log = LogText()
            Assert.Contains("RegisterDll - regasm.exe  /silent """ & dll & """", log)
            Assert.Equal("reg InstallerTests" & vbLf, File.ReadAllText("com.txt")) ' the DLL outside the current folder is registered
            Assert.Contains("HKLM Outlook Loadbehavior success", log)
            Assert.Contains("HKCU Outlook Loadbehavior success", log)
        Finally
            If Not hadUserKey Then Registry.CurrentUser.DeleteSubKeyTree(AddIn, False)
        End Try
    End Sub

    ' A DLL that is missing, or that regasm fails on, fails the connect: no success is logged and LoadBehavior stays.
    <Theory>
    <InlineData("Missing.dll", Nothing)>
    <InlineData("Broken.dll", "not an assembly")>
    Sub ConnectFailsWhenTheDllIsNotRegistered(name As String, content As String)
        If content IsNot Nothing Then File.WriteAllText(name, content)
        Dim hadUserKey = Registry.CurrentUser.OpenSubKey(AddIn) IsNot Nothing
        Dim oldValue = Registry.CurrentUser.OpenSubKey(AddIn)?.GetValue("LoadBehavior")
        Using k = Registry.CurrentUser.CreateSubKey(AddIn)
            k.SetValue("LoadBehavior", 2)
        End Using
        Try
            app.ConnectAddIn("{00000000-0000-0000-0000-000000000001}", Path.Combine(tmp, name), False)
            Assert.Equal(2, Registry.CurrentUser.OpenSubKey(AddIn).GetValue("LoadBehavior"))
            Dim log = LogText()
            Assert.DoesNotContain("success", log)
            Assert.Contains("Register " & Path.Combine(tmp, name) & " failed", log)
        Finally
            If Not hadUserKey Then Registry.CurrentUser.DeleteSubKeyTree(AddIn, False) Else If oldValue IsNot Nothing Then Registry.CurrentUser.CreateSubKey(AddIn).SetValue("LoadBehavior", oldValue)
        End Try
    End Sub

    <Fact> Sub LoadBehaviourRoundTrip()
        Dim root = Registry.CurrentUser.CreateSubKey("InstallHelpTest")
        Try
            app.SetLoadBehaviour(root)
            Assert.Null(root.OpenSubKey(AddIn))
            Assert.Equal(0, app.GetLoadBehaviour(root))
            root.CreateSubKey(AddIn).Close()
            app.SetLoadBehaviour(root, 2)
            Assert.Equal(2, app.GetLoadBehaviour(root))
        Finally
            Registry.CurrentUser.DeleteSubKeyTree("InstallHelpTest", False)
        End Try
    End Sub

    ' A process without a main window is ended, also one that does not answer a request to close.
    <Theory>
    <InlineData("/bin/sleep", "30")>
    <InlineData("/bin/sh", "-c ""trap '' INT TERM; for i in 1 2 3 4 5 6 7 8 9 10; do sleep 1; done""")>
    Sub KillEndsProcessesOfThatName(program As String, args As String)
        Dim name = "ihkill" & Process.GetCurrentProcess().Id
        File.Copy(program, Path.Combine(tmp, name))
        Shell("chmod +x " & Path.Combine(tmp, name), AppWinStyle.Hide, True)
        Dim p = Process.Start(Path.Combine(tmp, name), args)
        app.Kill(name)
        Assert.True(p.WaitForExit(3000))
        Assert.Contains("[1 of 1] has exited", LogText())
    End Sub

    <Fact> Sub UninstallUnregistersThenStartsMsiExec()
        Dim code = "{" & Guid.NewGuid().ToString() & "}"
        Dim stubLog = If(Environment.GetEnvironmentVariable("STUB_LOG"), "/tmp/stubs.log")
        app.Uninstall(code, dll)
        Assert.Contains("Types un-registered successfully", LogText())
        For i = 1 To 50
            If File.Exists(stubLog) AndAlso File.ReadAllText(stubLog).Contains("MsiExec.exe /x " & code) Then Return
            Threading.Thread.Sleep(100)
        Next
        Assert.Fail("MsiExec.exe /x " & code & " not started")
    End Sub

    <Fact> Sub RunbatRunsTheScript()
        Dim bat = Path.Combine(tmp, "job.bat")
        File.WriteAllText(bat, "#!/bin/sh" & vbLf & "echo ran > """ & tmp & "/ran""" & vbLf & "echo batch output" & vbLf)
        Shell("chmod +x " & bat, AppWinStyle.Hide, True)
        app.RunBatFile(bat)
        Assert.True(File.Exists(Path.Combine(tmp, "ran")))
        Assert.Contains("batch output", LogText())
    End Sub
End Class
