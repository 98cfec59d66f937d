Imports System.IO

''' <summary>
''' Sends the draft of an inspector to the mailing list in its To field through the sending engine:
''' a session folder under SessionPath named from the date (ddMMyy...), the message as beltavik.eml,
''' the session file beltavik.cfg, the campaign name in campaign.info, then beltavik.exe from
''' ExecutingPath, as the scheduler does for a scheduled row.
''' </summary>
Public Class WELLANO_SendBeltaVik
    Private m_inspector As Outlook.Inspector

    Public Sub New(ByVal inspector As Outlook.Inspector)
        m_inspector = inspector
    End Sub

    ''' <summary>
    ''' The list spec of the session file for the list in To: "path,TEXT" for a text file, the stored
    ''' CSV spec (or "path,CSV,1,HEADER") for a CSV file, a picked distribution list exported to CSV.
    ''' Shows the invalid To message and returns "" when To names none of these, "" also when the
    ''' export is canceled.
    ''' </summary>
    Friend Shared Function GetMailingList(ByVal inspector As Outlook.Inspector) As String
        Dim mailTo As String = inspector.CurrentItem.To
        Dim stored() As String = Split(WELLANO_Config.MailingList, ",")
        If String.IsNullOrEmpty(mailTo) Then
        ElseIf File.Exists(mailTo) Then
            Select Case Path.GetExtension(mailTo).ToLower
                Case ".txt", ".text"
                    Return mailTo & ",TEXT"
                Case ".csv"
                    If stored.Length > 3 AndAlso stored(0) = mailTo Then Return WELLANO_Config.MailingList
                    Return mailTo & ",CSV,1,HEADER"
            End Select
        ElseIf stored.Length > 2 AndAlso stored(0) = mailTo AndAlso stored(1) = "DL" Then
            Dim oDL As New WELLANO_DL
            Dim csvFilePath As String = oDL.StartExportDL(inspector.Application, stored(2), WELLANO_Config.DistListPath)
            If oDL.Canceled Then Return ""
            Return csvFilePath & ",CSV,1,HEADER"
        End If

        Dim msgBox As New FormMessageBox(My.Settings.URLTEXT_1009, My.Settings.URL_1009)
        msgBox.heading.Text = WELLANO_Config.runtime.title
        msgBox.info.Text = My.Settings.INFO_INVALID_TO_FIELD.Replace("\n", Environment.NewLine)
        msgBox.ShowDialog()
        Return ""
    End Function

    ''' <summary>
    ''' The draft as dir\beltavik.eml with the sender, group, reply and header settings of config
    ''' (the converter closes the draft); False when the converter refuses. Also used by Schedule.
    ''' </summary>
    Friend Shared Function SaveEml(ByVal oMail As Outlook.MailItem, ByVal dir As String, ByVal config As WELLANO_Config, ByVal saveAsSentItem As Boolean) As Boolean
        Dim mailer As New WELLANO_Mail(oMail, oMail.EntryID, dir, WELLANO_Config.msgFileName)
        mailer.ContentEncoding = config.ContentEncoding
        mailer.From = mailer.GetFormattedEmail(config.m_senderName, config.m_senderEmail)
        mailer.SentEmailTo = oMail.To
        If config.BccMode Then mailer.ToEmail = config.m_mailGroupName
        If Not String.IsNullOrEmpty(config.m_replyEmail) Then mailer.ReplyTo = config.m_replyEmail
        If Not String.IsNullOrEmpty(config.m_mailHeaderComment) Then mailer.Comment = config.m_mailHeaderComment
        If Not String.IsNullOrEmpty(config.m_mailHeaderKeyword) Then mailer.Keywords = config.m_mailHeaderKeyword
        Dim converted As Boolean = mailer.MsgToEml(saveAsSentItem)
        mailer.Dispose()
        Return converted
    End Function

    Public Sub StartSending(ByVal campaignName As String)
        Try
            If Not WELLANO_Config.Valid Then
                MessageBox.Show(My.Settings.INFO_9, WELLANO_Config.runtime.title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Dim mailingList As String = GetMailingList(m_inspector)
            If mailingList = "" Then Exit Sub

            Dim config As WELLANO_Config = WELLANO_Config.Deserialize()
            Dim session As String = Format(DateTime.Now, "ddMMyyHHmmssz")
            Dim sessionDir As String = WELLANO_Config.SessionPath & "\" & session
            Directory.CreateDirectory(sessionDir)

            ' The converter closes the draft, so it is saved first; a sent copy goes to Sent Items.
            Dim oMail As Outlook.MailItem = m_inspector.CurrentItem
            oMail.Save()
            If Not SaveEml(oMail, sessionDir, config, True) Then Exit Sub

            config.m_mailinglist = mailingList
            config.m_workingPath = sessionDir
            config.SerializeSession(sessionDir & "\beltavik.cfg")
            Dim sw As New StreamWriter(sessionDir & "\campaign.info")
            sw.WriteLine(campaignName)
            sw.Close()

            If WinFormState <> FormWindowState.Normal Then
                Dim status As String = String.Empty
                TryCImage(status)
            End If

            Dim gomailcmd As String = " -s """ & sessionDir & "\beltavik.cfg""" & " -p ""100""" & " -i """ & session & """"
            ' Joined with "/" as for TechSupportInfo.exe: Mono finds the engine's libraries beside it then.
            Process.Start(WELLANO_Config.ExecutingPath & "/beltavik.exe", gomailcmd.Replace("\", "/"))
        Catch ex As Exception
            MessageBox.Show(ex.Message, WELLANO_Config.runtime.title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            WELLANO_Config.runtime.log(ex.ToString)
        End Try
    End Sub
End Class
