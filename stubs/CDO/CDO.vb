' Stand-in for CDO for Windows 2000 (COM library CDO: Message, IBodyPart, the importance and
' sensitivity values) and the ADO Stream its GetStream hands out (ADODB), as the add-in builds its
' campaign message and the scheduler reads one back. The MIME work is MimeKit's: the message is
' kept as a MimeKit BodyBuilder plus header fields; GetStream gives its MIME text, and text
' written to that stream and flushed is parsed back into the message.
Imports System.IO
Imports System.Text
Imports MimeKit
Imports MimeKit.Utils

Public Enum cdoImportanceValues
    cdoLow = 0
    cdoNormal = 1
    cdoHigh = 2
End Enum

Public Enum cdoSensitivityValues
    cdoSensitivityNone = 0
    cdoPersonal = 1
    cdoPrivate = 2
    cdoCompanyConfidential = 3
End Enum

Public Class Message

    Private m_builder As New BodyBuilder()
    Private ReadOnly m_root As New IBodyPart()

    Public Property Subject As String = ""
    ''' <summary>Kept as set; the read-receipt headers are the fields the caller sets.</summary>
    Public Property MDNRequested As Boolean
    Public ReadOnly Property Fields As New Fields()
    Public ReadOnly Property TextBodyPart As New IBodyPart()
    Public ReadOnly Property HTMLBodyPart As New IBodyPart()

    Public Property TextBody As String
        Get
            Return If(m_builder.TextBody, "")
        End Get
        Set(value As String)
            m_builder.TextBody = value
        End Set
    End Property

    Public Property HTMLBody As String
        Get
            Return If(m_builder.HtmlBody, "")
        End Get
        Set(value As String)
            m_builder.HtmlBody = value
        End Set
    End Property

    ''' <summary>The whole message; its charset and transfer encoding are the defaults of the text parts.</summary>
    Public ReadOnly Property BodyPart As IBodyPart
        Get
            Return m_root
        End Get
    End Property

    Public ReadOnly Property Attachments As BodyParts
        Get
            Return New BodyParts(m_builder.Attachments)
        End Get
    End Property

    Public Function AddAttachment(url As String) As IBodyPart
        Return New IBodyPart(m_builder.Attachments.Add(url))
    End Function

    ''' <summary>Adds the file as a part the HTML body refers to as cid:reference.</summary>
    Public Function AddRelatedBodyPart(url As String, reference As String) As IBodyPart
        Dim part As MimeEntity = m_builder.LinkedResources.Add(url)
        part.ContentId = reference
        Return New IBodyPart(part)
    End Function

    ''' <summary>A stream holding the message's MIME text; flushing what is written to it loads that text as the message.</summary>
    Public Function GetStream() As ADODB.Stream
        Dim mime As MimeMessage = Compose()
        Dim text As New MemoryStream()
        Dim options As FormatOptions = FormatOptions.Default.Clone()
        options.NewLineFormat = NewLineFormat.Dos
        mime.WriteTo(options, text)
        Return New ADODB.Stream(Encoding.UTF8.GetString(text.ToArray()), AddressOf Load)
    End Function

    Private Function Compose() As MimeMessage
        Dim mime As New MimeMessage()
        mime.Headers.RemoveAll(HeaderId.From) ' a new MimeMessage holds an empty From; CDO writes none
        Dim headerCharset As String = If(m_root.Charset, "utf-8")
        mime.Headers.Replace(HeaderId.Subject, Encoding.GetEncoding(headerCharset), If(Subject, "")) ' CDO takes an unset subject as empty
        For Each f As Field In Fields.All
            If f.Value Is Nothing OrElse f.HeaderName Is Nothing Then Continue For
            mime.Headers.Replace(f.HeaderName, Encoding.GetEncoding(headerCharset), f.HeaderValue)
        Next
        mime.Body = m_builder.ToMessageBody()
        For Each part As TextPart In mime.BodyParts.OfType(Of TextPart)()
            If part.IsAttachment Then Continue For
            Dim own As IBodyPart = If(part.IsHtml, HTMLBodyPart, TextBodyPart)
            Dim text As String = part.Text
            part.SetText(If(own.Charset, headerCharset), text)
            Dim transfer As String = If(own.ContentTransferEncoding, m_root.ContentTransferEncoding)
            If transfer IsNot Nothing Then part.ContentTransferEncoding = ParseEncoding(transfer)
        Next
        m_root.Entity = mime.Body
        Return mime
    End Function

    Private Shared Function ParseEncoding(name As String) As ContentEncoding
        Dim value As ContentEncoding
        If Not MimeUtils.TryParse(name, value) Then value = ContentEncoding.Default
        Return value
    End Function

    Private Sub Load(text As String)
        Dim mime As MimeMessage = MimeMessage.Load(New MemoryStream(Encoding.UTF8.GetBytes(text)))
        m_builder = New BodyBuilder() With {.TextBody = mime.TextBody, .HtmlBody = mime.HtmlBody}
        For Each a As MimeEntity In mime.Attachments
            m_builder.Attachments.Add(a)
        Next
        Subject = If(mime.Subject, "")
        m_root.Entity = mime.Body
    End Sub

End Class

