<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormManageMailingList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormManageMailingList))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.SplitListButton = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.MML_ExcludeEmailButton = New System.Windows.Forms.Button
        Me.MML_GetFailedListButton = New System.Windows.Forms.Button
        Me.MML_RemoveDuplicatesButton = New System.Windows.Forms.Button
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPageRemoveDuplicates = New System.Windows.Forms.TabPage
        Me.RemDupSaveAsButton = New System.Windows.Forms.Button
        Me.RemDuplicateButton = New System.Windows.Forms.Button
        Me.RemDuplicateTextBox = New System.Windows.Forms.TextBox
        Me.RemDuplicateBrowseButton = New System.Windows.Forms.Button
        Me.RemDuplicateListView = New System.Windows.Forms.DataGridView
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.ExitFromRemDuplicateButton = New System.Windows.Forms.Button
        Me.TabPageGetFailedList = New System.Windows.Forms.TabPage
        Me.SaveFailedListButton = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.BrowseButton = New System.Windows.Forms.Button
        Me.FilePathTextBox = New System.Windows.Forms.TextBox
        Me.ExitFromFailedListButton = New System.Windows.Forms.Button
        Me.FailedListView = New System.Windows.Forms.DataGridView
        Me.TabPageExcludeEmail = New System.Windows.Forms.TabPage
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.BlackListView = New System.Windows.Forms.DataGridView
        Me.EmailAddress = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BrowseBlackListButton = New System.Windows.Forms.Button
        Me.BlackListTextBox = New System.Windows.Forms.TextBox
        Me.ExcludeListButton = New System.Windows.Forms.Button
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.BrowseMasterListButton = New System.Windows.Forms.Button
        Me.MasterListTextBox = New System.Windows.Forms.TextBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.ExitFromExcludeEmailButton = New System.Windows.Forms.Button
        Me.TabPageSplitList = New System.Windows.Forms.TabPage
        Me.SplitListSaveButton = New System.Windows.Forms.Button
        Me.SplitListExitButton = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.SplitListNumRecPerFileTextBox = New System.Windows.Forms.TextBox
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.SplitListFilePathTextBox = New System.Windows.Forms.TextBox
        Me.SplitListBrowseButton = New System.Windows.Forms.Button
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.SplitListTotalRecTextBox = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPageRemoveDuplicates.SuspendLayout()
        CType(Me.RemDuplicateListView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageGetFailedList.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FailedListView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageExcludeEmail.SuspendLayout()
        CType(Me.BlackListView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageSplitList.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Gray
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.SplitListButton)
        Me.Panel1.Controls.Add(Me.MML_ExcludeEmailButton)
        Me.Panel1.Controls.Add(Me.MML_GetFailedListButton)
        Me.Panel1.Controls.Add(Me.MML_RemoveDuplicatesButton)
        Me.Panel1.Location = New System.Drawing.Point(6, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(130, 504)
        Me.Panel1.TabIndex = 0
        '
        'SplitListButton
        '
        Me.SplitListButton.BackgroundImage = CType(resources.GetObject("SplitListButton.BackgroundImage"), System.Drawing.Image)
        Me.SplitListButton.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SplitListButton.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.SplitListButton.ImageKey = "mfolder.ico"
        Me.SplitListButton.ImageList = Me.ImageList1
        Me.SplitListButton.Location = New System.Drawing.Point(10, 333)
        Me.SplitListButton.Name = "SplitListButton"
        Me.SplitListButton.Size = New System.Drawing.Size(103, 86)
        Me.SplitListButton.TabIndex = 3
        Me.SplitListButton.Text = "&Split List"
        Me.SplitListButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SplitListButton.UseVisualStyleBackColor = True
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "RightsRestrictedHS.png")
        Me.ImageList1.Images.SetKeyName(1, "Messages.ico")
        Me.ImageList1.Images.SetKeyName(2, "mfolder5.ico")
        Me.ImageList1.Images.SetKeyName(3, "mfolder.ico")
        Me.ImageList1.Images.SetKeyName(4, "i_p_putinfolder.gif")
        '
        'MML_ExcludeEmailButton
        '
        Me.MML_ExcludeEmailButton.BackgroundImage = CType(resources.GetObject("MML_ExcludeEmailButton.BackgroundImage"), System.Drawing.Image)
        Me.MML_ExcludeEmailButton.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MML_ExcludeEmailButton.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.MML_ExcludeEmailButton.ImageKey = "mfolder5.ico"
        Me.MML_ExcludeEmailButton.ImageList = Me.ImageList1
        Me.MML_ExcludeEmailButton.Location = New System.Drawing.Point(10, 230)
        Me.MML_ExcludeEmailButton.Name = "MML_ExcludeEmailButton"
        Me.MML_ExcludeEmailButton.Size = New System.Drawing.Size(103, 86)
        Me.MML_ExcludeEmailButton.TabIndex = 2
        Me.MML_ExcludeEmailButton.Text = "E&xclude Email"
        Me.MML_ExcludeEmailButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.MML_ExcludeEmailButton.UseVisualStyleBackColor = True
        '
        'MML_GetFailedListButton
        '
        Me.MML_GetFailedListButton.BackgroundImage = CType(resources.GetObject("MML_GetFailedListButton.BackgroundImage"), System.Drawing.Image)
        Me.MML_GetFailedListButton.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MML_GetFailedListButton.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.MML_GetFailedListButton.ImageKey = "RightsRestrictedHS.png"
        Me.MML_GetFailedListButton.ImageList = Me.ImageList1
        Me.MML_GetFailedListButton.Location = New System.Drawing.Point(10, 124)
        Me.MML_GetFailedListButton.Name = "MML_GetFailedListButton"
        Me.MML_GetFailedListButton.Size = New System.Drawing.Size(103, 86)
        Me.MML_GetFailedListButton.TabIndex = 1
        Me.MML_GetFailedListButton.Text = "&Failed List"
        Me.MML_GetFailedListButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.MML_GetFailedListButton.UseVisualStyleBackColor = True
        '
        'MML_RemoveDuplicatesButton
        '
        Me.MML_RemoveDuplicatesButton.BackgroundImage = CType(resources.GetObject("MML_RemoveDuplicatesButton.BackgroundImage"), System.Drawing.Image)
        Me.MML_RemoveDuplicatesButton.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MML_RemoveDuplicatesButton.ForeColor = System.Drawing.Color.Black
        Me.MML_RemoveDuplicatesButton.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.MML_RemoveDuplicatesButton.ImageKey = "Messages.ico"
        Me.MML_RemoveDuplicatesButton.ImageList = Me.ImageList1
        Me.MML_RemoveDuplicatesButton.Location = New System.Drawing.Point(10, 20)
        Me.MML_RemoveDuplicatesButton.Name = "MML_RemoveDuplicatesButton"
        Me.MML_RemoveDuplicatesButton.Size = New System.Drawing.Size(103, 86)
        Me.MML_RemoveDuplicatesButton.TabIndex = 0
        Me.MML_RemoveDuplicatesButton.Text = "&Remove Duplicates"
        Me.MML_RemoveDuplicatesButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.MML_RemoveDuplicatesButton.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.TabControl1.Controls.Add(Me.TabPageRemoveDuplicates)
        Me.TabControl1.Controls.Add(Me.TabPageGetFailedList)
        Me.TabControl1.Controls.Add(Me.TabPageExcludeEmail)
        Me.TabControl1.Controls.Add(Me.TabPageSplitList)
        Me.TabControl1.Location = New System.Drawing.Point(142, -4)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(552, 533)
        Me.TabControl1.TabIndex = 1
        '
        'TabPageRemoveDuplicates
        '
        Me.TabPageRemoveDuplicates.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPageRemoveDuplicates.Controls.Add(Me.RemDupSaveAsButton)
        Me.TabPageRemoveDuplicates.Controls.Add(Me.RemDuplicateButton)
        Me.TabPageRemoveDuplicates.Controls.Add(Me.RemDuplicateTextBox)
        Me.TabPageRemoveDuplicates.Controls.Add(Me.RemDuplicateBrowseButton)
        Me.TabPageRemoveDuplicates.Controls.Add(Me.RemDuplicateListView)
        Me.TabPageRemoveDuplicates.Controls.Add(Me.Panel2)
        Me.TabPageRemoveDuplicates.Controls.Add(Me.ExitFromRemDuplicateButton)
        Me.TabPageRemoveDuplicates.Location = New System.Drawing.Point(4, 4)
        Me.TabPageRemoveDuplicates.Name = "TabPageRemoveDuplicates"
        Me.TabPageRemoveDuplicates.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageRemoveDuplicates.Size = New System.Drawing.Size(544, 507)
        Me.TabPageRemoveDuplicates.TabIndex = 0
        Me.TabPageRemoveDuplicates.Text = "Remove Duplicates"
        Me.TabPageRemoveDuplicates.UseVisualStyleBackColor = True
        '
        'RemDupSaveAsButton
        '
        Me.RemDupSaveAsButton.BackgroundImage = CType(resources.GetObject("RemDupSaveAsButton.BackgroundImage"), System.Drawing.Image)
        Me.RemDupSaveAsButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.RemDupSaveAsButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RemDupSaveAsButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RemDupSaveAsButton.Image = CType(resources.GetObject("RemDupSaveAsButton.Image"), System.Drawing.Image)
        Me.RemDupSaveAsButton.Location = New System.Drawing.Point(366, 474)
        Me.RemDupSaveAsButton.Name = "RemDupSaveAsButton"
        Me.RemDupSaveAsButton.Size = New System.Drawing.Size(86, 27)
        Me.RemDupSaveAsButton.TabIndex = 12
        Me.RemDupSaveAsButton.Text = "Save &As"
        Me.RemDupSaveAsButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RemDupSaveAsButton.UseVisualStyleBackColor = True
        '
        'RemDuplicateButton
        '
        Me.RemDuplicateButton.BackgroundImage = CType(resources.GetObject("RemDuplicateButton.BackgroundImage"), System.Drawing.Image)
        Me.RemDuplicateButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.RemDuplicateButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RemDuplicateButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RemDuplicateButton.ImageKey = "Messages.ico"
        Me.RemDuplicateButton.Location = New System.Drawing.Point(7, 474)
        Me.RemDuplicateButton.Name = "RemDuplicateButton"
        Me.RemDuplicateButton.Size = New System.Drawing.Size(147, 27)
        Me.RemDuplicateButton.TabIndex = 11
        Me.RemDuplicateButton.Text = "Remove Duplicates"
        Me.RemDuplicateButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RemDuplicateButton.UseVisualStyleBackColor = True
        '
        'RemDuplicateTextBox
        '
        Me.RemDuplicateTextBox.Location = New System.Drawing.Point(15, 48)
        Me.RemDuplicateTextBox.Name = "RemDuplicateTextBox"
        Me.RemDuplicateTextBox.Size = New System.Drawing.Size(433, 20)
        Me.RemDuplicateTextBox.TabIndex = 9
        '
        'RemDuplicateBrowseButton
        '
        Me.RemDuplicateBrowseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RemDuplicateBrowseButton.BackColor = System.Drawing.Color.Chocolate
        Me.RemDuplicateBrowseButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.RemDuplicateBrowseButton.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RemDuplicateBrowseButton.ForeColor = System.Drawing.Color.White
        Me.RemDuplicateBrowseButton.Image = CType(resources.GetObject("RemDuplicateBrowseButton.Image"), System.Drawing.Image)
        Me.RemDuplicateBrowseButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.RemDuplicateBrowseButton.Location = New System.Drawing.Point(451, 45)
        Me.RemDuplicateBrowseButton.Name = "RemDuplicateBrowseButton"
        Me.RemDuplicateBrowseButton.Size = New System.Drawing.Size(83, 25)
        Me.RemDuplicateBrowseButton.TabIndex = 10
        Me.RemDuplicateBrowseButton.Text = "&Browse"
        Me.RemDuplicateBrowseButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RemDuplicateBrowseButton.UseVisualStyleBackColor = False
        '
        'RemDuplicateListView
        '
        Me.RemDuplicateListView.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RemDuplicateListView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.RemDuplicateListView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.RemDuplicateListView.Location = New System.Drawing.Point(1, 86)
        Me.RemDuplicateListView.Name = "RemDuplicateListView"
        Me.RemDuplicateListView.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RemDuplicateListView.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.RemDuplicateListView.Size = New System.Drawing.Size(543, 376)
        Me.RemDuplicateListView.TabIndex = 8
        '
        'Panel2
        '
        Me.Panel2.BackgroundImage = CType(resources.GetObject("Panel2.BackgroundImage"), System.Drawing.Image)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.PictureBox3)
        Me.Panel2.Location = New System.Drawing.Point(-4, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(548, 92)
        Me.Panel2.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(48, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(147, 16)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Remove Duplicates"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Gray
        Me.Label6.Location = New System.Drawing.Point(48, 31)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(268, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Remove duplicate email addresses from a list"
        '
        'PictureBox3
        '
        Me.PictureBox3.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(11, 9)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(31, 35)
        Me.PictureBox3.TabIndex = 11
        Me.PictureBox3.TabStop = False
        '
        'ExitFromRemDuplicateButton
        '
        Me.ExitFromRemDuplicateButton.BackgroundImage = CType(resources.GetObject("ExitFromRemDuplicateButton.BackgroundImage"), System.Drawing.Image)
        Me.ExitFromRemDuplicateButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ExitFromRemDuplicateButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ExitFromRemDuplicateButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitFromRemDuplicateButton.Image = CType(resources.GetObject("ExitFromRemDuplicateButton.Image"), System.Drawing.Image)
        Me.ExitFromRemDuplicateButton.Location = New System.Drawing.Point(458, 474)
        Me.ExitFromRemDuplicateButton.Name = "ExitFromRemDuplicateButton"
        Me.ExitFromRemDuplicateButton.Size = New System.Drawing.Size(75, 27)
        Me.ExitFromRemDuplicateButton.TabIndex = 3
        Me.ExitFromRemDuplicateButton.Text = "E&xit"
        Me.ExitFromRemDuplicateButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ExitFromRemDuplicateButton.UseVisualStyleBackColor = True
        '
        'TabPageGetFailedList
        '
        Me.TabPageGetFailedList.BackColor = System.Drawing.Color.White
        Me.TabPageGetFailedList.Controls.Add(Me.SaveFailedListButton)
        Me.TabPageGetFailedList.Controls.Add(Me.Panel3)
        Me.TabPageGetFailedList.Controls.Add(Me.ExitFromFailedListButton)
        Me.TabPageGetFailedList.Controls.Add(Me.FailedListView)
        Me.TabPageGetFailedList.Location = New System.Drawing.Point(4, 4)
        Me.TabPageGetFailedList.Name = "TabPageGetFailedList"
        Me.TabPageGetFailedList.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageGetFailedList.Size = New System.Drawing.Size(544, 507)
        Me.TabPageGetFailedList.TabIndex = 1
        Me.TabPageGetFailedList.Text = "Get Failed List"
        Me.TabPageGetFailedList.UseVisualStyleBackColor = True
        '
        'SaveFailedListButton
        '
        Me.SaveFailedListButton.BackgroundImage = CType(resources.GetObject("SaveFailedListButton.BackgroundImage"), System.Drawing.Image)
        Me.SaveFailedListButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.SaveFailedListButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SaveFailedListButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveFailedListButton.Image = CType(resources.GetObject("SaveFailedListButton.Image"), System.Drawing.Image)
        Me.SaveFailedListButton.Location = New System.Drawing.Point(366, 474)
        Me.SaveFailedListButton.Name = "SaveFailedListButton"
        Me.SaveFailedListButton.Size = New System.Drawing.Size(86, 27)
        Me.SaveFailedListButton.TabIndex = 6
        Me.SaveFailedListButton.Text = "Save &As"
        Me.SaveFailedListButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SaveFailedListButton.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackgroundImage = CType(resources.GetObject("Panel3.BackgroundImage"), System.Drawing.Image)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.PictureBox1)
        Me.Panel3.Controls.Add(Me.BrowseButton)
        Me.Panel3.Controls.Add(Me.FilePathTextBox)
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(543, 92)
        Me.Panel3.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(51, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 16)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Failed List"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Location = New System.Drawing.Point(51, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(354, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Make a new list based on the reported failure delivery status"
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(14, 13)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(31, 35)
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'BrowseButton
        '
        Me.BrowseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowseButton.BackColor = System.Drawing.Color.Chocolate
        Me.BrowseButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BrowseButton.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BrowseButton.ForeColor = System.Drawing.Color.White
        Me.BrowseButton.Image = CType(resources.GetObject("BrowseButton.Image"), System.Drawing.Image)
        Me.BrowseButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BrowseButton.Location = New System.Drawing.Point(450, 51)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(83, 25)
        Me.BrowseButton.TabIndex = 7
        Me.BrowseButton.Text = "&Browse"
        Me.BrowseButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BrowseButton.UseVisualStyleBackColor = False
        '
        'FilePathTextBox
        '
        Me.FilePathTextBox.Location = New System.Drawing.Point(14, 54)
        Me.FilePathTextBox.Name = "FilePathTextBox"
        Me.FilePathTextBox.Size = New System.Drawing.Size(433, 20)
        Me.FilePathTextBox.TabIndex = 0
        '
        'ExitFromFailedListButton
        '
        Me.ExitFromFailedListButton.BackgroundImage = CType(resources.GetObject("ExitFromFailedListButton.BackgroundImage"), System.Drawing.Image)
        Me.ExitFromFailedListButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ExitFromFailedListButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ExitFromFailedListButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitFromFailedListButton.Image = CType(resources.GetObject("ExitFromFailedListButton.Image"), System.Drawing.Image)
        Me.ExitFromFailedListButton.Location = New System.Drawing.Point(458, 474)
        Me.ExitFromFailedListButton.Name = "ExitFromFailedListButton"
        Me.ExitFromFailedListButton.Size = New System.Drawing.Size(75, 27)
        Me.ExitFromFailedListButton.TabIndex = 2
        Me.ExitFromFailedListButton.Text = "E&xit"
        Me.ExitFromFailedListButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ExitFromFailedListButton.UseVisualStyleBackColor = True
        '
        'FailedListView
        '
        Me.FailedListView.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FailedListView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.FailedListView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.FailedListView.Location = New System.Drawing.Point(0, 92)
        Me.FailedListView.Name = "FailedListView"
        Me.FailedListView.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FailedListView.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.FailedListView.Size = New System.Drawing.Size(543, 376)
        Me.FailedListView.TabIndex = 0
        '
        'TabPageExcludeEmail
        '
        Me.TabPageExcludeEmail.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPageExcludeEmail.Controls.Add(Me.Label9)
        Me.TabPageExcludeEmail.Controls.Add(Me.Label8)
        Me.TabPageExcludeEmail.Controls.Add(Me.BlackListView)
        Me.TabPageExcludeEmail.Controls.Add(Me.BrowseBlackListButton)
        Me.TabPageExcludeEmail.Controls.Add(Me.BlackListTextBox)
        Me.TabPageExcludeEmail.Controls.Add(Me.ExcludeListButton)
        Me.TabPageExcludeEmail.Controls.Add(Me.Panel4)
        Me.TabPageExcludeEmail.Controls.Add(Me.ExitFromExcludeEmailButton)
        Me.TabPageExcludeEmail.Location = New System.Drawing.Point(4, 4)
        Me.TabPageExcludeEmail.Name = "TabPageExcludeEmail"
        Me.TabPageExcludeEmail.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageExcludeEmail.Size = New System.Drawing.Size(544, 507)
        Me.TabPageExcludeEmail.TabIndex = 2
        Me.TabPageExcludeEmail.Text = "Exclude Email"
        Me.TabPageExcludeEmail.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(81, 113)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(236, 13)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "must contain one email address per line"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 113)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(73, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Black List:"
        '
        'BlackListView
        '
        Me.BlackListView.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BlackListView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.BlackListView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BlackListView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.EmailAddress})
        Me.BlackListView.Location = New System.Drawing.Point(0, 166)
        Me.BlackListView.Name = "BlackListView"
        Me.BlackListView.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.LightSteelBlue
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.BlackListView.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.BlackListView.Size = New System.Drawing.Size(543, 291)
        Me.BlackListView.TabIndex = 13
        '
        'EmailAddress
        '
        Me.EmailAddress.HeaderText = "Email Address"
        Me.EmailAddress.Name = "EmailAddress"
        Me.EmailAddress.Width = 500
        '
        'BrowseBlackListButton
        '
        Me.BrowseBlackListButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowseBlackListButton.BackColor = System.Drawing.Color.Chocolate
        Me.BrowseBlackListButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BrowseBlackListButton.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BrowseBlackListButton.ForeColor = System.Drawing.Color.White
        Me.BrowseBlackListButton.Image = CType(resources.GetObject("BrowseBlackListButton.Image"), System.Drawing.Image)
        Me.BrowseBlackListButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BrowseBlackListButton.Location = New System.Drawing.Point(450, 129)
        Me.BrowseBlackListButton.Name = "BrowseBlackListButton"
        Me.BrowseBlackListButton.Size = New System.Drawing.Size(83, 25)
        Me.BrowseBlackListButton.TabIndex = 12
        Me.BrowseBlackListButton.Text = "&Browse"
        Me.BrowseBlackListButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BrowseBlackListButton.UseVisualStyleBackColor = False
        '
        'BlackListTextBox
        '
        Me.BlackListTextBox.Location = New System.Drawing.Point(15, 132)
        Me.BlackListTextBox.Name = "BlackListTextBox"
        Me.BlackListTextBox.Size = New System.Drawing.Size(429, 20)
        Me.BlackListTextBox.TabIndex = 11
        '
        'ExcludeListButton
        '
        Me.ExcludeListButton.BackgroundImage = CType(resources.GetObject("ExcludeListButton.BackgroundImage"), System.Drawing.Image)
        Me.ExcludeListButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ExcludeListButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ExcludeListButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExcludeListButton.Image = CType(resources.GetObject("ExcludeListButton.Image"), System.Drawing.Image)
        Me.ExcludeListButton.Location = New System.Drawing.Point(368, 474)
        Me.ExcludeListButton.Name = "ExcludeListButton"
        Me.ExcludeListButton.Size = New System.Drawing.Size(84, 27)
        Me.ExcludeListButton.TabIndex = 7
        Me.ExcludeListButton.Text = "Save &As"
        Me.ExcludeListButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ExcludeListButton.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BackgroundImage = CType(resources.GetObject("Panel4.BackgroundImage"), System.Drawing.Image)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.BrowseMasterListButton)
        Me.Panel4.Controls.Add(Me.MasterListTextBox)
        Me.Panel4.Controls.Add(Me.PictureBox2)
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(543, 99)
        Me.Panel4.TabIndex = 5
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 50)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(82, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Master List:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(36, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(109, 16)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Exclude Email"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Gray
        Me.Label2.Location = New System.Drawing.Point(36, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(499, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Saves new list in which a black listed email addresses are removed from a master l" & _
            "ist"
        '
        'BrowseMasterListButton
        '
        Me.BrowseMasterListButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowseMasterListButton.BackColor = System.Drawing.Color.Chocolate
        Me.BrowseMasterListButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BrowseMasterListButton.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BrowseMasterListButton.ForeColor = System.Drawing.Color.White
        Me.BrowseMasterListButton.Image = CType(resources.GetObject("BrowseMasterListButton.Image"), System.Drawing.Image)
        Me.BrowseMasterListButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BrowseMasterListButton.Location = New System.Drawing.Point(450, 64)
        Me.BrowseMasterListButton.Name = "BrowseMasterListButton"
        Me.BrowseMasterListButton.Size = New System.Drawing.Size(83, 25)
        Me.BrowseMasterListButton.TabIndex = 11
        Me.BrowseMasterListButton.Text = "&Browse"
        Me.BrowseMasterListButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BrowseMasterListButton.UseVisualStyleBackColor = False
        '
        'MasterListTextBox
        '
        Me.MasterListTextBox.Location = New System.Drawing.Point(15, 68)
        Me.MasterListTextBox.Name = "MasterListTextBox"
        Me.MasterListTextBox.Size = New System.Drawing.Size(429, 20)
        Me.MasterListTextBox.TabIndex = 10
        '
        'PictureBox2
        '
        Me.PictureBox2.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(6, 6)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(31, 35)
        Me.PictureBox2.TabIndex = 9
        Me.PictureBox2.TabStop = False
        '
        'ExitFromExcludeEmailButton
        '
        Me.ExitFromExcludeEmailButton.BackgroundImage = CType(resources.GetObject("ExitFromExcludeEmailButton.BackgroundImage"), System.Drawing.Image)
        Me.ExitFromExcludeEmailButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ExitFromExcludeEmailButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ExitFromExcludeEmailButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExitFromExcludeEmailButton.Image = CType(resources.GetObject("ExitFromExcludeEmailButton.Image"), System.Drawing.Image)
        Me.ExitFromExcludeEmailButton.Location = New System.Drawing.Point(458, 474)
        Me.ExitFromExcludeEmailButton.Name = "ExitFromExcludeEmailButton"
        Me.ExitFromExcludeEmailButton.Size = New System.Drawing.Size(75, 27)
        Me.ExitFromExcludeEmailButton.TabIndex = 3
        Me.ExitFromExcludeEmailButton.Text = "E&xit"
        Me.ExitFromExcludeEmailButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ExitFromExcludeEmailButton.UseVisualStyleBackColor = True
        '
        'TabPageSplitList
        '
        Me.TabPageSplitList.BackColor = System.Drawing.Color.LightSteelBlue
        Me.TabPageSplitList.Controls.Add(Me.GroupBox1)
        Me.TabPageSplitList.Controls.Add(Me.SplitListExitButton)
        Me.TabPageSplitList.Controls.Add(Me.Panel5)
        Me.TabPageSplitList.Location = New System.Drawing.Point(4, 4)
        Me.TabPageSplitList.Name = "TabPageSplitList"
        Me.TabPageSplitList.Size = New System.Drawing.Size(544, 507)
        Me.TabPageSplitList.TabIndex = 3
        Me.TabPageSplitList.Text = "Split List"
        '
        'SplitListSaveButton
        '
        Me.SplitListSaveButton.BackgroundImage = CType(resources.GetObject("SplitListSaveButton.BackgroundImage"), System.Drawing.Image)
        Me.SplitListSaveButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.SplitListSaveButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SplitListSaveButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SplitListSaveButton.Image = CType(resources.GetObject("SplitListSaveButton.Image"), System.Drawing.Image)
        Me.SplitListSaveButton.ImageKey = "(none)"
        Me.SplitListSaveButton.Location = New System.Drawing.Point(353, 177)
        Me.SplitListSaveButton.Name = "SplitListSaveButton"
        Me.SplitListSaveButton.Size = New System.Drawing.Size(146, 27)
        Me.SplitListSaveButton.TabIndex = 14
        Me.SplitListSaveButton.Text = "Create smaller lists"
        Me.SplitListSaveButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SplitListSaveButton.UseVisualStyleBackColor = True
        '
        'SplitListExitButton
        '
        Me.SplitListExitButton.BackgroundImage = CType(resources.GetObject("SplitListExitButton.BackgroundImage"), System.Drawing.Image)
        Me.SplitListExitButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.SplitListExitButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SplitListExitButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SplitListExitButton.Image = CType(resources.GetObject("SplitListExitButton.Image"), System.Drawing.Image)
        Me.SplitListExitButton.Location = New System.Drawing.Point(462, 468)
        Me.SplitListExitButton.Name = "SplitListExitButton"
        Me.SplitListExitButton.Size = New System.Drawing.Size(75, 27)
        Me.SplitListExitButton.TabIndex = 13
        Me.SplitListExitButton.Text = "E&xit"
        Me.SplitListExitButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SplitListExitButton.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(16, 94)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(317, 13)
        Me.Label13.TabIndex = 10
        Me.Label13.Text = "Number of email addresses per mailing list file:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(16, 28)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(82, 13)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "Master List:"
        '
        'SplitListNumRecPerFileTextBox
        '
        Me.SplitListNumRecPerFileTextBox.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SplitListNumRecPerFileTextBox.Location = New System.Drawing.Point(363, 91)
        Me.SplitListNumRecPerFileTextBox.Name = "SplitListNumRecPerFileTextBox"
        Me.SplitListNumRecPerFileTextBox.Size = New System.Drawing.Size(71, 21)
        Me.SplitListNumRecPerFileTextBox.TabIndex = 8
        '
        'Panel5
        '
        Me.Panel5.BackgroundImage = CType(resources.GetObject("Panel5.BackgroundImage"), System.Drawing.Image)
        Me.Panel5.Controls.Add(Me.Label10)
        Me.Panel5.Controls.Add(Me.Label11)
        Me.Panel5.Controls.Add(Me.PictureBox4)
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(543, 92)
        Me.Panel5.TabIndex = 6
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(51, 25)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(70, 16)
        Me.Label10.TabIndex = 10
        Me.Label10.Text = "Split List"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Gray
        Me.Label11.Location = New System.Drawing.Point(51, 47)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(241, 13)
        Me.Label11.TabIndex = 9
        Me.Label11.Text = "Create smaller lists out of the master list"
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(14, 25)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(31, 35)
        Me.PictureBox4.TabIndex = 8
        Me.PictureBox4.TabStop = False
        '
        'SplitListFilePathTextBox
        '
        Me.SplitListFilePathTextBox.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SplitListFilePathTextBox.Location = New System.Drawing.Point(19, 44)
        Me.SplitListFilePathTextBox.Name = "SplitListFilePathTextBox"
        Me.SplitListFilePathTextBox.Size = New System.Drawing.Size(391, 21)
        Me.SplitListFilePathTextBox.TabIndex = 0
        '
        'SplitListBrowseButton
        '
        Me.SplitListBrowseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitListBrowseButton.BackColor = System.Drawing.Color.Chocolate
        Me.SplitListBrowseButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SplitListBrowseButton.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SplitListBrowseButton.ForeColor = System.Drawing.Color.White
        Me.SplitListBrowseButton.Image = CType(resources.GetObject("SplitListBrowseButton.Image"), System.Drawing.Image)
        Me.SplitListBrowseButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SplitListBrowseButton.Location = New System.Drawing.Point(416, 41)
        Me.SplitListBrowseButton.Name = "SplitListBrowseButton"
        Me.SplitListBrowseButton.Size = New System.Drawing.Size(83, 25)
        Me.SplitListBrowseButton.TabIndex = 7
        Me.SplitListBrowseButton.Text = "&Browse"
        Me.SplitListBrowseButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SplitListBrowseButton.UseVisualStyleBackColor = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Email Address"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 500
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.SplitListTotalRecTextBox)
        Me.GroupBox1.Controls.Add(Me.SplitListFilePathTextBox)
        Me.GroupBox1.Controls.Add(Me.SplitListSaveButton)
        Me.GroupBox1.Controls.Add(Me.SplitListBrowseButton)
        Me.GroupBox1.Controls.Add(Me.SplitListNumRecPerFileTextBox)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Location = New System.Drawing.Point(14, 129)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(519, 222)
        Me.GroupBox1.TabIndex = 15
        Me.GroupBox1.TabStop = False
        '
        'SplitListTotalRecTextBox
        '
        Me.SplitListTotalRecTextBox.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SplitListTotalRecTextBox.Location = New System.Drawing.Point(363, 117)
        Me.SplitListTotalRecTextBox.Name = "SplitListTotalRecTextBox"
        Me.SplitListTotalRecTextBox.ReadOnly = True
        Me.SplitListTotalRecTextBox.Size = New System.Drawing.Size(71, 21)
        Me.SplitListTotalRecTextBox.TabIndex = 15
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(16, 120)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(341, 13)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "Total number of email addresses in the master list:"
        '
        'FormManageMailingList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(691, 507)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormManageMailingList"
        Me.Text = "Manage Mailing List"
        Me.Panel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageRemoveDuplicates.ResumeLayout(False)
        Me.TabPageRemoveDuplicates.PerformLayout()
        CType(Me.RemDuplicateListView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageGetFailedList.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FailedListView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageExcludeEmail.ResumeLayout(False)
        Me.TabPageExcludeEmail.PerformLayout()
        CType(Me.BlackListView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageSplitList.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents MML_ExcludeEmailButton As System.Windows.Forms.Button
    Friend WithEvents MML_GetFailedListButton As System.Windows.Forms.Button
    Friend WithEvents MML_RemoveDuplicatesButton As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageRemoveDuplicates As System.Windows.Forms.TabPage
    Friend WithEvents TabPageGetFailedList As System.Windows.Forms.TabPage
    Friend WithEvents TabPageExcludeEmail As System.Windows.Forms.TabPage
    Friend WithEvents FailedListView As System.Windows.Forms.DataGridView
    Friend WithEvents ExitFromFailedListButton As System.Windows.Forms.Button
    Friend WithEvents ExitFromRemDuplicateButton As System.Windows.Forms.Button
    Friend WithEvents ExitFromExcludeEmailButton As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents SaveFailedListButton As System.Windows.Forms.Button
    Friend WithEvents FilePathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BrowseMasterListButton As System.Windows.Forms.Button
    Friend WithEvents MasterListTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ExcludeListButton As System.Windows.Forms.Button
    Friend WithEvents BlackListView As System.Windows.Forms.DataGridView
    Friend WithEvents BrowseBlackListButton As System.Windows.Forms.Button
    Friend WithEvents BlackListTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents EmailAddress As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents RemDuplicateTextBox As System.Windows.Forms.TextBox
    Friend WithEvents RemDuplicateBrowseButton As System.Windows.Forms.Button
    Friend WithEvents RemDuplicateListView As System.Windows.Forms.DataGridView
    Friend WithEvents RemDuplicateButton As System.Windows.Forms.Button
    Friend WithEvents RemDupSaveAsButton As System.Windows.Forms.Button
    Friend WithEvents SplitListButton As System.Windows.Forms.Button
    Friend WithEvents TabPageSplitList As System.Windows.Forms.TabPage
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents SplitListBrowseButton As System.Windows.Forms.Button
    Friend WithEvents SplitListFilePathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents SplitListNumRecPerFileTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SplitListSaveButton As System.Windows.Forms.Button
    Friend WithEvents SplitListExitButton As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents SplitListTotalRecTextBox As System.Windows.Forms.TextBox
End Class
