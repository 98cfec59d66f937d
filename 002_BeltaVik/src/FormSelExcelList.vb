''' <summary>
''' Picks a CSV mailing list (as a spreadsheet saves it) and asks which column holds the addresses
''' and whether the first row is a header. List becomes "path,CSV,&lt;column from 0&gt;,HEADER" (or
''' NOHEADER), the form FormPickSchedule.ValidateMailingList and the DL export use.
''' </summary>
Public Class FormSelExcelList

    Protected Overrides ReadOnly Property Filter() As String
        Get
            Return "CSV Files (*.csv)|*.csv"
        End Get
    End Property

    Protected Overrides Function ListValue(ByVal file As String) As String
        Return file & ",CSV," & ComboBoxColumn.SelectedIndex & "," & If(CheckBoxHeader.Checked, "HEADER", "NOHEADER")
    End Function

    ''' <summary>
    ''' Offers the first row's fields as the columns to choose from.
    ''' </summary>
    Private Sub TextBoxPath_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxPath.TextChanged
        ComboBoxColumn.Items.Clear()
        If Not IO.File.Exists(TextBoxPath.Text) Then Return
        CheckBoxHeader.Checked = ModMailingList.HasHeader(TextBoxPath.Text)
        Using parser As New FileIO.TextFieldParser(TextBoxPath.Text)
            parser.SetDelimiters(",")
            ComboBoxColumn.Items.AddRange(parser.ReadFields())
        End Using
        ComboBoxColumn.SelectedIndex = 0
    End Sub
End Class
