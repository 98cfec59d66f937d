''' <summary>
''' Wait dialog that starts its BackgroundWorker on load. The owner handles the worker's events, and
''' the Set methods may be called from any thread.
''' </summary>
Public Class FormWait
    Friend doWorkArg As System.Object

    ''' <summary>
    ''' Errors during construction are only logged, never rethrown. Without ShowProgress the bar and
    ''' percent label stay hidden.
    ''' </summary>
    Sub New(Optional ByVal ShowProgress As Boolean = False)
        Try
            InitializeComponent()
            Progress.Visible = ShowProgress
            PercentCompleted.Visible = ShowProgress
        Catch ex As Exception
            WELLANO_Config.runtime.log(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' This only requests cancellation. The DoWork handler must check CancellationPending, and the
    ''' worker may still run after the form hides.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        SetStatusInfo("Canceling ...")
        Cancel.Enabled = False
        worker.CancelAsync()
        Call Set2Hide()
    End Sub

    ' define inner delegate handler - to avoid cross thread crashes
    Private Delegate Sub SetVisibleCallBack()
    Private Delegate Sub SetTextCallBack(ByVal [text] As String)
    Private Delegate Sub SetPercentageCallBack(ByVal percentage As Integer)

    Public Sub Set2Show()
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.InvokeRequired Then
            Dim d As New SetVisibleCallBack(AddressOf Set2Show)
            ' Invoke blocks the calling thread until the UI thread has run this call.
            Me.Invoke(d, Nothing)
        Else
            Visible = True
        End If
    End Sub

    Public Sub Set2Hide()
        ' InvokeRequired required compares the thread ID of the
        ' calling thread to the thread ID of the creating thread.
        ' If these threads are different, it returns true.
        If Me.InvokeRequired Then
            Dim d As New SetVisibleCallBack(AddressOf Set2Hide)
            Me.Invoke(d, Nothing)
        Else
            Visible = False
        End If
    End Sub

    Public Sub SetTitle(ByVal [text] As String)
        If Me.InvokeRequired Then
            Dim d As New SetTextCallBack(AddressOf SetTitle)
            Me.Invoke(d, New Object() {[text]})
        Else
            Me.Text = [text]
            Me.Refresh()
        End If
    End Sub

    Public Sub SetStatusInfo(ByVal [text] As String)
        If Me.InvokeRequired Then
            Dim d As New SetTextCallBack(AddressOf SetStatusInfo)
            Me.Invoke(d, New Object() {[text]})
        Else
            info.Text = [text]
            Me.Refresh()
        End If
    End Sub

    Public Sub SetPercentage(ByVal percentage As Integer)
        If Me.InvokeRequired Then
            Dim d As New SetPercentageCallBack(AddressOf SetPercentage)
            Me.Invoke(d, New Object() {percentage})
        Else
            Me.Percentage = percentage
        End If
    End Sub

    ''' <summary>
    ''' The value is clamped to the bar's range. With the default 0 to 100, 150 shows 100% and -5
    ''' shows 0%.
    ''' </summary>
    Private WriteOnly Property Percentage() As Integer
        Set(ByVal Value As Integer)
            If Value > Progress.Maximum Then
                Value = Progress.Maximum
            ElseIf Value < Progress.Minimum Then
                Value = Progress.Minimum
            End If
            Progress.Value = Value
            Progress.Update()
            ' The label shows the clamped value, so it always matches the bar.
            PercentCompleted.Text = Value.ToString & "%"
            Me.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' doWorkArg must be set before the form is shown. Nothing starts the worker without an
    ''' argument.
    ''' </summary>
    Private Sub FormWait_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If doWorkArg Is Nothing Then
            worker.RunWorkerAsync()
        Else
            worker.RunWorkerAsync(doWorkArg)
        End If
    End Sub

End Class
