Imports System.Diagnostics.Process
Imports System.Environment
Imports System.Windows.Forms.Form

Public Class Uninstall

    ' Konstruktor ------------------------------------------------------------------
    Public Sub New()

        InitializeComponent()

        ' Command-line arguments are read only when both settings are empty.
        If My.Settings.ProductCode = String.Empty AndAlso _
           My.Settings.ProgramName = String.Empty _
           Then

            Dim args As String() = System.Environment.GetCommandLineArgs
            ' args(0) is the executable path, so two user arguments need a length of 3.
            If IsNothing(args) OrElse args.Length < 3 Then
                MessageBox.Show( _
                    "Usage: uninstall.exe <program name> <msi product code>", _
                    "Uninstall", _
                    MessageBoxButtons.OK, _
                    MessageBoxIcon.Error _
                )
                Environment.Exit(1)
            End If

            progName = args(1)
            msiProductCode = args(2)

        Else

            progName = My.Settings.ProgramName
            msiProductCode = My.Settings.ProductCode

        End If

        ' Set the name of the program in title & labels
        Me.Text = String.Format(Me.Text, progName)
        ' Runs after InitializeComponent, which sets the "{0}" templates.
        Me.ConfirmRemoveProgNameLabel.Text = String.Format(Me.ConfirmRemoveProgNameLabel.Text, progName)

    End Sub

    ' Indstillinger -----------------------------------------------------------------
    Private progName As String
    Private msiProductCode As String

    ' Funktioner --------------------------------------------------------------------
    Private Sub UninstallNow()
        Me.TabWizard.SelectedTab = Me.TabPage2
        Me.Worker.RunWorkerAsync()
    End Sub

    ' Events ------------------------------------------------------------------------
    Private Sub NoUninstallButton_Click(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) _
                                        Handles NoUninstallButton.Click
        Me.Close()
    End Sub

    Private Sub YesUninstallButton_Click(ByVal sender As System.Object, _
                                         ByVal e As System.EventArgs) _
                                         Handles YesUninstallButton.Click
        UninstallNow()
    End Sub

    Private Sub ExitSuccessButton_Click(ByVal sender As System.Object, _
                                        ByVal e As System.EventArgs) _
                                        Handles ExitSuccessButton.Click
        Me.Close()
    End Sub

    Private Sub CancelUninstallButton_Click(ByVal sender As System.Object, _
                                            ByVal e As System.EventArgs) _
                                            Handles CancelUninstallButton.Click
        Me.Worker.CancelAsync()
    End Sub

    Private Sub Worker_DoWork(ByVal sender As System.Object, _
                              ByVal e As System.ComponentModel.DoWorkEventArgs) _
                              Handles Worker.DoWork
        Dim productGuid As Guid
        ' If the code is not a GUID, MsiExec is never started and the run fails with that error.
        If Not Guid.TryParse(msiProductCode, productGuid) Then
            Throw New ArgumentException("""" & msiProductCode & """ is not a valid msi product code.")
        End If
        ' The file name goes apart from the arguments, so it needs no quotes. Format "B" gives the
        ' braced GUID form, and /qn /x removes the product with no Windows Installer UI.
        Dim MsiExecProcess As Process = _
            Process.Start(SystemDirectory & "\MsiExec.exe", _
                          "/qn /x " & productGuid.ToString("B").ToUpper())
        ' WaitForExit returns True once MsiExec ends, so the loop wakes every
        ' Wait4Exit_TimeoutInterval milliseconds only to check for cancellation. Leaving the loop
        ' does not stop MsiExec.
        Do While Not MsiExecProcess.WaitForExit(My.Settings.Wait4Exit_TimeoutInterval)
            If MsiExecProcess.HasExited Then
                Exit Do
            End If
            If Worker.CancellationPending Then
                e.Cancel = True
                Exit Do
            End If
        Loop
        ' A cancelled run leaves MsiExec running, with no exit code yet. Once it has ended, 0 is success
        ' (1641 and 3010 too, with a restart to finish); any other code fails the run.
        Dim exitCode As Integer = If(e.Cancel, 0, MsiExecProcess.ExitCode)
        MsiExecProcess.Dispose()
        If Array.IndexOf(New Integer() {0, 1641, 3010}, exitCode) < 0 Then
            Throw New InvalidOperationException("MsiExec.exe ended with error code " & exitCode & ".")
        End If
    End Sub

    Private Sub Worker_RunWorkerCompleted(ByVal sender As System.Object, _
                                          ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) _
                                          Handles Worker.RunWorkerCompleted
        ' This runs after a finished, cancelled or failed uninstall alike: only a finished one reaches the
        ' done page; a failed one shows its error, and both go back to the first page.
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message, "Uninstall", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        If e.Error IsNot Nothing OrElse e.Cancelled Then
            Me.TabWizard.SelectedTab = Me.TabPage1
            Return
        End If
        Me.TabWizard.SelectedTab = Me.TabPage3
    End Sub

End Class
