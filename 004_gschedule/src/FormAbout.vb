Public Class FormAbout

    Public Sub New()
        InitializeComponent()
        ' Set after InitializeComponent, which would otherwise reset these labels to the designer
        ' text.
        VersionLabel.Text = "Version: " & My.Application.Info.Version.ToString
        CreditLabel.Text = My.Application.Info.Copyright
    End Sub
End Class
