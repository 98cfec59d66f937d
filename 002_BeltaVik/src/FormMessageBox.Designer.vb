<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMessageBox
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents info As System.Windows.Forms.TextBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents url As System.Windows.Forms.LinkLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents heading As System.Windows.Forms.Label
    Public WithEvents CheckBoxDontShowMsgAgain As System.Windows.Forms.CheckBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.info = New System.Windows.Forms.TextBox
        Me.url = New System.Windows.Forms.LinkLabel
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.heading = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.CheckBoxDontShowMsgAgain = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'info
        '
        Me.info.BackColor = System.Drawing.Color.Cornsilk
        Me.info.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.info.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.info.Location = New System.Drawing.Point(16, 32)
        Me.info.Multiline = True
        Me.info.Name = "info"
        Me.info.ReadOnly = True
        Me.info.Size = New System.Drawing.Size(368, 72)
        Me.info.TabIndex = 0
        Me.info.TabStop = False
        '
        'url
        '
        Me.url.Cursor = System.Windows.Forms.Cursors.Hand
        Me.url.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.url.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.url.Location = New System.Drawing.Point(16, 112)
        Me.url.Name = "url"
        Me.url.Size = New System.Drawing.Size(368, 16)
        Me.url.TabIndex = 1
        Me.url.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ButtonOK
        '
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOK.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonOK.Location = New System.Drawing.Point(296, 144)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(88, 24)
        Me.ButtonOK.TabIndex = 2
        Me.ButtonOK.Text = "&OK"
        '
        'heading
        '
        Me.heading.BackColor = System.Drawing.Color.Chocolate
        Me.heading.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.heading.ForeColor = System.Drawing.Color.White
        Me.heading.Location = New System.Drawing.Point(8, 8)
        Me.heading.Name = "heading"
        Me.heading.Size = New System.Drawing.Size(104, 16)
        Me.heading.TabIndex = 3
        Me.heading.Text = "Information"
        Me.heading.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Chocolate
        Me.Label2.Location = New System.Drawing.Point(8, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(376, 2)
        Me.Label2.TabIndex = 4
        '
        'CheckBoxDontShowMsgAgain
        '
        Me.CheckBoxDontShowMsgAgain.Location = New System.Drawing.Point(16, 144)
        Me.CheckBoxDontShowMsgAgain.Name = "CheckBoxDontShowMsgAgain"
        Me.CheckBoxDontShowMsgAgain.Size = New System.Drawing.Size(240, 24)
        Me.CheckBoxDontShowMsgAgain.TabIndex = 5
        Me.CheckBoxDontShowMsgAgain.Text = "Do not show this message again"
        '
        'FormMessageBox
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.Cornsilk
        Me.ClientSize = New System.Drawing.Size(400, 176)
        Me.Controls.Add(Me.CheckBoxDontShowMsgAgain)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.heading)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.url)
        Me.Controls.Add(Me.info)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormMessageBox"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
