' Builds a preview of the message open in the active inspector and hands it to
' WELLANO_Mail.MsgPreview. PreviewMessage picks one of two paths by Outlook version. The older
' path saves the current item to a .msg and reopens it. The 2007 path builds a new item from
' tpl.oft and copies the subject, body and attachments into it. On both paths, BCC mode puts the
' group name in To, the sender comes from the configuration, and the result is saved to a
' timestamped file in PreviewPath that a wait form tracks until success or a logged error.
Imports MSOutlook = Microsoft.Office.Interop.Outlook
Imports System.IO
Imports BeltaVikHelp

Module ModMsgPreview

    Sub PreviewMessage(ByVal OutlookApp As MSOutlook.Application)
        ' GetOutlookVersion turns the version string into a number that can be compared with the
        ' OutlookVersion values. Outlook 2007 and later take the template path.
        Dim nVersion As Integer = GM_OutlookUtil.GetOutlookVersion(OutlookApp.Version)
        If nVersion >= GM_OutlookUtil.OutlookVersion.Outlook2007 Then
            PreviewMsg2007(OutlookApp)
        Else
            PreviewMsg(OutlookApp)
        End If
    End Sub


    Private Sub SaveAttachments(ByVal oMail As MSOutlook.MailItem, ByVal sPath As String)
        ' On Error Resume Next means a failing attachment is skipped and the loop goes on with the
        ' next one.
        On Error Resume Next
        If oMail.Attachments.Count <= 0 Then
            Exit Sub
        End If

        If Directory.Exists(sPath) = False Then
            Directory.CreateDirectory(sPath)
        End If

        Dim sAttachment As MSOutlook.Attachment
        Dim i As Integer
        ' The Outlook Attachments collection is 1-based. Each file is saved under its own
        ' FileName, so two attachments with the same name leave only the later one on disk.
        For i = 1 To oMail.Attachments.Count
            sAttachment = oMail.Attachments.Item(i)
            If IsNothing(sAttachment) = False Then
                sAttachment.SaveAsFile(sPath & "\" & sAttachment.FileName)
                GM_OutlookUtil.NilThisRef(sAttachment)
            End If
        Next

    End Sub


    Private Sub CopyEmbeddedMsgAttachment(ByVal oSrcMail As MSOutlook.MailItem, ByVal oDestMail As MSOutlook.MailItem, ByVal sAttachDir As String, ByVal sOutputFile As String)
        oSrcMail.Save()

        Dim sOleFile As String
        Dim oAttachment As MSOutlook.Attachment = Nothing
        Dim oRedAttachment As Redemption.Attachment = Nothing

        Dim iEmbedPicCount As Integer
        Dim sCid As String
        Dim Row As Object
        Dim iRow As Integer
        Dim iBackgroundPos As Long

        Dim aArgs(1) As Object

        ' Attachments are written to sAttachDir first because they are re-added to the destination
        ' from those files by name.
        SaveAttachments(oSrcMail, sAttachDir)

        Dim oRedMail As Redemption.SafeMailItem = GM_OutlookUtil.CreateRedemptionInst("gm.GMMailItem")
        oRedMail.Item = oSrcMail

        Dim oTable As Redemption.MAPITable = oRedMail.Attachments.MAPITable

        ' The table is limited to two columns. Each row then gives the attachment position in
        ' Row(0) and the id string in Row(1).
        aArgs(0) = &HE210003
        aArgs(1) = &H3712001E
        oTable.Columns = aArgs

        Dim oRedDest As Redemption.SafeMailItem = GM_OutlookUtil.CreateRedemptionInst("gm.GMMailItem")
        oRedDest.Item = oDestMail

        ' Rows are read one at a time until GetRow returns Nothing.
        If oTable.RowCount > 0 Then
            oTable.GoToFirst()
            Do
                Row = oTable.GetRow()
                If Not IsNothing(Row) Then
                    sCid = Row(1)
                    iRow = Row(0)
                    ' Row(0) is used as a zero-based position, so 1 is added for the 1-based
                    ' Outlook collection: a row value of 0 maps to Item(1).
                    oAttachment = oSrcMail.Attachments.Item(iRow + 1)
                    sOleFile = sAttachDir & "\" & oAttachment.FileName
                    oRedAttachment = oRedDest.Attachments.Add(sOleFile)

                    ' Only attachments whose id appears in the body count toward iEmbedPicCount. The
                    ' id is replaced by the file name and stored back on the new attachment.
                    If oDestMail.HTMLBody.IndexOf(sCid) > 0 Then
                        iEmbedPicCount += 1
                        oDestMail.HTMLBody = oDestMail.HTMLBody.Replace(sCid, oAttachment.FileName)
                        oRedAttachment.Fields(&H3712001E) = sCid
                    End If
                End If

                ' References are released on every pass, including rows whose id was not found in
                ' the body.
                GM_OutlookUtil.Nil(oAttachment)
                GM_OutlookUtil.Nil(oRedAttachment)

            Loop Until IsNothing(Row)
        End If


        GM_OutlookUtil.Nil(oRedMail)
        GM_OutlookUtil.Nil(oTable)


        ' The flag is set only when every source attachment matched the body. With 3 attachments
        ' and 3 matches it is set; with 3 attachments and 2 matches it is not.
        If oSrcMail.Attachments.Count > 0 Then
            If oSrcMail.Attachments.Count <= iEmbedPicCount Then
                'If all embedded objects find their attachments, hide the table and the inline attachments
                Dim id As Integer = oRedDest.GetIDsFromNames("{00062008-0000-0000-C000-000000000046}", &H8514)
                id = id Or 11
                oRedDest.Fields(id) = True
            End If
        End If

        ' The destination is written to sOutputFile here, before the background change below
        ' alters oDestMail's body. The caller saves again afterwards.
        oRedDest.SaveAs(sOutputFile)

        GM_OutlookUtil.Nil(oRedDest)

        'Fix missing picture
        iBackgroundPos = oDestMail.HTMLBody.IndexOf("background=cid:")
        If iBackgroundPos > 0 Then
            '"background=cid:1da8aab300c59015@net"
            oAttachment = oSrcMail.Attachments.Item(oSrcMail.Attachments.Count)
            ' The last attachment's file name is taken as the background image. Because the id was
            ' already replaced by the file name above, background=cid:bg.jpg becomes
            ' background="cid:bg.jpg".
            oDestMail.HTMLBody = oDestMail.HTMLBody.Replace("background=cid:" & oAttachment.FileName, "background=" & Chr(34) & "cid:" & oAttachment.FileName & Chr(34))
            GM_OutlookUtil.Nil(oAttachment)
        End If

        ' The temporary attachment folder is removed recursively once the destination holds its
        ' own copies.
        Directory.Delete(sAttachDir, True)

        'Delete temp file, do not use DeleteThisFile because need to log and remove from config.
        WELLANO_Mail.PermanentDeleteMail(oSrcMail.EntryID)

    End Sub


    ''' <summary>
    ''' On older Outlook, the current item is saved to a .msg and reopened as a new item, so preview
    ''' changes never touch the draft being edited.
    ''' </summary>
    Private Sub PreviewMsg(ByVal OutlookApp As MSOutlook.Application)
        Dim oMail As MSOutlook.MailItem = Nothing
        Dim oInspector As MSOutlook.Inspector = OutlookApp.ActiveInspector()

        Dim formWait As New FormWait(False)
        Try
            formWait.info.Text = "Generating message preview, please wait ..."
            formWait.Text = WELLANO_Config.runtime.title
            formWait.Show()

            Dim previewDir As String = WELLANO_Config.PreviewPath
            If Directory.Exists(previewDir) = False Then
                Directory.CreateDirectory(previewDir)
            End If
            formWait.SetPercentage(10)

            ' The name holds the time to the second plus the UTC offset hours from z, so a preview
            ' made in a new second gets its own file.
            Dim name As String = "p" & Format(DateTime.Now, "ddMMyyHHmmssz")
            Dim filename As String = previewDir & "\" & name & ".msg"
            Dim c As WELLANO_Config = WELLANO_Config.Deserialize(WELLANO_Config.runtime.userPath, "config.xml")
            formWait.SetPercentage(20)

            oInspector.CurrentItem.SaveAs(filename)

            formWait.SetPercentage(30)
            oMail = OutlookApp.CreateItemFromTemplate(filename)
            formWait.SetPercentage(40)

            ' For HTML messages, the embedded preview.htm resource is placed before the current
            ' body. Other editor types keep the body from the saved copy.
            If oInspector.EditorType = MSOutlook.OlEditorType.olEditorHTML Then
                Dim ass As Reflection.Assembly = Reflection.Assembly.GetExecutingAssembly()
                Dim sr As New StreamReader(ass.GetManifestResourceStream("BeltaVik.preview.htm"))
                oMail.HTMLBody = sr.ReadToEnd & oInspector.CurrentItem.HTMLBody()
                sr.Close()
            End If

            formWait.SetPercentage(50)
            Dim oMailer As New WELLANO_Mail(OutlookApp)
            formWait.SetPercentage(60)
            ' In BCC mode the preview shows the mail group name in To instead of the draft's
            ' recipients.
            If c.BccMode Then
                oMail.To = c.m_mailGroupName
            End If
            formWait.SetPercentage(65)
            ' Apply sender information
            oMail.SentOnBehalfOfName = oMailer.GetFormattedEmail(c.m_senderName, c.m_senderEmail)
            ' Saving again writes the changed To, sender and body into the file that MsgPreview
            ' opens.
            oMail.SaveAs(filename)
            formWait.SetPercentage(80)
            oMailer.MsgPreview(filename)
            formWait.SetPercentage(95)
            oMailer.Dispose()
            formWait.SetPercentage(100)

            formWait.Close()
            formWait = Nothing

        Catch ex As Exception
            ' formWait is set to Nothing here so the Finally block does not close it a second
            ' time.
            formWait.Close()
            formWait = Nothing

            MessageBox.Show("Error occurred. Cannot generate the preview at this time, try later.", WELLANO_Config.runtime.title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            WELLANO_Config.runtime.log(ex.ToString())
        Finally

            ' The Finally block runs after both success and failure and only closes the form if
            ' still set and drops the COM references.
            If IsNothing(formWait) = False Then
                formWait.Close()
                formWait = Nothing
            End If

            If IsNothing(oInspector) = False Then
                oInspector = Nothing
            End If

            If IsNothing(oMail) = False Then
                oMail = Nothing
            End If

        End Try

    End Sub


    ''' <summary>
    ''' tpl.oft must already exist in PreviewPath. With attachments, CopyEmbeddedMsgAttachment
    ''' permanently deletes its source after copying, so it gets a copy of the current item.
    ''' </summary>
    Private Sub PreviewMsg2007(ByVal OutlookApp As MSOutlook.Application)
        Dim oMail As MSOutlook.MailItem = Nothing
        Dim oInspector As MSOutlook.Inspector = OutlookApp.ActiveInspector()
        Dim oCurrent As MSOutlook.MailItem = oInspector.CurrentItem

        Dim formWait As New FormWait(False)
        Try
            formWait.info.Text = "Generating message preview, please wait ..."
            formWait.Text = WELLANO_Config.runtime.title
            formWait.Show()

            Dim previewDir As String = WELLANO_Config.PreviewPath
            If Directory.Exists(previewDir) = False Then
                Directory.CreateDirectory(previewDir)
            End If
            formWait.SetPercentage(10)

            Dim name As String = "p" & Format(DateTime.Now, "ddMMyyHHmmssz")
            Dim filename As String = previewDir & "\" & name & ".msg"
            Dim c As WELLANO_Config = WELLANO_Config.Deserialize(WELLANO_Config.runtime.userPath, "config.xml")
            formWait.SetPercentage(25)

            ' The template supplies the starting body, and the current HTML body is appended after
            ' it.
            oMail = OutlookApp.CreateItemFromTemplate(previewDir & "\tpl.oft")

            oMail.Subject = oCurrent.Subject
            oMail.HTMLBody &= oCurrent.HTMLBody
            formWait.SetPercentage(40)
            If oCurrent.Attachments.Count > 0 Then
                ' The draft saved to filename and reopened is the copy. This also saves to
                ' filename; the SaveAs below overwrites it with the addressed copy.
                oCurrent.SaveAs(filename)
                ' The copy is built from the file just saved. The destination receives its
                ' attachments, and ids found in the body are replaced by file names.
                CopyEmbeddedMsgAttachment(OutlookApp.CreateItemFromTemplate(filename), oMail, previewDir & "\temp", filename)
            End If

            formWait.SetPercentage(50)
            Dim oMailer As New WELLANO_Mail(OutlookApp)
            formWait.SetPercentage(60)
            If c.BccMode Then
                oMail.To = c.m_mailGroupName
            End If
            formWait.SetPercentage(65)

            oMail.SentOnBehalfOfName = oMailer.GetFormattedEmail(c.m_senderName, c.m_senderEmail)
            oMail.SaveAs(filename)
            formWait.SetPercentage(80)
            ' The file MsgPreview opens now carries the template body, the current body, the
            ' attachments and the sender.
            oMailer.MsgPreview(filename)
            formWait.SetPercentage(95)
            oMailer.Dispose()
            formWait.SetPercentage(100)

            formWait.Close()
            formWait = Nothing

        Catch ex As Exception
            formWait.Close()
            formWait = Nothing

            MessageBox.Show("Error occurred. Cannot generate the preview at this time, try later.", WELLANO_Config.runtime.title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            WELLANO_Config.runtime.log(ex.ToString())
        Finally

            If IsNothing(formWait) = False Then
                formWait.Close()
                formWait = Nothing
            End If

            If IsNothing(oInspector) = False Then
                oInspector = Nothing
            End If

            If IsNothing(oCurrent) = False Then
                oCurrent = Nothing
            End If

            If IsNothing(oMail) = False Then
                oMail = Nothing
            End If
        End Try

    End Sub


End Module
