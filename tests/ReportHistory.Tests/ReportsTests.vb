Imports System.IO
Imports System.Linq
Imports System.Reflection
Imports Xunit
Imports ReportHistory

Public Class ReportsTests
    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly today As String = Format(Date.Today, "ddMMyy")

    ' A report folder of the root; files given as name, text pairs.
    Private Function Folder(name As String, ParamArray files() As String) As String
        Dim dir = Path.Combine(root, name)
        Directory.CreateDirectory(dir)
        For i = 0 To files.Length - 1 Step 2
            File.WriteAllText(Path.Combine(dir, files(i)), files(i + 1))
        Next
        Return dir
    End Function

    Private Shared Function Tree(r As Reports) As TreeView
        Return CType(r.Controls.Find("ReportTree", True)(0), TreeView)
    End Function

    Private Shared Function Group(r As Reports, name As String) As TreeNode
        Return Tree(r).Nodes.Cast(Of TreeNode).First(Function(n) n.Text.StartsWith(name & "  ("))
    End Function

    <Fact>
    Public Sub FolderOfTodayIsListedInItsDateGroups()
        Folder(today & "_1", "beltavik.log", "", "campaign.info", "Spring offer" & vbCrLf & "more")
        Folder(today & "_2", "report.html", "<title>BeltaVik no log</title>")
        Dim r As New Reports(root)
        Dim labels = Tree(r).Nodes.Cast(Of TreeNode).Select(Function(n) n.Text).ToList()
        For Each label In {"Today  (1)", "This Month  (1)", "Last Month  (0)", "Two Months ago  (0)", "This Year  (1)", "All Times  (1)"}
            Assert.Contains(label, labels)
        Next
        Assert.StartsWith("Spring offer   [", Group(r, "Today").Nodes(0).Text)
    End Sub

    <Fact>
    Public Sub ReportNameComesFromCampaignInfoThenFromTheReportTitle()
        Folder(today & "_a", "beltavik.log", "", "campaign.info", "From info", "report.html", "<title>BeltaVik Not this</title>")
        Folder(today & "_b", "beltavik.log", "", "report.html", "<title>BeltaVik From title</title>" & vbCrLf & "<html>")
        Dim c = Folder(today & "_c", "beltavik.log", "", "report.html", "")
        Dim names = Group(New Reports(root), "Today").Nodes.Cast(Of TreeNode).Select(Function(n) n.Text.Split("["c)(0).Trim())
        Assert.Equal({Directory.GetCreationTime(c).ToLongDateString, "BeltaVik From title", "From info"}, names)
    End Sub

    <Fact>
    Public Sub CheckedReportsAreReturnedAcrossGroups()
        Dim a = Folder(today & "_a", "beltavik.log", "")
        Dim b = Folder(today & "_b", "beltavik.log", "")
        Dim r As New Reports(root)
        r.CheckFirstNumReports(3)
        Assert.Equal({b, a, b}, r.GetSelectedReportDirs().Cast(Of String))
        Group(r, "All Times").Checked = True
        Assert.Equal({b, a, b, b, a}, r.GetSelectedReportDirs().Cast(Of String))
    End Sub

    ' Double-clicks the first report of Today; returns the caption of a message box shown meanwhile.
    Private Function DoubleClickReport() As String
        Dim shown As String = Nothing
        Dim r As New Reports(root)
        Dim closer As New Timer With {.Interval = 200}
        AddHandler closer.Tick, Sub()
                                    For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If f.Modal Then shown = f.Text : f.Close()
                                    Next
                                End Sub
        closer.Start()
        Tree(r).SelectedNode = Group(r, "Today").Nodes(0)
        GetType(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Tree(r), {EventArgs.Empty})
        closer.Dispose()
        Return shown
    End Function

    <Fact>
    Public Sub DoubleClickOpensReportHtmlOrTellsThereIsNone()
        Dim log = Path.GetTempFileName()
        Environment.SetEnvironmentVariable("STUB_LOG", log)
        Dim dir = Folder(today & "_a", "beltavik.log", "")
        Assert.Equal("Information", DoubleClickReport())
        File.WriteAllText(Path.Combine(dir, "report.html"), "<title>BeltaVik x</title>")
        Assert.Null(DoubleClickReport())
        Dim until = Date.Now.AddSeconds(10)
        Do While New FileInfo(log).Length = 0 AndAlso Date.Now < until
            Threading.Thread.Sleep(100)
        Loop
        Assert.Equal("iexplore.exe " & dir & "/report.html", File.ReadAllText(log).Trim())
    End Sub
End Class
