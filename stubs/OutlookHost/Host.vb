' Stand-in for Outlook's program (outlook.exe, started by stubs/tools/outlook.exe): a plain host for
' COM add-ins on the Outlook stand-in.
' It creates the Outlook stand-in's Application and loads the add-ins registered with LoadBehavior 3
' under HKCU and HKLM Software\Microsoft\Office\Outlook\AddIns\<ProgId>: the assembly of the ProgId's
' COM class (HKCU Software\Classes\<ProgId>\CLSID -> CLSID\{guid}\InprocServer32 CodeBase), then
' CreateObject(ProgId); it sets HostApplication and raises AddinStartupComplete. It shows an explorer
' window with "New mail" and the add-ins' explorer ribbon tabs and explorer command bars as buttons.
' "New mail" opens an inspector window (To, Subject, HTML body) that raises NewInspector, and
' InspectorActivate when it is shown and when it comes back to the front after an add-in's action, and
' shows the compose ribbon tabs and inspector command bars as buttons and drop-downs. Its boxes follow
' the item (what an add-in sets shows at once; what the user types goes into the item before an
' action), the inspector's visible form pages show as tabs beside the message, and the window closes
' with its inspector. Closing the main window raises AddinBeginShutdown. An error in an add-in's code
' is shown in a message box and the host goes on, as Outlook does.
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
        AddHandler Application.ThreadException, Sub(sender, e)
                                                    Console.Error.WriteLine("outlook: {0}", e.Exception)
                                                    MessageBox.Show(e.Exception.Message, "Outlook", MessageBoxButtons.OK, MessageBoxIcon.Error)
                                                End Sub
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
    ' panel of its controls. run wraps each action (the inspector window syncs its fields around it);
    ' lists gets each drop-down's refresh (its items from the add-in's, where they changed).
    Friend Sub Add(parent As Control, c As ADXComponent, run As Action(Of Action), Optional lists As List(Of Action) = Nothing)
        If Not c.Visible Then Return
        If TypeOf c Is ADXRibbonButton OrElse TypeOf c Is ADXCommandBarButton Then
            Dim b As New Button With {.Text = c.Caption, .AutoSize = True, .Enabled = c.Enabled}
            AddHandler b.Click, Sub() run(Sub() CObj(c).PerformClick())
            parent.Controls.Add(b)
        ElseIf TypeOf c Is ADXRibbonDropDown OrElse TypeOf c Is ADXCommandBarDropDownList Then
            Dim ribbon = TypeOf c Is ADXRibbonDropDown
            Dim list As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 200}
            Dim fill = Sub()
                           Dim items = CType(CObj(c).Items, IEnumerable).Cast(Of Object).Select(Function(i) CStr(If(ribbon, i.Caption, i))).ToArray()
                           If items.SequenceEqual(list.Items.Cast(Of String)) Then Return
                           list.Items.Clear()
                           list.Items.AddRange(items)
                       End Sub
            fill()
            lists?.Add(fill)
            AddHandler list.DropDown, Sub() fill()
            AddHandler list.SelectionChangeCommitted, Sub() run(Sub() If ribbon Then CObj(c).PerformAction(list.SelectedIndex) Else CObj(c).PerformChange(list.SelectedIndex + 1))
            parent.Controls.Add(list)
        Else
            Dim p As New FlowLayoutPanel With {.AutoSize = True, .BorderStyle = BorderStyle.FixedSingle, .MaximumSize = New Size(860, 0)}
            p.Controls.Add(New Label With {.Text = c.Caption, .AutoSize = True})
            For Each child As ADXComponent In c.Controls
                Add(p, child, run, lists)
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
    ReadOnly item As Object, inspector As Outlook.Inspector, folder As String
    ReadOnly toBox As New TextBox With {.Dock = DockStyle.Top}, subjectBox As New TextBox With {.Dock = DockStyle.Top}
    ReadOnly bodyBox As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ScrollBars = ScrollBars.Both}
    ' The item's fields in the boxes, with what each box and the item held when they last agreed.
    ReadOnly fields As String() = {"To", "Subject", "HTMLBody"}, boxes As TextBox() = {toBox, subjectBox, bodyBox}
    ReadOnly boxTexts As String() = {"", "", ""}, itemTexts As String() = {"", "", ""}
    ReadOnly lists As New List(Of Action), tabs As New TabControl With {.Dock = DockStyle.Fill}
    Private WithEvents watch As New Timer With {.Interval = 300, .Enabled = True}
    Private busy As Boolean

    Sub New(item As Object)
        Me.item = item
        inspector = item.GetInspector
        inspector.Display()
        folder = If(item.Parent Is Nothing, "", item.Parent.Name)
        Parts(Of ADXOutlookAppEvents).ToList().ForEach(Sub(e) e.RaiseNewInspector(inspector, folder))
        Size = New Size(900, 650)
        Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
        For Each c In Parts(Of ADXComponent)().Where(Function(x) (TypeOf x Is ADXRibbonTab AndAlso (CType(x, ADXRibbonTab).Ribbons And ADXRibbons.msrOutlookMailCompose) <> 0) OrElse TypeOf x Is ADXOlInspectorCommandBar)
            Add(bar, c, AddressOf Run, lists)
        Next
        Dim message As New TabPage("Message") With {.Name = "Message"}
        message.Controls.AddRange({bodyBox, New Label With {.Text = "HTML body", .Dock = DockStyle.Top}})
        tabs.TabPages.Add(message)
        Controls.AddRange({tabs, subjectBox, New Label With {.Text = "Subject", .Dock = DockStyle.Top},
                           toBox, New Label With {.Text = "To", .Dock = DockStyle.Top}, bar})
        Pull()
        AddHandler Shown, Sub() RaiseActivate()
        AddHandler Activated, Sub() Run(AddressOf inspector.Activate)
        AddHandler FormClosed, Sub()
                                   watch.Dispose()
                                   inspector.Close(Outlook.OlInspectorClose.olDiscard)
                               End Sub
    End Sub

    ' What the user typed goes to the item before an add-in action; the inspector is the active one
    ' for it, and the window comes back to the front after it (InspectorActivate), unless it closed.
    Private Sub Run(action As Action)
        busy = True
        Try
            For i = 0 To fields.Length - 1
                If boxes(i).Text <> boxTexts(i) Then CallByName(item, fields(i), CallType.Let, boxes(i).Text)
            Next
            inspector.Activate()
            action()
        Finally
            busy = False
        End Try
        If IsOpen() Then RaiseActivate() Else Close()
    End Sub

    Private Sub RaiseActivate()
        Parts(Of ADXOutlookAppEvents).ToList().ForEach(Sub(e) e.RaiseInspectorActivate(inspector, folder))
        Pull()
    End Sub

    Private Function IsOpen() As Boolean
        For i = 1 To App.Inspectors.Count
            If App.Inspectors(i) Is inspector Then Return True
        Next
        Return False
    End Function

    ' Between actions (a modeless add-in form may set To): closes with the inspector, else shows the item.
    Private Sub watch_Tick(sender As Object, e As EventArgs) Handles watch.Tick
        If busy Then Return
        If IsOpen() Then Pull() Else Close()
    End Sub

    ' A field the item changed goes into its box; the drop-downs and form pages follow the add-in's.
    Private Sub Pull()
        For i = 0 To fields.Length - 1
            Dim value As String = CallByName(item, fields(i), CallType.Get)
            If value <> itemTexts(i) Then
                boxes(i).Text = value
                itemTexts(i) = value
                boxTexts(i) = boxes(i).Text
            End If
        Next
        Text = If(item.Subject, "") & " - Message"
        lists.ForEach(Sub(fill) fill())
        Dim pages = inspector.ModifiedFormPages
        For i = 1 To pages.Count
            Dim page As Microsoft.Vbe.Interop.Forms.UserForm = pages(i)
            Dim tab = tabs.TabPages(page.Name)
            If page.Visible AndAlso tab Is Nothing Then
                tab = New TabPage(page.Name) With {.Name = page.Name}
                For Each field As Microsoft.Vbe.Interop.Forms.TextBox In page.Controls
                    Dim box As New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ScrollBars = ScrollBars.Both, .Text = field.Text}
                    AddHandler box.TextChanged, Sub() field.Text = box.Text
                    AddHandler field.Change, Sub() If box.Text <> field.Text Then box.Text = field.Text
                    tab.Controls.Add(box)
                Next
                tabs.TabPages.Add(tab)
                If inspector.CurrentFormPage = page.Name Then tabs.SelectedTab = tab
            ElseIf Not page.Visible AndAlso tab IsNot Nothing Then
                tabs.TabPages.Remove(tab)
            End If
        Next
    End Sub
End Class
