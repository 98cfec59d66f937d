<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTechSupport
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormTechSupport))
        Me.TabSupportInfo = New System.Windows.Forms.TabControl()
        Me.TabWait = New System.Windows.Forms.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.TextBoxProblemDesc = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CmdCancel = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.LabelWaitInfo = New System.Windows.Forms.Label()
        Me.Progress = New System.Windows.Forms.ProgressBar()
        Me.TabSysInfo = New System.Windows.Forms.TabPage()
        Me.GroupBoxSysInfoWait = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Browser = New System.Windows.Forms.WebBrowser()
        Me.Images = New System.Windows.Forms.ImageList(Me.components)
        Me.worker = New System.ComponentModel.BackgroundWorker()
        Me.CmdEmailNow = New System.Windows.Forms.Button()
        Me.CmdClose = New System.Windows.Forms.Button()
        Me.TabSupportInfo.SuspendLayout()
        Me.TabWait.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabSysInfo.SuspendLayout()
        Me.GroupBoxSysInfoWait.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabSupportInfo
        '
        Me.TabSupportInfo.Controls.Add(Me.TabWait)
        Me.TabSupportInfo.Controls.Add(Me.TabSysInfo)
        Me.TabSupportInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabSupportInfo.Location = New System.Drawing.Point(1, 2)
        Me.TabSupportInfo.Name = "TabSupportInfo"
        Me.TabSupportInfo.SelectedIndex = 0
        Me.TabSupportInfo.Size = New System.Drawing.Size(633, 513)
        Me.TabSupportInfo.TabIndex = 3
        Me.TabSupportInfo.TabStop = False
        '
        'TabWait
        '
        Me.TabWait.BackColor = System.Drawing.Color.White
        Me.TabWait.Controls.Add(Me.GroupBox2)
        Me.TabWait.Controls.Add(Me.GroupBox1)
        Me.TabWait.Location = New System.Drawing.Point(4, 22)
        Me.TabWait.Name = "TabWait"
        Me.TabWait.Size = New System.Drawing.Size(625, 487)
        Me.TabWait.TabIndex = 2
        Me.TabWait.Text = "Information"
        Me.TabWait.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.White
        Me.GroupBox2.Controls.Add(Me.TextBoxProblemDesc)
        Me.GroupBox2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(24, 159)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(580, 315)
        Me.GroupBox2.TabIndex = 14
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Enter your problem description here"
        '
        'TextBoxProblemDesc
        '
        Me.TextBoxProblemDesc.Location = New System.Drawing.Point(15, 20)
        Me.TextBoxProblemDesc.Multiline = True
        Me.TextBoxProblemDesc.Name = "TextBoxProblemDesc"
        Me.TextBoxProblemDesc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxProblemDesc.Size = New System.Drawing.Size(547, 268)
        Me.TextBoxProblemDesc.TabIndex = 0
        Me.TextBoxProblemDesc.Text = "Please enter your problem description in details. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "We'll be able to provide assi" & _
            "stance as soon as we receive this email. "
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.White
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.CmdCancel)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.LabelWaitInfo)
        Me.GroupBox1.Controls.Add(Me.Progress)
        Me.GroupBox1.Location = New System.Drawing.Point(24, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(580, 140)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.Chocolate
        Me.Label1.Location = New System.Drawing.Point(73, 49)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(259, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Don't forget to enter your problem description below"
        '
        'CmdCancel
        '
        Me.CmdCancel.BackColor = System.Drawing.Color.Cornsilk
        Me.CmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdCancel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdCancel.ForeColor = System.Drawing.Color.Black
        Me.CmdCancel.Location = New System.Drawing.Point(221, 92)
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.Size = New System.Drawing.Size(111, 34)
        Me.CmdCancel.TabIndex = 14
        Me.CmdCancel.TabStop = False
        Me.CmdCancel.Text = "&Cancel"
        Me.CmdCancel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdCancel.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(15, 20)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(43, 42)
        Me.PictureBox1.TabIndex = 13
        Me.PictureBox1.TabStop = False
        '
        'LabelWaitInfo
        '
        Me.LabelWaitInfo.AutoSize = True
        Me.LabelWaitInfo.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelWaitInfo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelWaitInfo.Location = New System.Drawing.Point(73, 20)
        Me.LabelWaitInfo.Name = "LabelWaitInfo"
        Me.LabelWaitInfo.Size = New System.Drawing.Size(272, 13)
        Me.LabelWaitInfo.TabIndex = 12
        Me.LabelWaitInfo.Text = "Please wait, getting BeltaVik related information"
        '
        'Progress
        '
        Me.Progress.Location = New System.Drawing.Point(75, 68)
        Me.Progress.Name = "Progress"
        Me.Progress.Size = New System.Drawing.Size(487, 18)
        Me.Progress.Step = 1
        Me.Progress.TabIndex = 11
        '
        'TabSysInfo
        '
        Me.TabSysInfo.Controls.Add(Me.GroupBoxSysInfoWait)
        Me.TabSysInfo.Controls.Add(Me.Browser)
        Me.TabSysInfo.Location = New System.Drawing.Point(4, 22)
        Me.TabSysInfo.Name = "TabSysInfo"
        Me.TabSysInfo.Padding = New System.Windows.Forms.Padding(3)
        Me.TabSysInfo.Size = New System.Drawing.Size(625, 487)
        Me.TabSysInfo.TabIndex = 0
        Me.TabSysInfo.Text = "BeltaVik System Information"
        Me.TabSysInfo.UseVisualStyleBackColor = True
        '
        'GroupBoxSysInfoWait
        '
        Me.GroupBoxSysInfoWait.Controls.Add(Me.Label3)
        Me.GroupBoxSysInfoWait.Controls.Add(Me.PictureBox2)
        Me.GroupBoxSysInfoWait.Location = New System.Drawing.Point(90, 94)
        Me.GroupBoxSysInfoWait.Name = "GroupBoxSysInfoWait"
        Me.GroupBoxSysInfoWait.Size = New System.Drawing.Size(410, 116)
        Me.GroupBoxSysInfoWait.TabIndex = 16
        Me.GroupBoxSysInfoWait.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label3.Location = New System.Drawing.Point(88, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(272, 13)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Please wait, getting BeltaVik related information"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(39, 37)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(43, 42)
        Me.PictureBox2.TabIndex = 16
        Me.PictureBox2.TabStop = False
        '
        'Browser
        '
        Me.Browser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Browser.Location = New System.Drawing.Point(3, 3)
        Me.Browser.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Browser.Name = "Browser"
        Me.Browser.Size = New System.Drawing.Size(619, 481)
        Me.Browser.TabIndex = 2
        '
        'Images
        '
        Me.Images.ImageStream = CType(resources.GetObject("Images.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Images.TransparentColor = System.Drawing.Color.Transparent
        Me.Images.Images.SetKeyName(0, "openFolder")
        Me.Images.Images.SetKeyName(1, "closeFolder")
        Me.Images.Images.SetKeyName(2, "archive")
        '
        'worker
        '
        Me.worker.WorkerReportsProgress = True
        Me.worker.WorkerSupportsCancellation = True
        '
        'CmdEmailNow
        '
        Me.CmdEmailNow.BackColor = System.Drawing.Color.Chocolate
        Me.CmdEmailNow.Enabled = False
        Me.CmdEmailNow.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdEmailNow.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdEmailNow.ForeColor = System.Drawing.Color.Cornsilk
        Me.CmdEmailNow.Image = CType(resources.GetObject("CmdEmailNow.Image"), System.Drawing.Image)
        Me.CmdEmailNow.Location = New System.Drawing.Point(511, 525)
        Me.CmdEmailNow.Name = "CmdEmailNow"
        Me.CmdEmailNow.Size = New System.Drawing.Size(111, 34)
        Me.CmdEmailNow.TabIndex = 1
        Me.CmdEmailNow.Text = "&Send For Help"
        Me.CmdEmailNow.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdEmailNow.UseVisualStyleBackColor = False
        '
        'CmdClose
        '
        Me.CmdClose.BackColor = System.Drawing.Color.Cornsilk
        Me.CmdClose.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.CmdClose.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdClose.ForeColor = System.Drawing.Color.Black
        Me.CmdClose.Image = CType(resources.GetObject("CmdClose.Image"), System.Drawing.Image)
        Me.CmdClose.Location = New System.Drawing.Point(394, 525)
        Me.CmdClose.Name = "CmdClose"
        Me.CmdClose.Size = New System.Drawing.Size(111, 34)
        Me.CmdClose.TabIndex = 4
        Me.CmdClose.Text = "&Close"
        Me.CmdClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CmdClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CmdClose.UseVisualStyleBackColor = False
        '
        'FormTechSupport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Cornsilk
        Me.ClientSize = New System.Drawing.Size(632, 568)
        Me.ControlBox = False
        Me.Controls.Add(Me.CmdClose)
        Me.Controls.Add(Me.CmdEmailNow)
        Me.Controls.Add(Me.TabSupportInfo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormTechSupport"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "BeltaVik Technical Support Information"
        Me.TabSupportInfo.ResumeLayout(False)
        Me.TabWait.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabSysInfo.ResumeLayout(False)
        Me.GroupBoxSysInfoWait.ResumeLayout(False)
        Me.GroupBoxSysInfoWait.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabSupportInfo As System.Windows.Forms.TabControl
    Friend WithEvents TabSysInfo As System.Windows.Forms.TabPage
    Friend WithEvents Browser As System.Windows.Forms.WebBrowser
    Friend WithEvents worker As System.ComponentModel.BackgroundWorker
    Friend WithEvents CmdEmailNow As System.Windows.Forms.Button
    Friend WithEvents Images As System.Windows.Forms.ImageList
    Friend WithEvents TabWait As System.Windows.Forms.TabPage
    Friend WithEvents CmdClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CmdCancel As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelWaitInfo As System.Windows.Forms.Label
    Friend WithEvents Progress As System.Windows.Forms.ProgressBar
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxProblemDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBoxSysInfoWait As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox

End Class
