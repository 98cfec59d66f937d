' Command-line install helper for an Outlook add-in: Main reads the first argument as a switch and
' hands the remaining arguments to one instance method. Registration goes through regasm from the
' running CLR's framework folder. Connecting also sets LoadBehavior to 3 under the add-in key in
' both HKLM and HKCU. Most external programs are launched through Run, which hides the window,
' waits up to a minute and counts exit code 0 as success. Every method writes to one append-mode
' log writer that the instance opens on construction and Main closes after the switch has run;
' failures are logged and often shown in a message box rather than rethrown.
Imports System.Runtime.InteropServices
Imports System.Diagnostics
Imports System.ComponentModel
Imports System.Net.Mail
Imports System.IO
Imports Microsoft.Win32


Public Class Installer
    Private Const logfile As String = "install.log"
    Private Const appName As String = "BeltaVik"
    Private Const addinName As String = "BeltaVik.AddinModule"
    ''' <summary>
    ''' Relative key path, opened under both LocalMachine and CurrentUser by SetLoadBehaviour and
    ''' GetLoadBehaviour.
    ''' </summary>
    Private Const officeAddIn As String = "Software\Microsoft\Office\Outlook\AddIns\" + addinName
    Private Const loadBehaviour As String = "LoadBehavior"
    ''' <summary>
    ''' Value written to LoadBehavior when connecting; SetLoadBehaviour uses it as its default.
    ''' </summary>
    Private Const loadAtStartup As Integer = 3
    ''' <summary>
    ''' Opened in append mode, relative to the process's current directory, when the instance is
    ''' created, and closed by Main at the end. Log flushes after each entry, while the plain
    ''' WriteLine calls elsewhere rely on a later flush or on that final close.
    ''' </summary>
    Dim fout As New System.IO.StreamWriter(logfile, True)

    ' Simple command-line exe for taking care of all our install functions
    Public Shared Sub Main()
        Dim app As New Installer

        ' The raw switch is logged without a timestamp before dispatch; a switch that matches no
        ' case does nothing and the program just closes the log.
        app.fout.WriteLine(Environment.GetCommandLineArgs()(1))
        Select Case Environment.GetCommandLineArgs()(1)
            Case "/kill"
                app.Kill(Environment.GetCommandLineArgs()(2))

            Case "/connect"
                ' Argument 2 is the add-in's CLSID, used only for diagnostics if connecting fails,
                ' and argument 3 is the DLL path.
                app.ConnectAddIn(Environment.GetCommandLineArgs()(2), Environment.GetCommandLineArgs()(3))

            Case "/disconnect"
                Try
                    ' UnregisterDll returns False rather than throwing, so a failure is turned
                    ' into an exception to reach the shared error message and log entry.
                    If Not app.UnregisterDll(Environment.GetCommandLineArgs()(2)) Then Throw New ApplicationException("Unregister " + Environment.GetCommandLineArgs()(2) + " failed")
                    MsgBox("Disconnect from Outlook succeeded.", MsgBoxStyle.Information, appName)
                Catch ex As Exception
                    MsgBox("Could not disconnect from Outlook at this time.", MsgBoxStyle.Critical, appName)
                    app.fout.WriteLine(ex.ToString)
                End Try

            Case "/start"
                app.Start(Environment.GetCommandLineArgs()(2))

            Case "/outlook"
                ' Same connect as /connect but without the success box, since Outlook is launched
                ' straight afterwards.
                app.ConnectAddIn(Environment.GetCommandLineArgs()(2), Environment.GetCommandLineArgs()(3), False)
                app.StartOutlook()

            Case "/killoutlook"
                app.KillOutlook()

            Case "/mkudir"
                app.MakeUserDir(Environment.GetCommandLineArgs()(2))

            Case "/mkdir"
                app.MakeDir(Environment.GetCommandLineArgs()(2))

            Case "/uninstall"
                ' Argument 2 is the MSI product code and argument 3 the DLL to unregister first.
                app.Uninstall(Environment.GetCommandLineArgs()(2), Environment.GetCommandLineArgs()(3))

            Case "/register"
                app.RegisterDll(Environment.GetCommandLineArgs()(2))

            Case "/runbat"
                app.RunBatFile(Environment.GetCommandLineArgs()(2))

            Case "/regsvr32"
                app.Regsvr32(Environment.GetCommandLineArgs()(2))

            Case "/unregsvr32"
                app.UnRegsvr32(Environment.GetCommandLineArgs()(2))

            Case "/unregister"
                ' Unlike /disconnect, the Boolean result is ignored and no message is shown.
                app.UnregisterDll(Environment.GetCommandLineArgs()(2))
        End Select

        ' close the log file
        app.fout.Close()

    End Sub


