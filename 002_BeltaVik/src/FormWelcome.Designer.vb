<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormWelcome
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ButtonLater As System.Windows.Forms.Button
    Friend WithEvents ButtonBuy As System.Windows.Forms.Button
    Friend WithEvents TrialPeriod As System.Windows.Forms.Label
    Friend WithEvents ProgressDay As System.Windows.Forms.ProgressBar
    Friend WithEvents ProgressTime As System.Windows.Forms.ProgressBar
    Friend WithEvents Day As System.Windows.Forms.Label
    Friend WithEvents Time As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents LabelMaxDay As System.Windows.Forms.Label
    Friend WithEvents LabelMaxRun As System.Windows.Forms.Label
    Friend WithEvents Html As WebBrowser

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormWelcome))
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.ButtonLater = New System.Windows.Forms.Button
        Me.ButtonBuy = New System.Windows.Forms.Button
        Me.TrialPeriod = New System.Windows.Forms.Label
        Me.ProgressDay = New System.Windows.Forms.ProgressBar
        Me.ProgressTime = New System.Windows.Forms.ProgressBar
        Me.Day = New System.Windows.Forms.Label
        Me.Time = New System.Windows.Forms.Label
        Me.LabelMaxDay = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabelMaxRun = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Html = New System.Windows.Forms.WebBrowser
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Chocolate
        Me.Label4.Location = New System.Drawing.Point(16, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(520, 3)
        Me.Label4.TabIndex = 11
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Chocolate
        Me.Label5.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(16, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(232, 24)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "BeltaVik Standard Edition"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ButtonLater
        '
        Me.ButtonLater.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonLater.Location = New System.Drawing.Point(424, 448)
        Me.ButtonLater.Name = "ButtonLater"
        Me.ButtonLater.Size = New System.Drawing.Size(112, 24)
        Me.ButtonLater.TabIndex = 13
        Me.ButtonLater.Text = "&Later"
        '
        'ButtonBuy
        '
        Me.ButtonBuy.BackColor = System.Drawing.Color.Chocolate
        Me.ButtonBuy.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonBuy.ForeColor = System.Drawing.Color.White
        Me.ButtonBuy.Location = New System.Drawing.Point(296, 448)
        Me.ButtonBuy.Name = "ButtonBuy"
        Me.ButtonBuy.Size = New System.Drawing.Size(112, 24)
        Me.ButtonBuy.TabIndex = 14
        Me.ButtonBuy.Text = "&Buy Now"
        Me.ButtonBuy.UseVisualStyleBackColor = False
        '
        'TrialPeriod
        '
        Me.TrialPeriod.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TrialPeriod.Location = New System.Drawing.Point(8, 312)
        Me.TrialPeriod.Name = "TrialPeriod"
        Me.TrialPeriod.Size = New System.Drawing.Size(520, 16)
        Me.TrialPeriod.TabIndex = 17
        Me.TrialPeriod.Text = "The trial period is limited to {0} days or {1} runs whichever comes first"
        Me.TrialPeriod.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProgressDay
        '
        Me.ProgressDay.Location = New System.Drawing.Point(8, 352)
        Me.ProgressDay.Name = "ProgressDay"
        Me.ProgressDay.Size = New System.Drawing.Size(520, 16)
        Me.ProgressDay.TabIndex = 18
        '
        'ProgressTime
        '
        Me.ProgressTime.Location = New System.Drawing.Point(8, 408)
        Me.ProgressTime.Name = "ProgressTime"
        Me.ProgressTime.Size = New System.Drawing.Size(520, 16)
        Me.ProgressTime.TabIndex = 19
        '
        'Day
        '
        Me.Day.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Day.Location = New System.Drawing.Point(8, 336)
        Me.Day.Name = "Day"
        Me.Day.Size = New System.Drawing.Size(520, 16)
        Me.Day.TabIndex = 20
        Me.Day.Text = "{0} days left"
        Me.Day.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Time
        '
        Me.Time.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Time.Location = New System.Drawing.Point(8, 392)
        Me.Time.Name = "Time"
        Me.Time.Size = New System.Drawing.Size(520, 16)
        Me.Time.TabIndex = 21
        Me.Time.Text = "{0} runs left"
        Me.Time.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LabelMaxDay
        '
        Me.LabelMaxDay.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMaxDay.Location = New System.Drawing.Point(512, 368)
        Me.LabelMaxDay.Name = "LabelMaxDay"
        Me.LabelMaxDay.Size = New System.Drawing.Size(24, 16)
        Me.LabelMaxDay.TabIndex = 22
        Me.LabelMaxDay.Text = "30"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(8, 368)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 16)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "0"
        '
        'LabelMaxRun
        '
        Me.LabelMaxRun.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelMaxRun.Location = New System.Drawing.Point(512, 424)
        Me.LabelMaxRun.Name = "LabelMaxRun"
        Me.LabelMaxRun.Size = New System.Drawing.Size(24, 16)
        Me.LabelMaxRun.TabIndex = 24
        Me.LabelMaxRun.Text = "15"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 424)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 16)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "0"
        '
        'Html
        '
        Me.Html.Location = New System.Drawing.Point(19, 57)
        Me.Html.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Html.Name = "Html"
        Me.Html.Size = New System.Drawing.Size(517, 240)
        Me.Html.TabIndex = 26
        '
        'FormWelcome
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 15)
        Me.BackColor = System.Drawing.Color.Cornsilk
        Me.ClientSize = New System.Drawing.Size(552, 480)
        Me.Controls.Add(Me.Html)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.LabelMaxRun)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.LabelMaxDay)
        Me.Controls.Add(Me.Time)
        Me.Controls.Add(Me.Day)
        Me.Controls.Add(Me.ProgressTime)
        Me.Controls.Add(Me.ProgressDay)
        Me.Controls.Add(Me.TrialPeriod)
        Me.Controls.Add(Me.ButtonBuy)
        Me.Controls.Add(Me.ButtonLater)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormWelcome"
        Me.ResumeLayout(False)

    End Sub

End Class
