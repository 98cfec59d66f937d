Imports System.IO
Imports System.Reflection
Imports System.Xml.Xsl
Imports Xunit
Imports BeltaVik

' The configuration wizard (FormConfig) and the delivery report views (FormReportsByDate, WELLANO_Report).
Public Class ConfigReportTests
    Private ReadOnly configFile As String

    Sub New()
        TestHost.Fresh()
        WELLANO_Config.LoadGlobals()
        configFile = Path.Combine(WELLANO_Config.runtime.userPath, "config.xml")
        WELLANO_Config.Valid = False
    End Sub

    Private Shared Function Field(f As FormConfig, name As String) As Object
        Return GetType(FormConfig).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    ' Fills the wizard, clicks OK and returns the text of the message box shown meanwhile (closed by a timer).
    Private Shared Function Save(smtp As String, connections As String, timeout As String) As String
        Dim shown As String = Nothing
        Using f As New FormConfig
            f.Show()
            Dim entries = {"smtp", smtp, "port", "2525", "password", "Pa55word", "senderName", "Ann Lee", "senderEmail", "ann@example.com", "groupName", "Friends",
                           "keyword", "news", "phases", "Hello" & vbCrLf & vbCrLf & " Bye ", "connections", connections, "timeout", timeout}
            For i = 0 To entries.Length - 1 Step 2
                Field(f, entries(i)).Text = entries(i + 1)
            Next
            Field(f, "bcc").Checked = True
            TestHost.Answering(Sub() CType(f.Controls.Find("ButtonOK", False)(0), Button).PerformClick(),
                               Sub(m)
                                   shown = m.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(m)
                                   m.Close()
                               End Sub)
        End Using
        Return shown
    End Function

    <Fact>
    Public Sub SavedSettingsReadBackAndMarkTheConfigurationValid()
        Assert.Equal("Configurations saved successfully.", Save("127.0.0.1", "7", "300"))
        Dim c = WELLANO_Config.Deserialize()
        Assert.Equal({"127.0.0.1", "2525", "Ann Lee", "ann@example.com", "Friends", "news", "7", "300"},
                     {c.m_emailAccounts.m_smtp, c.m_emailAccounts.m_port, c.m_senderName, c.m_senderEmail, c.m_mailGroupName, c.m_mailHeaderKeyword, CStr(c.m_numConnect), CStr(c.m_serverTimeout)})
        Assert.Equal({"Hello", "Bye"}, c.m_customPhase)
        Assert.True(c.BccMode)
        Assert.True(WELLANO_Config.Valid)
        ' The password reads back, is not kept in clear in config.xml, and reaches the engine's session file.
        Assert.Equal("Pa55word", c.m_emailAccounts.m_password)
        Assert.DoesNotContain("Pa55word", File.ReadAllText(configFile))
        Dim session = Path.GetTempFileName()
        c.m_mailinglist = "list.txt"
        c.SerializeSession(session)
        Assert.Contains("HOST=127.0.0.1,2525,,Pa55word", File.ReadAllLines(session))
    End Sub

    <Theory>
    <InlineData(" ", "7", "2", "Mail Server (SMTP) is a required setting")>
    <InlineData("127.0.0.1", "151", "2", "The number of connections must be between 1 and 150")>
    <InlineData("127.0.0.1", "7", "301", "Server Timeout must be at least 1 minute or less than 300 minutes. ")>
    Public Sub RefusedEntryShowsItsErrorAndSavesNothing(smtp As String, connections As String, timeout As String, message As String)
        Dim before = File.ReadAllText(configFile)
        Assert.Equal(message, Save(smtp, connections, timeout))
        Assert.Equal(before, File.ReadAllText(configFile))
        Assert.False(WELLANO_Config.Valid)
    End Sub

    ' A session folder with a log, a report and (when campaign is given) campaign.info.
    Private Shared Function Session(root As String, name As String, campaign As String) As String
        Dim dir = Path.Combine(root, name)
        Directory.CreateDirectory(dir)
        File.WriteAllText(Path.Combine(dir, "beltavik.log"), "")
        File.WriteAllText(Path.Combine(dir, "report.html"), "<title>BeltaVik report</title>")
        If campaign IsNot Nothing Then File.WriteAllText(Path.Combine(dir, "campaign.info"), campaign & vbCrLf & "second line")
        Return dir
    End Function

    <Fact>
    Public Sub ReportsByDateListsASessionFolder()
        Dim campaign = Path.GetRandomFileName()
        Dim dir = Session(WELLANO_Config.SessionPath, Format(Date.Today, "ddMMyy") & campaign, campaign)
        Using f As New FormReportsByDate
            Dim tree = CType(f.Controls.Find("ReportTree", True)(0), TreeView)
            Assert.Contains(tree.Nodes(0).Nodes.Cast(Of TreeNode), Function(n) n.Text.StartsWith(campaign & "   ["))
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub HostButtonsOpenTheWizardTheByDateDialogAndTheListing()
        Dim m = TestHost.StartAddin()
        Dim shown = TestHost.Answering(Sub()
                                           m.ConfigWizardButton.PerformClick()
                                           m.MenuConfigWizardButton.PerformClick()
                                           m.MenuIConfigWizardButton.PerformClick()
                                           m.RibbonTabConfigWizardButton.PerformClick()
                                           m.MenuReportByDateButton.PerformClick()
                                           m.RibbonTabReportByDateButton.PerformClick()
                                       End Sub)
        Assert.Equal({"Configuration Wizard", "Configuration Wizard", "Configuration Wizard", "Configuration Wizard", "Reports By Date", "Reports By Date"}, shown)
        Dim log = Path.GetTempFileName()
        Environment.SetEnvironmentVariable("STUB_LOG", log)
        Session(WELLANO_Config.SessionPath, "010125a", "Spring offer")
        m.RibbonTabViewReportListingsButton.PerformClick()
        Dim until = Date.Now.AddSeconds(10)
        Do While New FileInfo(log).Length = 0 AndAlso Date.Now < until
            Threading.Thread.Sleep(100)
        Loop
        Assert.Equal("iexplore.exe " & WELLANO_Config.runtime.userPath & "/report.xml", File.ReadAllText(log).Trim())
    End Sub

    <Fact>
    Public Sub ListingNamesEachCampaignWithItsDateAndReportLink()
        Dim root = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(root)
        Assert.Null(New WELLANO_Report().Serialize(root))
        Dim a = Session(root, "010125a", "Spring offer")
        Dim b = Session(root, "020125b", Nothing)
        Dim listing = New WELLANO_Report().Serialize(root)
        Dim rows = XDocument.Load(listing).<reports>.<report>.Select(Function(r) r.<campaign>.Value & "|" & r.<date>.Value & "|" & r.<link>.Value)
        Dim row = Function(dir As String, name As String) name & "|" & Directory.GetCreationTime(dir).ToString("yyyy-MM-dd HH:mm") & "|" & dir & "\report.html"
        Assert.Equal({row(b, "020125b"), row(a, "Spring offer")}, rows)
        ' The add-in's template turns the listing into a page that links each report.
        Dim xsl As New XslCompiledTransform()
        xsl.Load(Path.Combine(WELLANO_Config.runtime.userPath, "report.xsl"))
        Dim page As New StringWriter()
        xsl.Transform(listing, Nothing, page)
        Assert.Contains("Spring offer", page.ToString())
        Assert.Contains("href=""" & b & "\report.html""", page.ToString())
    End Sub
End Class
