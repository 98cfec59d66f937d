''' <summary>
''' Form that splits a dash-separated registration code across six text boxes, joins them back, and
''' stores the code and name in ModPicture when Register is clicked. The constructor must fill the
''' TextBoxRegCodes array before SerialTextBox is assigned, because the property and the handlers
''' index that array. After registering, the form shows one of two settings messages depending on
''' ModPretty.WinBorderStyle.
''' </summary>
Public Class FrmSn

  ''' <summary>
  ''' An upper bound of 5 gives six slots, indices 0 to 5.
  ''' </summary>
  Private TextBoxRegCodes As TextBox() = New TextBox(5) {}

  Private Sub TextBoxRegCode1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxRegCode1.TextChanged
    TextBoxRegCode1.Text = TextBoxRegCode1.Text.Trim
    If Len(TextBoxRegCode1.Text) > 0 Then
      ' Pasting "AB-CD-EF" into the first box fills boxes 1 to 3 with AB, CD and EF, and pieces
      ' past the sixth are dropped; writing AB back into this box raises this handler once more
      ' with a single piece.
      Dim strs As String() = TextBoxRegCode1.Text.Split(New Char() {Microsoft.VisualBasic.ChrW(45)})
      If (strs.Length > 0) Then
        For i As Integer = 0 To TextBoxRegCodes.Length - 1
          If (i < strs.Length) Then
            TextBoxRegCodes(i).Text = strs(i).Trim
          End If
        Next
      End If
    End If
  End Sub

  Public Sub New()
    ' This call is required by the designer.
    InitializeComponent()

    'create a array references of reg keys
    TextBoxRegCodes(0) = TextBoxRegCode1
    TextBoxRegCodes(1) = TextBoxRegCode2
    TextBoxRegCodes(2) = TextBoxRegCode3
    TextBoxRegCodes(3) = TextBoxRegCode4
    TextBoxRegCodes(4) = TextBoxRegCode5
    TextBoxRegCodes(5) = TextBoxRegCode6

    ButtonRegister.Show()
    ButtonRegistering.Hide()
    TextBoxName.Text = ModPicture.Name
    SerialTextBox = ModPicture.Sn
  End Sub

  Private Property SerialTextBox() As String

    Get
      Dim strSN As String = String.Empty
      For i As Integer = 0 To TextBoxRegCodes.Length - 1
        If (i = 0) Then
          strSN = TextBoxRegCodes(i).Text.Trim
        Else
          ' Five dashes are always emitted, so six empty boxes give "-----".
          strSN = strSN + Microsoft.VisualBasic.ChrW(45) + TextBoxRegCodes(i).Text.Trim
        End If
      Next
      Return strSN
    End Get

    Set(ByVal value As String)
      'reset all
      For I As Integer = 0 To TextBoxRegCodes.Length - 1
        ' Cleared first so that a code with fewer pieces leaves the later boxes empty.
        TextBoxRegCodes(I).Text = ""
      Next

      value = value.Trim()
      If Len(value) > 0 Then
        Dim strs As String() = value.Split(New Char() {Microsoft.VisualBasic.ChrW(45)})
        If (strs.Length > 0) Then
          For i As Integer = 0 To TextBoxRegCodes.Length - 1
            If (i < strs.Length) Then
              TextBoxRegCodes(i).Text = strs(i).Trim
            End If
          Next
        End If
      End If
    End Set
  End Property

  Private Sub ColorScheme(ByVal enable As Boolean)
    TextBoxName.Enabled = enable
    For I As Integer = 0 To TextBoxRegCodes.Length - 1
      TextBoxRegCodes(I).Enabled = enable
    Next
  End Sub

  Private Sub ButtonRegister_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonRegister.Click
    ModPicture.Sn = SerialTextBox
    ModPicture.Name = TextBoxName.Text.Trim()
    ' Length - 1 is 5, the length of "-----", so this matches only when every box is empty;
    ' ModPicture.Sn is already stored by then.
    If Len(ModPicture.Sn) = TextBoxRegCodes.Length - 1 Then
      MessageBox.Show("Missing values", "Information", MessageBoxButtons.OK, MessageBoxIcon.Warning)
      Exit Sub
    End If
    'hide & show
    ButtonRegister.Hide()
    ButtonRegistering.Show()

    'Color scheme
    Call Me.ColorScheme(False)

    ' With no border, INFO_7 is shown and the form closes; otherwise INFO_8 is shown and the form
    ' stays open.
    If (ModPretty.WinBorderStyle = FormBorderStyle.None) Then
      'hide & show
      ButtonRegistering.Hide()
      ButtonRegister.Show()

      'Color scheme
      Call Me.ColorScheme(True)

      MessageBox.Show(My.Settings.INFO_7, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
      Me.Close()
    Else
      'hide & show
      ButtonRegistering.Hide()
      ButtonRegister.Show()

      'Color scheme
      Call Me.ColorScheme(True)

      MessageBox.Show(My.Settings.INFO_8, "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End If
  End Sub

  Private Sub LinkLabelClear_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabelClear.LinkClicked
    For I As Integer = 0 To TextBoxRegCodes.Length - 1
      If Not IsNothing(TextBoxRegCodes(I)) Then
        TextBoxRegCodes(I).Text = String.Empty
      End If
    Next
  End Sub

End Class
