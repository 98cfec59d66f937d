Imports System.IO

''' <summary>
''' Picks a text mailing list (one address a line) for the To field. OK records it in
''' WELLANO_Config.MailingList as "path,TEXT" and remembers its folder; Cancel leaves SelectedPath at
''' the To field's current text, so the caller's To stays as it was.
''' </summary>
Public Class FormSelTextList

    Private m_selectedPath As String

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        On Error Resume Next
        m_selectedPath = oApp.ActiveInspector.CurrentItem.To
    End Sub

    Public ReadOnly Property SelectedPath() As String
        Get
            Return m_selectedPath
        End Get
    End Property

    Protected Overridable ReadOnly Property Filter() As String
        Get
            Return "Text Files (*.txt, *.text)|*.txt; *.text"
        End Get
    End Property

    ''' <summary>
    ''' The registry value List for the chosen file.
    ''' </summary>
    Protected Overridable Function ListValue(ByVal file As String) As String
        Return file & ",TEXT"
    End Function

    Private Sub ButtonBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonBrowse.Click
        Dim oFile As New OpenFileDialog
        With oFile
            .Title = Text
            .CheckPathExists = True
            .CheckFileExists = True
            .Filter = Filter
            .InitialDirectory = WELLANO_Config.MailingListDir
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                TextBoxPath.Text = .FileName
            End If
        End With
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        If TextBoxPath.Text.Length > 0 Then
            m_selectedPath = TextBoxPath.Text
            WELLANO_Config.MailingListDir = Path.GetDirectoryName(m_selectedPath)
            WELLANO_Config.MailingList = ListValue(m_selectedPath)
        End If
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub
End Class
