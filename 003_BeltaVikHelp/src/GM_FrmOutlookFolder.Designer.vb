Partial Class GM_FrmOutlookFolder
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        oApp = Nothing
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents OutlookIcons As System.Windows.Forms.ImageList
    Friend WithEvents CmdOK As System.Windows.Forms.Button
    Friend WithEvents CmdCancel As System.Windows.Forms.Button
    Public WithEvents OutlookTreeView As System.Windows.Forms.TreeView
    Public WithEvents TextInfo As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(GM_FrmOutlookFolder))
        Me.OutlookTreeView = New System.Windows.Forms.TreeView
        Me.OutlookIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.CmdOK = New System.Windows.Forms.Button
        Me.CmdCancel = New System.Windows.Forms.Button
        Me.TextInfo = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'OutlookTreeView
        '
        Me.OutlookTreeView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.OutlookTreeView.CausesValidation = False
        Me.OutlookTreeView.CheckBoxes = True
        Me.OutlookTreeView.ImageIndex = 0
        Me.OutlookTreeView.ImageList = Me.OutlookIcons
        Me.OutlookTreeView.Location = New System.Drawing.Point(16, 72)
        Me.OutlookTreeView.Name = "OutlookTreeView"
        Me.OutlookTreeView.SelectedImageIndex = 0
        Me.OutlookTreeView.Size = New System.Drawing.Size(320, 352)
        Me.OutlookTreeView.Sorted = True
        Me.OutlookTreeView.TabIndex = 0
        Me.OutlookTreeView.TabStop = False
        '
        'OutlookIcons
        '
        Me.OutlookIcons.ImageStream = CType(resources.GetObject("OutlookIcons.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.OutlookIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.OutlookIcons.Images.SetKeyName(0, "")
        Me.OutlookIcons.Images.SetKeyName(1, "")
        Me.OutlookIcons.Images.SetKeyName(2, "")
        Me.OutlookIcons.Images.SetKeyName(3, "")
        Me.OutlookIcons.Images.SetKeyName(4, "")
        Me.OutlookIcons.Images.SetKeyName(5, "")
        Me.OutlookIcons.Images.SetKeyName(6, "")
        Me.OutlookIcons.Images.SetKeyName(7, "")
        Me.OutlookIcons.Images.SetKeyName(8, "")
        Me.OutlookIcons.Images.SetKeyName(9, "")
        Me.OutlookIcons.Images.SetKeyName(10, "")
        Me.OutlookIcons.Images.SetKeyName(11, "")
        Me.OutlookIcons.Images.SetKeyName(12, "")
        Me.OutlookIcons.Images.SetKeyName(13, "")
        Me.OutlookIcons.Images.SetKeyName(14, "")
        Me.OutlookIcons.Images.SetKeyName(15, "")
        Me.OutlookIcons.Images.SetKeyName(16, "")
        Me.OutlookIcons.Images.SetKeyName(17, "")
        Me.OutlookIcons.Images.SetKeyName(18, "")
        '
        'CmdOK
        '
        Me.CmdOK.CausesValidation = False
        Me.CmdOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.CmdOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdOK.Location = New System.Drawing.Point(352, 72)
        Me.CmdOK.Name = "CmdOK"
        Me.CmdOK.Size = New System.Drawing.Size(72, 24)
        Me.CmdOK.TabIndex = 1
        Me.CmdOK.Text = "&OK"
        '
        'CmdCancel
        '
        Me.CmdCancel.CausesValidation = False
        Me.CmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdCancel.Location = New System.Drawing.Point(352, 104)
        Me.CmdCancel.Name = "CmdCancel"
        Me.CmdCancel.Size = New System.Drawing.Size(72, 24)
        Me.CmdCancel.TabIndex = 2
        Me.CmdCancel.Text = "&Cancel"
        '
        'TextInfo
        '
        Me.TextInfo.Location = New System.Drawing.Point(16, 16)
        Me.TextInfo.Name = "TextInfo"
        Me.TextInfo.Size = New System.Drawing.Size(400, 32)
        Me.TextInfo.TabIndex = 0
        Me.TextInfo.Text = "Select folder"
        '
        'GM_FrmOutlookFolder
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CausesValidation = False
        Me.ClientSize = New System.Drawing.Size(432, 446)
        Me.ControlBox = False
        Me.Controls.Add(Me.TextInfo)
        Me.Controls.Add(Me.CmdCancel)
        Me.Controls.Add(Me.CmdOK)
        Me.Controls.Add(Me.OutlookTreeView)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "GM_FrmOutlookFolder"
        Me.Text = "Select Folder"
        Me.ResumeLayout(False)

    End Sub

End Class
