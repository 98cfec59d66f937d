<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormText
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormText))
        Me.TextBoxHTMLSource = New System.Windows.Forms.TextBox
        Me.ButtonAddHTML = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'TextBoxHTMLSource
        '
        Me.TextBoxHTMLSource.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxHTMLSource.ForeColor = System.Drawing.Color.DarkGray
        Me.TextBoxHTMLSource.Location = New System.Drawing.Point(13, 13)
        Me.TextBoxHTMLSource.MaxLength = 128000
        Me.TextBoxHTMLSource.Multiline = True
        Me.TextBoxHTMLSource.Name = "TextBoxHTMLSource"
        Me.TextBoxHTMLSource.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxHTMLSource.Size = New System.Drawing.Size(562, 424)
        Me.TextBoxHTMLSource.TabIndex = 2
        Me.TextBoxHTMLSource.Text = "Enter HTML source code here"
        '
        'ButtonAddHTML
        '
        Me.ButtonAddHTML.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonAddHTML.BackColor = System.Drawing.Color.Chocolate
        Me.ButtonAddHTML.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonAddHTML.ForeColor = System.Drawing.Color.White
        Me.ButtonAddHTML.Location = New System.Drawing.Point(13, 444)
        Me.ButtonAddHTML.Name = "ButtonAddHTML"
        Me.ButtonAddHTML.Size = New System.Drawing.Size(562, 27)
        Me.ButtonAddHTML.TabIndex = 1
        Me.ButtonAddHTML.Text = "Add HTML to e-mail"
        Me.ButtonAddHTML.UseVisualStyleBackColor = False
        '
        'FormText
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(587, 477)
        Me.Controls.Add(Me.ButtonAddHTML)
        Me.Controls.Add(Me.TextBoxHTMLSource)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "FormText"
        Me.Text = "Raw HTML"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBoxHTMLSource As System.Windows.Forms.TextBox
    Friend WithEvents ButtonAddHTML As System.Windows.Forms.Button
End Class
