Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports System.Data.SQLite
Imports Microsoft.Win32
Imports BeltaVikHelp
Imports OutlookStandIn
Imports Xunit
Imports Outlook = Microsoft.Office.Interop.Outlook

' The assembly information a program of the suite carries (GM_ThisAssembly reads it).
<Assembly: AssemblyCompany("TelmeVio")>
<Assembly: AssemblyProduct("BeltaVik Standard Edition")>
<Assembly: AssemblyVersion("3.2.1.0")>

' Each test gets an empty mailbox and per-user folder in a temp folder (the Outlook stand-in's store
' and LocalApplicationData), restored afterwards.
Public Class BeltaVikHelpTests
    Implements IDisposable
    Private Shared ReadOnly Vars As String() = {"OUTLOOK_STANDIN_STORE", "XDG_DATA_HOME"}
    Private ReadOnly saved As String() = Vars.Select(AddressOf Environment.GetEnvironmentVariable).ToArray()
    Private ReadOnly tmp As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "bvh" & Guid.NewGuid().ToString("N"))).FullName
    Private ReadOnly app As Outlook.Application

    Public Sub New()
        Environment.SetEnvironmentVariable(Vars(0), Path.Combine(tmp, "store"))
        Environment.SetEnvironmentVariable(Vars(1), Path.Combine(tmp, "local"))
        app = New Outlook.Application
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For i As Integer = 0 To Vars.Length - 1
            Environment.SetEnvironmentVariable(Vars(i), saved(i))
        Next
        Directory.Delete(tmp, True)
    End Sub

    Private Function NewItem(type As Outlook.OlItemType, subject As String, folder As Outlook.MAPIFolder) As Object
        Dim i As Object = app.CreateItem(type)
        i.Subject = subject
        i.Save()
        Return i.Move(folder)
    End Function

    <Fact>
    Public Sub SetPropertyKeepsOneHiddenItemPerNameAndGetPropertyReadsIt()
        Dim util As New GM_OutlookUtil()
        Assert.Equal("", util.GetProperty(app, "{guid}", "actD"))
        util.SetProperty(app, "{guid}", "actD", "1")
        util.SetProperty(app, "{guid}", "actD", "2")
        util.SetProperty(app, "{guid}", "actC", "7")
        ' another process: a new Outlook and a new util on the same mailbox
        Assert.Equal("2", New GM_OutlookUtil().GetProperty(New Outlook.Application, "{guid}", "actD"))
        Dim hidden = MailStore.DefaultFolder(Outlook.OlDefaultFolders.olFolderInbox).Items(True)
        Assert.Equal({"actC", "actD"}, hidden.Select(Function(i) CStr(i(MailStore.PR_SUBJECT))).OrderBy(Function(s) s))
        Assert.All(hidden, Sub(i) Assert.Equal("IPM.Note.BeltaVik.Config", i(MailStore.PR_MESSAGE_CLASS)))
        Assert.Equal(0, app.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderInbox).Items.Count)
    End Sub

    <Fact>
    Public Sub MessageClassAndVersionRules()
        Assert.Equal("IPM.DistList", GM_OutlookUtil.GetMessageClass(Outlook.OlItemType.olDistributionListItem))
        Assert.Equal(Outlook.OlItemType.olMailItem, GM_OutlookUtil.GetMessageType(GM_OutlookUtil.GetMessageClass(Outlook.OlItemType.olMailItem)))
        Assert.Equal(-1, CInt(GM_OutlookUtil.GetMessageType("IPM.Note.BeltaVik.Config")))
        Assert.Equal(GM_OutlookUtil.OutlookVersion.Outlook2007, GM_OutlookUtil.GetOutlookVersion(app.Version))
        Assert.Equal(GM_OutlookUtil.OutlookVersion.Outlook9X, GM_OutlookUtil.GetOutlookVersion("15.0.0.0"))
        Assert.Equal(14, GM_OutlookUtil.GetOutlookVersionNum("14.0.6025"))
        Assert.Throws(Of InvalidCastException)(Function() GM_OutlookUtil.GetOutlookVersionNum("x.0"))
    End Sub

    <Theory>
    <InlineData(Outlook.OlItemType.olMailItem)>
    <InlineData(Outlook.OlItemType.olAppointmentItem)>
    <InlineData(Outlook.OlItemType.olContactItem)>
    <InlineData(Outlook.OlItemType.olTaskItem)>
    <InlineData(Outlook.OlItemType.olJournalItem)>
    <InlineData(Outlook.OlItemType.olNoteItem)>
    <InlineData(Outlook.OlItemType.olPostItem)>
    <InlineData(Outlook.OlItemType.olDistributionListItem)>
    Public Sub MessageClassIsThatOfANewItemOfTheTypeAndMapsBack(type As Outlook.OlItemType)
        Dim cls As String = app.CreateItem(type).MessageClass
        Assert.Equal(cls, GM_OutlookUtil.GetMessageClass(type))
        Assert.Equal(type, GM_OutlookUtil.GetMessageType(cls))
    End Sub

    <Fact>
    Public Sub FolderPathSizeAndMailCursor()
        Dim inbox As Outlook.MAPIFolder = app.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderInbox)
        Dim folder As Outlook.MAPIFolder = inbox.Folders.Add("Campaigns")
        Dim mails = {NewItem(Outlook.OlItemType.olMailItem, "a", folder), NewItem(Outlook.OlItemType.olMailItem, "b", folder)}
        Dim post = NewItem(Outlook.OlItemType.olPostItem, "c", folder)
        Assert.Equal("\Personal Folders\Inbox\Campaigns", GM_OutlookFolder.GetFullPath(folder))
        Assert.Equal("\Personal Folders\Inbox\Campaigns", GM_OutlookFolder.GetFullPath(app, post.EntryID))
        Assert.Equal(0, GM_OutlookFolder.GetSize(inbox))
        Assert.Equal(mails.Concat({post}).Sum(Function(i) New FileInfo(i.MAPIOBJECT.FilePath).Length), GM_OutlookFolder.GetSize(folder))

        ' only IPM.Note items, then Nothing
        Dim cursor As New GM_OutlookFolder()
        Assert.Equal(2, cursor.SearchMailItems(folder))
        Assert.Equal(mails.Select(Function(m) CStr(m.EntryID)).OrderBy(Function(s) s), {cursor.GetNextMail(), cursor.GetNextMail()}.OrderBy(Function(s) s))
        Assert.Null(cursor.GetNextMail())
        ' the caller's cleanup after the end, then a new search on the same cursor
        cursor.Dispose()
        Assert.Equal(2, cursor.SearchMailItems(folder))
        Assert.Equal(mails.Select(Function(m) CStr(m.EntryID)).OrderBy(Function(s) s), {cursor.GetNextMail(), cursor.GetNextMail()}.OrderBy(Function(s) s))
        Assert.Null(cursor.GetNextMail())
    End Sub

    <Fact>
    Public Sub RegistryGetSetDelete()
        Dim key As String = "Software\BeltaVikHelp.Tests\" & Guid.NewGuid().ToString("N")
        Dim err As Exception = New Exception()
        Assert.Null(GM_Registry.GetValue(Registry.CurrentUser, key, "v"))
        Assert.True(GM_Registry.DeleteValue(Registry.CurrentUser, key, "v"))
        GM_Registry.SetValue(Registry.CurrentUser, key, "v", "1")
        Assert.Equal("1", GM_Registry.GetValue(Registry.CurrentUser, key, "v"))
        Assert.True(GM_Registry.DeleteValue(Registry.CurrentUser, key, "v"))
        Assert.Null(GM_Registry.GetValue(Registry.CurrentUser, key, "v"))
        Assert.False(GM_Registry.DeleteValue(Registry.CurrentUser, key, "v", err))
        Assert.IsType(Of ArgumentException)(err)
        Registry.CurrentUser.DeleteSubKeyTree(key)
    End Sub

    <Fact>
    Public Sub SelectedItemsXmlRoundTrip()
        Dim f As New GM_FrmOutlookFolder()
        f.selectedItems.Add(New GM_SelectedOutlookItem("0A1B", "Personal Folders\Contacts\Friends"))
        Assert.Equal(2, f.selectedItems.Add(New GM_SelectedOutlookItem("2C3D", "Personal Folders\Inbox")))
        Dim file As String = Path.Combine(tmp, "selected.xml")
        f.Serialize(file)
        Dim back As GM_SelectedOutlookItems
        Using s As New FileStream(file, FileMode.Open)
            back = New Xml.Serialization.XmlSerializer(GetType(GM_SelectedOutlookItems)).Deserialize(s)
        End Using
        Assert.Equal({"0A1B|Personal Folders\Contacts\Friends", "2C3D|Personal Folders\Inbox"}, back.Cast(Of GM_SelectedOutlookItem).Select(Function(i) i.entryId & "|" & i.path))
    End Sub

    <Fact>
    Public Sub ThisAssemblyLogsRowsInTheUserFolder()
        Dim a As New GM_ThisAssembly() ' the calling program's, as the scheduler's
        Assert.Equal(Path.Combine(tmp, "local", "TelmeVio", "BeltaVik Standard Edition"), a.userPath)
        Assert.Equal(a.userPath, New GM_ThisAssembly(GetType(BeltaVikHelpTests)).userPath)
        Assert.True(Directory.Exists(a.userPath))
        Assert.Equal("3.2.1.0", a.version)
        a.log("FormWeb", "it's here")
        a.log("second")
        Dim db As String = Path.Combine(a.userPath, "beltavik.db")
        Using c As New SQLiteConnection("Data Source=" & db)
            c.Open()
            Dim t As New DataTable
            Call New SQLiteDataAdapter("SELECT owner, message FROM log ORDER BY id", c).Fill(t)
            Assert.Equal({"FormWeb|it's here", a.title & "|second"}, t.Rows.Cast(Of DataRow).Select(Function(r) r(0) & "|" & r(1)))
        End Using
        ' a log that cannot be written does not reach its caller
        SQLiteConnection.ClearAllPools()
        File.Delete(db)
        Directory.CreateDirectory(db)
        a.log("lost")
    End Sub

    <Fact>
    Public Sub PickerListsMailFoldersOrDistributionLists()
        Dim dl As Outlook.DistListItem = app.CreateItem(Outlook.OlItemType.olDistributionListItem)
        dl.DLName = "Friends"
        dl.Save()
        Dim folderView As New GM_FrmOutlookFolder(app)
        folderView.Show()
        Dim root As TreeNode = folderView.OutlookTreeView.Nodes.Cast(Of TreeNode).Single()
        Assert.Equal("Personal Folders", root.Text)
        Assert.Equal({"Deleted Items", "Drafts", "Inbox", "Outbox", "Sent Items"}, root.Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).OrderBy(Function(s) s))
        Assert.Equal(GM_FrmOutlookFolder.icons.recycleBin, root.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Deleted Items").ImageIndex)
        folderView.Close()

        Dim listView As New GM_FrmOutlookFolder(app, GM_FrmOutlookFolder.views.distlist)
        listView.Show()
        Dim contacts As TreeNode = listView.OutlookTreeView.Nodes(0).Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Contacts")
        Dim node As TreeNode = contacts.Nodes.Cast(Of TreeNode).Single()
        Assert.Equal({"Friends", dl.EntryID}, {node.Text, node.Tag})
        Assert.Equal(Color.Blue, node.ForeColor)
        listView.Close()
    End Sub
End Class
