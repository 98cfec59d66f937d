Imports System.IO
Imports System.Reflection
Imports Microsoft.Office.Interop
Imports Xunit
Imports BeltaVik

' Issue 13: the list choosers and the distribution-list picker from their ribbon buttons,
' FormManageMailingList's four tools and ModMailingList's size and split, on small lists made here.
' A file dialog is answered with the next queued file name, a chooser by its setup, an overwrite prompt
' with OK, another message box closed (its text kept in said).
Public Class MailingListTests
    Implements IDisposable
    ReadOnly tmp As String = Fresh()
    ReadOnly m As AddinModule = StartAddin(False)
    ReadOnly files As New Queue(Of String)
    ReadOnly said As New List(Of String) ' the texts of the message boxes answered by Run
    ReadOnly mail As Outlook.MailItem

    Sub New()
        m.RaiseStartupComplete(m.HostApplication)
        WELLANO_Config.MailingListDir = tmp
        mail = NewMail(m, "earlier list").CurrentItem
    End Sub

    Sub Dispose() Implements IDisposable.Dispose
        m.RaiseBeginShutdown()
    End Sub

    Private Function List(name As String, ParamArray lines() As String) As String
        Dim file As String = Path.Combine(tmp, name)
        System.IO.File.WriteAllLines(file, lines)
        Return file
    End Function

    ' A written list's lines; the tools end their output with the grid's empty new-row line.
    Private Shared Function Lines(file As String) As String()
        Return System.IO.File.ReadAllLines(file).Where(Function(l) l <> "").ToArray()
    End Function

    ' Runs action, answering its windows: a file dialog with the next queued name, a chooser by setup.
    Private Sub Run(action As Action, Optional setup As Action(Of FormSelTextList) = Nothing)
        Answering(action, Sub(f)
                              If f.GetType().Name = "DialogForm" Then
                                  f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = files.Dequeue()
                                  f.BeginInvoke(New Action(AddressOf CType(f.AcceptButton, Button).PerformClick))
                              ElseIf TypeOf f Is FormSelTextList Then
                                  f.BeginInvoke(Sub() setup(f))
                              ElseIf MessageText(f).EndsWith("already exists. Do you want to overwrite it?") Then
                                  TestHost.Press(f, DialogResult.OK)
                              Else
                                  said.Add(MessageText(f))
                                  f.Close()
                              End If
                          End Sub)
    End Sub

    ' Clicks the tools' private button handlers, as their buttons would.
    Private Sub Press(form As Form, ParamArray buttons() As String)
        For Each b In buttons
            Run(Sub() form.GetType().GetMethod(b & "_Click", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, {Nothing, EventArgs.Empty}))
        Next
    End Sub

    Private Function Tools() As FormManageMailingList
        m.RibbonTabManageMailingListButton.PerformClick()
        Return Application.OpenForms.OfType(Of FormManageMailingList)().Last()
    End Function

    <Fact> Sub TextListButtonSetsToAndListCancelKeepsTo()
        Dim file = List("friends.txt", "ann@x.org")
        files.Enqueue(file)
        Run(AddressOf m.TextMailingListButton.PerformClick, Sub(f)
                                                                f.ButtonBrowse.PerformClick()
                                                                f.ButtonOK.PerformClick()
                                                            End Sub)
        Assert.Equal(file, mail.To)
        Assert.Equal(file & ",TEXT", WELLANO_Config.MailingList)
        Assert.Equal(tmp, WELLANO_Config.MailingListDir)
        Run(AddressOf m.TextMailingListButton.PerformClick, Sub(f) f.ButtonCancel.PerformClick())
        Assert.Equal(file, mail.To)
        Assert.Equal(file & ",TEXT", WELLANO_Config.MailingList)
    End Sub

    <Fact> Sub ExcelListButtonWritesColumnAndHeaderFlagAndTags()
        Dim pick = Sub(csv As String)
                       files.Enqueue(csv)
                       Run(AddressOf m.ExcelMailingListButton.PerformClick, Sub(f)
                                                                                 f.ButtonBrowse.PerformClick()
                                                                                 CType(f, FormSelExcelList).ComboBoxColumn.SelectedIndex = 1
                                                                                 f.ButtonOK.PerformClick()
                                                                             End Sub)
                   End Sub
        Dim file = List("club.csv", "Name,Email", "Ann,ann@x.org")
        pick(file)
        Assert.Equal(file, mail.To)
        Assert.Equal(file & ",CSV,1,HEADER", WELLANO_Config.MailingList)
        Assert.Contains("EMAIL", m.FrequentPhaseDropDown.Items.Select(Function(i) i.Caption))
        file = List("bare.csv", "Ann,ann@x.org")
        pick(file)
        Assert.Equal(file & ",CSV,1,NOHEADER", WELLANO_Config.MailingList)
    End Sub

    Private Function NewDistList(ParamArray members() As String) As Outlook.DistListItem
        Dim dl As Outlook.DistListItem = m.OutlookApp.CreateItem(Outlook.OlItemType.olDistributionListItem)
        dl.DLName = "Team"
        For Each a In members
            dl.AddMember(m.OutlookApp.Session.CreateRecipient(a))
        Next
        dl.Save()
        Return dl
    End Function

    Private Shared Function NodeOf(nodes As TreeNodeCollection, tag As String) As TreeNode
        For Each n As TreeNode In nodes
            Dim found = If(CStr(n.Tag) = tag, n, NodeOf(n.Nodes, tag))
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    <Fact> Sub DistListButtonSetsToListAndTags()
        Dim dl = NewDistList("Ann <ann@x.org>")
        m.DLMailingListButton.PerformClick()
        Dim picker = Application.OpenForms.OfType(Of BeltaVikHelp.GM_FrmOutlookFolder)().Last()
        Dim tree = CType(picker.Controls.Find("OutlookTreeView", True)(0), TreeView)
        Dim node = NodeOf(tree.Nodes, dl.EntryID)
        tree.SelectedNode = node
        CType(picker.Controls.Find("CmdOK", True)(0), Button).PerformClick()
        Assert.EndsWith("\Contacts\Team", mail.To)
        Assert.Equal(node.FullPath, mail.To)
        Assert.Equal(mail.To & ",DL," & dl.EntryID, WELLANO_Config.MailingList)
        Assert.Equal({"NAME", "EMAIL_ADDRESS"}, m.FrequentPhaseDropDown.Items.Skip(m.FrequentPhaseDropDown.Items.Count - 2).Select(Function(i) i.Caption))
    End Sub

    <Fact> Sub ToolRemovesDuplicatesOnce()
        Dim saved = Path.Combine(tmp, "unique.txt")
        files.Enqueue(List("dups.txt", "ann@x.org", "bob@x.org", "ANN@x.org", "cat@x.org", "bob@x.org", "bob@x.org"))
        files.Enqueue(saved)
        Press(Tools(), "RemDuplicateBrowseButton", "RemDuplicateButton", "RemDupSaveAsButton")
        Assert.Equal({"ann@x.org", "bob@x.org", "cat@x.org"}, Lines(saved))
    End Sub

    ' Also on first use, before the session path has any session folder.
    <Theory, InlineData(True), InlineData(False)> Sub ToolKeepsFailedAddresses(sessionFolder As Boolean)
        Dim session = If(sessionFolder, Directory.CreateDirectory(Path.Combine(WELLANO_Config.SessionPath, "010101_1")).FullName, tmp)
        Dim saved = Path.Combine(tmp, "failed.txt")
        System.IO.File.WriteAllLines(Path.Combine(session, "report.txt"), {"ann@x.org,Sent", "bob@x.org,Failed", "cat@x.org,Failed"})
        files.Enqueue(Path.Combine(session, "report.txt"))
        files.Enqueue(saved)
        Press(Tools(), "BrowseButton", "SaveFailedListButton")
        Assert.Equal({"bob@x.org", "cat@x.org"}, Lines(saved))
    End Sub

    ' A list that cannot be read or a file that cannot be written is reported, not "saved".
    <Fact> Sub ToolsReportASaveThatFailed()
        Dim saved = Path.Combine(tmp, "kept.txt")
        files.Enqueue(List("black.txt", "eve@y.org"))
        files.Enqueue(saved)
        Press(Tools(), "BrowseBlackListButton", "ExcludeListButton") ' no master list picked
        Assert.False(System.IO.File.Exists(saved))
        System.IO.File.WriteAllLines(Path.Combine(tmp, "report.txt"), {"bob@x.org,Failed"})
        files.Enqueue(Path.Combine(tmp, "report.txt"))
        files.Enqueue(saved)
        Using open As New FileStream(saved, FileMode.Create, FileAccess.ReadWrite, FileShare.None) ' open in another program
            Press(Tools(), "BrowseButton", "SaveFailedListButton")
        End Using
        Assert.Equal(2, said.Count)
        Assert.DoesNotContain("File has been saved", said)
    End Sub

    <Fact> Sub ToolExcludesByPattern()
        Dim saved = Path.Combine(tmp, "kept.txt")
        files.Enqueue(List("master.txt", "ann@x.org", "bob@spam.com", "cat@x.org", "dan@SPAM.com", "eve@y.org"))
        files.Enqueue(List("black.txt", "*@spam.com", "eve@y.org"))
        files.Enqueue(saved)
        Press(Tools(), "BrowseMasterListButton", "BrowseBlackListButton", "ExcludeListButton")
        Assert.Equal({"ann@x.org", "cat@x.org"}, Lines(saved))
    End Sub

    <Fact> Sub ToolSplitsIntoParts()
        files.Enqueue(List("all.txt", "a@x.org", "b@x.org", "c@x.org", "d@x.org", "e@x.org"))
        Dim f = Tools()
        Press(f, "SplitListBrowseButton")
        f.SplitListNumRecPerFileTextBox.Text = "2"
        Press(f, "SplitListSaveButton")
        Assert.Equal({"a@x.org", "b@x.org"}, Lines(Path.Combine(tmp, "all_1.txt")))
        Assert.Equal({"e@x.org"}, Lines(Path.Combine(tmp, "all_3.txt")))
        Assert.False(System.IO.File.Exists(Path.Combine(tmp, "all_4.txt")))
    End Sub

    <Theory, InlineData("ten"), InlineData("")> Sub ToolSplitWantsANumberPerFile(perFile As String)
        files.Enqueue(List("all.txt", "a@x.org", "b@x.org", "c@x.org"))
        Dim f = Tools()
        Press(f, "SplitListBrowseButton")
        f.SplitListNumRecPerFileTextBox.Text = perFile
        Press(f, "SplitListSaveButton")
        Assert.Equal({"Number of emails per file must be at least 1"}, said)
        Assert.False(System.IO.File.Exists(Path.Combine(tmp, "all_1.txt")))
    End Sub

    <Theory, InlineData(""), InlineData(" " & vbLf & vbLf)> Sub SizeOfAnEmptyList(text As String)
        Dim file = Path.Combine(tmp, "empty.txt")
        System.IO.File.WriteAllText(file, text)
        Dim hasHeader As Boolean = False
        Assert.Equal(0, ModMailingList.GetMailingListSize(hasHeader, file))
        Assert.True(ModMailingList.HasHeader(file))
    End Sub

    ' A list that no longer exists (deleted in Outlook since it was picked) gives no parts to send.
    <Fact> Sub SplitOfAMissingDistListGivesNoParts()
        Dim dl = NewDistList("Ann <ann@x.org>", "Bob <bob@x.org>", "Cat <cat@x.org>")
        Dim id = dl.EntryID
        dl.Delete()
        dl.Delete() ' from Deleted Items too
        Dim before = WELLANO_Config.MailingList
        Dim parts As ArrayList = Nothing
        Answering(Sub() parts = ModMailingList.SplitList(2, 3, "", True, id))
        Assert.Empty(parts)
        Assert.Equal(before, WELLANO_Config.MailingList)
    End Sub

    <Fact> Sub SizeAndSplitOfTextCsvAndDistList()
        Dim hasHeader As Boolean = True
        Dim text = List("t.txt", "a@x.org", "b@x.org", "c@x.org")
        Assert.Equal(3, ModMailingList.GetMailingListSize(hasHeader, text))
        Assert.False(hasHeader)
        Assert.Equal({"c@x.org"}, Lines(ModMailingList.SplitList(2, 3, text, False)(1)))
        Dim csv = List("c.csv", "NAME,EMAIL", "A,a@x.org", "B,b@x.org", "C,c@x.org")
        Assert.Equal(3, ModMailingList.GetMailingListSize(hasHeader, csv))
        Assert.True(hasHeader)
        Assert.Equal({"NAME,EMAIL", "C,c@x.org"}, Lines(ModMailingList.SplitList(2, 3, csv, True)(1)))
        Dim dl = NewDistList("Ann <ann@x.org>", "Bob <bob@x.org>", "Cat <cat@x.org>")
        Dim parts As ArrayList = Nothing
        Answering(Sub() parts = ModMailingList.SplitList(2, dl.MemberCount, "", True, dl.EntryID))
        Assert.Equal(WELLANO_Config.MailingListFile & ",CSV,1,HEADER", WELLANO_Config.MailingList)
        Assert.Equal(3, ModMailingList.GetMailingListSize(hasHeader, WELLANO_Config.MailingListFile))
        Assert.Equal({"NAME, EMAIL_ADDRESS", "Ann,ann@x.org", "Bob,bob@x.org"}, Lines(parts(0)))
        Assert.Equal(2, parts.Count)
    End Sub
End Class
