Partial Class FormAbout
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents OrderLink As System.Windows.Forms.LinkLabel
    Friend WithEvents Version As System.Windows.Forms.Label
    Friend WithEvents Copyright As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents License As System.Windows.Forms.Label
    Friend WithEvents ToolTips As System.Windows.Forms.ToolTip

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAbout))
        Me.Version = New System.Windows.Forms.Label
        Me.Copyright = New System.Windows.Forms.Label
        Me.OrderLink = New System.Windows.Forms.LinkLabel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.License = New System.Windows.Forms.Label
        Me.ToolTips = New System.Windows.Forms.ToolTip(Me.components)
        Me.ActivateLink = New System.Windows.Forms.LinkLabel
        Me.PicBoxIcon = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.LabelSn = New System.Windows.Forms.Label
        CType(Me.PicBoxIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Version
        '
        Me.Version.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Version.ForeColor = System.Drawing.Color.Black
        Me.Version.Location = New System.Drawing.Point(40, 40)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(392, 16)
        Me.Version.TabIndex = 1
        '
        'Copyright
        '
        Me.Copyright.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Copyright.ForeColor = System.Drawing.Color.Black
        Me.Copyright.Location = New System.Drawing.Point(40, 64)
        Me.Copyright.Name = "Copyright"
        Me.Copyright.Size = New System.Drawing.Size(392, 16)
        Me.Copyright.TabIndex = 2
        '
        'OrderLink
        '
        Me.OrderLink.ActiveLinkColor = System.Drawing.Color.Blue
        Me.OrderLink.BackColor = System.Drawing.Color.Cornsilk
        Me.OrderLink.Cursor = System.Windows.Forms.Cursors.Hand
        Me.OrderLink.DisabledLinkColor = System.Drawing.Color.Thistle
        Me.OrderLink.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OrderLink.Location = New System.Drawing.Point(297, 202)
        Me.OrderLink.Name = "OrderLink"
        Me.OrderLink.Size = New System.Drawing.Size(88, 16)
        Me.OrderLink.TabIndex = 8
        Me.OrderLink.TabStop = True
        Me.OrderLink.Text = "Order Now"
        Me.ToolTips.SetToolTip(Me.OrderLink, "Start the purchase wizard")
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Chocolate
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Version"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Chocolate
        Me.Label3.Location = New System.Drawing.Point(8, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(472, 2)
        Me.Label3.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Chocolate
        Me.Label4.Location = New System.Drawing.Point(8, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(472, 2)
        Me.Label4.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Chocolate
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(8, 104)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(128, 16)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "License"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'License
        '
        Me.License.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.License.Location = New System.Drawing.Point(40, 138)
        Me.License.Name = "License"
        Me.License.Size = New System.Drawing.Size(440, 16)
        Me.License.TabIndex = 10
        Me.License.Text = "License Status:  Evaluation"
        Me.License.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ActivateLink
        '
        Me.ActivateLink.ActiveLinkColor = System.Drawing.Color.Blue
        Me.ActivateLink.BackColor = System.Drawing.Color.Cornsilk
        Me.ActivateLink.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ActivateLink.DisabledLinkColor = System.Drawing.Color.Thistle
        Me.ActivateLink.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ActivateLink.LinkColor = System.Drawing.Color.Blue
        Me.ActivateLink.Location = New System.Drawing.Point(134, 200)
        Me.ActivateLink.Name = "ActivateLink"
        Me.ActivateLink.Size = New System.Drawing.Size(88, 16)
        Me.ActivateLink.TabIndex = 19
        Me.ActivateLink.TabStop = True
        Me.ActivateLink.Text = "Activate"
        Me.ToolTips.SetToolTip(Me.ActivateLink, "I've bought this software & received the serial number")
        '
        'PicBoxIcon
        '
        Me.PicBoxIcon.Image = CType(resources.GetObject("PicBoxIcon.Image"), System.Drawing.Image)
        Me.PicBoxIcon.Location = New System.Drawing.Point(7, 131)
        Me.PicBoxIcon.Name = "PicBoxIcon"
        Me.PicBoxIcon.Size = New System.Drawing.Size(27, 26)
        Me.PicBoxIcon.TabIndex = 18
        Me.PicBoxIcon.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Cornsilk
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(111, 200)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(17, 19)
        Me.PictureBox1.TabIndex = 20
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Cornsilk
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(273, 200)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(18, 18)
        Me.PictureBox2.TabIndex = 21
        Me.PictureBox2.TabStop = False
        '
        'LabelSn
        '
        Me.LabelSn.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelSn.Location = New System.Drawing.Point(40, 165)
        Me.LabelSn.Name = "LabelSn"
        Me.LabelSn.Size = New System.Drawing.Size(440, 16)
        Me.LabelSn.TabIndex = 22
        Me.LabelSn.Text = "Serial Number:  {0}"
        Me.LabelSn.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FormAbout
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.Cornsilk
        Me.ClientSize = New System.Drawing.Size(491, 236)
        Me.Controls.Add(Me.LabelSn)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ActivateLink)
        Me.Controls.Add(Me.PicBoxIcon)
        Me.Controls.Add(Me.License)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.OrderLink)
        Me.Controls.Add(Me.Copyright)
        Me.Controls.Add(Me.Version)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormAbout"
        Me.Text = "About BeltaVik Standard Edition"
        CType(Me.PicBoxIcon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PicBoxIcon As System.Windows.Forms.PictureBox
    Friend WithEvents ActivateLink As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelSn As System.Windows.Forms.Label
#End Region

End Class
