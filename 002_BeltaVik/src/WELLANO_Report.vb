Imports System.IO
Imports System.Xml

''' <summary>
''' Report listing: one XML file of the session folders that hold a report.html, styled by
''' userPath\report.xsl.
''' </summary>
Public Class WELLANO_Report
    Public Const listingFile As String = "report.xml"

    ''' <summary>
    ''' Writes userPath\report.xml with a report element (campaign, date, link) per session folder
    ''' that has a report.html, newest name first, and returns its path; Nothing when no folder has
    ''' one. The campaign is the first line of campaign.info, else the folder name.
    ''' </summary>
    Public Function Serialize(ByVal sessionPath As String) As String
        Dim folders() As String = Directory.GetDirectories(sessionPath)
        Array.Sort(folders)
        Array.Reverse(folders)
        Dim listing As String = WELLANO_Config.runtime.userPath & "\" & listingFile
        Dim w As XmlWriter = Nothing
        For Each folder As String In folders
            Dim report As String = folder & "\report.html"
            If File.Exists(report) Then
                If w Is Nothing Then
                    w = XmlWriter.Create(listing, New XmlWriterSettings With {.Indent = True})
                    w.WriteProcessingInstruction("xml-stylesheet", "type=""text/xsl"" href=""report.xsl""")
                    w.WriteStartElement("reports")
                End If
                Dim campaign As String = Path.GetFileName(folder)
                If File.Exists(folder & "\campaign.info") Then
                    Using sr As New StreamReader(folder & "\campaign.info")
                        campaign = sr.ReadLine
                    End Using
                End If
                w.WriteStartElement("report")
                w.WriteElementString("campaign", Trim(campaign))
                w.WriteElementString("date", Directory.GetCreationTime(folder).ToString("yyyy-MM-dd HH:mm"))
                w.WriteElementString("link", report)
                w.WriteEndElement()
            End If
        Next
        If w Is Nothing Then Return Nothing
        w.WriteEndElement()
        w.Close()
        Return listing
    End Function
End Class
