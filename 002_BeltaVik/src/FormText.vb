''' <summary>
''' Dialog that replaces the body of the mail open in the given inspector with pasted HTML.
''' </summary>
Public Class FormText
    Dim oMail As Outlook.MailItem

    ''' <summary>
    ''' The mail item is captured once here, so later changes to the inspector are not followed.
    ''' </summary>
    Public Sub New(ByVal inspector As Outlook.Inspector)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        oMail = inspector.CurrentItem
    End Sub

    Private Sub ButtonAddHTML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddHTML.Click
        If Not IsNothing(oMail) Then
            ' This replaces the whole existing body; nothing is appended.
            oMail.HTMLBody = TextBoxHTMLSource.Text
        End If
        Me.Close()
    End Sub

    Private Sub TextBoxHTMLSource_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxHTMLSource.Enter
        ' Only the gray placeholder is cleared, on the first entry; text entered since stays.
        If TextBoxHTMLSource.ForeColor <> Color.DarkGray Then Return
        TextBoxHTMLSource.ForeColor = Color.Black
        TextBoxHTMLSource.Text = ""
    End Sub
End Class
