' Stand-in for Outlook's program (outlook.exe, started by stubs/tools/outlook.exe): a plain host for
' COM add-ins on the Outlook stand-in.
' It creates the Outlook stand-in's Application and loads the add-ins registered with LoadBehavior 3
' under HKCU and HKLM Software\Microsoft\Office\Outlook\AddIns\<ProgId>: the assembly of the ProgId's
' COM class (HKCU Software\Classes\<ProgId>\CLSID -> CLSID\{guid}\InprocServer32 CodeBase), then
' CreateObject(ProgId); it sets HostApplication and raises AddinStartupComplete. It shows an explorer
' window with "New mail" and the add-ins' explorer ribbon tabs and explorer command bars as buttons.
' "New mail" opens an inspector window (To, Subject, HTML body) that raises NewInspector and, when
' activated, InspectorActivate, and shows the compose ribbon tabs and inspector command bars as
' buttons and drop-downs. Closing the main window raises AddinBeginShutdown.
' `outlook.exe /f file` opens that item in an inspector window only; other switches (/Explorer) are
' the default.
Imports System.Reflection
Imports AddinExpress.MSO
Imports Microsoft.Win32
Imports Outlook = Microsoft.Office.Interop.Outlook

Public Module Host
    Friend ReadOnly App As New Outlook.Application
    Friend ReadOnly Addins As New List(Of ADXAddinModule)

    Sub Main(args As String())
        Dim seen As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase) ' HKCU's entry wins
        For Each hive In {Registry.CurrentUser, Registry.LocalMachine}
            Using k = hive.OpenSubKey("Software\Microsoft\Office\Outlook\AddIns")
                If k Is Nothing Then Continue For
                For Each progId In k.GetSubKeyNames()
                    If seen.Add(progId) AndAlso CInt(k.OpenSubKey(progId).GetValue("LoadBehavior", 0)) = 3 Then Load(progId)
                Next
            End Using
        Next
        Dim f = Array.IndexOf(args, "/f"), main As Form
        If f >= 0 AndAlso f + 1 < args.Length Then
            main = New InspectorWindow(App.Session.OpenSharedItem(args(f + 1)))
        Else
            App.Explorers.Add(App.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderInbox)).Display()
            main = New ExplorerWindow
        End If
        AddHandler main.Shown, Sub() Addins.ForEach(Sub(a) a.RaiseStartupComplete(App))
        AddHandler main.FormClosed, Sub() Addins.ForEach(Sub(a) a.RaiseBeginShutdown())
        Application.Run(main)
    End Sub

    Private Sub Load(progId As String)
        Try
            Dim clsid = Registry.GetValue("HKEY_CURRENT_USER\Software\Classes\" & progId & "\CLSID", "", Nothing)
            Dim codeBase = Registry.GetValue("HKEY_CURRENT_USER\Software\Classes\CLSID\" & clsid & "\InprocServer32", "CodeBase", Nothing)
            If codeBase IsNot Nothing Then Assembly.LoadFrom(New Uri(codeBase).LocalPath)
            Dim a As ADXAddinModule = CreateObject(progId)
            a.HostApplication = App
            Addins.Add(a)
        Catch ex As Exception
            Console.Error.WriteLine("outlook: add-in {0} not loaded: {1}", progId, ex)
        End Try
    End Sub

    ' The add-ins' components of type T, in the order the designer created them.
    Friend Function Parts(Of T)() As IEnumerable(Of T)
        Return Addins.SelectMany(Function(a) a.GetContainer().Components.OfType(Of T)())
    End Function

    ' Adds a visible control as a button or drop-down, a tab, group, bar or popup as a captioned
    ' panel of its controls. run wraps each action (the inspector window syncs its fields around it).
    Friend Sub Add(parent As Control, c As ADXComponent, run As Action(Of Action))
        If Not c.Visible Then Return
        If TypeOf c Is ADXRibbonButton OrElse TypeOf c Is ADXCommandBarButton Then
            Dim b As New Button With {.Text = c.Caption, .AutoSize = True, .Enabled = c.Enabled}
            AddHandler b.Click, Sub() run(Sub() CObj(c).PerformClick())
            parent.Controls.Add(b)
        ElseIf TypeOf c Is ADXRibbonDropDown OrElse TypeOf c Is ADXCommandBarDropDownList Then
            Dim ribbon = TypeOf c Is ADXRibbonDropDown
            Dim list As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 200}
            AddHandler list.DropDown, Sub()
                                          list.Items.Clear()
                                          For Each i In CObj(c).Items
                                              list.Items.Add(If(ribbon, i.Caption, i))
                                          Next
                                      End Sub
            AddHandler list.SelectionChangeCommitted, Sub() run(Sub() If ribbon Then CObj(c).PerformAction(list.SelectedIndex) Else CObj(c).PerformChange(list.SelectedIndex + 1))
            parent.Controls.Add(list)
        Else
            Dim p As New FlowLayoutPanel With {.AutoSize = True, .BorderStyle = BorderStyle.FixedSingle, .MaximumSize = New Size(860, 0)}
            p.Controls.Add(New Label With {.Text = c.Caption, .AutoSize = True})
            For Each child As ADXComponent In c.Controls
                Add(p, child, run)
            Next
            parent.Controls.Add(p)
        End If
    End Sub
End Module

Public Class ExplorerWindow
    Inherits Form

    Sub New()
        Text = "Inbox - Outlook"
        Size = New Size(900, 600)
        Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True}
        Dim newMail As New Button With {.Text = "New mail", .AutoSize = True}
        AddHandler newMail.Click, Sub()
                                      Dim mail = App.CreateItem(Outlook.OlItemType.olMailItem)
                                      mail.BodyFormat = Outlook.OlBodyFormat.olFormatHTML ' Outlook's default for new mail
                                      Call New InspectorWindow(mail).Show()
                                  End Sub
        bar.Controls.Add(newMail)
        For Each c In Parts(Of ADXComponent)().Where(Function(x) (TypeOf x Is ADXRibbonTab AndAlso (CType(x, ADXRibbonTab).Ribbons And ADXRibbons.msrOutlookExplorer) <> 0) OrElse TypeOf x Is ADXOlExplorerCommandBar)
            Add(bar, c, Sub(a) a())
        Next
        Controls.Add(bar)
    End Sub
