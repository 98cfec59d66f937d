' Builds a check-box tree of report folders found under a root folder, grouped into date buckets:
' today, earlier days of this week, this month, the two previous months, this year and all times.
' LoadTree picks candidate folders by ddMMyy name patterns, and AddNode keeps those holding
' beltavik.log whose creation day falls in the bucket's range. Each entry is labelled through
' GetReportName and keeps its folder path in Tag. Callers can pre-check entries with
' CheckFirstNumReports and read the checked paths with GetSelectedReportDirs, while
' double-clicking an entry opens its report.html.
Imports System.IO
Imports System.Text.RegularExpressions

Public Class Reports
    ''' <summary>
    ''' Format strings whose {0} is filled with a report folder path. A folder only counts as a
    ''' report when its log file exists.
    ''' </summary>
    Const reportDotLog = "{0}\beltavik.log"
    Const reportDotTxt = "{0}\report.txt"
    Const reportDotHtml = "{0}\report.html"

    Private rootFolder As String

#Region "Create & Load Report Tree"
    Private Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' With checkboxes False the select-all box is unchecked as well as hidden, so AfterCheck never
    ''' cascades. rootFolder must be set before LoadTree reads it.
    ''' </summary>
    Sub New(ByVal rootFolder As String, Optional ByVal checkboxes As Boolean = True)
        InitializeComponent()
        ReportTree.CheckBoxes = checkboxes
        CbxSelectAll.Checked = checkboxes

        If Not checkboxes Then CbxSelectAll.Hide()
        
        Me.rootFolder = rootFolder

        LoadTree()
    End Sub
#End Region

#Region "Populate tree nodes"
    Private Sub LoadTree()
        Dim folders() As String
        Dim reportStartDate As Date
        Dim reportEndDate As Date
        Dim count As Integer = 1

        ' Folder names start with day, month and two-digit year. For 5 March 2024 the pattern is
        ' "050324*".
        folders = Directory.GetDirectories(rootFolder, Format(Date.Today, "ddMMyy*"))
        AddNode("Today", folders, Date.Today, Date.Today)

        'subnodes
        Dim dayIndex As DayOfWeek = Date.Today.DayOfWeek - 1
        ' dayIndex starts at yesterday's weekday and count at 1 day back. On a Thursday this adds
        ' Wednesday, Tuesday and Monday at offsets 1, 2 and 3. The "> 0" test stops before Sunday,
        ' so nothing is added on Sunday or Monday.
        While dayIndex < Date.Today.DayOfWeek And dayIndex > 0
            reportStartDate = Date.Today.AddDays(-count)
            folders = Directory.GetDirectories(rootFolder, Format(reportStartDate, "ddMMyy*"))
            If Not IsNothing(folders) Then
                AddNode([Enum].GetName(GetType(DayOfWeek), dayIndex), folders, reportStartDate, reportStartDate)
            End If
            dayIndex = dayIndex - 1
            count = count + 1
        End While

        'This Month
        Dim mnth As Integer
        reportStartDate = New Date(Today.Year, Today.Month, 1)
        reportEndDate = New Date(Date.Today.Year, Today.Month, Date.DaysInMonth(Date.Today.Year, Date.Today.Month))

        ' "*MMyy*" matches the month and year anywhere in the name, such as "0324". AddNode's
        ' creation-date window then narrows the result.
        folders = Directory.GetDirectories(rootFolder, Format(Today, "*MMyy*"))
        AddNode("This Month", folders, reportStartDate, reportEndDate)

        'Last Month
        mnth = Date.Today.Month - 1
        Dim yr As Integer = Date.Today.Year
        ' January wraps to December of the previous year. yr is reused by the two-months-ago block
        ' below.
        If Date.Today.Month = 1 Then
            yr = Date.Today.Year - 1
            mnth = 12
        End If

        reportStartDate = New Date(yr, mnth, 1)
        folders = Directory.GetDirectories(rootFolder, Format(reportStartDate, "*MMyy*"))
        reportEndDate = New Date(reportStartDate.Year, reportStartDate.Month, Date.DaysInMonth(reportStartDate.Year, reportStartDate.Month))
        AddNode("Last Month", folders, reportStartDate, reportEndDate)

        'Two Months ago
        Select Case Date.Today.Month
            ' In January yr already holds last year from the block above, so this gives November
            ' of last year. In other months yr is unchanged unless set here.
            Case 1
                mnth = 11
            Case 2
                mnth = 12
                yr = Date.Today.Year - 1
            Case Else
                mnth = Date.Today.Month - 2
        End Select
        reportStartDate = New Date(yr, mnth, 1)
        folders = Directory.GetDirectories(rootFolder, Format(reportStartDate, "*MMyy*"))
        reportEndDate = New Date(reportStartDate.Year, reportStartDate.Month, Date.DaysInMonth(reportStartDate.Year, reportStartDate.Month))
        AddNode("Two Months ago", folders, reportStartDate, reportEndDate)

        'This Year
        reportStartDate = New Date(Date.Today.Year, 1, 1)
        reportEndDate = New Date(Date.Today.Year, 12, Date.DaysInMonth(Date.Today.Year, 12))

        folders = Directory.GetDirectories(rootFolder, Format(Date.Today, "*yy*"))
        AddNode("This Year", folders, reportStartDate, reportEndDate)

        'All times
        folders = Directory.GetDirectories(rootFolder)
        ' noDateInterval makes AddNode accept every folder with a log, so the two dates passed
        ' here are ignored.
        AddNode("All Times", folders, Date.Today, Date.Today, True)
    End Sub
