' Stand-in for Outlook's mailbox (its MAPI message store): ONE mailbox on disk, shared by every
' process, in the folder named by the environment variable OUTLOOK_STANDIN_STORE (default:
' LocalApplicationData/OutlookStandIn). The Outlook stand-in (Outlook.vb) and the Redemption stand-in
' work on it through this API:
'   MailStore.RootFolder / DefaultFolder(OlDefaultFolders value) / FindFolder(id) / FindItem(id)
'   MailStore.NamedTag(guid, name or number) -> stable tag (id << 16, type 0) from &H8000 up, per mailbox
'   StoreFolder: EntryID, Name, Parent, SubFolders, AddFolder, Items(hidden) (hidden = associated items),
'                NewItem(messageClass, hidden), Props
'   StoreItem:   item(tag) get/set (Nothing removes), Props, Attachments, AddAttachment(file), EntryID
'                (after Save), Folder, Hidden, Save, Delete, MoveTo(folder), WriteFile(path),
'                StoreItem.ReadFile(path), Import(path)
'   StoreAttachment: item(tag) get/set, FileName, Data, Props
' Tags are MAPI property tags; PT_UNICODE is kept as PT_STRING8 (&H1F -> &H1E); the HTML body is the
' string PR_HTML &H1013001E. Computed: PR_ENTRYID
' (&H0FFF0102, the EntryID's bytes), PR_MESSAGE_SIZE (&H0E080003), PR_ATTACH_NUM (&H0E210003, position)
' and PR_ATTACH_SIZE (&H0E200003). A distribution list keeps its members in DLMembersTag as a String()
' of "name" & vbTab & "address".
' Layout: <store>/<folder id>/folder.msg (folder props), <item id>.msg, hidden/<item id>.msg, sub-folder
' directories; <store>/names.txt (named properties); <store>/outbox/*.eml (messages sent).
' File format (.msg, .oft, items): MIME written by MimeKit - text and HTML body parts, one part per
' attachment, every other property as a header "X-MAPI-<tag in hex>: <type letter>:<value>".
Imports System.IO
Imports System.Linq
Imports System.Text
Imports MimeKit

