Imports System.IO

''' <summary>
''' Sends the draft through Outlook itself instead of the sending engine: one mail per address of
''' the list in To, each a copy of the draft with its #FIELD# tags filled from that address's row.
''' </summary>
Public Class WELLANO_SendWithOutlook
    Private m_inspector As Outlook.Inspector

    Public Sub New(ByVal inspector As Outlook.Inspector)
        m_inspector = inspector
    End Sub

    Public Sub SendByOutlook()
        If WinFormState <> FormWindowState.Normal Then
            Dim res As String = String.Empty
            Connect(res)
            If res = My.Settings.CONNECT_STATUS_1 Then
                Show()
                Exit Sub
            End If
        End If
        Dim mailingList As String = WELLANO_SendBeltaVik.GetMailingList(m_inspector)
        If mailingList = "" Then Exit Sub

        ' "path,TEXT" or "path,CSV,<address column from 0>,HEADER|NOHEADER"
        Dim spec() As String = Split(mailingList, ",")
        Dim col As Integer = If(spec(1) = "CSV", CInt(spec(2)), 0)
        Dim names() As String = Nothing
        Dim template As String = WELLANO_Config.PreviewPath & "\outlook.msg"
        Dim draft As Outlook.MailItem = m_inspector.CurrentItem
        draft.SaveAs(template)
        Using parser As New FileIO.TextFieldParser(spec(0))
            parser.SetDelimiters(",")
            If spec(1) = "CSV" AndAlso spec(3) = "HEADER" Then names = parser.ReadFields()
            Do Until parser.EndOfData
                Dim row() As String = parser.ReadFields()
                If row.Length <= col OrElse row(col).Trim = "" Then Continue Do
                Dim oMail As Outlook.MailItem = m_inspector.Application.CreateItemFromTemplate(template)
                oMail.To = row(col).Trim
                oMail.Subject = Merge(oMail.Subject, names, row, col)
                If oMail.BodyFormat = Outlook.OlBodyFormat.olFormatHTML Then
                    oMail.HTMLBody = Merge(oMail.HTMLBody, names, row, col)
                Else
                    oMail.Body = Merge(oMail.Body, names, row, col)
                End If
                oMail.Send()
            Loop
        End Using
        File.Delete(template)
    End Sub

    ''' <summary>
    ''' Header names are taken as the tag list shows them: upper case, spaces as underscores.
    ''' </summary>
    Private Function Merge(ByVal text As String, ByVal names() As String, ByVal row() As String, ByVal col As Integer) As String
        If IsNothing(text) Then Return text
        If Not IsNothing(names) Then
            For i As Integer = 0 To Math.Min(names.Length, row.Length) - 1
                text = text.Replace("#" & names(i).Trim.ToUpper.Replace(" ", "_") & "#", row(i))
            Next
        End If
        Return text.Replace("#EMAIL_ADDRESS#", row(col).Trim)
    End Function
End Class
