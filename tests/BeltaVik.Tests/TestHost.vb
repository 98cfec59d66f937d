Imports System.IO
Imports Microsoft.Office.Interop
Imports Microsoft.Win32
Imports Xunit

' One test at a time: the tests share the process's environment, registry, clipboard and the add-in's globals.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Shared by the add-in's tests: a fresh mailbox and user folder, the add-in in the host's stand-ins
' (Outlook, Add-in Express), modal windows answered from a timer.
Public Module TestHost
    ' A fresh temp folder holds the Outlook stand-in's mailbox and the user's LocalApplicationData
    ' (the add-in's user folder, database and settings). The install folder (App Paths\beltavik.exe
    ' "Path", where config.xml, report.xsl and tpl.oft are copied from) is this folder's if it has none.
    Function Fresh() As String
        Dim d = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "bv" & Guid.NewGuid().ToString("N"))).FullName
        Environment.SetEnvironmentVariable("OUTLOOK_STANDIN_STORE", Path.Combine(d, "store"))
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(d, "data"))
        Const appPaths = "HKEY_LOCAL_MACHINE\Software\Microsoft\Windows\CurrentVersion\App Paths\beltavik.exe"
        If Not File.Exists(Path.Combine(CStr(Registry.GetValue(appPaths, "Path", "")), "config.xml")) Then Registry.SetValue(appPaths, "Path", AppDomain.CurrentDomain.BaseDirectory)
        Return d
    End Function

    ' The add-in as the host loads it: one explorer open (none if not wanted), HostApplication set.
    Function StartAddin(Optional explorer As Boolean = True) As BeltaVik.AddinModule
        Rnd(-1) : Randomize(1) ' the trial's first run counter is drawn at random (its top value closes the trial at once)
        Dim app As New Outlook.Application
        Do While app.Explorers.Count > 0 : app.Explorers(1).Close() : Loop
        If explorer Then app.Explorers.Add(app.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderInbox)).Display()
        Dim m As New BeltaVik.AddinModule
        m.HostApplication = app
        Return m
    End Function

    ' A new mail in a displayed inspector, as the host's "New mail": NewInspector, then InspectorActivate.
    Function NewMail(m As BeltaVik.AddinModule, Optional [to] As String = Nothing, Optional html As String = "<html><body></body></html>") As Outlook.Inspector
        Dim mail As Outlook.MailItem = m.OutlookApp.CreateItem(Outlook.OlItemType.olMailItem)
        mail.To = [to]
        mail.HTMLBody = html
        Dim i As Outlook.Inspector = mail.GetInspector
        i.Display()
        m.adxOutlookEvents.RaiseNewInspector(i, "Drafts")
        m.adxOutlookEvents.RaiseInspectorActivate(i, "Drafts")
        Return i
    End Function

    ' Runs action; every modal window it shows (dialog or message box) is handed to answer, which
    ' must close it (default: Close). Returns the titles of the windows shown, in order.
    Function Answering(action As Action, Optional answer As Action(Of Form) = Nothing) As List(Of String)
        Dim shown As New List(Of String), seen As New HashSet(Of Form)
        Using t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub() ' the newest modal window not yet answered: one opened while another loads comes first
                                   Dim f = Application.OpenForms.Cast(Of Form).Reverse().FirstOrDefault(Function(x) x.Modal AndAlso Not seen.Contains(x))
                                   If f IsNot Nothing AndAlso seen.Add(f) Then
                                       shown.Add(f.Text)
                                       If answer Is Nothing Then f.Close() Else answer(f)
                                   End If
                               End Sub
            t.Start()
            action()
        End Using
        ' Disposed as a Using block would: Mono's finalizer of a closed, undisposed dialog can end the run.
        For Each f In seen : f.Dispose() : Next
        Return shown
    End Function

    ' A message box's text (Mono's MessageBoxForm keeps it in msgbox_text); another window's title.
    Function MessageText(f As Form) As String
        Dim t = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        Return If(t Is Nothing, f.Text, CStr(t.GetValue(f)))
    End Function

    ' Answers a message box with result (e.g. Yes), as its button would.
    Sub Press(f As Form, result As DialogResult)
        f.DialogResult = result
    End Sub
End Module
