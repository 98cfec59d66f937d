' Stand-in for Redemption (the MAPI library the suite registers under its own ProgIds gm.GMMAPIUtils,
' gm.GMMAPIFolder, gm.GMMAPITable, gm.GMMailItem and gm.GMDistList): the members the suite calls, on the
' Outlook stand-in's mailbox (stubs/Office/Store.vb). An Outlook object's MAPIOBJECT is its StoreItem or
' StoreFolder; properties are read and written by MAPI tag. Named properties take their tags from
' MailStore.NamedTag, so every process of one mailbox gets the same tag.
Imports System.Linq
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports OutlookStandIn

Public Enum RestrictionKind
    RES_PROPERTY = 4
End Enum

Public Enum PropsRelop
    RELOP_EQ = 4
End Enum

' A MAPI object's properties by tag (Fields) and the tags of its named properties.
Public MustInherit Class MapiObject
    Protected MustOverride ReadOnly Property Bag As PropBag

    Default Public Property Fields(tag As Integer) As Object
        Get
            Return Bag(tag)
        End Get
        Set(value As Object)
            Bag(tag) = value
        End Set
    End Property

    ' The tag (id << 16, type 0) of the named property guid/id (id: a name or a number).
    Public Function GetIDsFromNames(guid As String, id As Object, Optional create As Boolean = True) As Integer
        Return MailStore.NamedTag(guid, id)
    End Function
End Class

<ProgId("gm.GMMAPIUtils")>
Public Class MAPIUtils
    Public ReadOnly Property Version As String = "4.6.0.0"

    Public Function GetIDsFromNames(obj As Object, guid As String, id As Object, create As Boolean) As Integer
        Return MailStore.NamedTag(guid, id)
    End Function

    ' obj: an Outlook object's MAPIOBJECT. An unset property raises MAPI_E_NOT_FOUND.
    Public Function HrGetOneProp(obj As Object, tag As Integer) As Object
        Dim v As Object = CType(obj, PropBag)(tag)
        If v Is Nothing Then Throw New COMException("MAPI_E_NOT_FOUND", &H8004010F)
        Return v
    End Function

    Public Sub HrSetOneProp(obj As Object, tag As Integer, value As Object, save As Boolean)
        CType(obj, PropBag)(tag) = value
        If save Then obj.Save()
    End Sub

    ' A binary value (an EntryID) as hex digits.
    Public Function HrArrayToString(value As Object) As String
        Return BitConverter.ToString(CType(value, Byte())).Replace("-", "")
    End Function

    Public Function GetItemFromID(entryId As String, Optional storeId As Object = Nothing) As MessageItem
        Dim s As StoreItem = MailStore.FindItem(entryId)
        If s Is Nothing Then Throw New COMException("MAPI_E_NOT_FOUND", &H8004010F)
        Return New MessageItem(s)
    End Function

    ' Nothing is held open.
    Public Sub Cleanup()
    End Sub
End Class

' A message of the store itself (no Outlook item): MAPIUtils.GetItemFromID, SafeItems.
Public Class MessageItem
    Inherits MapiObject
    Private ReadOnly S As StoreItem

    Friend Sub New(s As StoreItem)
        Me.S = s
    End Sub

    Protected Overrides ReadOnly Property Bag As PropBag
        Get
            Return S
        End Get
    End Property

    Public Property Subject As String
        Get
            Return S(MailStore.PR_SUBJECT)
        End Get
        Set(value As String)
            S(MailStore.PR_SUBJECT) = value
        End Set
    End Property

    Public Sub Save()
        S.Save()
    End Sub

    ' For good, not into Deleted Items.
    Public Sub Delete()
        S.Delete()
    End Sub
End Class

<ProgId("gm.GMMAPIFolder")>
Public Class MAPIFolder
    ' The Outlook folder.
    Public Property Item As Object

    ' The folder's associated (hidden) contents.
    Public Function HiddenItems() As SafeItems
        Return New SafeItems(Item.MAPIOBJECT)
    End Function
End Class

