' Converts an Outlook mail item into an .eml file through a CDO message, and can also file a
' matching copy in the item's sent-items folder. The constructor captures the item. On Outlook
' 2003 it re-fetches the item by entry ID; on later versions it snapshots the item to a .msg
' template and closes it, and MsgToEml reloads that template. MsgToEml dispatches on editor type
' to the text or HTML path. Both paths save attachments to a temp folder, copy bodies and parts
' into m_msg, then CommitMsg writes "To:" and "From:" lines followed by the CDO stream. Set From,
' ToEmail, SentEmailTo and ContentEncoding before MsgToEml, because the commit step and the sent
' copy read them.
Imports System.Net.Mail
Imports System.IO
Imports BeltaVikHelp.GM_Compression
Imports BeltaVikHelp.GM_OutlookUtil
Imports Redemption
Imports System.Management
Imports System.Data.SQLite
Imports System.Text
Imports CDO
Imports System.Runtime.InteropServices
Imports Microsoft.Win32

Public Class WELLANO_Mail
    ''' <summary>
    ''' Save format passed to SafeMailItem.SaveAs and Import; it matches Outlook's olMSG save-as
    ''' type.
    ''' </summary>
    Private Const olMsg = 3
    Private Const olRFC822 = 1024

    ''' <summary>
    ''' MAPI property tags and flag values, with the trailing notes giving each tag's MAPI type;
    ''' CreateNewEmailInSentState clears PR_ICON_INDEX through this enum.
    ''' </summary>
    Public Enum MailProp
        PR_READ_RECEIPT_REQUESTED = &H29000B      'PT_BOOLEAN
        PR_ICON_INDEX = &H10800003      'PT_LONG
        PR_MSG_EDITOR_FORMAT = &H59090003	  'PT_LONG
        PR_SEND_INTERNET_ENCODING = &H3A710003      'PT_LONG
        PR_INET_MAIL_OVERRIDE_FORMAT = &H59020003   'PT_LONG
        PR_SEND_RICH_INFO = &H3A40000B      'PT_BOOLEAN
        ENCODING_PREFERENCE = &H20000     ' Use Unchanged
        BODY_ENCODING_TEXT_AND_HTML = &H100000      '1048576
        ENCODING_MIME = &H40000      '262144
        EDITOR_FORMAT_PLAINTEXT = 1                 ' Plain Text
        EDITOR_FORMAT_HTML = 2                      ' HTML
        EDITOR_FORMAT_RTF = 3                       ' RTF
    End Enum

    ''' <summary>
    ''' Windows code page numbers keyed to MIME charset names; GetCharset switches on them to turn
    ''' m_InternetCodePage into the charset written on body parts.
    ''' </summary>
    Public Enum Encoding
        us_ascii = 20127                ' US-ASCII   
        uft_8 = 65001                   ' utf-8
        utf_7 = 65000                   ' utf-7
        euc_jp = 51932                  ' euc-jp
        euc_kr = 51949                  ' euc-kr
        big5 = 950                      ' big5
        gb2312 = 936                    ' gb2312
        hz_gb_2312 = 52936              ' hz-gb-2312
        ks_c_5601_1987 = 949            ' ks_c_5601-1987
        windows_874 = 874               ' windows-874
        windows_1250 = 1250             ' windows-1250
        windows_1251 = 1251             ' windows-1251
        Windows_1252 = 1252             ' windows-1252
        windows_1253 = 1253             ' windows-1253
        windows_1254 = 1254             ' windows-1254
        windows_1255 = 1255             ' windows-1255
        windows_1256 = 1256             ' windows-1256
        windows_1257 = 1257             ' windows-1257
        windows_1258 = 1258             ' windows-1258
        iso_2022_jp_shift_jis = 932     ' shift-jis
        iso_2022_jp = 50220             ' iso-2022-jp
        csISO2022JP = 50221             ' iso-2022-jp
        iso_8859_1 = 28591              ' iso-8859-1
        iso_8859_2 = 28592              ' iso-8859-2
        iso_8859_3 = 28593              ' iso-8859-3
        iso_8559_4 = 28594              ' iso-8859-4
        iso_8859_5 = 28595              ' iso-8859-5
        iso_8859_6 = 28596              ' iso-8859-6
        iso_8559_7 = 28597              ' iso-8859-7
        iso_8859_8_i = 38598            ' iso-8859-8
        iso_8859_9 = 28599              ' iso-8859-9
        iso_8859_15 = 28605             ' windows-28605 -not support in CDO
        koi8_r = 20866                  ' koi8-r
        koi8_u = 21866                  ' koi8-u
    End Enum

    ''' <summary>
    ''' Outlook application used to create items, open items by entry ID and read the version;
    ''' Dispose releases it.
    ''' </summary>
    Private m_oApp As Outlook.Application
    ''' <summary>
    ''' Item being converted. After the non-2003 constructor it is Nothing until MsgToEml recreates
    ''' it from m_template.
    ''' </summary>
    Private m_oMail As Outlook.MailItem
    ''' <summary>
    ''' Full path of the .msg snapshot; MsgToEml loads it and Dispose deletes it.
    ''' </summary>
    Private m_template As String
    Private m_filename As String
    Private m_path As String
    ''' <summary>
    ''' Always m_path plus "\temp". SaveAttachments writes each attachment here by file name, the
    ''' conversion paths read them back from here, and DeleteAttachments removes the folder
    ''' recursively.
    ''' </summary>
    Private m_attachPath As String
    ''' <summary>
    ''' CDO message that accumulates headers, bodies and MIME parts; CommitMsg reads its stream as
    ''' the body of the .eml file.
    ''' </summary>
    Private m_msg As New CDO.Message
    ''' <summary>
    ''' Count of attachments whose content ID appears in the HTML body; ShowPaperClip compares the
    ''' attachment count against it.
    ''' </summary>
    Private m_embedPicCount As Integer
    Private m_To As String = ""
    Private m_From As String = ""
    ''' <summary>
    ''' Recipient written on the Outlook sent copy, kept apart from m_To, which only feeds the "To:"
    ''' line of the .eml file.
    ''' </summary>
    Private m_sentEmailTo As String = ""
    ''' <summary>
    ''' Code page handed to GetCharset. If the 2003 registry read errors, On Error Resume Next
    ''' leaves OutlookPreferredEncoding at 0, and GetCharset maps 0 to "utf-8".
    ''' </summary>
    Private m_InternetCodePage As Integer
    Private m_contentEncoding As String
    ''' <summary>
    ''' Subject captured at construction. Both paths use it for the sent copy because m_oMail may
    ''' later be recreated from the template.
    ''' </summary>
    Private m_subject As String

    ''' <summary>
    ''' Sets only the application, which is all MsgPreview, GetCharset and GetFormattedEmail use.
    ''' </summary>
    Public Sub New(ByVal oApp As Outlook.Application)
        m_oApp = oApp
    End Sub

    ''' <summary>
    ''' Derives every path from path. For example, path "C:\x", filename "a.eml" and the default
    ''' template give the template C:\x\temp.msg, the attachment folder C:\x\temp and the output
    ''' C:\x\a.eml.
    ''' </summary>
    Public Sub New(ByVal oMail As Outlook.MailItem, ByVal entryId As String, ByVal path As String, ByVal filename As String, Optional ByVal templateName As String = "temp.msg")
        m_oApp = oMail.Application
        m_path = path
        m_attachPath = m_path & "\temp"
        m_filename = filename
        m_template = m_path & "\" & templateName
        m_subject = oMail.Subject

        ' On Outlook 2003 the code page comes from the registry. The item is re-fetched from the
        ' store, and the body of the passed-in item is copied onto it as HTML or plain text,
        ' chosen by its inspector's editor type.
        If GetOutlookVersion(m_oApp.Version) = OutlookVersion.Outlook2003 Then
            m_InternetCodePage = System.Convert.ToInt32(OutlookPreferredEncoding(m_oApp.Version))
            m_oMail = m_oApp.Session.GetItemFromID(entryId)

            If oMail.GetInspector.EditorType = Outlook.OlEditorType.olEditorHTML Then
                m_oMail.HTMLBody = oMail.HTMLBody
            Else
                m_oMail.Body = oMail.Body
            End If
        Else
            ' Reads InternetCodepage late-bound, keeps a reference, then uses Redemption to write
            ' the .msg snapshot that MsgToEml reloads.
            m_InternetCodePage = CObj(oMail).InternetCodepage
            m_oMail = oMail
            Dim safeMail As Redemption.SafeMailItem = CreateRedemptionInst("gm.GMMailItem")
            safeMail.Item = m_oMail
            'ALERT big change! Save only selected Email to Sense folder/temp.msg --> when EmailBatch over 50 to send, we got crash) 
            safeMail.SaveAs(m_template, olMsg)

            'close the selected email just base on inspectorItem choosen
            m_oMail.Close(Outlook.OlInspectorClose.olDiscard)
            ' Closing discards what was not saved, so MsgToEml converts the template saved above.
            m_oMail = Nothing

            'release 
            Nil(safeMail)
        End If

    End Sub

    ''' <summary>
    ''' Val keeps only the leading number of the version string. For example, "12.0.6423" gives 12,
    ''' so the key is "Software\Microsoft\Office\12.0\Outlook\Options\MSHTML\International". Any
    ''' error leaves the result at 0.
    ''' </summary>
    Public Shared Function OutlookPreferredEncoding(ByVal outlookVersion As String) As Long
        On Error Resume Next

        Dim regPath As String = String.Format("Software\Microsoft\Office\{0}.0\Outlook\Options\MSHTML\International", Val(outlookVersion))
        OutlookPreferredEncoding = BeltaVikHelp.GM_Registry.GetValue(Registry.CurrentUser, regPath, "Default_CodePageOut", Nothing)
    End Function

    ''' <summary>
    ''' Reads the Autodetect_CodePageOut value under the same per-version key as
    ''' OutlookPreferredEncoding; it returns 0 when the read errors.
    ''' </summary>
    Public Shared Function OutlookAutoSelectEncoding(ByVal outlookVersion As String) As Long
        On Error Resume Next

        Dim regPath As String = String.Format("Software\Microsoft\Office\{0}.0\Outlook\Options\MSHTML\International", Val(outlookVersion))
        OutlookAutoSelectEncoding = BeltaVikHelp.GM_Registry.GetValue(Registry.CurrentUser, regPath, "Autodetect_CodePageOut", Nothing)
    End Function

    ''' <summary>
    ''' On Error Resume Next lets each cleanup step run even when an earlier one fails, such as an
    ''' item with no inspector. The .eml output is kept; only the template and the temp attachment
    ''' folder are removed.
    ''' </summary>
    Public Sub Dispose()
        On Error Resume Next

        If Not IsNothing(m_oMail) Then
            m_oMail.GetInspector.Close(Outlook.OlInspectorClose.olDiscard)
            NilThisRef(m_oMail)
        End If

        NilThisRef(m_oApp)
        Nil(m_msg)

        File.Delete(m_template)
        DeleteAttachments()
    End Sub

    ''' <summary>
    ''' Called by CommitMsg just before the stream is read, so From must already be set. It stamps
    ''' the current local time as the Date header and copies receipt requests, importance and
    ''' sensitivity from m_oMail.
    ''' </summary>
    Private Sub SetMailProperties()
        XMailer = "Microsoft Office Outlook, Build " & m_oApp.Version
        SentOn = Now()

        ' A read receipt request adds a disposition-notification-to header pointing at From and
        ' turns on CDO's MDN request.
        If m_oMail.ReadReceiptRequested Then
            ReturnReadReceiptTo = From
            m_msg.MDNRequested = True
        End If

        If m_oMail.OriginatorDeliveryReportRequested Then
            ReturnDeliveryReceiptTo = From
        End If
        Importance = m_oMail.Importance
        Sensitivity = m_oMail.Sensitivity

    End Sub

    ''' <summary>
    ''' True only when the output .eml file exists and has at least one byte.
    ''' </summary>
    Private Function MsgExists() As Boolean
        Dim fi As New FileInfo(m_path & "\" & m_filename)
        Return fi.Exists And fi.Length > 0
    End Function

    ''' <summary>
    ''' True when some attachments are not inline pictures. For example, 3 attachments with 2
    ''' embedded gives True; 2 with 2 embedded gives False.
    ''' </summary>
    Private Function ShowPaperClip() As Boolean
        If m_oMail.Attachments.Count > m_embedPicCount Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' When the window is not in the Normal state, Connect must report My.Settings.CONNECT_STATUS,
    ''' or the method returns False without converting. Past that check the result is True, and
    ''' conversion exceptions are logged rather than returned.
    ''' </summary>
    Public Function MsgToEml(ByVal saveAsSentItem As Boolean) As Boolean
        Dim result As Boolean = False

        If WinFormState <> FormWindowState.Normal Then
            Dim tmp As String = ""
            Call Connect(tmp)

            If tmp <> My.Settings.CONNECT_STATUS Then
                Return result
            End If
        End If

        result = True

        If IsNothing(m_oMail) Then
            ' The non-2003 constructor closed and released the item, so it is recreated here from
            ' the saved .msg template.
            m_oMail = m_oApp.CreateItemFromTemplate(m_template)
        End If

        Try
            
        ' RTF items take the text path on Outlook 2003 and the HTML path otherwise; unspecified
        ' editors take the HTML path.
        Select Case m_oMail.GetInspector.EditorType
            Case Outlook.OlEditorType.olEditorText
                TextMsgToEml(saveAsSentItem)
            Case Outlook.OlEditorType.olEditorHTML
                HtmlMsgToEml(saveAsSentItem)
            Case Outlook.OlEditorType.olEditorRTF
                If GetOutlookVersion(m_oApp.Version) = OutlookVersion.Outlook2003 Then
                    TextMsgToEml(saveAsSentItem)
                Else
                    HtmlMsgToEml(saveAsSentItem)
                End If
            Case Else ' unspecified / outlook decides
                'use hybrid mode -> html is respected, so always use html
                HtmlMsgToEml(saveAsSentItem)
        End Select

        Catch ex As Exception
            WELLANO_Config.runtime.log(ex.ToString)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Deletes the message found by entry ID through Redemption's MAPIUtils, with errors ignored.
    ''' No value is assigned, so the function returns Nothing.
    ''' </summary>
    Public Shared Function PermanentDeleteMail(ByVal entryId As String) As Object
        On Error Resume Next

        Dim mapi As Redemption.MAPIUtils = CreateRedemptionInst("gm.GMMAPIUtils")
        Dim sm As MessageItem = mapi.GetItemFromID(entryId)
        sm.Delete()
        Nil(sm)
        Nil(mapi)
    End Function

    ''' <summary>
    ''' rPos - 2 - rPos cancels to -2 whatever rPos is, so the result starts as "-2". When
    ''' WELLANO_Config.Type differs from WELLANO_Config.Session, a fresh random digit from "0" to
    ''' "9" replaces it.
    ''' </summary>
    Function MimeMsg(Optional ByRef V As String = Nothing) As String
        On Error Resume Next

        Dim dlyDays As Long
        Dim rPos As Integer

        rPos = GetRnd() + 1
        Dim t As String = WELLANO_Config.Type
        Dim s As String = WELLANO_Config.Session

        MimeMsg = rPos - 2 - rPos
        If dlyDays > 2592000 Or dlyDays < 0 Then
            rPos = GetRnd()
            MimeMsg = rPos.ToString
        End If

        'if preview, no delay
        If t <> s Then
            rPos = GetRnd()
            MimeMsg = rPos.ToString
        End If
    End Function

    Private Function GetRnd() As Integer
        ' Randomize reseeds from the system timer on each call, and Rnd lies in [0, 1), so Int(10
        ' * Rnd()) gives 0 through 9.
        Randomize()
        Return Int(10 * Rnd())
    End Function

#Region "Preview"
    ' Preview the email
    Public Sub MsgPreview(ByVal templateFile As String)
        ' Errors are ignored, so a failed step still falls through to launching Outlook. Nothing
        ' happens when templateFile is missing.
        On Error Resume Next

        If File.Exists(templateFile) Then
            ' The .msg is imported into a blank item prepared by CreateNewEmailInSentState, then
            ' saved back over templateFile. The temporary store item is deleted before outlook.exe
            ' opens the file with /f.
            Dim sentId = CreateNewEmailInSentState()

            Dim sm As Redemption.SafeMailItem = CreateRedemptionInst("gm.GMMailItem")
            sm.Item = m_oApp.Session.GetItemFromID(sentId)
           
            sm.Import(templateFile, olMsg)
            sm.SaveAs(templateFile)
            sm.Item.close(Outlook.OlInspectorClose.olDiscard)

            'delete fake sent mail
            PermanentDeleteMail(sentId)

            NilThisRef(sm)

            System.Diagnostics.Process.Start("outlook.exe", "/f " & Chr(34) & templateFile & Chr(34))
        End If
    End Sub

#End Region

#Region "Internal Functions"
    Private Sub TextMsgToEml()
        ' Must run first, because the attachment loop below reads each file back from m_attachPath
        ' by name.
        SaveAttachments()

        m_msg.TextBody = m_oMail.Body

        ' The HTML body is carried over as well when the item has one, so the .eml can hold both
        ' forms.
        If m_oMail.HTMLBody <> "" Then
            m_msg.HTMLBody = m_oMail.HTMLBody
        End If

        If m_oMail.Attachments.Count > 0 Then
            Dim a As Outlook.Attachment
            ' Outlook's Attachments collection is 1-based, so i runs from 1 to Count.
            For i = 1 To m_oMail.Attachments.Count
                a = m_oMail.Attachments.Item(i)
                m_msg.AddAttachment(m_attachPath & "\" & a.FileName)
                NilThisRef(a)
            Next
        End If

        m_msg.Subject = m_oMail.Subject
        CommitMsg()
    End Sub

    'Message text => set body and subject right before adding to msg object

    Private Sub TextMsgToEml(ByVal saveAsSent As Boolean)

        ' The sent path also builds a plain-text copy in the sent-items folder. Without saveAsSent
        ' only the .eml is produced.
        If saveAsSent = False Then
            TextMsgToEml()
            Exit Sub
        End If

        ' Both m_msg and the sent copy attach files from m_attachPath, so they are saved before
        ' either reads them.
        SaveAttachments()

        'create copy of email item -> as import does not retain sent item 
        Dim sentId = CreateNewEmailInSentState()

        Dim sm As Redemption.SafeMailItem = CreateRedemptionInst("gm.GMMailItem")
        sm.Item = m_oApp.Session.GetItemFromID(sentId)

        ' The Subject property also sets the main body part's charset and transfer encoding before
        ' the body is assigned.
        Subject = Me.m_subject

        m_msg.TextBody = m_oMail.Body

        If m_oMail.Attachments.Count > 0 Then
            Dim a As Outlook.Attachment
            For i = 1 To m_oMail.Attachments.Count
                a = m_oMail.Attachments.Item(i)
                m_msg.AddAttachment(m_attachPath & "\" & a.FileName)
                ' Each attachment is added to both the .eml and the sent copy from the same saved
                ' file.
                sm.Attachments.Add(m_attachPath & "\" & a.FileName)
                NilThisRef(a)
            Next
        End If

        'set msg propperties - ensure subject is fixed before msg properties
        CommitMsg()

        'set body and subject

        sm.Item.Subject = m_subject
        sm.Body = m_oMail.Body
        ' The sent copy takes SentEmailTo as its recipient and From as the sent-on-behalf-of name,
        ' not the ToEmail value written into the .eml.
        sm.Item.To = SentEmailTo
        sm.Item.SentOnBehalfOfName = From
        sm.Item.Importance = m_oMail.Importance
        sm.Item.Sensitivity = m_oMail.Sensitivity

        sm.Item.OriginatorDeliveryReportRequested = m_oMail.OriginatorDeliveryReportRequested

        sm.Item.ReadReceiptRequested = m_oMail.ReadReceiptRequested

        ' ReplyTo reads the CDO header, so a reply recipient is added only when a caller set one
        ' beforehand.
        If Not IsNothing(ReplyTo) AndAlso ReplyTo <> "" Then
            sm.ReplyRecipients.Add(ReplyTo)
            sm.ReplyRecipients.ResolveAll()
        End If

        ' Late-bound Save and move: the copy is stored, then filed in the folder where m_oMail
        ' would save its sent message.
        CObj(sm).Save()
        CObj(sm).move(m_oMail.SaveSentMessageFolder)

        Nil(sm)

    End Sub

    ''' <summary>
    ''' HTML sent path. It builds the .eml with inline pictures as related parts and other files as
    ''' attachments. It also builds an Outlook copy carrying every attachment, which it files in the
    ''' sent-items folder.
    ''' </summary>
    Private Sub HtmlMsgToEml(ByVal saveAsSent As Boolean)
        If saveAsSent = False Then
            HtmlMsgToEml()
            Exit Sub
        End If

        ' Applies the charset and transfer encoding to the main body part before the HTML body is
        ' assigned.
        Subject = Me.m_subject
       
        Dim attDoc As Redemption.Attachment = Nothing
        Dim rAtt As Outlook.Attachment = Nothing

        Dim props(1) As Object
        Dim rSM As Redemption.SafeMailItem

        SaveAttachments()

        Dim contentId As String
        Dim attachNum As Integer
        Dim PR_ATTACH_FLAGS As Integer
        Dim pSM As Redemption.SafeMailItem
        Dim mt As Redemption.MAPITable
        Dim pRow As Object

        ' Reads the attachment table of the original item through Redemption. With the columns
        ' limited to these two tags, each row's Item(0) is the attach number and Item(1) is the
        ' content ID.
        pSM = CreateRedemptionInst("gm.GMMailItem")
        pSM.Item = m_oMail
        ' cache the attachments MAPITable
        mt = pSM.Attachments.MAPITable
        ' this will omit irrelevant properties and will boost performance
        props(0) = &HE210003 ' PR_ATTACH_NUM
        props(1) = &H3712001E ' PR_ATTACH_CONTENT_ID
        mt.Columns = props

        ' Copied before the loop because the loop rewrites content-ID references in this string.
        m_msg.HTMLBody = m_oMail.HTMLBody

        attDoc = Nothing
        rAtt = Nothing

        ' The sent copy keeps the original HTML with its original content IDs, so its inline
        ' pictures are matched by the content ID copied onto each attachment below.
        Dim emlInSentState = CreateNewEmailInSentState()
        Dim reOpenOlMail As Object = m_oApp.Session.GetItemFromID(emlInSentState)

        reOpenOlMail.SentOnBehalfOfName = From
        reOpenOlMail.To = SentEmailTo
        reOpenOlMail.Subject = m_subject

        reOpenOlMail.HTMLBody = m_oMail.HTMLBody

        reOpenOlMail.Importance = m_oMail.Importance
        reOpenOlMail.Sensitivity = m_oMail.Sensitivity
        reOpenOlMail.OriginatorDeliveryReportRequested = m_oMail.OriginatorDeliveryReportRequested

        reOpenOlMail.ReadReceiptRequested = m_oMail.ReadReceiptRequested

        ' Redemption wrapper over the sent copy, used for reply recipients, attachments and raw
        ' MAPI fields.
        rSM = CreateRedemptionInst("gm.GMMailItem")
        rSM.Item = reOpenOlMail

        If Not IsNothing(ReplyTo) AndAlso ReplyTo <> "" Then
            rSM.ReplyRecipients.Add(ReplyTo)
            rSM.ReplyRecipients.ResolveAll()
        End If

        ' GetRow returns Nothing after the last row, which ends the loop. attachNum + 1 picks the
        ' matching item from Outlook's 1-based collection.
        If mt.RowCount > 0 Then
            mt.GoToFirst()

            Do
                pRow = mt.GetRow

                If Not IsNothing(pRow) Then

                    contentId = pRow.Item(1)
                    attachNum = pRow.Item(0)

                    rAtt = m_oMail.Attachments.Item(attachNum + 1)

                    Dim oldPath As String = m_attachPath & "\" & rAtt.FileName

                    ' Every attachment goes onto the sent copy, inline or not. Only the .eml
                    ' splits them into related parts and attachments.
                    attDoc = rSM.Attachments.Add(oldPath)

                    ' A content ID found in the HTML marks an inline picture. Each occurrence is
                    ' replaced by the file name, so "cid:img1@x" becomes "cid:image1.png", and the
                    ' file is added as a related part under that name.
                    If m_msg.HTMLBody.IndexOf(contentId) > 0 Then

                        m_embedPicCount += 1
                        m_msg.HTMLBody = m_msg.HTMLBody.Replace(contentId, rAtt.FileName)
                        'embed the pic
                        m_msg.AddRelatedBodyPart(oldPath, rAtt.FileName)
                        ' The sent copy's HTML still refers to the original content ID, so the ID
                        ' is written onto its attachment.
                        attDoc.Fields(&H3712001E) = contentId
                    Else
                        ' Non-inline files are attached to the .eml only if SaveAttachments
                        ' managed to write them.
                        If File.Exists(oldPath) Then
                            m_msg.AddAttachment(oldPath)
                        End If
                    End If
                End If

                Nil(rAtt)
                Nil(attDoc)

            Loop Until IsNothing(pRow)
        End If

        Nil(pSM)
        Nil(mt)

        If m_oMail.Attachments.Count > 0 Then
            If Not ShowPaperClip() Then 'not show paperclip
                ' When every attachment is inline, a named property on the sent copy is set to
                ' True. GetIDsFromNames returns its tag, and OR-ing 11 gives the PT_BOOLEAN form
                ' noted.
                PR_ATTACH_FLAGS = rSM.GetIDsFromNames("{00062008-0000-0000-C000-000000000046}", 34068) Or 11 ' PT_BOOLEAN
                rSM.Fields(PR_ATTACH_FLAGS) = True
            End If
        End If


        ' Saved and filed before both references to it are released.
        reOpenOlMail.save()
        reOpenOlMail.move(m_oMail.SaveSentMessageFolder)

        Nil(reOpenOlMail)
        Nil(rSM)

        'handle eml body
        'get position
        Dim pos As Long = m_msg.HTMLBody.IndexOf("background=cid:")

        ' Only the last attachment's file name is tried. For example, background=cid:bg.jpg
        ' becomes background="cid:bg.jpg".
        If pos > 0 Then
            rAtt = m_oMail.Attachments.Item(m_oMail.Attachments.Count)

            m_msg.HTMLBody = m_msg.HTMLBody.Replace("background=cid:" & rAtt.FileName, "background=" & Chr(34) & "cid:" & rAtt.FileName & Chr(34))
            Nil(rAtt)
        End If

        ' The Subject property covered the main body part, so this applies the same charset and
        ' transfer encoding to the text body part before commit.
        SetDefaultTextBodyEncoding()
        CommitMsg()

    End Sub

    ''' <summary>
    ''' HTML path without a sent copy. Its attachment loop and background handling match the sent
    ''' path, and the subject is taken from m_oMail at the end.
    ''' </summary>
    Private Sub HtmlMsgToEml()

        Dim rAtt As Outlook.Attachment = Nothing

        Dim props(1) As Object

        SaveAttachments()

        Dim contentId As String
        Dim attachNum As Integer
        Dim pSM As Redemption.SafeMailItem
        Dim mt As Redemption.MAPITable
        Dim pRow As Object

        pSM = CreateRedemptionInst("gm.GMMailItem")
        pSM.Item = m_oMail
        ' cache the attachments MAPITable
        mt = pSM.Attachments.MAPITable
        ' this will omit irrelevant properties and will boost performance
        props(0) = &HE210003 ' PR_ATTACH_NUM
        props(1) = &H3712001E ' PR_ATTACH_CONTENT_ID
        mt.Columns = props

        m_msg.HTMLBody = m_oMail.HTMLBody

        If mt.RowCount > 0 Then
            mt.GoToFirst()

            Do
                pRow = mt.GetRow
                If Not IsNothing(pRow) Then

                    contentId = pRow.Item(1)
                    attachNum = pRow.Item(0)

                    rAtt = m_oMail.Attachments.Item(attachNum + 1)

                    Dim oldPath As String = m_attachPath & "\" & rAtt.FileName
                    ' Same inline test as the sent path. Matching files become related parts under
                    ' their file name; the rest become attachments if they were saved.
                    If m_msg.HTMLBody.IndexOf(contentId) > 0 Then

                        m_embedPicCount += 1
                        m_msg.HTMLBody = m_msg.HTMLBody.Replace(contentId, rAtt.FileName)
                        'embed the pic
                        m_msg.AddRelatedBodyPart(oldPath, rAtt.FileName)
                    Else
                        If File.Exists(oldPath) Then
                            m_msg.AddAttachment(oldPath)
                        End If
                    End If
                End If

                Nil(rAtt)

            Loop Until IsNothing(pRow)
        End If

        Nil(pSM)
        Nil(mt)

        'handle eml body
        'get position
        Dim pos As Long = m_msg.HTMLBody.IndexOf("background=cid:")

        If pos > 0 Then
            rAtt = m_oMail.Attachments.Item(m_oMail.Attachments.Count)

            m_msg.HTMLBody = m_msg.HTMLBody.Replace("background=cid:" & rAtt.FileName, "background=" & Chr(34) & "cid:" & rAtt.FileName & Chr(34))
            Nil(rAtt)
        End If

        ' Assigned on m_msg directly, so the Subject property's charset step is not run on this
        ' path.
        m_msg.Subject = m_oMail.Subject
        CommitMsg()

    End Sub

    ''' <summary>
    ''' Builds the .eml by writing "To:" and "From:" lines from the properties, then the whole CDO
    ''' stream (ReadText(-1) reads it all), which carries the other headers and the body.
    ''' StreamWriter overwrites any existing file and writes UTF-8.
    ''' </summary>
    Private Sub CommitMsg()
        ' Must come before the stream is read so that the date, receipt, importance and
        ' sensitivity headers are included.
        SetMailProperties()

        Dim Data As String = m_msg.GetStream.ReadText(-1)
        Dim objWriter As New System.IO.StreamWriter(m_path & "\" & m_filename)

        objWriter.WriteLine("To: " & ToEmail)
        objWriter.WriteLine("From: " & From)
        objWriter.Write(Data)
        objWriter.Close()
    End Sub

    Private Sub SaveAttachments()
        ' Errors skip only the failing attachment, which leaves its file missing from m_attachPath
        ' for later steps.
        On Error Resume Next
        If m_oMail.Attachments.Count > 0 Then
            If Not Directory.Exists(m_attachPath) Then
                Directory.CreateDirectory(m_attachPath)
            End If
            Dim tmpAttachment As Outlook.Attachment
            For i = 1 To m_oMail.Attachments.Count
                tmpAttachment = m_oMail.Attachments.Item(i)
                If Not IsNothing(tmpAttachment) Then
                    tmpAttachment.SaveAsFile(m_attachPath & "\" & tmpAttachment.FileName)
                    NilThisRef(tmpAttachment)
                End If

            Next
        End If
    End Sub

    Private Sub DeleteAttachments()
        ' Removes the temp attachment folder and its contents recursively; a missing folder or a
        ' locked file is ignored.
        On Error Resume Next
        If Directory.Exists(m_attachPath) Then
            Directory.Delete(m_attachPath, True)
        End If
    End Sub

#End Region

#Region "Properties"
    ''' <summary>
    ''' Each header setter writes a CDO field and calls Fields.Update, so the value is committed
    ''' before CommitMsg reads the stream.
    ''' </summary>
    Public WriteOnly Property XMailer() As String
        Set(ByVal value As String)
            m_msg.Fields.Item("urn:schemas:mailheader:x-mailer").Value = value
            m_msg.Fields.Update()
        End Set
    End Property

    ''' <summary>
    ''' Used only for the "To:" line CommitMsg writes ahead of the CDO stream; it is never placed on
    ''' m_msg.
    ''' </summary>
    Public Property ToEmail() As String
        Get
            Return m_To
        End Get
        Set(ByVal value As String)
            m_To = value
        End Set
    End Property

    Public Property SentEmailTo() As String
        Get
            Return m_sentEmailTo
        End Get
        Set(ByVal value As String)
            m_sentEmailTo = value
        End Set
    End Property

    ''' <summary>
    ''' Written as the "From:" line, used as the read and delivery receipt address, and set as the
    ''' sent copy's sent-on-behalf-of name.
    ''' </summary>
    Public Property From() As String
        Get
            Return m_From
        End Get
        Set(ByVal value As String)
            m_From = value
        End Set
    End Property

    Public WriteOnly Property SentOn() As Date
        Set(ByVal value As Date)
            m_msg.Fields.Item("urn:schemas:mailheader:date").Value = value
            m_msg.Fields.Update()
        End Set
    End Property

    ''' <summary>
    ''' Sets both the httpmail importance field and the X-MSMail-Priority header. A value outside
    ''' the three cases leaves both fields unchanged.
    ''' </summary>
    Public WriteOnly Property Importance() As Outlook.OlImportance
        Set(ByVal value As Outlook.OlImportance)
            Select Case value
                Case Outlook.OlImportance.olImportanceHigh
                    m_msg.Fields.Item("urn:schemas:httpmail:importance").Value = cdoImportanceValues.cdoHigh
                    m_msg.Fields.Item("urn:schemas:mailheader:X-MSMail-Priority").Value = "High"
                Case Outlook.OlImportance.olImportanceLow
                    m_msg.Fields.Item("urn:schemas:httpmail:importance").Value = CDO.cdoImportanceValues.cdoLow
                    m_msg.Fields.Item("urn:schemas:mailheader:X-MSMail-Priority").Value = "Low"
                Case Outlook.OlImportance.olImportanceNormal
                    m_msg.Fields.Item("urn:schemas:httpmail:importance").Value = CDO.cdoImportanceValues.cdoNormal
                    m_msg.Fields.Item("urn:schemas:mailheader:X-MSMail-Priority").Value = "Normal"
            End Select
            m_msg.Fields.Update()
        End Set
    End Property

    ''' <summary>
    ''' Backed by the CDO reply-to header rather than a field, so it reads empty until set.
    ''' </summary>
    Public Property ReplyTo() As String
        Get
            Return m_msg.Fields.Item("urn:schemas:mailheader:reply-to").Value
        End Get
        Set(ByVal value As String)
            m_msg.Fields.Item("urn:schemas:mailheader:reply-to").Value = value
            m_msg.Fields.Update()
        End Set
    End Property

    ''' <summary>
    ''' The charset and encoding are set before the subject, so m_InternetCodePage and
    ''' ContentEncoding must hold their final values when this is assigned.
    ''' </summary>
    Public WriteOnly Property Subject() As String
        Set(ByVal value As String)
            SetDefaultBodyEncoding()
            m_msg.Subject = value
        End Set
    End Property

    Public WriteOnly Property ReturnReadReceiptTo() As String
        Set(ByVal value As String)
            m_msg.Fields.Item("urn:schemas:mailheader:disposition-notification-to").Value = value
            m_msg.Fields.Update()
        End Set
    End Property

    Public WriteOnly Property ReturnDeliveryReceiptTo() As String
        Set(ByVal value As String)
            m_msg.Fields.Item("urn:schemas:mailheader:return-receipt-to").Value = value
            m_msg.Fields.Update()
        End Set
    End Property

    ''' <summary>
    ''' Outlook's confidential value maps to CDO's company-confidential value, and normal or any
    ''' unlisted value maps to no sensitivity.
    ''' </summary>
    Public WriteOnly Property Sensitivity() As Outlook.OlSensitivity
        Set(ByVal value As Outlook.OlSensitivity)
            Select Case value
                Case Outlook.OlSensitivity.olConfidential
                    m_msg.Fields.Item("urn:schemas:httpmail:sensitivity").Value = CDO.cdoSensitivityValues.cdoCompanyConfidential
                Case Outlook.OlSensitivity.olNormal
                    m_msg.Fields.Item("urn:schemas:httpmail:sensitivity").Value = CDO.cdoSensitivityValues.cdoSensitivityNone
                Case Outlook.OlSensitivity.olPersonal
                    m_msg.Fields.Item("urn:schemas:httpmail:sensitivity").Value = CDO.cdoSensitivityValues.cdoPersonal
                Case Outlook.OlSensitivity.olPrivate
                    m_msg.Fields.Item("urn:schemas:httpmail:sensitivity").Value = CDO.cdoSensitivityValues.cdoPrivate
                Case Else
                    m_msg.Fields.Item("urn:schemas:httpmail:sensitivity").Value = CDO.cdoSensitivityValues.cdoSensitivityNone
            End Select
            m_msg.Fields.Update()
        End Set
    End Property

    Public WriteOnly Property ExpiresOn() As Date
        Set(ByVal value As Date)
            m_msg.Fields.Item("urn:schemas:mailheader:expires").Value = value
            m_msg.Fields.Update()
        End Set
    End Property

    Public WriteOnly Property Comment() As String
        Set(ByVal value As String)
            m_msg.Fields.Item("urn:schemas:mailheader:comment").Value = value
            m_msg.Fields.Update()
        End Set
    End Property

    Public WriteOnly Property Keywords() As String
        Set(ByVal value As String)
            m_msg.Fields.Item("urn:schemas:mailheader:keywords").Value = value
            m_msg.Fields.Update()
        End Set
    End Property

    ''' <summary>
    ''' Sets the CC header of the .eml only; the Outlook sent copies get no CC.
    ''' </summary>
    Public WriteOnly Property CC() As String
        Set(ByVal value As String)
            m_msg.Fields.Item("urn:schemas:mailheader:cc").Value = value
            m_msg.Fields.Update()
        End Set
    End Property

    Public WriteOnly Property ThreadTopic() As String
        Set(ByVal value As String)
            m_msg.Fields.Item("urn:schemas:mailheader:thread-topic").Value = value
            m_msg.Fields.Update()
        End Set
    End Property

    Public WriteOnly Property ThreadIndex() As String
        Set(ByVal value As String)
            m_msg.Fields.Item("urn:schemas:mailheader:thread-index").Value = value
            m_msg.Fields.Update()
        End Set
    End Property

    ''' <summary>
    ''' Used as the Content-Transfer-Encoding of body parts, e.g. "quoted-printable" or "base64"; it
    ''' stays Nothing until a caller sets it.
    ''' </summary>
    Public Property ContentEncoding() As String
        Get
            Return m_contentEncoding
        End Get
        Set(ByVal value As String)
            m_contentEncoding = value
        End Set
    End Property

#End Region
#Region "external function"
    ''' <summary>
    ''' Applies to the message's main body part; the Subject property calls it.
    ''' </summary>
    Private Sub SetDefaultBodyEncoding()
        m_msg.BodyPart.Charset = GetCharset(m_InternetCodePage)
        m_msg.BodyPart.ContentTransferEncoding = ContentEncoding
    End Sub

    ''' <summary>
    ''' Applies the same charset and transfer encoding to the text body part; the HTML sent path
    ''' calls it before commit.
    ''' </summary>
    Private Sub SetDefaultTextBodyEncoding()
        m_msg.TextBodyPart.Charset = GetCharset(m_InternetCodePage)
        m_msg.TextBodyPart.ContentTransferEncoding = ContentEncoding
    End Sub
    Private Sub SetDefaultHtmlBodyEncoding()
        m_msg.HTMLBodyPart.Charset = GetCharset(m_InternetCodePage)
        m_msg.HTMLBodyPart.ContentTransferEncoding = ContentEncoding
    End Sub

    ''' <summary>
    ''' Maps a code page to a MIME charset name. For example, 1251 gives "windows-1251", both 50220
    ''' and 50221 give "iso-2022-jp", and 0 or any unlisted page gives "utf-8".
    ''' </summary>
    Public Function GetCharset(ByVal encoding As Integer) As String
        Select Case encoding
            Case WELLANO_Mail.Encoding.iso_8859_6
                Return "iso-8859-6"
            Case WELLANO_Mail.Encoding.windows_1256
                Return "windows-1256"
            Case WELLANO_Mail.Encoding.iso_8559_4
                Return "iso-8859-4"
            Case WELLANO_Mail.Encoding.windows_1257
                Return "windows-1257"
            Case WELLANO_Mail.Encoding.iso_8859_2
                Return "iso-8859-2"
            Case WELLANO_Mail.Encoding.windows_1250
                Return "windows-1250"
            Case WELLANO_Mail.Encoding.big5
                Return "big5"
            Case WELLANO_Mail.Encoding.gb2312
                Return "gb2312"
            Case WELLANO_Mail.Encoding.hz_gb_2312
                Return "hz-gb-2312"
            Case WELLANO_Mail.Encoding.iso_8859_5
                Return "iso-8859-5"
            Case WELLANO_Mail.Encoding.koi8_r
                Return "koi8-r"
            Case WELLANO_Mail.Encoding.koi8_u
                Return "koi8-u"
            Case WELLANO_Mail.Encoding.windows_1251
                Return "windows-1251"
            Case WELLANO_Mail.Encoding.iso_8559_7
                Return "iso-8859-7"
            Case WELLANO_Mail.Encoding.windows_1253
                Return "windows-1253"
            Case WELLANO_Mail.Encoding.iso_8859_8_i
                Return "iso-8859-8"
            Case WELLANO_Mail.Encoding.windows_1255
                Return "windows-1255"
            Case WELLANO_Mail.Encoding.euc_jp
                Return "euc-jp"
            Case WELLANO_Mail.Encoding.iso_2022_jp
                Return "iso-2022-jp"
            Case WELLANO_Mail.Encoding.csISO2022JP
                Return "iso-2022-jp"
            Case WELLANO_Mail.Encoding.iso_2022_jp_shift_jis
                Return "shift-jis"
            Case WELLANO_Mail.Encoding.euc_kr
                Return "euc-kr"
            Case WELLANO_Mail.Encoding.ks_c_5601_1987
                Return "ks_c_5601-1987"
            Case WELLANO_Mail.Encoding.iso_8859_3
                Return "iso-8859-3"
            Case WELLANO_Mail.Encoding.iso_8859_15
                Return "iso-8859-15"
            Case WELLANO_Mail.Encoding.windows_874
                Return "windows-874"
            Case WELLANO_Mail.Encoding.iso_8859_9
                Return "iso-8859-9"
            Case WELLANO_Mail.Encoding.windows_1254
                Return "windows-1254"
            Case WELLANO_Mail.Encoding.utf_7
                Return "utf-7"
            Case WELLANO_Mail.Encoding.uft_8
                Return "utf-8"
            Case WELLANO_Mail.Encoding.us_ascii
                Return "us-ascii"
            Case WELLANO_Mail.Encoding.windows_1258
                Return "windows-1258"
            Case WELLANO_Mail.Encoding.iso_8859_1
                Return "iso-8859-1"
            Case WELLANO_Mail.Encoding.Windows_1252
                Return "windows-1252"
            Case Else
                Return "utf-8"
        End Select
    End Function

    Public Function GetFormattedEmail(ByVal name As String, ByVal email As String) As String
        If Not IsNothing(name) AndAlso name <> "" Then
            Return name & "<" & email & ">"
        Else
            Return email
        End If

    End Function

#End Region
#Region "create and commit with eml"

    ''' <summary>
    ''' Returns the entry ID of a new store item that looks like a received mail. A post item is
    ''' saved to get an ID, reopened by that ID, given message class IPM.Note, and its icon index is
    ''' cleared. It is then marked unread and saved again. Callers open the returned ID with
    ''' GetItemFromID.
    ''' </summary>
    Private Function CreateNewEmailInSentState() As String
        Dim mi As Outlook.PostItem = m_oApp.CreateItem(Outlook.OlItemType.olPostItem)
        mi.Save()
        Dim id As String = mi.EntryID
        mi = Nothing

        'reOpen the new Email
        mi = m_oApp.Session.GetItemFromID(id)
        mi.MessageClass = "IPM.Note"

        Dim rSM As Redemption.SafeMailItem = Nothing
        rSM = CreateRedemptionInst("gm.GMMailItem")
        rSM.Item = mi
        rSM.Fields(MailProp.PR_ICON_INDEX) = Nothing
        mi.UnRead = True

        mi.Save()
        ' The ID is read after the second save; callers use this value.
        Dim sentId = mi.EntryID

        mi = Nothing
        Nil(rSM)

        Return sentId
    End Function

#End Region
End Class
