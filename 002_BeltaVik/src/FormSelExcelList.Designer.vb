<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSelExcelList
    Inherits FormSelTextList

    Friend WithEvents LabelColumn As System.Windows.Forms.Label
    Friend WithEvents ComboBoxColumn As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxHeader As System.Windows.Forms.CheckBox

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelColumn = New System.Windows.Forms.Label
        Me.ComboBoxColumn = New System.Windows.Forms.ComboBox
        Me.CheckBoxHeader = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'LabelHeading
        '
        Me.LabelHeading.Text = "Excel (CSV) Mailing List"
        '
        'LabelInfo
        '
        Me.LabelInfo.Text = "Pick a list saved from a spreadsheet as CSV (comma delimited), then the column that holds the email addresses."
        '
        'LabelColumn
        '
        Me.LabelColumn.Location = New System.Drawing.Point(8, 115)
        Me.LabelColumn.Name = "LabelColumn"
        Me.LabelColumn.Size = New System.Drawing.Size(120, 16)
        Me.LabelColumn.TabIndex = 2
        Me.LabelColumn.Text = "Email column :"
        '
        'ComboBoxColumn
        '
        Me.ComboBoxColumn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxColumn.Location = New System.Drawing.Point(128, 112)
        Me.ComboBoxColumn.Name = "ComboBoxColumn"
        Me.ComboBoxColumn.Size = New System.Drawing.Size(216, 21)
        Me.ComboBoxColumn.TabIndex = 3
        '
        'CheckBoxHeader
        '
        Me.CheckBoxHeader.Location = New System.Drawing.Point(8, 152)
        Me.CheckBoxHeader.Name = "CheckBoxHeader"
        Me.CheckBoxHeader.Size = New System.Drawing.Size(240, 24)
        Me.CheckBoxHeader.TabIndex = 4
        Me.CheckBoxHeader.Text = "First row is a header"
        '
        'FormSelExcelList
        '
        Me.Controls.Add(Me.CheckBoxHeader)
        Me.Controls.Add(Me.ComboBoxColumn)
        Me.Controls.Add(Me.LabelColumn)
        Me.Name = "FormSelExcelList"
        Me.Text = "Select Excel Mailing List"
        Me.ResumeLayout(False)

    End Sub

End Class
