''' <summary>
''' Delivery reports grouped by date: 001's Reports control over the session folders.
''' Double-clicking a report opens its report.html.
''' </summary>
Public Class FormReportsByDate
    Inherits Form
    Sub New()
        Dim reports As New ReportHistory.Reports(WELLANO_Config.SessionPath, False)
        Text = "Reports By Date"
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        ClientSize = reports.Size
        Controls.Add(reports)
    End Sub
End Class
