<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSn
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSn))
        Me.Label10 = New System.Windows.Forms.Label
        Me.TextBoxRegCode6 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TextBoxRegCode5 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.TextBoxRegCode4 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextBoxRegCode3 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TextBoxRegCode2 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBoxRegCode1 = New System.Windows.Forms.TextBox
        Me.TextBoxName = New System.Windows.Forms.TextBox
        Me.ButtonRegistering = New System.Windows.Forms.Button
        Me.ProductId = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.LinkLabelClear = New System.Windows.Forms.LinkLabel
        Me.ButtonRegister = New System.Windows.Forms.Button
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(381, 152)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(10, 16)
        Me.Label10.TabIndex = 46
        Me.Label10.Text = "-"
        '
        'TextBoxRegCode6
        '
        Me.TextBoxRegCode6.BackColor = System.Drawing.Color.White
        Me.TextBoxRegCode6.Location = New System.Drawing.Point(397, 151)
        Me.TextBoxRegCode6.MaxLength = 5
        Me.TextBoxRegCode6.Name = "TextBoxRegCode6"
        Me.TextBoxRegCode6.Size = New System.Drawing.Size(45, 20)
        Me.TextBoxRegCode6.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(320, 152)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(10, 16)
        Me.Label8.TabIndex = 45
        Me.Label8.Text = "-"
        '
        'TextBoxRegCode5
        '
        Me.TextBoxRegCode5.BackColor = System.Drawing.Color.White
        Me.TextBoxRegCode5.Location = New System.Drawing.Point(336, 151)
        Me.TextBoxRegCode5.MaxLength = 5
        Me.TextBoxRegCode5.Name = "TextBoxRegCode5"
        Me.TextBoxRegCode5.Size = New System.Drawing.Size(45, 20)
        Me.TextBoxRegCode5.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(260, 152)
        Me.Label9.Margin = New System.Windows.Forms.Padding(0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(10, 16)
        Me.Label9.TabIndex = 44
        Me.Label9.Text = "-"
        '
        'TextBoxRegCode4
        '
        Me.TextBoxRegCode4.BackColor = System.Drawing.Color.White
        Me.TextBoxRegCode4.Location = New System.Drawing.Point(275, 151)
        Me.TextBoxRegCode4.MaxLength = 5
        Me.TextBoxRegCode4.Name = "TextBoxRegCode4"
        Me.TextBoxRegCode4.Size = New System.Drawing.Size(45, 20)
        Me.TextBoxRegCode4.TabIndex = 4
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(200, 152)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(10, 16)
        Me.Label7.TabIndex = 43
        Me.Label7.Text = "-"
        '
        'TextBoxRegCode3
        '
        Me.TextBoxRegCode3.BackColor = System.Drawing.Color.White
        Me.TextBoxRegCode3.Location = New System.Drawing.Point(216, 151)
        Me.TextBoxRegCode3.MaxLength = 5
        Me.TextBoxRegCode3.Name = "TextBoxRegCode3"
        Me.TextBoxRegCode3.Size = New System.Drawing.Size(45, 20)
        Me.TextBoxRegCode3.TabIndex = 3
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(140, 152)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(10, 16)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "-"
        '
        'TextBoxRegCode2
        '
        Me.TextBoxRegCode2.BackColor = System.Drawing.Color.White
        Me.TextBoxRegCode2.Location = New System.Drawing.Point(155, 151)
        Me.TextBoxRegCode2.MaxLength = 5
        Me.TextBoxRegCode2.Name = "TextBoxRegCode2"
        Me.TextBoxRegCode2.Size = New System.Drawing.Size(45, 20)
        Me.TextBoxRegCode2.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(46, 132)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(136, 16)
        Me.Label1.TabIndex = 40
        Me.Label1.Text = "Serial Number:"
        '
        'TextBoxRegCode1
        '
        Me.TextBoxRegCode1.BackColor = System.Drawing.Color.White
        Me.TextBoxRegCode1.Location = New System.Drawing.Point(64, 151)
        Me.TextBoxRegCode1.MaxLength = 50
        Me.TextBoxRegCode1.Name = "TextBoxRegCode1"
        Me.TextBoxRegCode1.Size = New System.Drawing.Size(75, 20)
        Me.TextBoxRegCode1.TabIndex = 1
        '
        'TextBoxName
        '
        Me.TextBoxName.BackColor = System.Drawing.Color.White
        Me.TextBoxName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TextBoxName.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBoxName.Location = New System.Drawing.Point(64, 107)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(378, 22)
        Me.TextBoxName.TabIndex = 0
        '
        'ButtonRegistering
        '
        Me.ButtonRegistering.BackColor = System.Drawing.Color.OliveDrab
        Me.ButtonRegistering.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonRegistering.ForeColor = System.Drawing.Color.White
        Me.ButtonRegistering.Image = CType(resources.GetObject("ButtonRegistering.Image"), System.Drawing.Image)
        Me.ButtonRegistering.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButtonRegistering.Location = New System.Drawing.Point(203, 189)
        Me.ButtonRegistering.Name = "ButtonRegistering"
        Me.ButtonRegistering.Size = New System.Drawing.Size(125, 39)
        Me.ButtonRegistering.TabIndex = 8
        Me.ButtonRegistering.Text = "Please wait..."
        Me.ButtonRegistering.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.ButtonRegistering.UseVisualStyleBackColor = False
        '
        'ProductId
        '
        Me.ProductId.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ProductId.Location = New System.Drawing.Point(46, 88)
        Me.ProductId.Name = "ProductId"
        Me.ProductId.Size = New System.Drawing.Size(164, 16)
        Me.ProductId.TabIndex = 39
        Me.ProductId.Text = "Serial Number Name:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Chocolate
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 16)
        Me.Label2.TabIndex = 47
        Me.Label2.Text = "Online Activation"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Chocolate
        Me.Label3.Location = New System.Drawing.Point(12, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(472, 2)
        Me.Label3.TabIndex = 49
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.Cornsilk
        Me.TextBox1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(49, 38)
        Me.TextBox1.Multiline = True
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(423, 38)
        Me.TextBox1.TabIndex = 50
        Me.TextBox1.TabStop = False
        Me.TextBox1.Text = "Place the cursor the first serial number box then copy & paste the entire serial " & _
            "number into the box."
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(15, 38)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(31, 24)
        Me.PictureBox1.TabIndex = 51
        Me.PictureBox1.TabStop = False
        '
        'LinkLabelClear
        '
        Me.LinkLabelClear.ActiveLinkColor = System.Drawing.Color.Blue
        Me.LinkLabelClear.AutoSize = True
        Me.LinkLabelClear.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabelClear.Location = New System.Drawing.Point(449, 154)
        Me.LinkLabelClear.Name = "LinkLabelClear"
        Me.LinkLabelClear.Size = New System.Drawing.Size(46, 16)
        Me.LinkLabelClear.TabIndex = 52
        Me.LinkLabelClear.TabStop = True
        Me.LinkLabelClear.Text = "Clear"
        '
        'ButtonRegister
        '
        Me.ButtonRegister.BackColor = System.Drawing.Color.Chocolate
        Me.ButtonRegister.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonRegister.ForeColor = System.Drawing.Color.White
        Me.ButtonRegister.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ButtonRegister.Location = New System.Drawing.Point(203, 189)
        Me.ButtonRegister.Name = "ButtonRegister"
        Me.ButtonRegister.Size = New System.Drawing.Size(125, 39)
        Me.ButtonRegister.TabIndex = 53
        Me.ButtonRegister.Text = "&Activate"
        Me.ButtonRegister.UseVisualStyleBackColor = False
        '
        'FrmSn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Cornsilk
        Me.ClientSize = New System.Drawing.Size(510, 240)
        Me.Controls.Add(Me.LinkLabelClear)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.TextBoxRegCode6)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.TextBoxRegCode5)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.TextBoxRegCode4)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBoxRegCode3)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.TextBoxRegCode2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBoxRegCode1)
        Me.Controls.Add(Me.TextBoxName)
        Me.Controls.Add(Me.ProductId)
        Me.Controls.Add(Me.ButtonRegister)
        Me.Controls.Add(Me.ButtonRegistering)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSn"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Activate"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents TextBoxRegCode6 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBoxRegCode5 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBoxRegCode4 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBoxRegCode3 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBoxRegCode2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBoxRegCode1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents ButtonRegistering As System.Windows.Forms.Button
    Friend WithEvents ProductId As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents LinkLabelClear As System.Windows.Forms.LinkLabel
    Friend WithEvents ButtonRegister As System.Windows.Forms.Button
End Class
