' The ReportHistory library's example: a window hosting the Reports control over the report
' folders of the root folder named on the command line.
Module Example
    <STAThread>
    Sub Main(ByVal args As String())
        Dim window As New Form With {.Text = "Report history - " & args(0), .AutoSize = True}
        window.Controls.Add(New ReportHistory.Reports(args(0)))
        Application.Run(window)
    End Sub
End Module
