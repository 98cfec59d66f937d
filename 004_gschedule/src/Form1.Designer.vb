<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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

    Friend WithEvents NotifyIcon1 As System.Windows.Forms.NotifyIcon
    Friend WithEvents SchedulerContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ShowScheduleToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AboutBeltaVikStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WatchTimer As System.Windows.Forms.Timer
    Friend WithEvents RunAtWinStartMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.SchedulerContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RunAtWinStartMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowScheduleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.AboutBeltaVikStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WatchTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SchedulerContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.BalloonTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.NotifyIcon1.BalloonTipTitle = "Information"
        Me.NotifyIcon1.ContextMenuStrip = Me.SchedulerContextMenu
        Me.NotifyIcon1.Icon = CType(resources.GetObject("NotifyIcon1.Icon"), System.Drawing.Icon)
        Me.NotifyIcon1.Text = "BeltaVik Scheduler\nLoading..."
        Me.NotifyIcon1.Visible = True
        '
        'SchedulerContextMenu
        '
        Me.SchedulerContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RunAtWinStartMenuItem, Me.ShowScheduleToolStripMenuItem, Me.ToolStripSeparator1, Me.AboutBeltaVikStripMenuItem, Me.ExitToolStripMenuItem})
        Me.SchedulerContextMenu.Name = "ContextMenuStrip1"
        Me.SchedulerContextMenu.Size = New System.Drawing.Size(193, 98)
        '
        'RunAtWinStartMenuItem
        '
        Me.RunAtWinStartMenuItem.Checked = True
        Me.RunAtWinStartMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RunAtWinStartMenuItem.Name = "RunAtWinStartMenuItem"
        Me.RunAtWinStartMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.RunAtWinStartMenuItem.Text = "Run At Windows Startup"
        '
        'ShowScheduleToolStripMenuItem
        '
        Me.ShowScheduleToolStripMenuItem.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ShowScheduleToolStripMenuItem.Image = CType(resources.GetObject("ShowScheduleToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ShowScheduleToolStripMenuItem.Name = "ShowScheduleToolStripMenuItem"
        Me.ShowScheduleToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.ShowScheduleToolStripMenuItem.Text = "&Show Schedules"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(189, 6)
        '
        'AboutBeltaVikStripMenuItem
        '
        Me.AboutBeltaVikStripMenuItem.Name = "AboutBeltaVikStripMenuItem"
        Me.AboutBeltaVikStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.AboutBeltaVikStripMenuItem.Text = "&About BeltaVik Scheduler"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'WatchTimer
        '
        Me.WatchTimer.Interval = 5000
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.LightSteelBlue
        Me.ClientSize = New System.Drawing.Size(694, 468)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.Opacity = 0
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Show
        Me.Text = "BeltaVik Scheduler"
        Me.SchedulerContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
