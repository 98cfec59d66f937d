''' <summary>
''' Configuration wizard: one page per menu* setting, headed by its Q_* text, over the fields of
''' config.xml. OK checks the entries, writes config.xml and marks the configuration valid.
''' </summary>
Public Class FormConfig
    Inherits Form
    Private cfg As WELLANO_Config = WELLANO_Config.Deserialize()
    Private pages As New TabControl With {.Multiline = True}
    Private tips As New ToolTip
    Private row As Integer
    Private smtp, port, login, password, senderName, senderEmail, replyEmail, groupName, comment, keyword, phases, connections, timeout As TextBox
    Private bcc As RadioButton
    Private encoding As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}

    Sub New()
        Text = "Configuration Wizard"
        Font = New Font("Verdana", 8.25!)
        BackColor = Color.Cornsilk
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ClientSize = New Size(520, 380)
        pages.SetBounds(8, 8, 504, 328)
        Controls.Add(pages)

        Dim p = Page(My.Settings.menuISP, My.Settings.Q_EmailAccounts)
        smtp = Field(p, "* " & My.Settings.LabelMailServer, Nothing, cfg.m_emailAccounts.m_smtp)
        port = Field(p, My.Settings.LabelSMTPPort, Nothing, cfg.m_emailAccounts.m_port)
        port.Width = 60
        Dim defaultPort As New Button With {.Text = My.Settings.ButtonDefaultPortValue}
        defaultPort.SetBounds(280, port.Top, 40, 22)
        AddHandler defaultPort.Click, Sub() port.Text = My.Settings.ButtonDefaultPortValue
        p.Controls.Add(defaultPort)
        login = Field(p, My.Settings.LabelLoginName, My.Settings.TipLogin, cfg.m_emailAccounts.m_username)
        password = Field(p, My.Settings.LabelSMTPPassword, My.Settings.TipPassword, cfg.m_emailAccounts.m_password)
        password.PasswordChar = "*"c

        p = Page(My.Settings.menuSenderEmail, My.Settings.Q_Sender)
        senderName = Field(p, My.Settings.LabelSenderName, My.Settings.TipSenderName, cfg.m_senderName)
        senderEmail = Field(p, "* " & My.Settings.LabelSenderEmail, My.Settings.TipSenderEmail, cfg.m_senderEmail)
        replyEmail = Field(p, My.Settings.LabelReplyEmail, My.Settings.TipReplyEmail, cfg.m_replyEmail)

        p = Page(My.Settings.menuSendMode, My.Settings.Q_BccMode)
        Field(p, Nothing, Nothing, New RadioButton With {.Text = My.Settings.RadioButtonPersonalized1, .Checked = cfg.IsPersonalisedMode})
        Note(p, My.Settings.RadioButtonPersonalized2)
        bcc = Field(p, Nothing, Nothing, New RadioButton With {.Text = My.Settings.RadioButtonBcc, .Checked = Not cfg.IsPersonalisedMode})
        groupName = Field(p, My.Settings.LabelGroupMode, Nothing, cfg.m_mailGroupName)

        p = Page(My.Settings.menuMailHeader, My.Settings.Q_Mailheader)
        comment = Field(p, "X-Comment :", Nothing, cfg.m_mailHeaderComment)
        Note(p, My.Settings.LabelComment)
        keyword = Field(p, My.Settings.LabelKeyword, My.Settings.TipXKeyword, cfg.m_mailHeaderKeyword)
        Note(p, My.Settings.LabelKeywordSample)

        p = Page(My.Settings.menuCustomDropList, My.Settings.Q_Custom)
        phases = Field(p, My.Settings.LabelAddWord, Nothing, New TextBox With {.Multiline = True, .Height = 120, .ScrollBars = ScrollBars.Vertical,
                                                                             .Text = String.Join(vbCrLf, If(cfg.m_customPhase, New String() {}))})

        p = Page(My.Settings.menuPerformance, My.Settings.Q_Performance)
        connections = Field(p, My.Settings.LinkLabelNumThread, Nothing, cfg.m_numConnect, My.Settings.Url_NumConnect)
        Note(p, My.Settings.TipCalcNumConnect, My.Settings.Url_NumConnectCalc)
        timeout = Field(p, My.Settings.LinkLabelTimeout, My.Settings.TipTimeout, cfg.m_serverTimeout, My.Settings.Url_ServerTimeout)

        p = Page(My.Settings.menuAdvanced, My.Settings.Q_Advanced)
        encoding.Items.AddRange({"7bit", "8bit", "base64", "binary", "mac-binhex40", "uuencode", "quoted-printable"})
        encoding.SelectedItem = cfg.ContentEncoding
        Field(p, "Content Encoding :", Nothing, encoding)

        Dim legend As New Label With {.Text = "* " & My.Settings.LabelLegend}
        legend.SetBounds(8, 348, 240, 20)
        Dim ok As New Button With {.Text = "&OK", .Name = "ButtonOK"}
        ok.SetBounds(432, 344, 80, 24)
        AddHandler ok.Click, AddressOf Save
        Dim cancel As New Button With {.Text = "&Cancel", .DialogResult = DialogResult.Cancel}
        cancel.SetBounds(344, 344, 80, 24)
        CancelButton = cancel
        Controls.AddRange({legend, ok, cancel})
    End Sub

    Private Function Page(ByVal title As String, ByVal question As String) As TabPage
        Dim p As New TabPage(title)
        pages.TabPages.Add(p)
        row = 8
        Note(p, question).SetBounds(8, 8, 480, 48)
        row = 64
        Return p
    End Function

    ''' <summary>
    ''' A caption (a link when url is given) and, beside it, value when that is a control, else a
    ''' text box holding value. Without a caption the control takes the whole row.
    ''' </summary>
    Private Function Field(ByVal p As TabPage, ByVal caption As String, ByVal tip As String, ByVal value As Object, Optional ByVal url As String = Nothing) As Control
        Dim c As Control = If(TypeOf value Is Control, value, New TextBox With {.Text = CStr(value)})
        Dim top As Integer = row
        If caption Is Nothing Then
            c.SetBounds(8, top, 480, 32)
        Else
            Note(p, caption, url).SetBounds(8, top + 3, 196, 30)
            c.SetBounds(208, top, 272, c.Height)
        End If
        tips.SetToolTip(c, tip)
        p.Controls.Add(c)
        row = top + Math.Max(c.Height, 26) + 8
        Return c
    End Function

    Private Function Note(ByVal p As TabPage, ByVal text As String, Optional ByVal url As String = Nothing) As Label
        Dim l As Label = If(url Is Nothing, New Label, New LinkLabel)
        l.Text = text
        l.SetBounds(24, row - 6, 464, 20)
        If url IsNot Nothing Then AddHandler CType(l, LinkLabel).LinkClicked, Sub() Process.Start(url)
        p.Controls.Add(l)
        row += 18
        Return l
    End Function

    Private Shared Function Required(ByVal caption As String) As String
        Return caption.TrimEnd(" "c, ":"c) & " " & My.Settings.Err_RequiredParam
    End Function

    Private Shared Function IsEmail(ByVal text As String) As Boolean
        Return System.Text.RegularExpressions.Regex.IsMatch(text.Trim, "^[^@\s,]+@[^@\s,]+\.[^@\s,]+$")
    End Function

    ''' <summary>The message of the first entry that is refused, or Nothing.</summary>
    Private Function Check(ByVal phaseList() As String) As String
        Dim n As Integer
        If smtp.Text.Trim = "" Then Return Required(My.Settings.LabelMailServer)
        If senderEmail.Text.Trim = "" Then Return Required(My.Settings.LabelSenderEmail)
        If bcc.Checked AndAlso groupName.Text.Trim = "" Then Return Required(My.Settings.LabelGroupMode)
        If senderName.Text.Contains("@") Then Return My.Settings.Err_SenderName
        If senderName.Text.Contains(",") Then Return My.Settings.Err_SenderName_ReservedCh
        If Not IsEmail(senderEmail.Text) OrElse (replyEmail.Text.Trim <> "" AndAlso Not IsEmail(replyEmail.Text)) Then Return My.Settings.Err_EmailFormat
        If phaseList.Length > cfg.m_maxNumPhase Then Return String.Format(My.Settings.Err_TooMany_CustomPhase, cfg.m_maxNumPhase)
        If Not Integer.TryParse(connections.Text, n) OrElse n < 1 OrElse n > cfg.m_maxNumConnect Then Return My.Settings.Err_NumConnect
        If Not Integer.TryParse(timeout.Text, n) OrElse n < 1 OrElse n > cfg.m_maxTimeout Then Return My.Settings.Err_Timeout.Replace("X", cfg.m_maxTimeout)
        Return Nothing
    End Function

    Private Sub Save(ByVal sender As Object, ByVal e As EventArgs)
        Dim phaseList() As String = phases.Lines.Select(Function(s) s.Trim).Where(Function(s) s <> "").ToArray
        Dim err As String = Check(phaseList)
        If err IsNot Nothing Then
            MessageBox.Show(err, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        cfg.m_emailAccounts.m_smtp = smtp.Text.Trim
        cfg.m_emailAccounts.m_port = port.Text.Trim
        cfg.m_emailAccounts.m_username = login.Text.Trim
        cfg.m_emailAccounts.m_password = password.Text
        cfg.m_senderName = senderName.Text.Trim
        cfg.m_senderEmail = senderEmail.Text.Trim
        cfg.m_replyEmail = replyEmail.Text.Trim
        cfg.BccMode = bcc.Checked
        cfg.m_mailGroupName = groupName.Text.Trim
        cfg.m_mailHeaderComment = comment.Text.Trim
        cfg.m_mailHeaderKeyword = keyword.Text.Trim
        cfg.m_customPhase = phaseList
        cfg.m_numConnect = CInt(connections.Text)
        cfg.m_serverTimeout = CInt(timeout.Text)
        cfg.m_contentTransferEncoding = encoding.SelectedItem
        cfg.Serialize()
        WELLANO_Config.Valid = True
        MessageBox.Show(My.Settings.SaveData, Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        DialogResult = DialogResult.OK
    End Sub
End Class
