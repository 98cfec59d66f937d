<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScheduleView
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScheduleView))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ButtonDelete = New System.Windows.Forms.Button()
        Me.ButtonSave = New System.Windows.Forms.Button()
        Me.GroupBoxAttach = New System.Windows.Forms.GroupBox()
        Me.LabelAttach = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.DataGridViewSchedule = New System.Windows.Forms.DataGridView()
        Me.HtmlView = New System.Windows.Forms.WebBrowser()
        Me.DataGridViewImageColumn1 = New System.Windows.Forms.DataGridViewImageColumn()
        Me.StatusIcon = New System.Windows.Forms.DataGridViewImageColumn()
        Me.GroupBoxAttach.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.DataGridViewSchedule, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonDelete
        '
        Me.ButtonDelete.Image = CType(resources.GetObject("ButtonDelete.Image"), System.Drawing.Image)
        Me.ButtonDelete.Location = New System.Drawing.Point(219, 438)
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.Size = New System.Drawing.Size(111, 30)
        Me.ButtonDelete.TabIndex = 1
        Me.ButtonDelete.Text = "&Delete Schedule"
        Me.ButtonDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButtonDelete.UseVisualStyleBackColor = True
        '
        'ButtonSave
        '
        Me.ButtonSave.Image = CType(resources.GetObject("ButtonSave.Image"), System.Drawing.Image)
        Me.ButtonSave.Location = New System.Drawing.Point(348, 438)
        Me.ButtonSave.Name = "ButtonSave"
        Me.ButtonSave.Size = New System.Drawing.Size(111, 30)
        Me.ButtonSave.TabIndex = 2
        Me.ButtonSave.Text = "&Save Changes"
        Me.ButtonSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ButtonSave.UseVisualStyleBackColor = True
        Me.ButtonSave.Visible = False
        '
        'GroupBoxAttach
        '
        Me.GroupBoxAttach.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.GroupBoxAttach.BackColor = System.Drawing.Color.Transparent
        Me.GroupBoxAttach.Controls.Add(Me.LabelAttach)
        Me.GroupBoxAttach.Location = New System.Drawing.Point(833, 438)
        Me.GroupBoxAttach.Name = "GroupBoxAttach"
        Me.GroupBoxAttach.Size = New System.Drawing.Size(83, 30)
        Me.GroupBoxAttach.TabIndex = 5
        Me.GroupBoxAttach.TabStop = False
        '
        'LabelAttach
        '
        Me.LabelAttach.AutoSize = True
        Me.LabelAttach.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelAttach.Image = My.Resources.Resources.attach
        Me.LabelAttach.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LabelAttach.Location = New System.Drawing.Point(15, 12)
        Me.LabelAttach.Name = "LabelAttach"
        Me.LabelAttach.Size = New System.Drawing.Size(42, 13)
        Me.LabelAttach.TabIndex = 5
        Me.LabelAttach.Text = "    :  0"
        Me.LabelAttach.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(2, 5)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.DataGridViewSchedule)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.HtmlView)
        Me.SplitContainer1.Size = New System.Drawing.Size(914, 427)
        Me.SplitContainer1.SplitterDistance = 454
        Me.SplitContainer1.TabIndex = 6
        '
        'DataGridViewSchedule
        '
        Me.DataGridViewSchedule.AllowUserToAddRows = False
        Me.DataGridViewSchedule.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Lavender
        Me.DataGridViewSchedule.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewSchedule.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCellsExceptHeaders
        Me.DataGridViewSchedule.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Lavender
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewSchedule.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewSchedule.ColumnHeadersHeight = 30
        Me.DataGridViewSchedule.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridViewSchedule.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.StatusIcon})
        Me.DataGridViewSchedule.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridViewSchedule.EnableHeadersVisualStyles = False
        Me.DataGridViewSchedule.Location = New System.Drawing.Point(0, 0)
        Me.DataGridViewSchedule.MultiSelect = False
        Me.DataGridViewSchedule.Name = "DataGridViewSchedule"
        Me.DataGridViewSchedule.ReadOnly = True
        Me.DataGridViewSchedule.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Lavender
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewSchedule.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewSchedule.RowHeadersWidth = 40
        Me.DataGridViewSchedule.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.Gainsboro
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewSchedule.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewSchedule.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridViewSchedule.Size = New System.Drawing.Size(454, 427)
        Me.DataGridViewSchedule.TabIndex = 1
        Me.DataGridViewSchedule.TabStop = False
        Me.DataGridViewSchedule.VirtualMode = True
        '
        'HtmlView
        '
        Me.HtmlView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.HtmlView.Location = New System.Drawing.Point(0, 0)
        Me.HtmlView.MinimumSize = New System.Drawing.Size(20, 20)
        Me.HtmlView.Name = "HtmlView"
        Me.HtmlView.Size = New System.Drawing.Size(456, 427)
        Me.HtmlView.TabIndex = 4
        '
        'DataGridViewImageColumn1
        '
        Me.DataGridViewImageColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewImageColumn1.FillWeight = 189.8477!
        Me.DataGridViewImageColumn1.HeaderText = "..."
        Me.DataGridViewImageColumn1.Name = "DataGridViewImageColumn1"
        Me.DataGridViewImageColumn1.ReadOnly = True
        Me.DataGridViewImageColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewImageColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.DataGridViewImageColumn1.Width = 30
        '
        'StatusIcon
        '
        Me.StatusIcon.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.StatusIcon.FillWeight = 189.8477!
        Me.StatusIcon.HeaderText = "..."
        Me.StatusIcon.Name = "StatusIcon"
        Me.StatusIcon.ReadOnly = True
        Me.StatusIcon.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.StatusIcon.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.StatusIcon.Width = 30
        '
        'ScheduleView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.GroupBoxAttach)
        Me.Controls.Add(Me.ButtonSave)
        Me.Controls.Add(Me.ButtonDelete)
        Me.Name = "ScheduleView"
        Me.Size = New System.Drawing.Size(919, 471)
        Me.GroupBoxAttach.ResumeLayout(False)
        Me.GroupBoxAttach.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.DataGridViewSchedule, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonDelete As System.Windows.Forms.Button
    Friend WithEvents ButtonSave As System.Windows.Forms.Button
    Friend WithEvents GroupBoxAttach As System.Windows.Forms.GroupBox
    Friend WithEvents LabelAttach As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents DataGridViewSchedule As System.Windows.Forms.DataGridView
    Friend WithEvents StatusIcon As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents HtmlView As System.Windows.Forms.WebBrowser
    Friend WithEvents DataGridViewImageColumn1 As System.Windows.Forms.DataGridViewImageColumn

End Class