Namespace OutlookStandIn

    Public Class MailStore
        Public Const RootId As String = "00000000000000000000000000000000"
        Public Const PR_SUBJECT = &H37001E, PR_BODY = &H1000001E, PR_HTML = &H1013001E, PR_MESSAGE_CLASS = &H1A001E
        Public Const PR_DISPLAY_NAME = &H3001001E, PR_CONTAINER_CLASS = &H3613001E, PR_MESSAGE_FLAGS = &HE070003
        Public Const PR_ATTACH_LONG_FILENAME = &H3707001E, PR_ATTACH_DATA_BIN = &H37010102, PR_CREATION_TIME = &H30070040

        Public Shared ReadOnly Property Root As String
            Get
                Dim p As String = Environment.GetEnvironmentVariable("OUTLOOK_STANDIN_STORE")
                If String.IsNullOrEmpty(p) Then p = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "OutlookStandIn")
                Return p
            End Get
        End Property

        Public Shared ReadOnly Property OutboxPath As String
            Get
                Return Directory.CreateDirectory(Path.Combine(Root, "outbox")).FullName
            End Get
        End Property

        ' Default folders: OlDefaultFolders value, name, container class.
        Private Shared ReadOnly Defaults As Object(,) = {{3, "Deleted Items", "IPF.Note"}, {4, "Outbox", "IPF.Note"},
            {5, "Sent Items", "IPF.Note"}, {6, "Inbox", "IPF.Note"}, {10, "Contacts", "IPF.Contact"}, {16, "Drafts", "IPF.Note"}}

        Public Shared Function RootFolder() As StoreFolder
            Dim dir As String = Path.Combine(Root, RootId)
            If Not File.Exists(Path.Combine(dir, "folder.msg")) Then
                Directory.CreateDirectory(dir)
                Dim f As New StoreFolder(dir)
                f(PR_DISPLAY_NAME) = "Personal Folders" : f(PR_CONTAINER_CLASS) = "IPF.Note" : f.Save()
                For i As Integer = 0 To Defaults.GetUpperBound(0)
                    f.AddFolder(Defaults(i, 1), Defaults(i, 2), RootId.Substring(0, 30) & CInt(Defaults(i, 0)).ToString("X2"))
                Next
            End If
            Return New StoreFolder(dir)
        End Function

        Public Shared Function DefaultFolder(kind As Integer) As StoreFolder
            For i As Integer = 0 To Defaults.GetUpperBound(0)
                If Defaults(i, 0) = kind Then Return FindFolder(RootId.Substring(0, 30) & kind.ToString("X2"))
            Next
            Throw New ArgumentException("The stand-in has no default folder " & kind)
        End Function

        Public Shared Function FindFolder(entryId As String) As StoreFolder
            Dim r As StoreFolder = RootFolder()
            If String.Equals(entryId, RootId, StringComparison.OrdinalIgnoreCase) Then Return r
            Dim dirs As String() = Directory.GetDirectories(r.Dir, entryId, SearchOption.AllDirectories)
            Return If(dirs.Length = 0, Nothing, New StoreFolder(dirs(0)))
        End Function

        Public Shared Function FindItem(entryId As String) As StoreItem
            If String.IsNullOrEmpty(entryId) Then Return Nothing
            Dim files As String() = Directory.GetFiles(RootFolder().Dir, entryId & ".msg", SearchOption.AllDirectories)
            Return If(files.Length = 0, Nothing, LoadItem(files(0)))
        End Function

        Friend Shared Function LoadItem(file As String) As StoreItem
            Dim dir As String = Path.GetDirectoryName(file)
            Dim item As StoreItem = StoreItem.ReadFile(file)
            item.Hidden = Path.GetFileName(dir) = "hidden"
            item.Folder = New StoreFolder(If(item.Hidden, Path.GetDirectoryName(dir), dir))
            item.EntryID = Path.GetFileNameWithoutExtension(file)
            Return item
        End Function

        ' Named properties: lines "guid<TAB>name<TAB>id" in names.txt; a number name is written "#n".
        ' names.lock (created exclusively) keeps two processes from giving out the same id.
        Public Shared Function NamedTag(guid As String, name As Object) As Integer
            Dim key As String = guid.Trim("{"c, "}"c).ToUpperInvariant() & vbTab & If(TypeOf name Is String, name, "#" & CInt(name)) & vbTab
            Dim names As String = Path.Combine(Directory.CreateDirectory(Root).FullName, "names.txt")
            For attempt As Integer = 1 To 500
                Try
                    Using New FileStream(Path.Combine(Root, "names.lock"), FileMode.CreateNew, FileAccess.Write, FileShare.None, 1, FileOptions.DeleteOnClose)
                        Dim lines As String() = If(File.Exists(names), File.ReadAllLines(names), New String() {})
                        Dim known As String = lines.FirstOrDefault(Function(l) l.StartsWith(key))
                        If known IsNot Nothing Then Return CInt(known.Substring(key.Length)) << 16
                        File.AppendAllText(names, key & (&H8000 + lines.Length) & vbLf)
                        Return (&H8000 + lines.Length) << 16
                    End Using
                Catch ex As IOException
                    Threading.Thread.Sleep(10)
                End Try
            Next
            Throw New IOException("names.lock stays taken")
        End Function

        Public Shared ReadOnly Property DLMembersTag As Integer
            Get
                Return NamedTag("{00062004-0000-0000-C000-000000000046}", &H8055) Or &H101E
            End Get
        End Property
    End Class

    ' A set of properties keyed by MAPI tag, written and read as MIME (see the top of this file).
    Public Class PropBag
        Public ReadOnly Props As New Dictionary(Of Integer, Object)

        Protected Shared Function Norm(tag As Integer) As Integer
            Return If((tag And &HFFF) = &H1F, tag - 1, tag)
        End Function

        Protected Overridable Function Computed(tag As Integer) As Object
            Return Nothing
        End Function

        Default Public Property Item(tag As Integer) As Object
            Get
                Dim v As Object = Computed(tag)
                If v Is Nothing Then Props.TryGetValue(Norm(tag), v)
                Return v
            End Get
            Set(value As Object)
                If value Is Nothing Then Props.Remove(Norm(tag)) Else Props(Norm(tag)) = value
            End Set
        End Property

        Friend Sub WriteHeaders(h As HeaderList, ParamArray skip As Integer())
            For Each p As KeyValuePair(Of Integer, Object) In Props
                If Array.IndexOf(skip, p.Key) < 0 Then h.Add("X-MAPI-" & p.Key.ToString("X8"), Enc(p.Value))
            Next
        End Sub

        Friend Sub ReadHeaders(h As HeaderList)
            For Each x As Header In h
                If x.Field.StartsWith("X-MAPI-", StringComparison.OrdinalIgnoreCase) Then Props(Convert.ToInt32(x.Field.Substring(7), 16)) = Dec(x.Value.Trim())
            Next
        End Sub

        Private Shared Function B64(s As String) As String
            Return Convert.ToBase64String(Encoding.UTF8.GetBytes(s))
        End Function

        Private Shared Function UnB64(s As String) As String
            Return Encoding.UTF8.GetString(Convert.FromBase64String(s))
        End Function

        Private Shared Function Enc(v As Object) As String
            If TypeOf v Is Boolean Then Return "t:" & If(v, "1", "0")
            If TypeOf v Is Integer OrElse TypeOf v Is Short OrElse TypeOf v Is Byte Then Return "i:" & CInt(v)
            If TypeOf v Is Long Then Return "l:" & CLng(v)
            If TypeOf v Is Double OrElse TypeOf v Is Single OrElse TypeOf v Is Decimal Then Return "f:" & CDbl(v).ToString("R", Globalization.CultureInfo.InvariantCulture)
            If TypeOf v Is Date Then Return "d:" & CDate(v).Ticks
            If TypeOf v Is Byte() Then Return "b:" & Convert.ToBase64String(v)
            If TypeOf v Is String() Then Return "m:" & String.Join(",", CType(v, String()).Select(AddressOf B64))
            Dim s As String = CStr(v)
            If s.Length <= 200 AndAlso s = s.Trim() AndAlso Not s.Contains("  ") AndAlso s.All(Function(c) c >= " "c AndAlso c <= "~"c) Then Return "s:" & s
            Return "u:" & B64(s)
        End Function

        Private Shared Function Dec(s As String) As Object
            Dim v As String = s.Substring(2)
            Select Case s(0)
                Case "t"c : Return v = "1"
                Case "i"c : Return CInt(v)
                Case "l"c : Return CLng(v)
                Case "f"c : Return Double.Parse(v, Globalization.CultureInfo.InvariantCulture)
                Case "d"c : Return New Date(CLng(v))
                Case "b"c : Return Convert.FromBase64String(v)
                Case "m"c : Return If(v = "", New String() {}, v.Split(","c).Select(AddressOf UnB64).ToArray())
                Case "u"c : Return UnB64(v)
                Case Else : Return v
            End Select
        End Function

        Protected Shared Sub WriteAtomic(m As MimeMessage, file As String)
            Dim tmp As String = file & "." & Guid.NewGuid().ToString("N") & ".tmp"
            m.WriteTo(New FormatOptions With {.NewLineFormat = NewLineFormat.Dos}, tmp)
            If System.IO.File.Exists(file) Then System.IO.File.Replace(tmp, file, Nothing) Else System.IO.File.Move(tmp, file)
        End Sub
    End Class

    Public Class StoreFolder
        Inherits PropBag
        Public ReadOnly Dir As String

        Public Sub New(dir As String)
            Me.Dir = dir
            Dim f As String = Path.Combine(dir, "folder.msg")
            If File.Exists(f) Then ReadHeaders(MimeMessage.Load(f).Headers)
        End Sub

        Public ReadOnly Property EntryID As String
            Get
                Return Path.GetFileName(Dir)
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return Me(MailStore.PR_DISPLAY_NAME)
            End Get
        End Property

        Public ReadOnly Property Parent As StoreFolder
            Get
                Return If(EntryID = MailStore.RootId, Nothing, New StoreFolder(Path.GetDirectoryName(Dir)))
            End Get
        End Property

        Public Sub Save()
            Dim m As New MimeMessage()
            WriteHeaders(m.Headers)
            WriteAtomic(m, Path.Combine(Dir, "folder.msg"))
        End Sub

        Public Function SubFolders() As List(Of StoreFolder)
            Return Directory.GetDirectories(Dir).Where(Function(d) Path.GetFileName(d) <> "hidden" AndAlso File.Exists(Path.Combine(d, "folder.msg"))) _
                .Select(Function(d) New StoreFolder(d)).OrderBy(Function(f) f.Name).ToList()
        End Function

        Public Function AddFolder(name As String, containerClass As String, Optional id As String = Nothing) As StoreFolder
            Dim f As New StoreFolder(Directory.CreateDirectory(Path.Combine(Dir, If(id, Guid.NewGuid().ToString("N").ToUpperInvariant()))).FullName)
            f(MailStore.PR_DISPLAY_NAME) = name : f(MailStore.PR_CONTAINER_CLASS) = containerClass : f.Save()
            Return f
        End Function

        Public Function Items(hidden As Boolean) As List(Of StoreItem)
            Dim d As String = If(hidden, Path.Combine(Dir, "hidden"), Dir)
            If Not Directory.Exists(d) Then Return New List(Of StoreItem)
            Return Directory.GetFiles(d, "*.msg").Where(Function(f) Path.GetFileName(f) <> "folder.msg") _
                .Select(AddressOf MailStore.LoadItem) _
                .OrderBy(Function(i) CDate(If(i(MailStore.PR_CREATION_TIME), Date.MinValue))).ThenBy(Function(i) i.EntryID).ToList()
        End Function

        Public Function NewItem(messageClass As String, hidden As Boolean) As StoreItem
            Dim i As New StoreItem With {.Folder = Me, .Hidden = hidden}
            i(MailStore.PR_MESSAGE_CLASS) = messageClass
            Return i
        End Function
    End Class

    Public Class StoreItem
        Inherits PropBag
        Public EntryID As String
        Public Folder As StoreFolder
        Public Hidden As Boolean
        Public ReadOnly Attachments As New List(Of StoreAttachment)

        Protected Overrides Function Computed(tag As Integer) As Object
            If tag = &HFFF0102 AndAlso EntryID IsNot Nothing Then Return Enumerable.Range(0, EntryID.Length \ 2).Select(Function(i) Convert.ToByte(EntryID.Substring(i * 2, 2), 16)).ToArray()
            If tag = &HE080003 Then Return If(EntryID Is Nothing OrElse Not File.Exists(FilePath), 0, CInt(New FileInfo(FilePath).Length))
            Return Nothing
        End Function

        Public ReadOnly Property FilePath As String
            Get
                Return Path.Combine(If(Hidden, Path.Combine(Folder.Dir, "hidden"), Folder.Dir), EntryID & ".msg")
            End Get
        End Property

        Public Function AddAttachment(file As String) As StoreAttachment
            Dim a As New StoreAttachment(Me)
            a(MailStore.PR_ATTACH_LONG_FILENAME) = Path.GetFileName(file)
            a(MailStore.PR_ATTACH_DATA_BIN) = System.IO.File.ReadAllBytes(file)
            Attachments.Add(a)
            Return a
        End Function

        Public Sub Save()
            If EntryID Is Nothing Then EntryID = Guid.NewGuid().ToString("N").ToUpperInvariant()
            If Me(MailStore.PR_CREATION_TIME) Is Nothing Then Me(MailStore.PR_CREATION_TIME) = Date.Now
            Directory.CreateDirectory(Path.GetDirectoryName(FilePath))
            WriteFile(FilePath)
        End Sub

        Public Sub Delete()
            If EntryID IsNot Nothing AndAlso File.Exists(FilePath) Then File.Delete(FilePath)
        End Sub

        ' The item keeps its EntryID in the new folder.
        Public Sub MoveTo(target As StoreFolder)
            Delete()
            Folder = target
            Save()
        End Sub

        Public Sub WriteFile(file As String)
            Dim b As New BodyBuilder With {.TextBody = Me(MailStore.PR_BODY), .HtmlBody = Me(MailStore.PR_HTML)}
            For Each a As StoreAttachment In Attachments
                Dim part As MimeEntity = b.Attachments.Add(If(a.FileName, "attachment"), If(a.Data, New Byte() {}))
                a.WriteHeaders(part.Headers, MailStore.PR_ATTACH_DATA_BIN)
            Next
            Dim m As New MimeMessage() With {.Body = b.ToMessageBody(), .Subject = If(Me(MailStore.PR_SUBJECT), "")}
            For Each part As MimePart In m.BodyParts.OfType(Of MimePart)() ' base64 keeps bodies and files byte for byte
                part.ContentTransferEncoding = ContentEncoding.Base64
            Next
            Dim list As InternetAddressList = Nothing
            If InternetAddressList.TryParse(CStr(Me(&HE04001E)) & "", list) Then m.To.AddRange(list)
            If InternetAddressList.TryParse(CStr(Me(&H42001E)) & "", list) Then m.From.AddRange(list)
            WriteHeaders(m.Headers, MailStore.PR_BODY, MailStore.PR_HTML)
            WriteAtomic(m, file)
        End Sub

        Public Shared Function ReadFile(file As String) As StoreItem
            Dim m As MimeMessage = MimeMessage.Load(file)
            Dim i As New StoreItem
            i.ReadHeaders(m.Headers)
            For Each part As MimePart In m.BodyParts.OfType(Of MimePart)().Reverse() ' the first body part wins
                Dim tag As Integer = If(part.IsAttachment, 0, If(part.ContentType.IsMimeType("text", "html"), MailStore.PR_HTML, MailStore.PR_BODY))
                If tag <> 0 Then i(tag) = Encoding.UTF8.GetString(Bytes(part))
            Next
            For Each part As MimePart In m.Attachments.OfType(Of MimePart)()
                Dim a As New StoreAttachment(i)
                a.ReadHeaders(part.Headers)
                a(MailStore.PR_ATTACH_DATA_BIN) = Bytes(part)
                i.Attachments.Add(a)
            Next
            Return i
        End Function

        ' The part's bytes as written (TextPart.Text would turn CRLF into LF).
        Private Shared Function Bytes(part As MimePart) As Byte()
            Using ms As New MemoryStream
                part.Content.DecodeTo(ms)
                Return ms.ToArray()
            End Using
        End Function

        ' Copies a file's properties and attachments into this item. PR_MESSAGE_FLAGS stays: MAPI
        ' lets it be set only before the first save.
        Public Sub Import(file As String)
            Dim src As StoreItem = ReadFile(file)
            Dim flags As Object = Me(MailStore.PR_MESSAGE_FLAGS)
            Props.Clear() : Attachments.Clear()
            For Each p As KeyValuePair(Of Integer, Object) In src.Props
                Props(p.Key) = p.Value
            Next
            For Each a As StoreAttachment In src.Attachments
                Dim c As New StoreAttachment(Me)
                For Each p As KeyValuePair(Of Integer, Object) In a.Props
                    c.Props(p.Key) = p.Value
                Next
                Attachments.Add(c)
            Next
            If flags IsNot Nothing Then Me(MailStore.PR_MESSAGE_FLAGS) = flags
        End Sub
    End Class

    Public Class StoreAttachment
        Inherits PropBag
        Public ReadOnly Owner As StoreItem

        Public Sub New(owner As StoreItem)
            Me.Owner = owner
        End Sub

        Protected Overrides Function Computed(tag As Integer) As Object
            If tag = &HE210003 Then Return Owner.Attachments.IndexOf(Me)
            If tag = &HE200003 Then Return If(Data Is Nothing, 0, Data.Length)
            Return Nothing
        End Function

        Public ReadOnly Property FileName As String
            Get
                Return Me(MailStore.PR_ATTACH_LONG_FILENAME)
            End Get
        End Property

        Public ReadOnly Property Data As Byte()
            Get
                Return Me(MailStore.PR_ATTACH_DATA_BIN)
            End Get
        End Property
    End Class
End Namespace
