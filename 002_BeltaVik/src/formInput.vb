Public Class FormInput

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Sub New(ByVal formTitle As String, ByVal topic As String, ByVal brief As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Text = formTitle
        LabelHeading.Text = topic
        LabelInfo.Text = brief

    End Sub

    Private inputStr As String

    Private Sub FormInput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = Nothing
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        If Len(TextBoxInput.Text) > 0 Then
            TextBoxInput.Text = TextBoxInput.Text.Trim
        End If
        ' The box is trimmed first, so an entry of only spaces comes back as an empty string.
        inputStr = TextBoxInput.Text
        Me.Close()
    End Sub

    ''' <summary>
    ''' Nothing until OK is clicked and stays Nothing after Cancel, so check the dialog result
    ''' before reading it.
    ''' </summary>
    Public ReadOnly Property InputText As String
        Get
            Return inputStr
        End Get
    End Property


    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub
End Class
