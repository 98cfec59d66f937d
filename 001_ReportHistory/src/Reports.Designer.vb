<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Reports
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Reports))
        Me.ReportTree = New System.Windows.Forms.TreeView()
        Me.Images = New System.Windows.Forms.ImageList(Me.components)
        Me.CbxSelectAll = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'ReportTree
        '
        Me.ReportTree.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ReportTree.CheckBoxes = True
        Me.ReportTree.Dock = System.Windows.Forms.DockStyle.Top
        Me.ReportTree.ImageIndex = 0
        Me.ReportTree.ImageList = Me.Images
        Me.ReportTree.Location = New System.Drawing.Point(0, 0)
        Me.ReportTree.Name = "ReportTree"
        Me.ReportTree.SelectedImageIndex = 0
        Me.ReportTree.Size = New System.Drawing.Size(507, 367)
        Me.ReportTree.TabIndex = 0
        '
        'Images
        '
        Me.Images.ImageStream = CType(resources.GetObject("Images.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.Images.TransparentColor = System.Drawing.Color.Transparent
        Me.Images.Images.SetKeyName(0, "archive")
        Me.Images.Images.SetKeyName(1, "calendar")
        '
        'CbxSelectAll
        '
        Me.CbxSelectAll.AutoSize = True
        Me.CbxSelectAll.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbxSelectAll.Location = New System.Drawing.Point(3, 373)
        Me.CbxSelectAll.Name = "CbxSelectAll"
        Me.CbxSelectAll.Size = New System.Drawing.Size(125, 18)
        Me.CbxSelectAll.TabIndex = 1
        Me.CbxSelectAll.Text = "Include subfolders"
        Me.CbxSelectAll.UseVisualStyleBackColor = True
        '
        'Reports
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CbxSelectAll)
        Me.Controls.Add(Me.ReportTree)
        Me.Name = "Reports"
        Me.Size = New System.Drawing.Size(507, 392)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ReportTree As System.Windows.Forms.TreeView
    Friend WithEvents Images As System.Windows.Forms.ImageList
    Friend WithEvents CbxSelectAll As System.Windows.Forms.CheckBox

End Class
