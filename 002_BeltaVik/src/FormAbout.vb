Partial Class FormAbout

    Private thisAsm As BeltaVikHelp.GM_ThisAssembly
    Private status As Integer

    Public Sub New(Optional ByVal status As Integer = 0)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        thisAsm = WELLANO_Config.runtime
        Me.status = status
        ' A negative status shows the INFO_3 text in red. Any other value is replaced by a random
        ' number from 1 to 101, because CInt rounds 100*Rnd(), which lies in [0,100), to a whole
        ' number from 0 to 100.
        If Me.status < 0 Then
            License.Text = My.Settings.INFO_3
            License.ForeColor = System.Drawing.Color.Red
        Else
            Randomize()
            Me.status = CInt(100 * Rnd()) + 1
        End If
    End Sub

    Private Sub OrderLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles OrderLink.LinkClicked
        SetGreenColor()
        StateChanged()
    End Sub

    Private Sub StateChanged()
        If WinFormState = FormWindowState.Normal Then
            Me.LabelSn.Show()
            Me.LabelSn.Text = Sn
            Me.License.Text = My.Settings.INFO_6
            Me.PicBoxIcon.Image = My.Resources.s
        Else
            Me.LabelSn.Hide()
            Dim msg As String = String.Empty
            ' Connect fills msg by reference. Only CONNECT_STATUS_1 leads to the red INFO_3 text
            ' and the f icon; any other reply shows INFO_11 in black.
            Connect(msg)
            If msg = My.Settings.CONNECT_STATUS_1 Then
                Me.License.Text = My.Settings.INFO_3
                Me.License.ForeColor = System.Drawing.Color.Red
                Me.PicBoxIcon.Image = My.Resources.f
            Else
                Me.License.Text = My.Settings.INFO_11
                Me.License.ForeColor = System.Drawing.Color.Black
                Me.PicBoxIcon.Image = My.Resources.s
            End If
        End If
    End Sub

    Private Sub FormAbout_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.F1 Then
            SetHotColor()
            e.Handled = True
        End If
    End Sub

    Private Sub FormAbout_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Load
        Version.Text = thisAsm.product & " [" & thisAsm.version & "]"
        Copyright.Text = thisAsm.copyright

        Dim valid As String = WELLANO_Config.runtime.version
        ' Keeps the text before the first dot, so 3.2.1 gives 3. A version with no dot makes
        ' IndexOf return -1, and Substring then throws.
        valid = valid.Substring(0, valid.IndexOf("."))

        StateChanged()

        ToolTips.SetToolTip(ActivateLink, My.Settings.INFO_4)
        ToolTips.SetToolTip(OrderLink, My.Settings.INFO_5)
    End Sub

    Private Sub ActivateLink_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ActivateLink.LinkClicked
        Dim frm As New FrmSn
        frm.ShowDialog()

        ' ShowDialog blocks, so the status is read again only after FrmSn closes.
        StateChanged()
    End Sub

End Class