''' <summary>A part of the message: its charset and transfer encoding as set, and for a composed or loaded message the MIME entity.</summary>
Public Class IBodyPart

    Friend Entity As MimeEntity

    Public Property Charset As String
    Public Property ContentTransferEncoding As String

    Friend Sub New(Optional entity As MimeEntity = Nothing)
        Me.Entity = entity
    End Sub

    Public ReadOnly Property BodyParts As BodyParts
        Get
            Dim multi As Multipart = TryCast(Entity, Multipart)
            Return New BodyParts(If(multi, CType(New List(Of MimeEntity), IEnumerable(Of MimeEntity))))
        End Get
    End Property

    Public ReadOnly Property FileName As String
        Get
            Dim part As MimePart = TryCast(Entity, MimePart)
            Return If(part?.FileName, "")
        End Get
    End Property

    ''' <summary>Writes the part's decoded content (a multipart: its MIME text) to the file.</summary>
    Public Sub SaveToFile(fileName As String)
        Using output As FileStream = File.Create(fileName)
            Dim part As MimePart = TryCast(Entity, MimePart)
            If part IsNot Nothing Then part.Content.DecodeTo(output) Else Entity.WriteTo(output)
        End Using
    End Sub

End Class

Public Class BodyParts

    Private ReadOnly m_parts As List(Of MimeEntity)

    Friend Sub New(parts As IEnumerable(Of MimeEntity))
        m_parts = parts.ToList()
    End Sub

    Public ReadOnly Property Count As Integer
        Get
            Return m_parts.Count
        End Get
    End Property

    ''' <summary>The part at a 1-based index.</summary>
    Public ReadOnly Property Item(index As Integer) As IBodyPart
        Get
            Return New IBodyPart(m_parts(index - 1))
        End Get
    End Property

End Class

''' <summary>The message's fields by name; urn:schemas:mailheader:NAME is the header NAME.</summary>
Public Class Fields

    Private ReadOnly m_fields As New Dictionary(Of String, Field)(StringComparer.OrdinalIgnoreCase)

    Default Public ReadOnly Property Item(name As String) As Field
        Get
            If Not m_fields.ContainsKey(name) Then m_fields(name) = New Field(name)
            Return m_fields(name)
        End Get
    End Property

    ''' <summary>Fields take effect as set; the message text is composed from them on GetStream.</summary>
    Public Sub Update()
    End Sub

    Friend ReadOnly Property All As IEnumerable(Of Field)
        Get
            Return m_fields.Values
        End Get
    End Property

End Class

Public Class Field

    Public ReadOnly Property Name As String
    Public Property Value As Object

    Friend Sub New(name As String)
        Me.Name = name
    End Sub

    ''' <summary>The header this field writes, or Nothing for none.</summary>
    Friend ReadOnly Property HeaderName As String
        Get
            Select Case Name.ToLowerInvariant()
                Case "urn:schemas:httpmail:importance" : Return "Importance"
                Case "urn:schemas:httpmail:sensitivity"
                    Return If(CInt(Value) = cdoSensitivityValues.cdoSensitivityNone, Nothing, "Sensitivity")
            End Select
            Return If(Name.StartsWith("urn:schemas:mailheader:", StringComparison.OrdinalIgnoreCase), Name.Substring(23), Nothing)
        End Get
    End Property

    Friend ReadOnly Property HeaderValue As String
        Get
            Select Case Name.ToLowerInvariant()
                Case "urn:schemas:httpmail:importance"
                    Return {"low", "normal", "high"}(CInt(Value))
                Case "urn:schemas:httpmail:sensitivity"
                    Return {"", "Personal", "Private", "Company-Confidential"}(CInt(Value))
            End Select
            If TypeOf Value Is Date Then Return DateUtils.FormatDate(New DateTimeOffset(CDate(Value)))
            Return CStr(Value)
        End Get
    End Property

End Class

Namespace Global.ADODB

    Public Enum StreamTypeEnum
        adTypeText = 2
    End Enum

    Public Enum StreamWriteEnum
        adWriteChar = 0
    End Enum

    ''' <summary>A text stream over a message's MIME text: written text overwrites from the position, Flush hands the text back.</summary>
    Public Class Stream

        Private m_text As String
        Private m_position As Integer
        Private ReadOnly m_commit As Action(Of String)

        Public Property Type As StreamTypeEnum = StreamTypeEnum.adTypeText

        Friend Sub New(text As String, commit As Action(Of String))
            m_text = text
            m_commit = commit
        End Sub

        ''' <summary>The text from the position on; -1 (all) or a number of characters.</summary>
        Public Function ReadText(Optional numChars As Integer = -1) As String
            Dim count As Integer = If(numChars < 0, m_text.Length - m_position, Math.Min(numChars, m_text.Length - m_position))
            Dim result As String = m_text.Substring(m_position, count)
            m_position += count
            Return result
        End Function

        Public Sub WriteText(data As String, Optional options As StreamWriteEnum = StreamWriteEnum.adWriteChar)
            Dim tail As Integer = m_position + data.Length
            m_text = m_text.Substring(0, m_position) & data & If(tail < m_text.Length, m_text.Substring(tail), "")
            m_position = tail
        End Sub

        Public Sub Flush()
            m_commit(m_text)
        End Sub

        Public Sub Close()
        End Sub

    End Class

End Namespace
