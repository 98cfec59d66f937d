''' <summary>
''' Shows a dialog whose link text opens the given address in Internet Explorer. The caller shows
''' it, then reads DisplayAgain, which becomes False only when OK is pressed with the checkbox
''' ticked.
''' </summary>
Public Class FormMessageBox
    Dim urlInfo, urlLink As String
    Dim showMsgAgain As Boolean = True

    Protected Sub New()
        InitializeComponent()
    End Sub

#Region " Windows Form Designer generated code "

    Public Sub New(urlInfo As String, url As String, Optional showMsgAgain As Boolean = False)
        Me.urlInfo = urlInfo
        Me.urlLink = url
        InitializeComponent()
        ' The optional argument only sets the checkbox's visibility, and the field keeps its True
        ' default.
        Me.CheckBoxDontShowMsgAgain.Visible = showMsgAgain
    End Sub

    Private Sub url_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles url.LinkClicked
        Try
            Process.Start("iexplore.exe", urlLink)
        Catch ex As Exception
            ' A failed launch is reported and logged with the address rather than rethrown.
            MessageBox.Show(ex.Message, WELLANO_Config.runtime.title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            WELLANO_Config.runtime.log("url = " + urlLink)
            WELLANO_Config.runtime.log(ex.ToString)
        End Try
    End Sub

#End Region

    Private Sub FormMessageBox_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = Nothing
        url.Text = urlInfo
    End Sub

    Public ReadOnly Property DisplayAgain As Boolean
        Get
            Return showMsgAgain
        End Get
    End Property

    Private Sub ButtonOK_Click(sender As System.Object, e As System.EventArgs) Handles ButtonOK.Click
        ' Closing the dialog any other way leaves DisplayAgain True.
        showMsgAgain = Not CheckBoxDontShowMsgAgain.Checked
        Me.Close()
    End Sub
End Class
