''' <summary>
''' Loads a web page into an embedded browser and then replaces the HTML body of the Outlook mail
''' open in the inspector with that page's source. The mail is taken from the inspector once, at
''' construction, and both buttons act on that item.
''' </summary>
Public Class FormWeb
    Dim oMail As Outlook.MailItem

    Public Sub New(ByVal inspector As Outlook.Inspector)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        oMail = inspector.CurrentItem
    End Sub

    Private Sub TextBoxURL_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxURL.Enter
        ' Only the grey hint is replaced; an address typed before stays.
        If TextBoxURL.ForeColor = Color.Black Then Exit Sub
        TextBoxURL.ForeColor = Color.Black
        TextBoxURL.Text = "http://"
    End Sub

    Private Sub ButtonGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGo.Click
        Dim strURL As String = TextBoxURL.Text

        If Not strURL.StartsWith("http://") AndAlso Not strURL.StartsWith("https://") Then
            strURL = "http://" & strURL
        End If

        Try
            WebBrowser1.Navigate(strURL)
        Catch ex As System.UriFormatException
            MessageBox.Show(ex.ToString, "Error", MessageBoxButtons.OK)
            WELLANO_Config.runtime.log("FormWeb.ButtonGo_Click", "Exception: " & ex.ToString)
        End Try
    End Sub

    Private Sub ButtonAddToEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddToEmail.Click
        If Not IsNothing(oMail) Then
            ' The existing body is overwritten, not appended to; with no mail captured the form
            ' just closes.
            oMail.HTMLBody = WebBrowser1.DocumentText
        End If
        Me.Close()
    End Sub
End Class