End Class

Public Class InspectorWindow
    Inherits Form
    ReadOnly item As Object, inspector As Outlook.Inspector
    ReadOnly toBox As New TextBox With {.Dock = DockStyle.Top}, subjectBox As New TextBox With {.Dock = DockStyle.Top}
    ReadOnly bodyBox As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ScrollBars = ScrollBars.Both}

    Sub New(item As Object)
        Me.item = item
        inspector = item.GetInspector
        inspector.Display()
        Dim folder = If(item.Parent Is Nothing, "", item.Parent.Name)
        Parts(Of ADXOutlookAppEvents).ToList().ForEach(Sub(e) e.RaiseNewInspector(inspector, folder))
        Size = New Size(900, 650)
        Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        For Each c In Parts(Of ADXComponent)().Where(Function(x) (TypeOf x Is ADXRibbonTab AndAlso (CType(x, ADXRibbonTab).Ribbons And ADXRibbons.msrOutlookMailCompose) <> 0) OrElse TypeOf x Is ADXOlInspectorCommandBar)
            Add(bar, c, AddressOf Run)
        Next
        Controls.AddRange({bodyBox, New Label With {.Text = "HTML body", .Dock = DockStyle.Top}, subjectBox, New Label With {.Text = "Subject", .Dock = DockStyle.Top},
                           toBox, New Label With {.Text = "To", .Dock = DockStyle.Top}, bar})
        Pull()
        AddHandler Activated, Sub() Run(Sub() Parts(Of ADXOutlookAppEvents).ToList().ForEach(Sub(e) e.RaiseInspectorActivate(inspector, folder)))
        AddHandler FormClosed, Sub() inspector.Close(Outlook.OlInspectorClose.olDiscard)
    End Sub

    ' The fields go to the item before an add-in action and come back from it after.
    Private Sub Run(action As Action)
        If item.To <> toBox.Text Then item.To = toBox.Text
        If item.Subject <> subjectBox.Text Then item.Subject = subjectBox.Text
        If item.HTMLBody <> bodyBox.Text Then item.HTMLBody = bodyBox.Text
        action()
        Pull()
    End Sub

    Private Sub Pull()
        toBox.Text = item.To
        subjectBox.Text = item.Subject
        bodyBox.Text = item.HTMLBody
        Text = If(item.Subject, "") & " - Message"
    End Sub
End Class
