Module ModOutlook

    ''' <summary>
    ''' Rebuilds the saved message file as a sent item in Sent Items, then permanently deletes the
    ''' temporary copy made from the file.
    ''' </summary>
    Friend Sub CreateSentMailItem(ByVal msgFile As String)
        ' create new empty Could be created by using any method 
        Dim oApp As New Outlook.ApplicationClass
        Dim entryId As String = CreateNewEmailInSentState(oApp)

        ' Getting a reference for the new mail item returned by GetItemFromID() 
        Dim oSafeItem As Redemption.SafeMailItem
        ' This wrapper holds the empty sent-state item that receives the copied content.
        oSafeItem = BeltaVikHelp.GM_OutlookUtil.CreateRedemptionInst("gm.GMMailItem")
        oSafeItem.Item = oApp.Session.GetItemFromID(entryId)

        Dim sentMailItem As Redemption.SafeMailItem
        sentMailItem = BeltaVikHelp.GM_OutlookUtil.CreateRedemptionInst("gm.GMMailItem")

        Dim MsgItem As Outlook.MailItem
        ' Saving gives the template copy an EntryID and lets its attachments be read through a
        ' MAPI table.
        MsgItem = oApp.CreateItemFromTemplate(msgFile)
        MsgItem.Save()

        Dim newEntryId As String
        newEntryId = MsgItem.EntryID
        sentMailItem.Item = MsgItem
        ' lets transfer some props somehow
        oSafeItem.Item.To = MsgItem.To
        oSafeItem.Item.Subject = MsgItem.Subject
        oSafeItem.Item.Body = MsgItem.Body
        oSafeItem.Item.HTMLBody = MsgItem.HTMLBody

        'Saving old attachments to get paths, and insert our new ones there.
        Dim attachPath As String = System.IO.Path.GetDirectoryName(msgFile) + _
                        "/attachments"

        'We need to count the number of successful conversions from old cid to new one
        Dim cidFixed As Integer = 0

        Dim oAttach As Outlook.Attachment
        Dim saveFName As String, oldCID As String
        Dim varattachs(1) As Object
        Dim table As Redemption.MAPITable
        table = sentMailItem.Attachments.MapiTable
        varattachs(0) = &HE210003
        varattachs(1) = &H3712001E

        Dim row As Object
        Dim i As Integer

        ' Column order must match the reads below: row(0) is used as a zero-based attachment index
        ' and row(1) as the content id.
        table.Columns = varattachs
        If Not System.IO.Directory.Exists(attachPath) Then
            System.IO.Directory.CreateDirectory(attachPath)
        End If
        Dim msAttach As Redemption.Attachment

        If table.RowCount > 0 Then
            table.GoToFirst()
            Do
                row = table.GetRow
                If Not IsNothing(row) Then
                    oldCID = row(1)
                    i = row(0)
                    ' Outlook attachment collections are one-based, hence i + 1.
                    oAttach = sentMailItem.Item.Attachments.Item(i + 1)
                    saveFName = attachPath + "/" + oAttach.FileName
                    oAttach.SaveAsFile(saveFName)
                    ' Each attachment passes through a file under attachPath because it is added
                    ' to the new item from disk.
                    msAttach = oSafeItem.Attachments.Add(saveFName)
                    ' The content id is copied only when the HTML body references it, and cidFixed
                    ' counts those matches.
                    If sentMailItem.HTMLBody.IndexOf(oldCID) > 0 Then
                        cidFixed = cidFixed + 1
                        msAttach.Fields(&H3712001E) = oldCID
                    End If
                    oAttach = Nothing
                    BeltaVikHelp.GM_OutlookUtil.Nil(msAttach)
                End If
            Loop While Not IsNothing(row)
        End If

        BeltaVikHelp.GM_OutlookUtil.Nil(table)

        'We need to set HTML properties of the item to make sure body has attached fields displayed as images
        If cidFixed >= sentMailItem.Attachments.Count Then
            Dim iID As Integer = oSafeItem.GetIDsFromNames("{00062008-0000-0000-C000-000000000046}", 34068) Or &HB
            oSafeItem.Fields(iID) = True
        End If

        'Background of email body has to be put back into message. Right now this information is set in the HTML DOM only.
        Dim bgIndex As Long = oSafeItem.Item.HTMLBody.IndexOf("background=cid:")

        If bgIndex > 0 Then
            Dim oAttachToReplace As Outlook.Attachment
            ' Attachments were added in source order, so this takes the last one added as the
            ' background image.
            oAttachToReplace = oSafeItem.Item.Attachments.Item(sentMailItem.Attachments.Count)
            If Not IsNothing(oAttachToReplace) Then
                ' Quotes the cid value in the background attribute.
                oSafeItem.Item.HTMLBody = oSafeItem.Item.HTMLBody. _
                                    Replace("background=cid:" + oAttachToReplace.FileName, _
                                            "background=""cid:" + oAttachToReplace.FileName + """")
                oAttachToReplace = Nothing
            End If
        End If

        ' StoreID is read here, before MsgItem is released. The copy is deleted without going
        ' through Deleted Items.
        PermanentDeleteMail(newEntryId, MsgItem.Parent.StoreID)

        ' Setting GC friendly references to NULL
        BeltaVikHelp.GM_OutlookUtil.NilThisRef(sentMailItem)
        MsgItem = Nothing

        ' Making them save using Outlook object model 
        oSafeItem.Item.Save()

        ' closing the message
        oSafeItem.Item.close(Outlook.OlInspectorClose.olSave)

        ' At last moving them to their respective folder 
        Dim sentFolder As Outlook.MAPIFolder
        sentFolder = oApp.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderSentMail)
        ' The item must be saved and closed before it is moved.
        oSafeItem.Item.Move(sentFolder)
        sentFolder = Nothing

        ' Setting GC friendly references to NULL
        BeltaVikHelp.GM_OutlookUtil.NilThisRef(oSafeItem)
        oApp = Nothing
    End Sub

    ''' <summary>
    ''' Creates a post item and turns it into a note in sent state. The EntryID after the second
    ''' save is returned.
    ''' </summary>
    Private Function CreateNewEmailInSentState(ByVal oApp As Outlook.Application) As String
        Dim mi As Outlook.PostItem
        mi = oApp.CreateItem(Outlook.OlItemType.olPostItem)
        mi.Save()
        Dim entryId As String = mi.EntryID
        ' setting references to NULL
        mi = Nothing
        ' Getting a reference for the new mail item returned by GetItemFromID()
        mi = oApp.Session.GetItemFromID(entryId)
        ' Generally saving a mail item makes it Sent state in Outlook 2k3 but when 
        ' you are working programatically you have to do more 
        ' All these three are needed 
        ' 1. Satate setting 
        mi.MessageClass = "IPM.Note"
        ' 2. Submit time 
        Dim beltaVikItem As Redemption.SafeMailItem
        beltaVikItem = BeltaVikHelp.GM_OutlookUtil.CreateRedemptionInst("gm.GMMailItem")
        beltaVikItem.Item = mi
        beltaVikItem.Fields(&H10800003) = Nothing
        ' 3. Reset unread property and save
        mi.UnRead = False
        mi.Save()
        ' now it is in Sent State and ready to be moved to sentitems 
        Dim newEntryId As String = mi.EntryID
        ' Setting its references to NULL
        mi = Nothing
        beltaVikItem = Nothing
        Return newEntryId
    End Function

    Private Sub PermanentDeleteMail(ByVal entryId As String, ByVal storeId As String)

        Try

            Dim mapiUtils As Redemption.MAPIUtils

            mapiUtils = BeltaVikHelp.GM_OutlookUtil.CreateRedemptionInst("gm.GMMAPIUtils")

            Dim objMessage As Redemption.MessageItem

            objMessage = mapiUtils.GetItemFromID(entryId, storeId)
            objMessage.Delete()

            BeltaVikHelp.GM_OutlookUtil.Nil(objMessage)
            BeltaVikHelp.GM_OutlookUtil.Nil(mapiUtils)
        Catch ex As Exception
            ' Errors are only logged. The caller still saves and moves the item, and the copy may
            ' remain.
            Form1.appLog.log(ex.ToString)
        End Try
    End Sub
End Module