Public Class SafeItems
    Private ReadOnly F As StoreFolder

    Friend Sub New(f As StoreFolder)
        Me.F = f
    End Sub

    ' The first item with this subject, else Nothing.
    Public Function Item(subject As String) As MessageItem
        Dim s As StoreItem = F.Items(True).FirstOrDefault(Function(i) CStr(i(MailStore.PR_SUBJECT)) = subject)
        Return If(s Is Nothing, Nothing, New MessageItem(s))
    End Function

    ' A new item, stored at its first Save.
    Public Function Add(messageClass As String) As MessageItem
        Return New MessageItem(F.NewItem(messageClass, True))
    End Function
End Class

' Rows over Outlook Items (one an item) or over a message's attachments; each row holds the values of
' Columns (tags) in their order, an unset string "" and any other unset value Nothing.
<ProgId("gm.GMMAPITable")>
Public Class MAPITable
    Private items As Object, pos As Integer
    Friend Source As IEnumerable(Of PropBag) = New PropBag() {}
    Public ReadOnly Property Filter As New TableFilter
    Public Property Columns As Object

    Public Property Item As Object
        Get
            Return items
        End Get
        Set(value As Object)
            items = value
            Source = CType(value, IEnumerable).Cast(Of Object)().Select(Function(i) CType(i.MAPIOBJECT, PropBag)).ToList()
        End Set
    End Property

    Private ReadOnly Property Rows As List(Of PropBag)
        Get
            Return Source.Where(AddressOf Filter.Matches).ToList()
        End Get
    End Property

    Public ReadOnly Property RowCount As Integer
        Get
            Return Rows.Count
        End Get
    End Property

    Public Sub GoToFirst()
        pos = 0
    End Sub

    ' The next row (read as row(i) and as row.Item(i)), Nothing after the last.
    Public Function GetRow() As Object
        Dim r As List(Of PropBag) = Rows
        If pos >= r.Count Then Return Nothing
        pos += 1
        Return CType(Columns, Object()).Select(Function(t) If(r(pos - 1)(CInt(t)), If((CInt(t) And &HFFFE) = &H1E, "", Nothing))).ToList()
    End Function
End Class

' One property restriction: SetKind, then its relop/ulPropTag/lpProp, then Restrict puts it in force.
Public Class TableFilter
    Private made, active As RestrictionProperty

    Public Sub Clear()
        made = Nothing
        active = Nothing
    End Sub

    Public Function SetKind(kind As RestrictionKind) As RestrictionProperty
        made = New RestrictionProperty
        Return made
    End Function

    Public Sub Restrict()
        active = made
    End Sub

    Friend Function Matches(row As PropBag) As Boolean
        If active Is Nothing Then Return True
        Dim v As Object = row(active.ulPropTag)
        Return v IsNot Nothing AndAlso v = active.lpProp
    End Function
End Class

Public Class RestrictionProperty
    Public Property relop As PropsRelop
    Public Property ulPropTag As Integer
    Public Property lpProp As Object
End Class

' What SafeMailItem and SafeDistList share: the Outlook item they wrap, its properties by tag.
Public MustInherit Class SafeItem
    Inherits MapiObject
    Public Property Item As Object

    Protected Overrides ReadOnly Property Bag As PropBag
        Get
            Return Item.MAPIOBJECT
        End Get
    End Property
End Class

<ProgId("gm.GMMailItem")>
Public Class SafeMailItem
    Inherits SafeItem

    Public ReadOnly Property Attachments As Attachments
        Get
            Return New Attachments(Bag)
        End Get
    End Property

    ' The To line (PR_DISPLAY_TO, which the Outlook stand-in sends to).
    Public ReadOnly Property Recipients As SafeRecipients
        Get
            Return New SafeRecipients(Bag, &HE04001E)
        End Get
    End Property

    ' PR_REPLY_RECIPIENT_NAMES.
    Public ReadOnly Property ReplyRecipients As SafeRecipients
        Get
            Return New SafeRecipients(Bag, &H50001E)
        End Get
    End Property

    Public Property Body As String
        Get
            Return Me(MailStore.PR_BODY)
        End Get
        Set(value As String)
            Me(MailStore.PR_BODY) = value
        End Set
    End Property

    Public ReadOnly Property HTMLBody As String
        Get
            Return Me(MailStore.PR_HTML)
        End Get
    End Property

    ' The message as a .msg file (the store's MIME format).
    Public Sub SaveAs(path As String, Optional type As Object = Nothing)
        CType(Bag, StoreItem).WriteFile(path)
    End Sub

    Public Sub Import(path As String, Optional type As Object = Nothing)
        CType(Bag, StoreItem).Import(path)
    End Sub

    Public Sub Save()
        Item.Save()
    End Sub

    Public Function Move(folder As Object) As Object
        Return Item.Move(folder)
    End Function