#End Region

#Region "Add Node"
    ''' <summary>
    ''' TimeSpan(ticks).Days counts whole days since 1 January of year 1, which drops the time of
    ''' day. A folder created at 23:59 on endDate still falls inside the range.
    ''' </summary>
    Private Function AddNode(ByVal nodeName As String, ByVal folders() As String, ByVal startDate As Date, ByVal endDate As Date, Optional ByVal noDateInterval As Boolean = False) As TreeNode
        Dim node As TreeNode
        Dim rDtory As DirectoryInfo
        Dim iStartDate As TimeSpan = New TimeSpan(startDate.Ticks)
        Dim iEndDate As TimeSpan = New TimeSpan(endDate.Ticks)
        Dim dateInterval As TimeSpan
        'which folders match?
        If folders.Length < 1 Then 'No folders
            node = ReportTree.Nodes.Add(nodeName)
            node.Text &= "  (0)"
            node.ImageKey = "calendar"
            node.SelectedImageKey = "calendar"
            node.ForeColor = Color.Gray
            Return node
        End If
        ' Sorting and then reversing lists the folders in descending name order.
        System.Array.Sort(folders)
        System.Array.Reverse(folders)

        Dim lgFile As String  'beltavik.log
        Dim reportName As String

        node = ReportTree.Nodes.Add(nodeName)
        node.Text = nodeName
        node.ImageKey = "calendar"
        node.SelectedImageKey = "calendar"

        For Each folder As String In folders
            If Directory.Exists(folder) Then
                rDtory = New DirectoryInfo(folder)
                lgFile = String.Format(reportDotLog, folder)
                ' Folders without beltavik.log are skipped and are not counted in the group label.
                If File.Exists(lgFile) Then
                    dateInterval = New TimeSpan(rDtory.CreationTime.Ticks)
                    ' Both bounds are inclusive whole days.
                    If noDateInterval OrElse (dateInterval.Days >= iStartDate.Days And dateInterval.Days <= iEndDate.Days) Then
                        reportName = GetReportName(folder)
                        ' With no name from campaign.info or report.html, the creation date is
                        ' used as the label.
                        If reportName = String.Empty Then
                            reportName = rDtory.CreationTime.ToLongDateString
                        End If
                        Dim subNode As TreeNode = node.Nodes.Add(reportName & "   [" & rDtory.CreationTime.ToLongTimeString() & "]")
                        subNode.ImageKey = "archive"
                        subNode.SelectedImageKey = "archive"
                        ' The Tag carries the full folder path, which is read by the double-click
                        ' handler and GetSelectedReportDirs.
                        subNode.Tag = folder
                    End If
                End If
            End If
        Next
        ' The count is the number of entries added, not the number of folders matched. Folders
        ' skipped by the log or date checks are left out.
        node.Text &= String.Format("  ({0})", node.Nodes.Count.ToString)
        If node.Nodes.Count > 0 Then
            node.ForeColor = Color.Blue
        End If
        Return node
    End Function
#End Region

