' Stand-in for Outlook's object model (Microsoft.Office.Interop.Outlook): only the members the suite
' calls. Every Application - New Application, New ApplicationClass or CreateObject("Outlook.Application") -
' in every process works on the one mailbox on disk of Store.vb; inspectors and explorers are kept per
' process. Items keep their properties by MAPI tag (Store.vb): MAPIOBJECT gives the StoreItem/StoreFolder.
Imports System.IO
Imports System.Linq
Imports System.Net
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports OutlookStandIn

Namespace Microsoft.Office.Interop.Outlook

    Public Enum OlItemType
        olMailItem = 0
        olAppointmentItem = 1
        olContactItem = 2
        olTaskItem = 3
        olJournalItem = 4
        olNoteItem = 5
        olPostItem = 6
        olDistributionListItem = 7
    End Enum

    Public Enum OlDefaultFolders
        olFolderDeletedItems = 3
        olFolderOutbox = 4
        olFolderSentMail = 5
        olFolderInbox = 6
        olFolderContacts = 10
        olFolderDrafts = 16
    End Enum

    Public Enum OlInspectorClose
        olSave = 0
        olDiscard = 1
        olPromptForSave = 2
    End Enum

    ' Same numbers as OlBodyFormat and PR_MSG_EDITOR_FORMAT.
    Public Enum OlEditorType
        olEditorText = 1
        olEditorHTML = 2
        olEditorRTF = 3
        olEditorWord = 4
    End Enum

    Public Enum OlBodyFormat
        olFormatUnspecified = 0
        olFormatPlain = 1
        olFormatHTML = 2
        olFormatRichText = 3
    End Enum

    Public Enum OlImportance
        olImportanceLow = 0
        olImportanceNormal = 1
        olImportanceHigh = 2
    End Enum

    Public Enum OlSensitivity
        olNormal = 0
        olPersonal = 1
        olPrivate = 2
        olConfidential = 3
    End Enum

    Public Class _Application
        Private Shared ReadOnly AllInspectors As New Inspectors, AllExplorers As New Explorers

        ' Outlook 2007.
        Public ReadOnly Property Version As String = "12.0.0.0"

        Public ReadOnly Property Session As [NameSpace]
            Get
                Return New [NameSpace]
            End Get
        End Property

        Public Function GetNamespace(type As String) As [NameSpace]
            Return Session
        End Function

        Public ReadOnly Property Inspectors As Inspectors
            Get
                Return AllInspectors
            End Get
        End Property

        Public ReadOnly Property Explorers As Explorers
            Get
                Return AllExplorers
            End Get
        End Property

        Public Function ActiveInspector() As Inspector
            Return AllInspectors.Active
        End Function

        Public Function ActiveExplorer() As Explorer
            Return AllExplorers.Active
        End Function

        Public ReadOnly Property COMAddIns As Microsoft.Office.Core.COMAddIns
            Get
                Return New Microsoft.Office.Core.COMAddIns
            End Get
        End Property

        ' A new item, not saved yet: mail and posts go to Drafts, contacts and lists to Contacts.
        Public Function CreateItem(type As OlItemType) As Object
            Dim cls As String = {"IPM.Note", "IPM.Appointment", "IPM.Contact", "IPM.Task", "IPM.Activity", "IPM.StickyNote", "IPM.Post", "IPM.DistList"}(type)
            Dim s As StoreItem = MailStore.DefaultFolder(If(type = OlItemType.olContactItem OrElse type = OlItemType.olDistributionListItem, 10, 16)).NewItem(cls, False)
            s(MailStore.PR_MESSAGE_FLAGS) = If(type = OlItemType.olMailItem, 9, 1) ' MSGFLAG_READ, + MSGFLAG_UNSENT for mail
            Return ItemBase.Wrap(s)
        End Function

        ' A new unsent item in Drafts (or folder) with the contents of a .msg/.oft file.
        Public Function CreateItemFromTemplate(templatePath As String, Optional inFolder As Object = Nothing) As Object
            Dim s As StoreItem = StoreItem.ReadFile(templatePath)
            s.Folder = If(inFolder Is Nothing, MailStore.DefaultFolder(16), CType(inFolder, MAPIFolder).F)
            s(MailStore.PR_MESSAGE_FLAGS) = 9
            s(MailStore.PR_CREATION_TIME) = Nothing
            Return ItemBase.Wrap(s)
        End Function
    End Class

    <ProgId("Outlook.Application")>
    Public Class Application
        Inherits _Application
    End Class

    Public Class ApplicationClass
        Inherits Application
    End Class

    Public Class _NameSpace
        Public ReadOnly Property Application As Application
            Get
                Return New Application
            End Get
        End Property

        ' The top of the folder tree: the mailbox's root folder.
        Public ReadOnly Property Folders As Folders
            Get
                Return New Folders(Nothing)
            End Get
        End Property

        Public Function GetDefaultFolder(folderType As OlDefaultFolders) As MAPIFolder
            Return New MAPIFolder(MailStore.DefaultFolder(folderType))
        End Function

        Public Function GetItemFromID(entryIDItem As String, Optional entryIDStore As Object = Nothing) As Object
            Dim s As StoreItem = MailStore.FindItem(entryIDItem)
            If s Is Nothing Then Throw New COMException("The mailbox holds no item with EntryID " & entryIDItem)
            Return ItemBase.Wrap(s)
        End Function

        Public Function CreateRecipient(recipientName As String) As Recipient
            Return New Recipient(recipientName)
        End Function

        ' Opens a .msg file as it is (outlook.exe /f).
        Public Function OpenSharedItem(path As String) As Object
            Dim s As StoreItem = StoreItem.ReadFile(path)
            s.Folder = MailStore.DefaultFolder(16)
            Return ItemBase.Wrap(s)
        End Function
    End Class

    Public Class [NameSpace]
        Inherits _NameSpace
    End Class

    Public Class MAPIFolder
        Friend ReadOnly F As StoreFolder
        Private Shared ReadOnly Classes As String() = {"IPF.Note", "IPF.Appointment", "IPF.Contact", "IPF.Task", "IPF.Journal", "IPF.StickyNote"}

        Friend Sub New(f As StoreFolder)
            Me.F = f
        End Sub

        Public ReadOnly Property MAPIOBJECT As Object
            Get
                Return F
            End Get
        End Property

        Public ReadOnly Property EntryID As String
            Get
                Return F.EntryID
            End Get
        End Property

        Public ReadOnly Property StoreID As String
            Get
                Return MailStore.RootId
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return F.Name
            End Get
        End Property

        ' The root folder's parent is the NameSpace, as in Outlook.
        Public ReadOnly Property Parent As Object
            Get
                Return If(F.Parent Is Nothing, CObj(New [NameSpace]), New MAPIFolder(F.Parent))
            End Get
        End Property

        Public ReadOnly Property Folders As Folders
            Get
                Return New Folders(Me)
            End Get
        End Property

        Public ReadOnly Property Items As Items
            Get
                Return New Items(Me, F.Items(False).Select(AddressOf ItemBase.Wrap))
            End Get
        End Property

        Public ReadOnly Property DefaultItemType As OlItemType
            Get
                Return Math.Max(0, Array.IndexOf(Classes, F(MailStore.PR_CONTAINER_CLASS)))
            End Get
        End Property
    End Class

    Public Class Folders
        Implements IEnumerable
        Private ReadOnly owner As MAPIFolder
        Private ReadOnly list As List(Of MAPIFolder)

        Friend Sub New(owner As MAPIFolder)
            Me.owner = owner
            list = If(owner Is Nothing, {MailStore.RootFolder()}.ToList(), owner.F.SubFolders()).Select(Function(f) New MAPIFolder(f)).ToList()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property

        ' 1-based index or folder name.
        Default Public ReadOnly Property Item(index As Object) As MAPIFolder
            Get
                If TypeOf index Is String Then Return list.FirstOrDefault(Function(f) String.Equals(f.Name, index, StringComparison.OrdinalIgnoreCase))
                Return list(CInt(index) - 1)
            End Get
        End Property

        ' A contacts folder for olFolderContacts, else a folder of the parent's kind.
        Public Function Add(name As String, Optional type As Object = Nothing) As MAPIFolder
            Dim f As New MAPIFolder(owner.F.AddFolder(name, If(type IsNot Nothing AndAlso CInt(type) = OlDefaultFolders.olFolderContacts, "IPF.Contact", owner.F(MailStore.PR_CONTAINER_CLASS))))
            list.Add(f)
            Return f
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return list.GetEnumerator()
        End Function
    End Class

    Public Class Items
        Implements IEnumerable
        Private ReadOnly list As List(Of ItemBase)

        Friend Sub New(parent As MAPIFolder, items As IEnumerable(Of ItemBase))
            Me.Parent = parent
            list = items.ToList()
        End Sub

        Public ReadOnly Property Parent As MAPIFolder

        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property

        ' 1-based index or subject.
        Default Public ReadOnly Property Item(index As Object) As Object
            Get
                If TypeOf index Is String Then Return list.FirstOrDefault(Function(i) i.Subject = index)
                Return list(CInt(index) - 1)
            End Get
        End Property

        ' Filters of the form "[Property Name] = 'value'", e.g. "[Message Class] = 'IPM.DistList'".
        Public Function Restrict(filter As String) As Items
            Dim m As Match = Regex.Match(filter, "^\s*\[(.+?)\]\s*=\s*'(.*)'\s*$")
            If Not m.Success Then Throw New COMException("The stand-in cannot parse the filter " & filter)
            Return New Items(Parent, list.Where(Function(i) CStr(CallByName(i, m.Groups(1).Value.Replace(" ", ""), CallType.Get)) = m.Groups(2).Value))
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return list.GetEnumerator()
        End Function
    End Class

    ' What MailItem, PostItem, DistListItem and ContactItem share: a StoreItem seen through Outlook's names.
    Public Class ItemBase
        Friend ReadOnly S As StoreItem
        Private insp As Inspector

        Friend Sub New(s As StoreItem)
            Me.S = s
        End Sub

        Friend Shared Function Wrap(s As StoreItem) As ItemBase
            Dim c As String = If(s(MailStore.PR_MESSAGE_CLASS), "")
            If c.StartsWith("IPM.DistList") Then Return New DistListItem(s)
            If c.StartsWith("IPM.Post") Then Return New PostItem(s)
            If c.StartsWith("IPM.Contact") Then Return New ContactItem(s)
            Return New MailItem(s)
        End Function

        Public ReadOnly Property MAPIOBJECT As Object
            Get
                Return S
            End Get
        End Property

        Public ReadOnly Property Application As Application
            Get
                Return New Application
            End Get
        End Property

        Public ReadOnly Property EntryID As String
            Get
                Return S.EntryID
            End Get
        End Property

        Public ReadOnly Property Parent As MAPIFolder
            Get
                Return New MAPIFolder(S.Folder)
            End Get
        End Property

        Public Property MessageClass As String
            Get
                Return S(MailStore.PR_MESSAGE_CLASS)
            End Get
            Set(value As String)
                S(MailStore.PR_MESSAGE_CLASS) = value
            End Set
        End Property

        Public Property Subject As String
            Get
                Return S(MailStore.PR_SUBJECT)
            End Get
            Set(value As String)
                S(MailStore.PR_SUBJECT) = value
            End Set
        End Property

        Public Property Body As String
            Get
                Return S(MailStore.PR_BODY)
            End Get
            Set(value As String)
                S(MailStore.PR_BODY) = value
            End Set
        End Property

        ' Setting it makes the item an HTML item, as in Outlook.
        Public Property HTMLBody As String
            Get
                Return S(MailStore.PR_HTML)
            End Get
            Set(value As String)
                S(MailStore.PR_HTML) = value
                BodyFormat = OlBodyFormat.olFormatHTML
            End Set
        End Property

        ' PR_MSG_EDITOR_FORMAT; when unset, HTML for an item with an HTML body, else plain text.
        Public Property BodyFormat As OlBodyFormat
            Get
                Return If(S(&H59090003), If(String.IsNullOrEmpty(HTMLBody), OlBodyFormat.olFormatPlain, OlBodyFormat.olFormatHTML))
            End Get
            Set(value As OlBodyFormat)
                S(&H59090003) = CInt(value)
            End Set
        End Property

        Public Property [To] As String
            Get
                Return S(&HE04001E)
            End Get
            Set(value As String)
                S(&HE04001E) = value
            End Set
        End Property

        Public Property SentOnBehalfOfName As String
            Get
                Return S(&H42001E)
            End Get
            Set(value As String)
                S(&H42001E) = value
            End Set
        End Property

        Public Property Importance As OlImportance
            Get
                Return If(S(&H170003), OlImportance.olImportanceNormal)
            End Get
            Set(value As OlImportance)
                S(&H170003) = CInt(value)
            End Set
        End Property

        Public Property Sensitivity As OlSensitivity
            Get
                Return If(S(&H360003), OlSensitivity.olNormal)
            End Get
            Set(value As OlSensitivity)
                S(&H360003) = CInt(value)
            End Set
        End Property

        Public Property ReadReceiptRequested As Boolean
            Get
                Return If(S(&H29000B), False)
            End Get
            Set(value As Boolean)
                S(&H29000B) = value
            End Set
        End Property

        Public Property OriginatorDeliveryReportRequested As Boolean
            Get
                Return If(S(&H23000B), False)
            End Get
            Set(value As Boolean)
                S(&H23000B) = value
            End Set
        End Property

        ' PR_INTERNET_CPID, UTF-8 unless set.
        Public ReadOnly Property InternetCodepage As Integer
            Get
                Return If(S(&H3FDE0003), 65001)
            End Get
        End Property

        Private Property Flags As Integer
            Get
                Return If(S(MailStore.PR_MESSAGE_FLAGS), 0)
            End Get
            Set(value As Integer)
                S(MailStore.PR_MESSAGE_FLAGS) = value
            End Set
        End Property

        ' MSGFLAG_READ (1) cleared.
        Public Property UnRead As Boolean
            Get
                Return (Flags And 1) = 0
            End Get
            Set(value As Boolean)
                Flags = If(value, Flags And Not 1, Flags Or 1)
            End Set
        End Property

        ' MSGFLAG_UNSENT (8) cleared.
        Public ReadOnly Property Sent As Boolean
            Get
                Return (Flags And 8) = 0
            End Get
        End Property

        ' PidLidMileage.
        Public Property Mileage As String
            Get
                Return S(MailStore.NamedTag("{00062008-0000-0000-C000-000000000046}", &H8534) Or &H1E)
            End Get
            Set(value As String)
                S(MailStore.NamedTag("{00062008-0000-0000-C000-000000000046}", &H8534) Or &H1E) = value
            End Set
        End Property

        Public ReadOnly Property Attachments As New Attachments(Me)

        Public ReadOnly Property UserProperties As New UserProperties(Me)

        Public ReadOnly Property SaveSentMessageFolder As MAPIFolder
            Get
                Return New MAPIFolder(MailStore.DefaultFolder(OlDefaultFolders.olFolderSentMail))
            End Get
        End Property

        ' The item's inspector: the open one, else a new one that is not shown yet.
        Public ReadOnly Property GetInspector As Inspector
            Get
                If insp Is Nothing Then insp = New Inspector(Me)
                Return insp
            End Get
        End Property

        Public Sub Save()
            S.Save()
        End Sub

        Public Sub SaveAs(path As String, Optional type As Object = Nothing)
            S.WriteFile(path)
        End Sub

        Public Function Move(destFldr As MAPIFolder) As Object
            S.MoveTo(destFldr.F)
            Return Me
        End Function

        ' Into Deleted Items; from there (or never saved) for good.
        Public Sub Delete()
            Dim deleted As StoreFolder = MailStore.DefaultFolder(OlDefaultFolders.olFolderDeletedItems)
            If S.EntryID Is Nothing OrElse S.Folder.EntryID = deleted.EntryID Then S.Delete() Else S.MoveTo(deleted)
        End Sub

        Public Sub Close(saveMode As OlInspectorClose)
            GetInspector.Close(saveMode)
        End Sub

        Public Sub Display(Optional modal As Object = Nothing)
            GetInspector.Display()
        End Sub

        ' Marks the item sent, moves it into Sent Items and writes it to the store's outbox as .eml.
        Public Sub Send()
            Flags = Flags And Not 8
            S(&H390040) = Date.Now ' PR_CLIENT_SUBMIT_TIME
            S.MoveTo(MailStore.DefaultFolder(OlDefaultFolders.olFolderSentMail))
            S.WriteFile(Path.Combine(MailStore.OutboxPath, S.EntryID & ".eml"))
            Close(OlInspectorClose.olDiscard)
        End Sub
    End Class

    Public Class MailItem
        Inherits ItemBase
        Friend Sub New(s As StoreItem)
            MyBase.New(s)
        End Sub
    End Class

    Public Class PostItem
        Inherits ItemBase
        Friend Sub New(s As StoreItem)
            MyBase.New(s)
        End Sub
    End Class

    Public Class ContactItem
        Inherits ItemBase
        Friend Sub New(s As StoreItem)
            MyBase.New(s)
        End Sub
    End Class

    ' Members are kept in MailStore.DLMembersTag as "name" & vbTab & "address".
    Public Class DistListItem
        Inherits ItemBase
        Friend Sub New(s As StoreItem)
            MyBase.New(s)
        End Sub

        Public Property DLName As String
            Get
                Return Subject
            End Get
            Set(value As String)
                Subject = value
            End Set
        End Property

        Private ReadOnly Property Members As String()
            Get
                Return If(S(MailStore.DLMembersTag), New String() {})
            End Get
        End Property

        Public ReadOnly Property MemberCount As Integer
            Get
                Return Members.Length
            End Get
        End Property

        Public Function GetMember(index As Integer) As Recipient
            Dim m As String() = Members(index - 1).Split(vbTab)
            Return New Recipient(m(0), m(1))
        End Function

        Public Sub AddMember(recipient As Recipient)
            S(MailStore.DLMembersTag) = Members.Concat({recipient.Name & vbTab & recipient.Address}).ToArray()
        End Sub
    End Class

    Public Class Recipient
        Public ReadOnly Property Name As String
        Public ReadOnly Property Address As String

        ' "Name <address>" or a bare address.
        Friend Sub New(text As String)
            Dim m As Match = Regex.Match(text, "^(.*?)\s*<(.+)>\s*$")
            Name = If(m.Success, m.Groups(1).Value, text)
            Address = If(m.Success, m.Groups(2).Value, text)
        End Sub

        Friend Sub New(name As String, address As String)
            Me.Name = name
            Me.Address = address
        End Sub

        Public Function Resolve() As Boolean
            Return Resolved
        End Function

        Public ReadOnly Property Resolved As Boolean
            Get
                Return Address.Contains("@")
            End Get
        End Property
    End Class

    Public Class Attachments
        Implements IEnumerable
        Private ReadOnly owner As ItemBase

        Friend Sub New(owner As ItemBase)
            Me.owner = owner
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return owner.S.Attachments.Count
            End Get
        End Property

        ' 1-based.
        Default Public ReadOnly Property Item(index As Object) As Attachment
            Get
                Return New Attachment(owner.S.Attachments(CInt(index) - 1))
            End Get
        End Property

        ' Attaches a copy of the file.
        Public Function Add(source As Object, Optional type As Object = Nothing, Optional position As Object = Nothing, Optional displayName As Object = Nothing) As Attachment
            Return New Attachment(owner.S.AddAttachment(CStr(source)))
        End Function

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return owner.S.Attachments.Select(Function(a) New Attachment(a)).GetEnumerator()
        End Function
    End Class

    Public Class Attachment
        Friend ReadOnly A As StoreAttachment

        Friend Sub New(a As StoreAttachment)
            Me.A = a
        End Sub

        Public ReadOnly Property MAPIOBJECT As Object
            Get
                Return A
            End Get
        End Property

        Public ReadOnly Property FileName As String
            Get
                Return A.FileName
            End Get
        End Property

        Public ReadOnly Property DisplayName As String
            Get
                Return A.FileName
            End Get
        End Property

        Public ReadOnly Property Index As Integer
            Get
                Return A.Owner.Attachments.IndexOf(A) + 1
            End Get
        End Property

        Public Sub SaveAsFile(path As String)
            File.WriteAllBytes(path, A.Data)
        End Sub

        Public Sub Delete()
            A.Owner.Attachments.Remove(A)
        End Sub
    End Class

    ' Named properties in PS_PUBLIC_STRINGS, found by name whatever their type.
    Public Class UserProperties
        Private ReadOnly owner As ItemBase

        Friend Sub New(owner As ItemBase)
            Me.owner = owner
        End Sub

        Public Function Item(name As String) As UserProperty
            Dim id As Integer = MailStore.NamedTag("{00020329-0000-0000-C000-000000000046}", name)
            Dim tag As Integer = owner.S.Props.Keys.FirstOrDefault(Function(k) (k And &HFFFF0000) = id)
            Return If(tag = 0, Nothing, New UserProperty(owner.S, tag, name))
        End Function
    End Class

    Public Class UserProperty
        Private ReadOnly s As StoreItem, tag As Integer

        Friend Sub New(s As StoreItem, tag As Integer, name As String)
            Me.s = s
            Me.tag = tag
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String

        Public Property Value As Object
            Get
                Return s(tag)
            End Get
            Set(v As Object)
                s(tag) = v
            End Set
        End Property
    End Class

    Public Class Inspector
        Private ReadOnly item As ItemBase

        Friend Sub New(item As ItemBase)
            Me.item = item
        End Sub

        Public ReadOnly Property CurrentItem As Object
            Get
                Return item
            End Get
        End Property

        Public ReadOnly Property Application As Application
            Get
                Return New Application
            End Get
        End Property

        Public ReadOnly Property EditorType As OlEditorType
            Get
                Return item.BodyFormat
            End Get
        End Property

        ' Its menu bar's Edit > Paste (Id 22) pastes the clipboard text at the end of the body.
        Public ReadOnly Property CommandBars As Microsoft.Office.Core.CommandBars
            Get
                Return New Microsoft.Office.Core.CommandBars(AddressOf Paste)
            End Get
        End Property

        Private Sub Paste()
            Dim text As String = Clipboard.GetText()
            Dim html As String = If(item.HTMLBody, "")
            If EditorType = OlEditorType.olEditorHTML Then
                Dim i As Integer = html.LastIndexOf("</body>", StringComparison.OrdinalIgnoreCase)
                text = WebUtility.HtmlEncode(text)
                item.HTMLBody = If(i < 0, html & text, html.Insert(i, text))
            Else
                item.Body &= text
            End If
        End Sub

        ' Custom form pages (MSForms pages); the one shown is CurrentFormPage.
        Public ReadOnly Property ModifiedFormPages As New Pages

        Public Property CurrentFormPage As String

        Public Sub ShowFormPage(pageName As String)
            Dim p As Object = ModifiedFormPages.Item(pageName)
            If p IsNot Nothing Then p.Visible = True
        End Sub

        Public Sub HideFormPage(pageName As String)
            Dim p As Object = ModifiedFormPages.Item(pageName)
            If p IsNot Nothing Then p.Visible = False
            If pageName = CurrentFormPage Then CurrentFormPage = Nothing
        End Sub

        Public Sub SetCurrentFormPage(pageName As String)
            CurrentFormPage = pageName
        End Sub

        ' Shows the inspector: it joins Application.Inspectors and becomes the active one.
        Public Sub Display(Optional modal As Object = Nothing)
            Application.Inspectors.Show(Me)
        End Sub

        Public Sub Activate()
            Display()
        End Sub

        Public Sub Close(saveMode As OlInspectorClose)
            If saveMode = OlInspectorClose.olSave Then item.Save()
            Application.Inspectors.Remove(Me)
        End Sub
    End Class

    Public Class Inspectors
        Private ReadOnly list As New List(Of Inspector)
        Public Event NewInspector(Inspector As Inspector)

        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Object) As Inspector
            Get
                Return list(CInt(index) - 1)
            End Get
        End Property

        Friend ReadOnly Property Active As Inspector
            Get
                Return list.LastOrDefault()
            End Get
        End Property

        Friend Sub Show(i As Inspector)
            Dim known As Boolean = list.Remove(i)
            list.Add(i)
            If Not known Then RaiseEvent NewInspector(i)
        End Sub

        Friend Sub Remove(i As Inspector)
            list.Remove(i)
        End Sub
    End Class

    Public Class Explorers
        Private ReadOnly list As New List(Of Explorer)

        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Object) As Explorer
            Get
                Return list(CInt(index) - 1)
            End Get
        End Property

        Friend ReadOnly Property Active As Explorer
            Get
                Return list.LastOrDefault()
            End Get
        End Property

        ' A new explorer on the folder; it joins the collection when it is displayed.
        Public Function Add(folder As Object, Optional displayMode As Object = Nothing) As Explorer
            Return New Explorer(Me) With {.CurrentFolder = folder}
        End Function

        Friend Sub Show(e As Explorer)
            list.Remove(e)
            list.Add(e)
        End Sub

        Friend Sub Remove(e As Explorer)
            list.Remove(e)
        End Sub
    End Class

    Public Class Explorer
        Private ReadOnly owner As Explorers

        Friend Sub New(owner As Explorers)
            Me.owner = owner
        End Sub

        Public Property CurrentFolder As MAPIFolder

        Public ReadOnly Property Selection As New Selection

        Public Sub AddToSelection(item As Object)
            Selection.List.Add(item)
        End Sub

        Public Sub ClearSelection()
            Selection.List.Clear()
        End Sub

        ' Shows the explorer: it joins Application.Explorers and becomes the active one.
        Public Sub Display()
            owner.Show(Me)
        End Sub

        Public Sub Close()
            owner.Remove(Me)
        End Sub
    End Class

    Public Class Selection
        Friend ReadOnly List As New List(Of Object)

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Object) As Object
            Get
                Return List(CInt(index) - 1)
            End Get
        End Property
    End Class

    ' An inspector's custom form pages, by name or 1-based index; Add gives the page of that name.
    Public Class Pages
        Private ReadOnly list As New List(Of Microsoft.Vbe.Interop.Forms.UserForm)

        Public ReadOnly Property Count As Integer
            Get
                Return list.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Object) As Object
            Get
                If TypeOf index Is String Then Return list.FirstOrDefault(Function(p) String.Equals(p.Name, index, StringComparison.OrdinalIgnoreCase))
                Return list(CInt(index) - 1)
            End Get
        End Property

        Public Function Add(Optional name As Object = Nothing) As Object
            Dim p As Object = Item(CStr(name))
            If p Is Nothing Then
                p = New Microsoft.Vbe.Interop.Forms.UserForm(CStr(name))
                list.Add(p)
            End If
            Return p
        End Function
    End Class
End Namespace
