' Shows a wait dialog that starts a background worker when the form loads, and can show a progress
' bar with a percentage label. Other threads can change its title, status text, percentage and
' visibility. Each public setter checks InvokeRequired and, when needed, calls itself again on the
' form's thread through a matching private delegate. Set doWorkArg before the form loads so the
' worker receives it. Cancel only asks the worker to stop, then hides the form.
Imports System
Imports System.Windows.Forms
Imports System.Threading
Imports System.ComponentModel

Public Class FormWait

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ShowProgress is applied only here, so a form built without it keeps the bar and percentage
    ''' label hidden.
    ''' </summary>
    Public Sub New(Optional ByVal ShowProgress As Boolean = False)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Progress.Visible = ShowProgress
        PercentCompleted.Visible = ShowProgress

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Passed to the worker when the form loads; if it is left Nothing, the worker starts without
    ''' an argument.
    ''' </summary>
    Friend doWorkArg As Object


    ''' <summary>
    ''' Cancellation is only requested, so the worker's own code has to notice it. The button is
    ''' disabled so a second click cannot repeat the request, and the form is hidden rather than
    ''' closed.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.SetStatusInfo("Canceling ...")
        Cancel.Enabled = False
        worker.CancelAsync()
        Me.Set2Hide()

    End Sub

    ''' <summary>
    ''' Set2Show and Set2Hide use the parameterless delegate to move the call to the form's thread.
    ''' </summary>
    Public Sub Set2Show()
        If Me.InvokeRequired Then
            Me.Invoke(New SetVisibleCallBack(AddressOf Set2Show))
        Else
            Me.Visible = True
        End If

    End Sub

    Public Sub Set2Hide()
        If Me.InvokeRequired Then
            Me.Invoke(New SetVisibleCallBack(AddressOf Set2Hide))
        Else
            Me.Visible = False
        End If

    End Sub

    Public Sub SetTitle(ByVal text As String)
        If Me.InvokeRequired Then
            ' Invoke is synchronous, so the calling thread waits until the form's thread has set
            ' the text and redrawn.
            Me.Invoke(New SetTextCallBack(AddressOf SetTitle), New Object() {text})
        Else
            Me.Text = text
            Me.Refresh()
        End If

    End Sub

    Public Sub SetStatusInfo(ByVal text As String)
        If Me.InvokeRequired Then
            Me.Invoke(New SetTextCallBack(AddressOf SetStatusInfo), New Object() {text})
        Else
            Me.info.Text = text
            Me.Refresh()
        End If

    End Sub


    ''' <summary>
    ''' The integer is boxed into the argument array for the delegate and applied through the
    ''' clamping Percentage setter.
    ''' </summary>
    Public Sub SetPercentage(ByVal percentage As Integer)
        If Me.InvokeRequired Then
            Me.Invoke(New SetPercentageCallBack(AddressOf SetPercentage), New Object() {percentage})
        Else
            Me.Percentage = percentage
        End If

    End Sub


    Private Delegate Sub SetVisibleCallBack() 'makes it possible to call by a other thread. 
    Private Delegate Sub SetTextCallBack(ByVal text As String) 'makes it possible to call by a other thread. 
    Private Delegate Sub SetPercentageCallBack(ByVal percentage As Integer) 'makes it possible to call by a other thread.

    ''' <summary>
    ''' Clamps the value to the bar's range before assigning it. With Minimum 0 and Maximum 100, 140
    ''' shows as 100% and -5 as 0%. The label shows the clamped value, not the one requested.
    ''' </summary>
    Private WriteOnly Property Percentage() As Integer
        Set(ByVal value As Integer)
            If value > Me.Progress.Maximum Then
                value = Me.Progress.Maximum
            ElseIf value < Me.Progress.Minimum Then
                value = Me.Progress.Minimum
            End If
            Me.Progress.Value = value
            Me.Progress.Update()
            Me.PercentCompleted.Text = value.ToString() & "%"
            Me.Refresh()
        End Set

    End Property

    ''' <summary>
    ''' Starting the worker from Load ties the background work to the form's first load.
    ''' </summary>
    Private Sub FormWait_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        If doWorkArg Is Nothing Then
            worker.RunWorkerAsync()
        Else
            worker.RunWorkerAsync(doWorkArg)
        End If

    End Sub

End Class
