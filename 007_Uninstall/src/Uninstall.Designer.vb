<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Uninstall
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Uninstall))
        Me.TabWizard = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.ConfirmRemoveProgNameLabel = New System.Windows.Forms.Label()
        Me.ConfirmRemoveQLabel = New System.Windows.Forms.Label()
        Me.YesUninstallButton = New System.Windows.Forms.Button()
        Me.NoUninstallButton = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.CancelUninstallButton = New System.Windows.Forms.Button()
        Me.UninstallAnimatePictureBox = New System.Windows.Forms.PictureBox()
        Me.UninstallProgressLabel = New System.Windows.Forms.Label()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ExitSuccessButton = New System.Windows.Forms.Button()
        Me.InfoSuccessPictureBox = New System.Windows.Forms.PictureBox()
        Me.UninstallSuccessLabel = New System.Windows.Forms.Label()
        Me.Worker = New System.ComponentModel.BackgroundWorker()
        Me.TabWizard.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.UninstallAnimatePictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.InfoSuccessPictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabWizard
        '
        Me.TabWizard.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabWizard.Controls.Add(Me.TabPage1)
        Me.TabWizard.Controls.Add(Me.TabPage2)
        Me.TabWizard.Controls.Add(Me.TabPage3)
        Me.TabWizard.Location = New System.Drawing.Point(0, 0)
        Me.TabWizard.Multiline = True
        Me.TabWizard.Name = "TabWizard"
        Me.TabWizard.SelectedIndex = 0
        Me.TabWizard.Size = New System.Drawing.Size(440, 278)
        Me.TabWizard.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.Controls.Add(Me.ConfirmRemoveProgNameLabel)
        Me.TabPage1.Controls.Add(Me.ConfirmRemoveQLabel)
        Me.TabPage1.Controls.Add(Me.YesUninstallButton)
        Me.TabPage1.Controls.Add(Me.NoUninstallButton)
        Me.TabPage1.Controls.Add(Me.PictureBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 4)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(432, 252)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ConfirmRemoveProgNameLabel
        '
        Me.ConfirmRemoveProgNameLabel.AutoSize = True
        Me.ConfirmRemoveProgNameLabel.BackColor = System.Drawing.Color.Transparent
        Me.ConfirmRemoveProgNameLabel.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConfirmRemoveProgNameLabel.Location = New System.Drawing.Point(77, 63)
        Me.ConfirmRemoveProgNameLabel.Name = "ConfirmRemoveProgNameLabel"
        Me.ConfirmRemoveProgNameLabel.Size = New System.Drawing.Size(43, 16)
        Me.ConfirmRemoveProgNameLabel.TabIndex = 7
        Me.ConfirmRemoveProgNameLabel.Text = "{0}?"
        '
        'ConfirmRemoveQLabel
        '
        Me.ConfirmRemoveQLabel.AutoSize = True
        Me.ConfirmRemoveQLabel.BackColor = System.Drawing.Color.Transparent
        Me.ConfirmRemoveQLabel.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ConfirmRemoveQLabel.Location = New System.Drawing.Point(77, 47)
        Me.ConfirmRemoveQLabel.Name = "ConfirmRemoveQLabel"
        Me.ConfirmRemoveQLabel.Size = New System.Drawing.Size(250, 16)
        Me.ConfirmRemoveQLabel.TabIndex = 6
        Me.ConfirmRemoveQLabel.Text = "Are you sure you want to remove"
        '
        'YesUninstallButton
        '
        Me.YesUninstallButton.BackgroundImage = CType(resources.GetObject("YesUninstallButton.BackgroundImage"), System.Drawing.Image)
        Me.YesUninstallButton.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.YesUninstallButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.YesUninstallButton.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.YesUninstallButton.Image = CType(resources.GetObject("YesUninstallButton.Image"), System.Drawing.Image)
        Me.YesUninstallButton.Location = New System.Drawing.Point(118, 121)
        Me.YesUninstallButton.Name = "YesUninstallButton"
        Me.YesUninstallButton.Size = New System.Drawing.Size(85, 32)
        Me.YesUninstallButton.TabIndex = 4
        Me.YesUninstallButton.Text = "&Yes"
        Me.YesUninstallButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.YesUninstallButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.YesUninstallButton.UseVisualStyleBackColor = True
        '
        'NoUninstallButton
        '
        Me.NoUninstallButton.BackgroundImage = CType(resources.GetObject("NoUninstallButton.BackgroundImage"), System.Drawing.Image)
        Me.NoUninstallButton.DialogResult = System.Windows.Forms.DialogResult.No
        Me.NoUninstallButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.NoUninstallButton.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NoUninstallButton.Image = CType(resources.GetObject("NoUninstallButton.Image"), System.Drawing.Image)
        Me.NoUninstallButton.Location = New System.Drawing.Point(209, 121)
        Me.NoUninstallButton.Name = "NoUninstallButton"
        Me.NoUninstallButton.Size = New System.Drawing.Size(85, 32)
        Me.NoUninstallButton.TabIndex = 3
        Me.NoUninstallButton.Text = "&No"
        Me.NoUninstallButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.NoUninstallButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.NoUninstallButton.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(15, 47)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox1.TabIndex = 1
        Me.PictureBox1.TabStop = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.CancelUninstallButton)
        Me.TabPage2.Controls.Add(Me.UninstallAnimatePictureBox)
        Me.TabPage2.Controls.Add(Me.UninstallProgressLabel)
        Me.TabPage2.Location = New System.Drawing.Point(4, 4)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(432, 252)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'CancelUninstallButton
        '
        Me.CancelUninstallButton.BackgroundImage = CType(resources.GetObject("CancelUninstallButton.BackgroundImage"), System.Drawing.Image)
        Me.CancelUninstallButton.DialogResult = System.Windows.Forms.DialogResult.No
        Me.CancelUninstallButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CancelUninstallButton.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CancelUninstallButton.Image = CType(resources.GetObject("CancelUninstallButton.Image"), System.Drawing.Image)
        Me.CancelUninstallButton.Location = New System.Drawing.Point(176, 148)
        Me.CancelUninstallButton.Name = "CancelUninstallButton"
        Me.CancelUninstallButton.Size = New System.Drawing.Size(85, 32)
        Me.CancelUninstallButton.TabIndex = 7
        Me.CancelUninstallButton.Text = "&Cancel"
        Me.CancelUninstallButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CancelUninstallButton.UseVisualStyleBackColor = True
        '
        'UninstallAnimatePictureBox
        '
        Me.UninstallAnimatePictureBox.Image = CType(resources.GetObject("UninstallAnimatePictureBox.Image"), System.Drawing.Image)
        Me.UninstallAnimatePictureBox.Location = New System.Drawing.Point(70, 63)
        Me.UninstallAnimatePictureBox.Name = "UninstallAnimatePictureBox"
        Me.UninstallAnimatePictureBox.Size = New System.Drawing.Size(288, 70)
        Me.UninstallAnimatePictureBox.TabIndex = 6
        Me.UninstallAnimatePictureBox.TabStop = False
        '
        'UninstallProgressLabel
        '
        Me.UninstallProgressLabel.AutoSize = True
        Me.UninstallProgressLabel.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UninstallProgressLabel.Location = New System.Drawing.Point(67, 31)
        Me.UninstallProgressLabel.Name = "UninstallProgressLabel"
        Me.UninstallProgressLabel.Size = New System.Drawing.Size(112, 16)
        Me.UninstallProgressLabel.TabIndex = 5
        Me.UninstallProgressLabel.Text = "Uninstalling ..."
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.ExitSuccessButton)
        Me.TabPage3.Controls.Add(Me.InfoSuccessPictureBox)
        Me.TabPage3.Controls.Add(Me.UninstallSuccessLabel)
        Me.TabPage3.Location = New System.Drawing.Point(4, 4)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(432, 252)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'ExitSuccessButton
        '
        Me.ExitSuccessButton.BackgroundImage = CType(resources.GetObject("ExitSuccessButton.BackgroundImage"), System.Drawing.Image)
        Me.ExitSuccessButton.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ExitSuccessButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ExitSuccessButton.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitSuccessButton.Image = CType(resources.GetObject("ExitSuccessButton.Image"), System.Drawing.Image)
        Me.ExitSuccessButton.Location = New System.Drawing.Point(331, 170)
        Me.ExitSuccessButton.Name = "ExitSuccessButton"
        Me.ExitSuccessButton.Size = New System.Drawing.Size(85, 32)
        Me.ExitSuccessButton.TabIndex = 5
        Me.ExitSuccessButton.Text = "&OK"
        Me.ExitSuccessButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ExitSuccessButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ExitSuccessButton.UseVisualStyleBackColor = True
        '
        'InfoSuccessPictureBox
        '
        Me.InfoSuccessPictureBox.Image = CType(resources.GetObject("InfoSuccessPictureBox.Image"), System.Drawing.Image)
        Me.InfoSuccessPictureBox.Location = New System.Drawing.Point(14, 63)
        Me.InfoSuccessPictureBox.Name = "InfoSuccessPictureBox"
        Me.InfoSuccessPictureBox.Size = New System.Drawing.Size(49, 50)
        Me.InfoSuccessPictureBox.TabIndex = 1
        Me.InfoSuccessPictureBox.TabStop = False
        '
        'UninstallSuccessLabel
        '
        Me.UninstallSuccessLabel.AutoSize = True
        Me.UninstallSuccessLabel.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UninstallSuccessLabel.Location = New System.Drawing.Point(60, 79)
        Me.UninstallSuccessLabel.Name = "UninstallSuccessLabel"
        Me.UninstallSuccessLabel.Size = New System.Drawing.Size(347, 16)
        Me.UninstallSuccessLabel.TabIndex = 0
        Me.UninstallSuccessLabel.Text = "The program has been uninstalled successfully"
        '
        'Worker
        '
        Me.Worker.WorkerSupportsCancellation = True
        '
        'Uninstall
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(436, 214)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabWizard)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Uninstall"
        Me.Text = "Uninstall {0}"
        Me.TabWizard.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.UninstallAnimatePictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.InfoSuccessPictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabWizard As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents NoUninstallButton As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents YesUninstallButton As System.Windows.Forms.Button
    Friend WithEvents UninstallProgressLabel As System.Windows.Forms.Label
    Friend WithEvents UninstallAnimatePictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents UninstallSuccessLabel As System.Windows.Forms.Label
    Friend WithEvents InfoSuccessPictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents ExitSuccessButton As System.Windows.Forms.Button
    Friend WithEvents CancelUninstallButton As System.Windows.Forms.Button
    Friend WithEvents Worker As System.ComponentModel.BackgroundWorker
    Friend WithEvents ConfirmRemoveProgNameLabel As System.Windows.Forms.Label
    Friend WithEvents ConfirmRemoveQLabel As System.Windows.Forms.Label

End Class
