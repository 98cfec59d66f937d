Imports System.IO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports Xunit
Imports TechSupportInfo
Imports Outlook = Microsoft.Office.Interop.Outlook

Public Class TechSupportTests
    Implements IDisposable
    Const Office = "Software\Microsoft\Office\77.0", Uninstall = "Software\Microsoft\Windows\CurrentVersion\Uninstall\TSI-Test-"
    ReadOnly tmp As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "tsi" & Guid.NewGuid().ToString("N"))).FullName

    ' Sets the process's command line (Mono's embedding API): the form reads "<session>,<product id>" from it.
    <DllImport("__Internal")> Private Shared Function mono_runtime_set_main_args(argc As Integer, argv As String()) As Integer
    End Function

    Sub Dispose() Implements IDisposable.Dispose
        Registry.CurrentUser.DeleteSubKeyTree(Office, False)
        Registry.LocalMachine.DeleteSubKeyTree(Uninstall & "A", False)
        Registry.LocalMachine.DeleteSubKeyTree(Uninstall & "B", False)
        Directory.Delete(tmp, True)
    End Sub

    <Theory>
    <InlineData(&H10000, "E-mail format: Plain Text")>
    <InlineData(&H20000, "E-mail format: HTML")>
    <InlineData(&H30000, "E-mail format: RTF")>
    <InlineData(&H20001, "E-mail format: using Microsoft Word as e-mail editor <unsupported>")>
    <InlineData(Nothing, "E-mail format: unknown")>
    Sub EmailFormatFollowsEditorPreference(pref As Object, line As String)
        If pref IsNot Nothing Then WinRegistry.SetValue(Registry.CurrentUser, Office & "\Outlook\Options\Mail", "EditorPreference", pref)
        WinRegistry.SetValue(Registry.CurrentUser, Office & "\Outlook\Options\Mail", "Send Pictures With Document", 1)
        Assert.Equal(line & "\nSend Pictures from Internet: 1\nMessage RTF Format: \n", SystemInfo.GetEmailFormat("77.0.6423.1000"))
    End Sub

    <Fact> Sub EncodingsAreReadForTheOutlookVersion()
        Assert.Equal(0L, SystemInfo.OutlookPreferredEncoding("77.0.1"))
        WinRegistry.SetValue(Registry.CurrentUser, Office & "\Outlook\Options\MSHTML\International", "Default_CodePageOut", 65001)
        WinRegistry.SetValue(Registry.CurrentUser, Office & "\Outlook\Options\MSHTML\International", "Autodetect_CodePageOut", 1)
        Assert.Equal(65001L, SystemInfo.OutlookPreferredEncoding("77.0.1"))
        Assert.Equal(1L, SystemInfo.OutlookAutoSelectEncoding("77.0.1"))
    End Sub

    <Fact> Sub VersionNamesFollowTheRules()
        ' Not NT 4/2000/XP or 9x here: the runtime's own text.
        Assert.Equal(Environment.OSVersion.ToString(), SystemInfo.GetOSVersion())
        Assert.Equal("Outlook 2007 12.0.0.0", SystemInfo.GetOutlookVersion())
    End Sub

    <Fact> Sub SettingsRoundTrip()
        Dim names = {SystemInfo.regMailingList, SystemInfo.regConfigValidated, SystemInfo.regMapFile}
        Dim saved = names.Select(Function(n) WinRegistry.GetValue(Registry.CurrentUser, SystemInfo.regKey, n)).ToArray()
        Try
            SystemInfo.MailingList = "/lists/a.csv" : SystemInfo.Valid = True : SystemInfo.FileMappingOK = False
            Assert.Equal("/lists/a.csv", SystemInfo.MailingList)
            Assert.True(SystemInfo.Valid)
            Assert.False(SystemInfo.FileMappingOK)
            SystemInfo.Valid = False : SystemInfo.FileMappingOK = True
            Assert.False(SystemInfo.Valid)
            Assert.True(SystemInfo.FileMappingOK)
        Finally
            For i = 0 To 2
                If saved(i) Is Nothing Then WinRegistry.DeleteValue(Registry.CurrentUser, SystemInfo.regKey, names(i)) Else WinRegistry.SetValue(Registry.CurrentUser, SystemInfo.regKey, names(i), saved(i))
            Next
        End Try
    End Sub

    <Fact> Sub SoftwareListingNamesProgramsWithADisplayName()
        WinRegistry.SetValue(Registry.LocalMachine, Uninstall & "A", "DisplayName", "TSI Test Program")
        WinRegistry.SetValue(Registry.LocalMachine, Uninstall & "B", "Publisher", "No name")
        Dim file = Path.Combine(tmp, "list.html")
        Using w As New StreamWriter(file)
            SystemInfo.GetSoftwareListing(w)
        End Using
        Dim text = IO.File.ReadAllText(file)
        Assert.Contains("<BR>TSI Test Program", text)
        Assert.DoesNotContain("No name", text)
    End Sub

    ' Start with "<session>,P-1": the report is written one level above the session folder; Email now
    ' zips the profile folder beside it and sends it with the problem text through Outlook.
    <Fact> Sub StartWritesTheReportAndEmailNowSendsTheZip()
        Dim session = Directory.CreateDirectory(Path.Combine(tmp, "TelmeVio", "prof", "session")).FullName
        IO.File.WriteAllText(Path.Combine(session, "beltavik.cfg"), "HOST=x")
        Environment.SetEnvironmentVariable("OUTLOOK_STANDIN_STORE", Path.Combine(tmp, "store"))
        Dim args = Environment.GetCommandLineArgs()
        mono_runtime_set_main_args(2, {"TechSupportInfo.exe", session & ",P-1"})
        Dim f As New FormTechSupport()
        mono_runtime_set_main_args(args.Length, args)
        f.Show()
        Dim send = CType(f.Controls.Find("CmdEmailNow", True)(0), Button)
        Dim until = Date.Now.AddSeconds(60)
        Do Until send.Enabled OrElse Date.Now > until
            Application.DoEvents()
        Loop
        Dim report = IO.File.ReadAllText(Path.Combine(tmp, "TelmeVio", "prof", "support.html"))
        ' The first row names the add-in (BeltaVik.dll beside the program) with its version.
        Assert.Matches("^<HTML><BODY>\r?\n<BR>BeltaVik Standard Edition \d+\.\d+\.\d+\.\d+\r?\n", report)
        For Each s In {"TelmeVio\BeltaVik Standard Edition", "Product Id: P-1", "Outlook 2007", "COMAddIns: ", "Installed Applications", "Running Applications"}
            Assert.Contains(s, report)
        Next

        f.Controls.Find("TextBoxProblemDesc", True)(0).Text = "Sending stops at 50%"
        send.PerformClick()
        Dim zip = Path.Combine(tmp, "TelmeVio", "beltavik.zip")
        Assert.Contains(Ionic.Zip.ZipFile.Read(zip).EntryFileNames, Function(n) n.EndsWith("session/beltavik.cfg"))
        Dim sent = New Outlook.Application().Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderSentMail).Items
        Assert.Equal(1, sent.Count)
        Assert.Equal("Sending stops at 50%", sent(1).Body)
        Assert.Equal("beltavik.zip", sent(1).Attachments(1).FileName)
        Assert.Single(Directory.GetFiles(Path.Combine(tmp, "store", "outbox"), "*.eml"))
    End Sub
End Class