#Region "Get report name"
    ''' <summary>
    ''' The first line of campaign.info wins. Otherwise the first line of report.html is used, cut
    ''' to its BeltaVik title when present and kept whole when not. A folder with neither file
    ''' yields "". Trim also turns a Nothing from an empty file into "".
    ''' </summary>
    Private Function GetReportName(ByVal fullpath As String) As String
        Dim sr As StreamReader
        Dim reportName As String = ""
        Dim m As Match
        Dim reportDotInfo As String = String.Format("{0}\campaign.info", fullpath)
        Dim reportHtmlFile As String = String.Format(reportDotHtml, fullpath)
        If File.Exists(reportDotInfo) Then
            sr = New IO.StreamReader(reportDotInfo)
            reportName = sr.ReadLine
            sr.Close()
        ElseIf File.Exists(reportHtmlFile) Then
            sr = New IO.StreamReader(reportHtmlFile)
            reportName = sr.ReadLine
            sr.Close()

            ' The greedy .* runs to the last "<" on the line. "<title>BeltaVik x</title>" yields
            ' "BeltaVik x" once the "<" is cut.
            m = Regex.Match(If(reportName, ""), "BeltaVik\s.*<")
            If m.Success Then
                reportName = m.Value.Substring(0, m.Value.Length - 1)
            End If
        End If
        Return Trim(reportName)
    End Function
#End Region

#Region "Group Selecting"
    ''' <summary>
    ''' Setting Checked on each child raises AfterCheck again, which recurses into that child's own
    ''' children too.
    ''' </summary>
    Private Sub CheckedSubFolders(ByVal node As TreeNode, ByVal nodeChecked As Boolean)
        Dim subNode As TreeNode
        For Each subNode In node.Nodes
            subNode.Checked = nodeChecked
            If subNode.GetNodeCount(False) > 0 Then
                Call CheckedSubFolders(subNode, nodeChecked)
            End If
        Next subNode
    End Sub

    Private Sub ReportTree_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles ReportTree.AfterCheck
        If Not IsNothing(e.Node) Then
            ' Cascading from a group node to its entries only happens while the select-all box is
            ' checked.
            If CbxSelectAll.Checked Then
                CheckedSubFolders(e.Node, e.Node.Checked)
            End If
        End If
    End Sub
#End Region

#Region "Click on Report"
    Private Sub ReportTree_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReportTree.DoubleClick
        If Not IsNothing(ReportTree.SelectedNode) Then
            ' Only entry nodes carry a folder path in Tag. Group nodes have none, so
            ' double-clicking them does nothing.
            If ReportTree.SelectedNode.Tag <> String.Empty Then
                If File.Exists(String.Format(reportDotHtml, ReportTree.SelectedNode.Tag)) Then
                    ' The path is wrapped in quotes so that folders with spaces reach the browser
                    ' as one argument.
                    Process.Start("iexplore.exe", """" & String.Format(reportDotHtml, ReportTree.SelectedNode.Tag) & """")
                Else
                    MessageBox.Show("This campaign did not produce the delivery report for viewing, but BeltaVik activity has been recorded", "Information", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                End If
            End If
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Entries are checked in tree order across groups until num are checked. Exit For leaves only
    ''' the inner loop, and the count test keeps later groups untouched. The same folder can appear
    ''' under several groups, such as Today, This Month and All Times, so it may be checked more
    ''' than once within the num.
    ''' </summary>
    Public Sub CheckFirstNumReports(ByVal num As Integer)
        Dim count As Integer = 0
        For Each node As TreeNode In ReportTree.Nodes
            If Not IsNothing(node) Then
                For Each subNode As TreeNode In node.Nodes
                    If Not IsNothing(subNode) AndAlso count < num Then
                        subNode.Checked = True
                        count = count + 1
                        If count >= num Then Exit For
                    End If
                Next
            End If
        Next
    End Sub

    Public Function GetSelectedReportDirs() As ArrayList
        Dim selectedDirs As New ArrayList
        Dim subNode As TreeNode
        For Each node As TreeNode In ReportTree.Nodes
            If Not IsNothing(node) Then
                For Each subNode In node.Nodes
                    If Not IsNothing(subNode) AndAlso subNode.Checked Then
                        ' A folder checked under several groups is added once per group, so the
                        ' list can hold repeated paths.
                        selectedDirs.Add(subNode.Tag)
                    End If
                Next
            End If
        Next
        Return selectedDirs
    End Function

End Class
