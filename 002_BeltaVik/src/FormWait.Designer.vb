Partial Class FormWait
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents info As System.Windows.Forms.TextBox
    Public WithEvents Heading As System.Windows.Forms.Label
    Public WithEvents Cancel As System.Windows.Forms.Button
    Public WithEvents Progress As System.Windows.Forms.ProgressBar
    Friend worker As System.ComponentModel.BackgroundWorker

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Cancel = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Heading = New System.Windows.Forms.Label
        Me.info = New System.Windows.Forms.TextBox
        Me.Progress = New System.Windows.Forms.ProgressBar
        Me.PercentCompleted = New System.Windows.Forms.Label
        Me.worker = New System.ComponentModel.BackgroundWorker
        Me.SuspendLayout()
        '
        'Cancel
        '
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel.Location = New System.Drawing.Point(128, 128)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.Size = New System.Drawing.Size(88, 24)
        Me.Cancel.TabIndex = 0
        Me.Cancel.Text = "&Cancel"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Chocolate
        Me.Label3.Location = New System.Drawing.Point(16, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(312, 3)
        Me.Label3.TabIndex = 8
        '
        'Heading
        '
        Me.Heading.BackColor = System.Drawing.Color.Chocolate
        Me.Heading.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Heading.ForeColor = System.Drawing.Color.White
        Me.Heading.Location = New System.Drawing.Point(16, 8)
        Me.Heading.Name = "Heading"
        Me.Heading.Size = New System.Drawing.Size(128, 16)
        Me.Heading.TabIndex = 9
        Me.Heading.Text = "Processing"
        Me.Heading.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'info
        '
        Me.info.BackColor = System.Drawing.Color.Cornsilk
        Me.info.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.info.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.info.Location = New System.Drawing.Point(16, 40)
        Me.info.Multiline = True
        Me.info.Name = "info"
        Me.info.ReadOnly = True
        Me.info.Size = New System.Drawing.Size(312, 40)
        Me.info.TabIndex = 10
        Me.info.Text = "Processing, Please wait"
        '
        'Progress
        '
        Me.Progress.Location = New System.Drawing.Point(16, 104)
        Me.Progress.Name = "Progress"
        Me.Progress.Size = New System.Drawing.Size(312, 16)
        Me.Progress.TabIndex = 11
        '
        'PercentCompleted
        '
        Me.PercentCompleted.Location = New System.Drawing.Point(92, 88)
        Me.PercentCompleted.Name = "PercentCompleted"
        Me.PercentCompleted.Size = New System.Drawing.Size(160, 16)
        Me.PercentCompleted.TabIndex = 12
        Me.PercentCompleted.Text = "0% "
        Me.PercentCompleted.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'worker
        '
        Me.worker.WorkerReportsProgress = True
        Me.worker.WorkerSupportsCancellation = True
        '
        'FormWait
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.BackColor = System.Drawing.Color.Cornsilk
        Me.ClientSize = New System.Drawing.Size(338, 160)
        Me.ControlBox = False
        Me.Controls.Add(Me.PercentCompleted)
        Me.Controls.Add(Me.Progress)
        Me.Controls.Add(Me.info)
        Me.Controls.Add(Me.Heading)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Cancel)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "FormWait"
        Me.Text = "BeltaVik"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents PercentCompleted As System.Windows.Forms.Label
End Class