#Region "Methods"

    Public Sub Log(ByVal msg As String)
        ' Each entry is prefixed with the current local time and flushed at once, so it reaches
        ' the file even before Main closes the writer.
        fout.WriteLine(String.Format("{0}: {1}", Now, msg))
        fout.Flush()
    End Sub


    Public Sub UnRegsvr32(ByVal filename As String)
        Try
            ' Run already logs and swallows its own errors and reports them as False; that result
            ' is discarded here.
            Run("UnRegsvr32", "regsvr32.exe", "/u """ + filename + """")
        Catch ex As Exception
            Log(ex.ToString)
        End Try
    End Sub


    Public Sub Regsvr32(ByVal filename As String)
        Try
            ' /s suppresses regsvr32's message boxes, so the hidden process can exit without user
            ' input.
            Run("Regsvr32", "regsvr32.exe", "/s  """ + filename + """")
        Catch ex As Exception
            Log(ex.ToString)
        End Try
    End Sub


    Public Sub RunBatFile(ByVal filename As String)
        ' No arguments are passed; Run sets UseShellExecute to False, so the file is started
        ' directly as the program.
        Run("RunBat", filename, Nothing)
    End Sub


    Public Sub Uninstall(ByVal productcode As String, ByVal dllname As String)
        Try
            ' COM registration is removed first and its result ignored, so the MSI uninstall
            ' starts even if regasm fails.
            UnregisterDll(dllname)
            ' MsiExec is launched and not waited on, so this returns as soon as the uninstaller
            ' has started.
            Process.Start(Environment.SystemDirectory + "\MsiExec.exe", "/x " + productcode)
        Catch ex As Exception
            Log(String.Format("Uninstall productcode={0}", productcode))
            Log(ex.ToString)
            MessageBox.Show("Failed to start the uninstaller", appName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Public Sub MakeUserDir(ByVal targetDir As String)
        Dim userDir = ""
        Try
            userDir = targetDir + "\" + Environment.UserName
            ' CreateDirectory also creates missing parent folders and does nothing if the folder
            ' already exists.
            Directory.CreateDirectory(userDir)
        Catch ex As Exception
            Log(String.Format("Cannot create user directory at {0}", userDir))
            Log(ex.ToString)
        End Try
    End Sub


    Public Sub MakeDir(ByVal path As String)
        Try
            If Not IO.Directory.Exists(path) Then IO.Directory.CreateDirectory(path)
        Catch ex As Exception
            Log(String.Format("MakeDir path={0}", path))
            Log(ex.ToString)
        End Try
    End Sub


    Public Sub Start(ByVal path As String)
        Try
            ' Started through the shell by default in .NET Framework, so path may be a document or
            ' other registered file type as well as an executable.
            Process.Start(path)
        Catch ex As Exception
            Log(String.Format("Start path={0}", path))
            Log(ex.ToString)
            MessageBox.Show(ex.Message, appName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Public Function GetOutlookInstallPath() As String
        Dim res As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\App Paths\Outlook.exe", False)
        If Not IsNothing(res) Then
            ' A missing "Path" value yields just "\". A missing App Paths key returns Nothing,
            ' which leaves StartOutlook with the bare "outlook.exe".
            Return res.GetValue("Path") & "\"
        Else
            Return Nothing
        End If
    End Function


    Public Sub StartOutlook()
        Try
            ' GetOutlookInstallPath ends with a backslash, so concatenation gives
            ' Folder\outlook.exe; /Explorer is passed to Outlook as its command-line switch.
            Process.Start(GetOutlookInstallPath() + "outlook.exe", "/Explorer")
        Catch ex As Exception
            Log(ex.ToString())
            MessageBox.Show("Failed to launch Outlook.", appName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub


    Public Sub KillOutlook()
        Dim p As Process
        Dim processed As Integer
        Try
            Dim p_list() As Process
            ' Matches by process name without the .exe extension; every running Outlook instance
            ' is handled in turn.
            p_list = Process.GetProcessesByName("outlook")
            processed = 0
            If Not IsNothing(p_list) AndAlso p_list.Length > 0 Then
                Log(String.Format("{0} instances of Outlook found running, beginning auto-shutdown.", p_list.Length))
                For Each p In p_list
                    processed += 1
                    If Not p.HasExited Then
                        ' A process with no main window cannot be asked to close, so it is killed
                        ' outright; one with a window gets a close message, letting Outlook shut
                        ' down normally.
                        Select Case p.MainWindowHandle
                            Case IntPtr.Zero
                                p.Kill()

                            Case Else
                                p.CloseMainWindow()
                        End Select
                        ' Waits at most five seconds per instance, so the total wait grows with
                        ' the number of instances.
                        p.WaitForExit(5000)
                        If p.HasExited Then
                            fout.WriteLine(String.Format("Outlook [{0} of {1}] has exited", processed, p_list.Length))
                        Else
                            ' Uses the writer's format overload directly, so unlike Log entries
                            ' this line has no timestamp and is not flushed at once.
                            fout.WriteLine("Timed out waiting for Outlook [{0}] to exit", processed)
                        End If
                    End If
                    p = Nothing
                Next
            End If
        Catch ex As Exception
            Log(ex.ToString)
        End Try
    End Sub


    Public Sub ConnectAddIn(ByVal guid As String, ByVal dll As String, Optional ByVal showSuccessMsg As Boolean = True)
        ' Only the file name is kept, for the success line in the log.
        Dim dllname As String = Path.GetFileName(dll)
        Try
            ' regasm receives the path given on the command line; a missing DLL or a failed
            ' registration fails the connect.
            If Not File.Exists(dll) OrElse Not RegisterDll(dll) Then Throw New ApplicationException("Register " + dll + " failed")
            fout.WriteLine("Connecting {0}", dll)
            fout.WriteLine("{0}: Register {1} success", Now, dllname)

            ' SetLoadBehaviour writes only where the add-in key already exists, so a missing key
            ' in either hive is skipped and still logged as success.
            SetLoadBehaviour(Registry.LocalMachine)
            fout.WriteLine("{0}: HKLM Outlook Loadbehavior success", Now)

            SetLoadBehaviour(Registry.CurrentUser)
            fout.WriteLine("{0}: HKCU Outlook Loadbehavior success", Now)

            If showSuccessMsg Then MessageBox.Show("Reconnect to Outlook succeeded", appName, MessageBoxButtons.OK, MessageBoxIcon.Information)

        Catch ex As Exception
            ' Last ditch effort...
            ' Try getting some information that might be helpful
            Log(String.Format("{0}: HKLM\{1} = {2}", Now, officeAddIn, GetLoadBehaviour(Registry.LocalMachine)))
            Log(String.Format("{0}: HKCU\{1} = {2}", Now, officeAddIn, GetLoadBehaviour(Registry.CurrentUser)))
            ' GetMscoree returns an empty string and GetLoadBehaviour returns 0 when their keys
            ' are absent, so these diagnostics can be gathered for a partly registered add-in.
            Log(String.Format("{0}: RegisterDll, CLSID\{1}\InprocServer32 = {2}", Now, guid, GetMscoree(guid)))
            Log(ex.ToString)
            MessageBox.Show("Failed reconnecting the application", appName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub


    Public Function RegisterDll(ByVal dllname As String) As Boolean
        ' regasm comes from the running CLR's folder, e.g. InstallRoot
        ' C:\Windows\Microsoft.NET\Framework\ and version 4.0.30319 give
        ' ...\v4.0.30319\regasm.exe. If the framework key is absent the folder is empty and the
        ' bare name regasm.exe is used.
        Return Run("RegisterDll", Path.Combine(GetDotNetInstallPath(), "regasm.exe"), " /silent """ + dllname + """")
    End Function


    Public Function UnregisterDll(ByVal dllname As String) As Boolean
        ' Same tool and folder as RegisterDll, with /unregister; /silent suppresses regasm's
        ' success messages.
        Return Run("UnregisterDll", Path.Combine(GetDotNetInstallPath(), "regasm.exe"), " /unregister /silent """ + dllname + """")
    End Function


    ''' <summary>
    ''' True when the program started and exited with code 0 within the wait.
    ''' </summary>
    Public Function Run(ByVal callerProc As String, ByVal exe As String, ByVal arguments As String) As Boolean
        Dim prc As New Process
        Try
            fout.WriteLine()
            fout.WriteLine("{0}: {1} - {2} {3}", Now, callerProc, exe, arguments)
            ' Output is redirected so it can be logged; redirection requires UseShellExecute to be
            ' False, which also means exe is started directly rather than through file
            ' associations.
            prc.StartInfo.RedirectStandardOutput = True
            prc.StartInfo.UseShellExecute = False
            prc.StartInfo.WindowStyle = ProcessWindowStyle.Hidden
            prc.StartInfo.FileName = exe
            prc.StartInfo.Arguments = arguments
            prc.Start()
            ' Waits up to 60 seconds; on timeout the process is left running and the result is
            ' False, and output is read only once the process has exited.
            If prc.WaitForExit(60000) Then
                Log(prc.StandardOutput.ReadToEnd())
                ' Any exit code other than 0 returns False.
                Return prc.ExitCode = 0
            Else
                Log(String.Format("{0} timed out", callerProc))
            End If
        Catch ex As Exception
            Log(ex.ToString)
        End Try
        ' Reached on timeout or on any exception, such as an exe that cannot be found.
        Return False
    End Function


    Public Sub SetMscoree(ByVal guid As String)
        ' HKCR path built from the GUID exactly as given, e.g. CLSID\{guid}\InprocServer32, so
        ' braces must be included by the caller if the key uses them.
        Dim keyname As String = "CLSID\" & guid & "\InprocServer32"
        Dim mscoree As String = Environment.SystemDirectory & "\mscoree.dll"
        If File.Exists(mscoree) Then
            Dim regKey As RegistryKey = Registry.ClassesRoot.OpenSubKey(keyname, True)
            If Not IsNothing(regKey) Then
                ' A name of Nothing writes the key's default value, pointing the COM server at
                ' mscoree.dll in the system folder; nothing changes if the key or the file is
                ' missing.
                regKey.SetValue(Nothing, mscoree)
                regKey.Close()
            End If
        End If
    End Sub


    Public Function GetMscoree(ByVal guid As String) As String
        Dim keyname As String = "CLSID\" & guid & "\InprocServer32"
        Dim mscoree As String = Environment.SystemDirectory & "\mscoree.dll"
        Dim result As String = ""
        If File.Exists(mscoree) Then
            Dim regKey As RegistryKey = Registry.ClassesRoot.OpenSubKey(keyname)
            If Not IsNothing(regKey) Then
                ' Reads the key's default value; read access is enough here.
                result = regKey.GetValue(Nothing)
                regKey.Close()
            End If
        End If
        Return result
    End Function


    Public Sub SetLoadBehaviour(ByVal root As RegistryKey, Optional ByVal behaviourValue As Integer = loadAtStartup)
        ' Opened writable; if the add-in key doesn't exist under this root, nothing is written.
        Dim addinKey As RegistryKey = root.OpenSubKey(officeAddIn, True)
        If Not IsNothing(addinKey) Then
            addinKey.SetValue(loadBehaviour, behaviourValue)
            addinKey.Close()
        End If
    End Sub


    Public Function GetLoadBehaviour(ByVal root As Microsoft.Win32.RegistryKey) As Integer
        Dim addinKey As RegistryKey = root.OpenSubKey(officeAddIn, False)
        Dim result As Integer
        If Not IsNothing(addinKey) Then
            ' A missing key or value leaves the result at 0.
            result = addinKey.GetValue(loadBehaviour)
            addinKey.Close()
        End If
        Return result
    End Function


    Public Function GetDotNetInstallPath() As String
        Dim dotNetInstallPath As String = ""
        Dim prodPath As String
        Dim version As String
        Dim regKey As RegistryKey = Registry.LocalMachine.OpenSubKey("Software\Microsoft\.NETFramework", False)
        If Not IsNothing(regKey) Then
            prodPath = regKey.GetValue("InstallRoot")
            ' Folder name from the running CLR version, e.g. 4.0.30319 gives v4.0.30319\.
            version = String.Format("v{0}.{1}.{2}\", Environment.Version.Major, Environment.Version.Minor, Environment.Version.Build)
            dotNetInstallPath = Path.Combine(prodPath, version)
        End If
        Return dotNetInstallPath
    End Function


    Public Sub Kill(ByVal friendlyName As String)
        Dim p As Process
        Dim processed As Integer
        Dim p_list() As Process = Process.GetProcessesByName(friendlyName)
        processed = 0
        Try
            If Not IsNothing(p_list) AndAlso p_list.Length > 0 Then
                For Each p In p_list
                    processed += 1
                    If Not p.HasExited Then
                        Try
                            ' Same close-or-kill choice as KillOutlook but with a two-second wait
                            ' per process; the log text uses the Outlook wording for any process
                            ' name.
                            Select Case p.MainWindowHandle
                                Case IntPtr.Zero
                                    p.Kill()

                                Case Else
                                    p.CloseMainWindow()
                            End Select
                            p.WaitForExit(2000)
                            If p.HasExited Then
                                Log(String.Format("Outlook [{0} of {1}] has exited", processed, p_list.Length))
                            Else
                                Log(String.Format("Timed out waiting for Outlook [{0}] to exit", processed))
                            End If
                        Catch ex As Win32Exception
                            ' Access Denied - permissions probably not set properly
                        Catch ex As SystemException
                            ' (0x0005): Access is denied
                            ' The program tried to kill a process but permission
                            ' was denied (either the executing login was not an 
                            ' administrator on the machine or the process belonged
                            ' to another session
                        End Try
                    End If
                    p = Nothing
                Next
            End If
        Catch ex As Exception
            Log(String.Format("Kill {0}", friendlyName))
            Log(ex.ToString)
            MessageBox.Show("Failed exiting from " + friendlyName, appName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Try
    End Sub


    Public Sub Nil(ByVal o)
        Try
            ' Releases the runtime callable wrapper of a COM object; any exception, such as o not
            ' being a COM object, is swallowed.
            Marshal.ReleaseComObject(o)
        Catch
        Finally
            o = Nothing
        End Try
    End Sub

#End Region

End Class