End Class

Public Class Attachments
    Private ReadOnly S As StoreItem

    Friend Sub New(s As StoreItem)
        Me.S = s
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return S.Attachments.Count
        End Get
    End Property

    ' Attaches a copy of the file.
    Public Function Add(source As Object, Optional type As Object = Nothing, Optional position As Object = Nothing, Optional displayName As Object = Nothing) As Attachment
        Return New Attachment(S.AddAttachment(CStr(source)))
    End Function

    Public ReadOnly Property MAPITable As MAPITable
        Get
            Return New MAPITable With {.Source = S.Attachments}
        End Get
    End Property
End Class

Public Class Attachment
    Inherits MapiObject
    Private ReadOnly A As StoreAttachment

    Friend Sub New(a As StoreAttachment)
        Me.A = a
    End Sub

    Protected Overrides ReadOnly Property Bag As PropBag
        Get
            Return A
        End Get
    End Property
End Class

' "Name <address>" or a bare address.
Public Class SafeRecipient
    Friend ReadOnly Text As String
    Public ReadOnly Property Name As String
    Public ReadOnly Property Address As String

    Friend Sub New(text As String)
        Me.Text = text
        Dim m As Match = Regex.Match(text, "^(.*?)\s*<(.+)>\s*$")
        Name = If(m.Success, m.Groups(1).Value, text)
        Address = If(m.Success, m.Groups(2).Value, text)
    End Sub

    Friend Sub New(name As String, address As String)
        Me.New(name & " <" & address & ">")
    End Sub

    ' An SMTP address resolves.
    Public Function Resolve(Optional showDialog As Boolean = False) As Boolean
        Return Address.Contains("@")
    End Function
End Class

' Recipients kept in one string property of the message, separated by ";".
Public Class SafeRecipients
    Private ReadOnly bag As PropBag, tag As Integer

    Friend Sub New(bag As PropBag, tag As Integer)
        Me.bag = bag
        Me.tag = tag
    End Sub

    Friend ReadOnly Property List As List(Of SafeRecipient)
        Get
            Return (CStr(bag(tag)) & "").Split(";"c).Select(Function(x) x.Trim()).Where(Function(x) x <> "").Select(Function(x) New SafeRecipient(x)).ToList()
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return List.Count
        End Get
    End Property

    ' 1-based.
    Default Public ReadOnly Property Item(index As Integer) As SafeRecipient
        Get
            Return List(index - 1)
        End Get
    End Property

    Public Function Add(name As String) As SafeRecipient
        bag(tag) = String.Join("; ", List.Select(Function(r) r.Text).Concat({name}))
        Return Item(Count)
    End Function

    Public Function ResolveAll() As Boolean
        Return List.All(Function(r) r.Resolve())
    End Function
End Class

' Members as the Outlook stand-in keeps them: "name" & vbTab & "address" in MailStore.DLMembersTag.
<ProgId("gm.GMDistList")>
Public Class SafeDistList
    Inherits SafeItem

    Private Property Members As List(Of String)
        Get
            Return CType(If(Me(MailStore.DLMembersTag), New String() {}), String()).ToList()
        End Get
        Set(value As List(Of String))
            Me(MailStore.DLMembersTag) = value.ToArray()
        End Set
    End Property

    Public ReadOnly Property MemberCount As Integer
        Get
            Return Members.Count
        End Get
    End Property

    ' 1-based.
    Public Function GetMember(index As Integer) As SafeRecipient
        Dim m As String() = Members(index - 1).Split(vbTab)
        Return New SafeRecipient(m(0), m(1))
    End Function

    ' For each recipient, its address's last member goes.
    Public Sub RemoveMembers(recipients As SafeRecipients)
        Dim m As List(Of String) = Members
        For Each r As SafeRecipient In recipients.List
            Dim i As Integer = m.FindLastIndex(Function(x) String.Equals(x.Split(vbTab)(1), r.Address, StringComparison.OrdinalIgnoreCase))
            If i >= 0 Then m.RemoveAt(i)
        Next
        Members = m
    End Sub
End Class
