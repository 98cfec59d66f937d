<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPickSchedule
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPickSchedule))
        Me.ImageList16 = New System.Windows.Forms.ImageList(Me.components)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.CancelButton = New System.Windows.Forms.Button
        Me.CreateScheduleButton = New System.Windows.Forms.Button
        Me.ScheduleTabCtrl = New System.Windows.Forms.TabControl
        Me.Tab_Campaign = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.MinuteComboBox = New System.Windows.Forms.ComboBox
        Me.HourComboBox = New System.Windows.Forms.ComboBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.dtPicker = New System.Windows.Forms.DateTimePicker
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBoxCampaignName = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Tab_SplitMailList = New System.Windows.Forms.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.ComboBoxMinutes = New System.Windows.Forms.ComboBox
        Me.TextBoxTotalNoEmailInCurrList = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.CheckBoxAutoSchedule = New System.Windows.Forms.CheckBox
        Me.LabelEmailPerHr = New System.Windows.Forms.Label
        Me.TextBoxNumEmail = New System.Windows.Forms.TextBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.ScheduleTabCtrl.SuspendLayout()
        Me.Tab_Campaign.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab_SplitMailList.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImageList16
        '
        Me.ImageList16.ImageStream = CType(resources.GetObject("ImageList16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList16.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList16.Images.SetKeyName(0, "board16x16.ico")
        Me.ImageList16.Images.SetKeyName(1, "excelsheet16x16.ico")
        Me.ImageList16.Images.SetKeyName(2, "distlist16x16.ico")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "text")
        Me.ImageList1.Images.SetKeyName(1, "excel")
        Me.ImageList1.Images.SetKeyName(2, "distlist")
        '
        'CancelButton
        '
        Me.CancelButton.BackColor = System.Drawing.Color.Chocolate
        Me.CancelButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CancelButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelButton.ForeColor = System.Drawing.Color.White
        Me.CancelButton.Image = CType(resources.GetObject("CancelButton.Image"), System.Drawing.Image)
        Me.CancelButton.Location = New System.Drawing.Point(345, 339)
        Me.CancelButton.Name = "CancelButton"
        Me.CancelButton.Size = New System.Drawing.Size(75, 28)
        Me.CancelButton.TabIndex = 11
        Me.CancelButton.Text = "&Cancel"
        Me.CancelButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CancelButton.UseVisualStyleBackColor = False
        '
        'CreateScheduleButton
        '
        Me.CreateScheduleButton.BackColor = System.Drawing.Color.Chocolate
        Me.CreateScheduleButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CreateScheduleButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CreateScheduleButton.ForeColor = System.Drawing.Color.White
        Me.CreateScheduleButton.Image = CType(resources.GetObject("CreateScheduleButton.Image"), System.Drawing.Image)
        Me.CreateScheduleButton.Location = New System.Drawing.Point(426, 339)
        Me.CreateScheduleButton.Name = "CreateScheduleButton"
        Me.CreateScheduleButton.Size = New System.Drawing.Size(75, 28)
        Me.CreateScheduleButton.TabIndex = 10
        Me.CreateScheduleButton.Text = "&OK"
        Me.CreateScheduleButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CreateScheduleButton.UseVisualStyleBackColor = False
        '
        'ScheduleTabCtrl
        '
        Me.ScheduleTabCtrl.Controls.Add(Me.Tab_Campaign)
        Me.ScheduleTabCtrl.Controls.Add(Me.Tab_SplitMailList)
        Me.ScheduleTabCtrl.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ScheduleTabCtrl.Location = New System.Drawing.Point(1, 0)
        Me.ScheduleTabCtrl.Name = "ScheduleTabCtrl"
        Me.ScheduleTabCtrl.SelectedIndex = 0
        Me.ScheduleTabCtrl.Size = New System.Drawing.Size(513, 333)
        Me.ScheduleTabCtrl.TabIndex = 15
        '
        'Tab_Campaign
        '
        Me.Tab_Campaign.BackColor = System.Drawing.Color.White
        Me.Tab_Campaign.Controls.Add(Me.GroupBox1)
        Me.Tab_Campaign.Controls.Add(Me.GroupBox2)
        Me.Tab_Campaign.Controls.Add(Me.GroupBox3)
        Me.Tab_Campaign.Controls.Add(Me.Panel1)
        Me.Tab_Campaign.Location = New System.Drawing.Point(4, 23)
        Me.Tab_Campaign.Name = "Tab_Campaign"
        Me.Tab_Campaign.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_Campaign.Size = New System.Drawing.Size(505, 306)
        Me.Tab_Campaign.TabIndex = 0
        Me.Tab_Campaign.Text = "Campaign"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.MinuteComboBox)
        Me.GroupBox1.Controls.Add(Me.HourComboBox)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(272, 178)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(210, 109)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Time"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(98, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(11, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = ":"
        '
        'MinuteComboBox
        '
        Me.MinuteComboBox.BackColor = System.Drawing.Color.Cornsilk
        Me.MinuteComboBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.MinuteComboBox.FormattingEnabled = True
        Me.MinuteComboBox.Items.AddRange(New Object() {"00", "15", "30", "45"})
        Me.MinuteComboBox.Location = New System.Drawing.Point(114, 44)
        Me.MinuteComboBox.Name = "MinuteComboBox"
        Me.MinuteComboBox.Size = New System.Drawing.Size(45, 21)
        Me.MinuteComboBox.TabIndex = 5
        Me.MinuteComboBox.Text = "00"
        '
        'HourComboBox
        '
        Me.HourComboBox.BackColor = System.Drawing.Color.Cornsilk
        Me.HourComboBox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.HourComboBox.FormattingEnabled = True
        Me.HourComboBox.Items.AddRange(New Object() {"01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "00"})
        Me.HourComboBox.Location = New System.Drawing.Point(44, 44)
        Me.HourComboBox.Name = "HourComboBox"
        Me.HourComboBox.Size = New System.Drawing.Size(48, 21)
        Me.HourComboBox.TabIndex = 4
        Me.HourComboBox.Text = "00"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.dtPicker)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(15, 178)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(251, 109)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Date"
        '
        'dtPicker
        '
        Me.dtPicker.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtPicker.Location = New System.Drawing.Point(21, 45)
        Me.dtPicker.MinDate = New Date(2007, 1, 1, 0, 0, 0, 0)
        Me.dtPicker.Name = "dtPicker"
        Me.dtPicker.Size = New System.Drawing.Size(209, 20)
        Me.dtPicker.TabIndex = 7
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.TextBoxCampaignName)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(15, 88)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(467, 84)
        Me.GroupBox3.TabIndex = 15
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Campaign"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(116, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Campaign Name:"
        '
        'TextBoxCampaignName
        '
        Me.TextBoxCampaignName.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxCampaignName.Location = New System.Drawing.Point(140, 36)
        Me.TextBoxCampaignName.MaxLength = 200
        Me.TextBoxCampaignName.Name = "TextBoxCampaignName"
        Me.TextBoxCampaignName.Size = New System.Drawing.Size(276, 21)
        Me.TextBoxCampaignName.TabIndex = 0
        Me.TextBoxCampaignName.Text = "Untitled Campaign"
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(499, 77)
        Me.Panel1.TabIndex = 7
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(79, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(350, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Pick date and time to send this email campaign"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'Tab_SplitMailList
        '
        Me.Tab_SplitMailList.BackColor = System.Drawing.Color.White
        Me.Tab_SplitMailList.Controls.Add(Me.GroupBox4)
        Me.Tab_SplitMailList.Controls.Add(Me.Panel2)
        Me.Tab_SplitMailList.Location = New System.Drawing.Point(4, 23)
        Me.Tab_SplitMailList.Name = "Tab_SplitMailList"
        Me.Tab_SplitMailList.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab_SplitMailList.Size = New System.Drawing.Size(505, 306)
        Me.Tab_SplitMailList.TabIndex = 1
        Me.Tab_SplitMailList.Text = "Auto-Schedule"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.ComboBoxMinutes)
        Me.GroupBox4.Controls.Add(Me.TextBoxTotalNoEmailInCurrList)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.CheckBoxAutoSchedule)
        Me.GroupBox4.Controls.Add(Me.LabelEmailPerHr)
        Me.GroupBox4.Controls.Add(Me.TextBoxNumEmail)
        Me.GroupBox4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(16, 106)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(480, 167)
        Me.GroupBox4.TabIndex = 12
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Add Multiple Schedules"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(402, 80)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 16)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "minutes"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(303, 80)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(45, 16)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "every"
        '
        'ComboBoxMinutes
        '
        Me.ComboBoxMinutes.BackColor = System.Drawing.Color.Cornsilk
        Me.ComboBoxMinutes.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ComboBoxMinutes.FormattingEnabled = True
        Me.ComboBoxMinutes.Items.AddRange(New Object() {"15", "30", "45", "60"})
        Me.ComboBoxMinutes.Location = New System.Drawing.Point(351, 76)
        Me.ComboBoxMinutes.MaxLength = 5
        Me.ComboBoxMinutes.Name = "ComboBoxMinutes"
        Me.ComboBoxMinutes.Size = New System.Drawing.Size(45, 21)
        Me.ComboBoxMinutes.TabIndex = 18
        Me.ComboBoxMinutes.Text = "60"
        '
        'TextBoxTotalNoEmailInCurrList
        '
        Me.TextBoxTotalNoEmailInCurrList.Location = New System.Drawing.Point(377, 137)
        Me.TextBoxTotalNoEmailInCurrList.MaxLength = 30
        Me.TextBoxTotalNoEmailInCurrList.Name = "TextBoxTotalNoEmailInCurrList"
        Me.TextBoxTotalNoEmailInCurrList.ReadOnly = True
        Me.TextBoxTotalNoEmailInCurrList.Size = New System.Drawing.Size(84, 21)
        Me.TextBoxTotalNoEmailInCurrList.TabIndex = 16
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Image = CType(resources.GetObject("Label4.Image"), System.Drawing.Image)
        Me.Label4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label4.Location = New System.Drawing.Point(18, 140)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(353, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "      No. of email addresses in the current mailing list:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CheckBoxAutoSchedule
        '
        Me.CheckBoxAutoSchedule.AutoSize = True
        Me.CheckBoxAutoSchedule.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBoxAutoSchedule.Location = New System.Drawing.Point(43, 43)
        Me.CheckBoxAutoSchedule.Name = "CheckBoxAutoSchedule"
        Me.CheckBoxAutoSchedule.Size = New System.Drawing.Size(170, 20)
        Me.CheckBoxAutoSchedule.TabIndex = 14
        Me.CheckBoxAutoSchedule.Text = "Enable auto-schedule"
        Me.CheckBoxAutoSchedule.UseVisualStyleBackColor = True
        '
        'LabelEmailPerHr
        '
        Me.LabelEmailPerHr.AutoSize = True
        Me.LabelEmailPerHr.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelEmailPerHr.Location = New System.Drawing.Point(18, 80)
        Me.LabelEmailPerHr.Name = "LabelEmailPerHr"
        Me.LabelEmailPerHr.Size = New System.Drawing.Size(170, 16)
        Me.LabelEmailPerHr.TabIndex = 13
        Me.LabelEmailPerHr.Text = "Send this no. of emails: "
        '
        'TextBoxNumEmail
        '
        Me.TextBoxNumEmail.Enabled = False
        Me.TextBoxNumEmail.Location = New System.Drawing.Point(189, 76)
        Me.TextBoxNumEmail.MaxLength = 15
        Me.TextBoxNumEmail.Name = "TextBoxNumEmail"
        Me.TextBoxNumEmail.Size = New System.Drawing.Size(108, 21)
        Me.TextBoxNumEmail.TabIndex = 12
        '
        'Panel2
        '
        Me.Panel2.BackgroundImage = CType(resources.GetObject("Panel2.BackgroundImage"), System.Drawing.Image)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.PictureBox2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(499, 76)
        Me.Panel2.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(68, 31)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(277, 14)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Add schedules for the current mailing list"
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(13, 19)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(39, 38)
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'FormPickSchedule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(513, 379)
        Me.ControlBox = False
        Me.Controls.Add(Me.ScheduleTabCtrl)
        Me.Controls.Add(Me.CancelButton)
        Me.Controls.Add(Me.CreateScheduleButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormPickSchedule"
        Me.Text = "Send Schedule"
        Me.ScheduleTabCtrl.ResumeLayout(False)
        Me.Tab_Campaign.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab_SplitMailList.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList16 As System.Windows.Forms.ImageList
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    Friend WithEvents CreateScheduleButton As System.Windows.Forms.Button
    Friend WithEvents ScheduleTabCtrl As System.Windows.Forms.TabControl
    Friend WithEvents Tab_Campaign As System.Windows.Forms.TabPage
    Friend WithEvents Tab_SplitMailList As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MinuteComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents HourComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dtPicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBoxCampaignName As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxAutoSchedule As System.Windows.Forms.CheckBox
    Friend WithEvents LabelEmailPerHr As System.Windows.Forms.Label
    Friend WithEvents TextBoxNumEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxTotalNoEmailInCurrList As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxMinutes As System.Windows.Forms.ComboBox
End Class
