' Loads a welcome form that turns two status and progress values into clamped progress-bar
' positions, fills the trial-period labels and shows a web page. The load handler sets both bars
' before calling ShowWeb, which reads the bar values back, so that order matters. The page comes
' from a remote URL when a ping succeeds and from a file under the executing path otherwise.
Imports System.Net
Imports BeltaVikHelp
Public Class FormWelcome
    Private Sub FormWelcome_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Me.Icon = Nothing

            Dim CONNECT_STATUS As String = String.Empty
            Dim CONNECT_PROGRESS As Double = 0

            Dim DAY_STATUS As String = String.Empty
            Dim DAY_PROGRESS As Double = 0

            ' The two variables are passed to CImage and then read back. Math.Round rounds halves
            ' to even, and the result is clamped to the bar's range, so 120 on a bar with Maximum
            ' 100 becomes 100.
            CImage(CONNECT_STATUS, CONNECT_PROGRESS)
            Dim iprogress As Integer = Math.Round(Double.Parse(CONNECT_PROGRESS))
            If iprogress > ProgressTime.Maximum Then
                iprogress = ProgressTime.Maximum
            ElseIf iprogress < ProgressTime.Minimum Then
                iprogress = ProgressTime.Minimum
            End If
            ProgressTime.Value = iprogress

            DImage(DAY_STATUS, DAY_PROGRESS)
            iprogress = Math.Round(Double.Parse(DAY_PROGRESS))
            If iprogress > ProgressDay.Maximum Then
                iprogress = ProgressDay.Maximum
            ElseIf iprogress < ProgressDay.Minimum Then
                iprogress = ProgressDay.Minimum
            End If
            ProgressDay.Value = iprogress
            ' If either status matches CONNECT_STATUS_1, ShowWeb takes its full-bar branch, unless
            ' that setting equals CONNECT_STATUS.
            If DAY_STATUS = My.Settings.CONNECT_STATUS_1 Or CONNECT_STATUS = My.Settings.CONNECT_STATUS_1 Then
                ShowWeb(My.Settings.CONNECT_STATUS_1)
            Else

                ShowWeb(My.Settings.CONNECT_STATUS)
            End If


            Dim url = My.Settings.URL_1003
            ' Both a failed ping and a PingException fall back to the local page. FormBorderStyle
            ' is set only when no exception occurred.
            If My.Computer.Network.Ping(My.Settings.TelmeVioDomain, My.Settings.PingTimeout) Then

                Html.Navigate(url)
            Else
                Html.Navigate(WELLANO_Config.ExecutingPath & My.Settings.URL_1004)
            End If


            Me.FormBorderStyle = FormBorderStyle.FixedSingle

        Catch ex As Net.NetworkInformation.PingException
            Html.Navigate(WELLANO_Config.ExecutingPath & My.Settings.URL_1004)
        Catch ex As Exception

            MsgBox(ex.Message)
            runtime.log(ex.ToString)

        End Try


    End Sub

    Private Sub ButtonLater_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLater.Click
        Me.Close()
    End Sub

    Private Sub ButtonBuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBuy.Click

        SetGreenColor()

    End Sub
    ''' <summary>
    ''' Returns True only for an HTTP 200 response. Any exception is logged and gives False, and
    ''' Finally closes the response.
    ''' </summary>
    Private Function DetectNetConnection(ByVal url As String) As Boolean
        Dim res As Boolean = False
        Dim httpWebReq As HttpWebRequest
        Dim httpWebRes As HttpWebResponse = Nothing
        Try
            httpWebReq = WebRequest.Create(url)
            httpWebRes = httpWebReq.GetResponse()
            If (httpWebRes.StatusCode = HttpStatusCode.OK) Then res = True
            Return res
        Catch ex As Exception
            runtime.log(ex.ToString)
            Return res
        Finally
            If httpWebRes IsNot Nothing Then
                httpWebRes.Close()
            End If
            httpWebRes = Nothing
        End Try
    End Function
    Private Sub ShowWeb(ByVal conn As String)
        If conn = My.Settings.CONNECT_STATUS Then
            ' Bar percentages become used units that are subtracted from the label maxima: a
            ' ProgressTime of 40 gives 6 units, so a LabelMaxRun of 15 leaves 9. Day, Time and
            ' TrialPeriod act as format templates.
            Dim prun As Integer = ProgressTime.Value / (100) * 15
            Dim prDay As Integer = ProgressDay.Value / (100) * 30
            prun = Integer.Parse(LabelMaxRun.Text) - (prun)
            prDay = Integer.Parse(LabelMaxDay.Text) - (prDay)
            Day.Text = String.Format(Day.Text, prDay.ToString)
            Time.Text = String.Format(Time.Text, prun.ToString)
            TrialPeriod.Text = String.Format(TrialPeriod.Text, LabelMaxDay.Text, LabelMaxRun.Text)
        Else
            TrialPeriod.Text = My.Settings.SAY_HELLO
            TrialPeriod.ForeColor = System.Drawing.Color.Blue
            Day.Text = String.Format(Day.Text, "0")
            Time.Text = String.Format(Time.Text, "0")
            ProgressDay.Value = ProgressDay.Maximum
            ProgressTime.Value = ProgressTime.Maximum
        End If

    End Sub
End Class
