''' <summary>
''' Lets the user prepare mailing-list text files in four panels, each shown by its own button while
''' the other three are hidden: pulling undelivered addresses from a status report, removing
''' duplicates, excluding a second list from a master list, and splitting a list into numbered
''' parts. Every list is read through an OleDb text connection built from My.Settings.CONNECT_CSV,
''' with the folder and "No" for headers filled in and the file name used as the table, so the
''' queries address columns as F1 and F2. Loaded rows are bound to DataGridViews, and the save steps
''' write each row's first cell back out as one line. Starting folders come from WELLANO_Config, and
''' long loops call Application.DoEvents so the window keeps repainting.
''' </summary>
Public Class FormManageMailingList

    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click
        Dim oFile As New OpenFileDialog
        With oFile
            .Title = "Select a text mailing list"
            .CheckPathExists = True
            .CheckFileExists = True
            ' The filter lists only files named report.txt, but the name is checked again after
            ' the dialog closes.
            .Filter = "BeltaVik Status Report Files (report.txt) |report.txt"

            Dim sSessionPath As String
            sSessionPath = WELLANO_Config.SessionPath
            Dim subDirs() As String = IO.Directory.GetDirectories(sSessionPath)
            ' Sorting by name and taking the last entry opens the dialog in the highest-named
            ' session folder; with none yet, in the session path itself.
            Array.Sort(subDirs)
            .InitialDirectory = If(subDirs.Length > 0, subDirs(subDirs.Length - 1), sSessionPath)

            ' Any result other than OK, such as Cancel, ends the handler without touching the text
            ' box or the grid.
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
            Else
                Return
            End If

            Dim fName As String = .FileName
            ' Upper-casing before comparing makes the check ignore case, so "Report.TXT" passes as
            ' well.
            Dim fTitle As String = IO.Path.GetFileName(fName.ToUpper)
            If fTitle <> "REPORT.TXT" Then
                MessageBox.Show("Please select status report file (report.txt) only", "Information", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return
            End If
            FilePathTextBox.Text = .FileName
            LoadTextFile(.FileName)
        End With
    End Sub

    ''' <summary>
    ''' Fills the failed-list grid from a status report, keeping only rows whose second column does
    ''' not contain "Sent", so addresses with any other delivery status remain. With On Error Resume
    ''' Next, a failing step is passed over and the method carries on, so the grid may stay
    ''' unchanged or only partly set up.
    ''' </summary>
    Private Sub LoadTextFile(ByVal file As String)
        On Error Resume Next
        Dim HasHeaders As String = "No"
        Dim Directory As String = IO.Path.GetDirectoryName(file)
        Dim FileName As String = IO.Path.GetFileName(file)
        Dim ConnString As String = String.Format(My.Settings.CONNECT_CSV, Directory, HasHeaders)

        ' The file name is placed in brackets as the table name; with headers off, the first two
        ' columns are F1 (the address) and F2 (the status).
        Dim Statement As String = String.Format("SELECT * FROM [{0}] WHERE [F2] NOT LIKE '%Sent%'", FileName)

        Dim myConn As New OleDb.OleDbConnection(ConnString)
        Dim myCmd As New OleDb.OleDbCommand(Statement, myConn)
        Dim myADO As New OleDb.OleDbDataAdapter(myCmd)
        Dim myTable As New Data.DataTable("Status")

        myConn.Open()
        myADO.Fill(myTable)
        myCmd = Nothing
        myADO = Nothing
        ' The table keeps its rows after the connection closes, since Fill has already copied them
        ' in.
        myConn.Close()
        FailedListView.DataSource = myTable

        FailedListView.Columns(0).HeaderText = "Email Address"
        FailedListView.Columns(1).HeaderText = "Delivery Status"

        ' Both columns share the width left after the row header and the side margins; e.g. width
        ' 400, header 41 and margins 3 and 3 give (400 - 47) / 2 = 176.5, which CInt rounds to
        ' even, 176.
        Dim totalW As Integer = FailedListView.Width
        Dim headerW As Integer = FailedListView.RowHeadersWidth
        Dim colW As Integer = CInt((totalW - (headerW + FailedListView.Margin.Left + FailedListView.Margin.Right)) / 2)
        FailedListView.Columns(0).Width = colW
        FailedListView.Columns(1).Width = FailedListView.Columns(0).Width
    End Sub

    Private Sub ExitFromFailedListButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitFromFailedListButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Numbers each row in its header by drawing RowIndex + 1, so the first data row shows 1,
    ''' placed 15 pixels in from the row's left edge and 4 down, in the row header's text colour and
    ''' the cells' default font. A brush is created for each row and disposed after drawing.
    ''' </summary>
    Private Sub FailedListView_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles FailedListView.RowPostPaint
        Dim brush As New Drawing.SolidBrush(Me.FailedListView.RowHeadersDefaultCellStyle.ForeColor)
        Dim s As String = (e.RowIndex + 1).ToString(System.Globalization.CultureInfo.CurrentUICulture)
        e.Graphics.DrawString(s, Me.FailedListView.DefaultCellStyle.Font, brush, e.RowBounds.Location.X + 15, e.RowBounds.Location.Y + 4)
        brush.Dispose()
    End Sub

    ''' <summary>
    ''' Writes only the first cell (the address) of each grid row, one per line, to the chosen file;
    ''' the status column is left out. Any error jumps to SaveFailed, which restores the cursor and
    ''' shows the error text.
    ''' </summary>
    Private Sub SaveFailedListButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveFailedListButton.Click
        On Error GoTo SaveFailed
        Dim oFile As New SaveFileDialog
        oFile.Filter = "Text File (*.txt) |*.txt"
        If oFile.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        Else
            Me.Cursor = Cursors.WaitCursor
            Dim sw As New IO.StreamWriter(oFile.FileName)
            ' AutoFlush pushes every line to disk as it is written, so lines already written stay
            ' in the file if a later row fails.
            sw.AutoFlush = True
            Dim Row As DataGridViewRow
            For Each Row In Me.FailedListView.Rows
                sw.WriteLine(Row.Cells(0).Value)
                ' DoEvents lets the form repaint between rows during a long save.
                System.Windows.Forms.Application.DoEvents()
            Next
            sw.Close()
            Me.Cursor = Cursors.Default
            MessageBox.Show("File has been saved", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Exit Sub
SaveFailed:
        Me.Cursor = Cursors.Default
        MessageBox.Show(Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Each of the four panel buttons shows its own page and hides the other three, so only one
    ''' panel is visible at a time.
    ''' </summary>
    Private Sub MML_RemoveDuplicatesButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MML_RemoveDuplicatesButton.Click
        TabPageRemoveDuplicates.Show()
        TabPageExcludeEmail.Hide()
        TabPageGetFailedList.Hide()
        TabPageSplitList.Hide()
    End Sub

    Private Sub MML_GetFailedListButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MML_GetFailedListButton.Click
        TabPageGetFailedList.Show()
        TabPageRemoveDuplicates.Hide()
        TabPageExcludeEmail.Hide()
        TabPageSplitList.Hide()
    End Sub

    Private Sub MML_ExcludeEmailButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MML_ExcludeEmailButton.Click
        TabPageExcludeEmail.Show()
        TabPageGetFailedList.Hide()
        TabPageRemoveDuplicates.Hide()
        TabPageSplitList.Hide()
    End Sub

    Private Sub ExitFromRemDuplicateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitFromRemDuplicateButton.Click
        Me.Close()
    End Sub

    Private Sub ExitFromExcludeEmailButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitFromExcludeEmailButton.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Only records the chosen path; the master list itself is read by LoadMasterList when the
    ''' exclusion is run.
    ''' </summary>
    Private Sub BrowseMasterListButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseMasterListButton.Click
        Dim oFile As New OpenFileDialog
        With oFile
            .Title = "Pick a mailing list"
            .CheckPathExists = True
            .CheckFileExists = True
            .Filter = "Text Files (*.txt, *.text)|*.txt; *.text"
            .InitialDirectory = WELLANO_Config.MailingListDir
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                MasterListTextBox.Text = .FileName
            End If
        End With
    End Sub

    ''' <summary>
    ''' Unlike the master list, the exclusion list is loaded into its grid straight away, so it can
    ''' be seen and built up before the exclusion is run.
    ''' </summary>
    Private Sub BrowseBlackListButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseBlackListButton.Click
        Dim oFile As New OpenFileDialog
        With oFile
            .Title = "Pick a mailing list for exclusion from the master list"
            .CheckPathExists = True
            .CheckFileExists = True
            .Filter = "Text Files (*.txt, *.text)|*.txt; *.text"
            .InitialDirectory = WELLANO_Config.MailingListDir
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                BlackListTextBox.Text = .FileName
                LoadBlackList(.FileName)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Reads the whole list with the statement format in My.Settings.SQL_DEFAULT_CSV and returns it
    ''' as a DataTable. There is no local error handler, so a failure reaches the caller's handler.
    ''' </summary>
    Private Function LoadMasterList(ByVal file As String) As Data.DataTable
        Dim Directory As String = IO.Path.GetDirectoryName(file)
        Dim FileName As String = IO.Path.GetFileName(file)
        Dim HasHeaders As String = "No"
        Dim ConnString As String = String.Format(My.Settings.CONNECT_CSV, Directory, HasHeaders)
        Dim Statement As String = String.Format(My.Settings.SQL_DEFAULT_CSV, FileName)

        Dim myConn As New OleDb.OleDbConnection(ConnString)
        Dim myCmd As New OleDb.OleDbCommand(Statement, myConn)
        Dim myADO As New OleDb.OleDbDataAdapter(myCmd)
        Dim myTable As New Data.DataTable("list")

        myConn.Open()
        myADO.Fill(myTable)
        myCmd = Nothing
        myADO = Nothing
        myConn.Close()

        Return myTable
    End Function

    ''' <summary>
    ''' Loads the addresses of an exclusion file, keeping only rows whose first column contains "@",
    ''' and merges them with whatever the grid already holds, so browsing several files builds one
    ''' combined list. Errors are passed over through On Error Resume Next.
    ''' </summary>
    Private Sub LoadBlackList(ByVal file As String)
        On Error Resume Next
        Dim Directory As String = IO.Path.GetDirectoryName(file)
        Dim FileName As String = IO.Path.GetFileName(file)

        Dim HasHeaders As String = "No"
        Dim ConnString As String = String.Format(My.Settings.CONNECT_CSV, Directory, HasHeaders)
        Dim Statement As String = String.Format("SELECT * FROM [{0}] WHERE [F1] LIKE '%@%'", FileName)
        Dim myConn As New OleDb.OleDbConnection(ConnString)
        Dim myCmd As New OleDb.OleDbCommand(Statement, myConn)
        Dim myADO As New OleDb.OleDbDataAdapter(myCmd)
        Dim myTable As New Data.DataTable("Email Address")

        myConn.Open()
        myADO.Fill(myTable)
        myCmd = Nothing
        myADO = Nothing
        myConn.Close()

        ' Rows already shown are copied into the new table by their first cell before it replaces
        ' the grid's source; e.g. 3 shown entries plus 5 loaded ones give 8 rows.
        If BlackListView.Rows.Count > 0 Then
            Dim Row As DataGridViewRow
            For Each Row In Me.BlackListView.Rows
                myTable.Rows.Add(Row.Cells(0).Value)
            Next
        End If

        ' The grid's current first column is removed before binding, so the bound table's single
        ' column becomes column 0, which the header and width lines below address.
        Me.BlackListView.Columns.RemoveAt(0)
        Me.BlackListView.DataSource = myTable

        BlackListView.Columns(0).HeaderText = "Email Address"
        Dim totalW As Integer = BlackListView.Width
        Dim headerW As Integer = BlackListView.RowHeadersWidth
        ' With one column, it takes the full width left after the row header and the margins; e.g.
        ' 400 - (41 + 3 + 3) = 353.
        Dim colW As Integer = totalW - (headerW + BlackListView.Margin.Left + BlackListView.Margin.Right)
        BlackListView.Columns(0).Width = colW
    End Sub

    ''' <summary>
    ''' Same row numbering as the failed list, but drawn 10 pixels from the left edge.
    ''' </summary>
    Private Sub BlackListView_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles BlackListView.RowPostPaint
        Dim brush As New Drawing.SolidBrush(Me.BlackListView.RowHeadersDefaultCellStyle.ForeColor)
        Dim s As String = (e.RowIndex + 1).ToString(Globalization.CultureInfo.CurrentUICulture)
        e.Graphics.DrawString(s, Me.BlackListView.DefaultCellStyle.Font, brush, e.RowBounds.Location.X + 10, e.RowBounds.Location.Y + 4)
        brush.Dispose()
    End Sub

    ''' <summary>
    ''' Asks for an output file, loads the master list, removes every master row matched by an
    ''' exclusion entry, and writes the first column of the remaining rows, one per line. Errors
    ''' outside the matching loop go to ExcludeFailed, which restores the cursor and shows the
    ''' error.
    ''' </summary>
    Private Sub ExcludeListButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExcludeListButton.Click
        On Error GoTo ExcludeFailed
        Dim oFile As New SaveFileDialog
        oFile.Filter = "Text Files (*.txt, *.text)|*.txt; *.text"
        oFile.InitialDirectory = WELLANO_Config.MailingListDir
        If oFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            Dim Table As DataTable = LoadMasterList(Me.MasterListTextBox.Text)
            Dim Row As DataGridViewRow
            Dim entry As String

            ' A black list entry that fails (such as the grid's empty new row) is skipped.
            On Error Resume Next
            For Each Row In BlackListView.Rows
                entry = Trim(Row.Cells(0).Value)
                ' An asterisk in an entry acts as a wildcard: "*@example.com" becomes
                ' "%@example.com", and the filter then removes every master address ending in
                ' "@example.com".
                entry = entry.Replace("*", "%")
                If entry.Length > 0 Then
                    ' Doubling single quotes keeps an apostrophe in an address from ending the
                    ' filter's string literal; DataTable.Select follows the table's CaseSensitive
                    ' setting, which is off by default, so case is ignored.
                    Dim filter As String = String.Format("[F1] LIKE '{0}'", entry.Replace("'", "''"))
                    ' Select returns the matches as an array first, so the rows can be removed
                    ' afterwards without changing the collection being searched.
                    Dim found() As DataRow = Table.Select(filter)
                    For Each foundRow As DataRow In found
                        Table.Rows.Remove(foundRow)
                    Next
                End If
                Application.DoEvents()
            Next
            ' Restores the error handler, so a failure while writing is reported instead of
            ' skipped.
            On Error GoTo ExcludeFailed

            Dim sw As New IO.StreamWriter(oFile.FileName)
            sw.AutoFlush = True
            Dim tRow As DataRow
            For Each tRow In Table.Rows
                ' tRow(0) is the master list's first column; any other columns are not written.
                sw.WriteLine(tRow(0))
                System.Windows.Forms.Application.DoEvents()
            Next
            sw.Close()

            Me.Cursor = Cursors.Default

            MessageBox.Show("File has been saved", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Exit Sub
ExcludeFailed:
        Me.Cursor = Cursors.Default
        MessageBox.Show(Err.Description, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Loads the same way as the exclusion list but replaces the duplicates grid's contents instead
    ''' of merging, keeping only rows whose first column contains "@".
    ''' </summary>
    Private Sub LoadDuplicateList(ByVal file As String)
        On Error Resume Next
        Dim Directory As String = IO.Path.GetDirectoryName(file)
        Dim FileName As String = IO.Path.GetFileName(file)

        Dim HasHeaders As String = "No"
        Dim ConnString As String = String.Format(My.Settings.CONNECT_CSV, Directory, HasHeaders)
        Dim Statement As String = String.Format("SELECT * FROM [{0}] WHERE [F1] LIKE '%@%'", FileName)
        Dim myConn As New OleDb.OleDbConnection(ConnString)
        Dim myCmd As New OleDb.OleDbCommand(Statement, myConn)
        Dim myADO As New OleDb.OleDbDataAdapter(myCmd)
        Dim myTable As New Data.DataTable("Email Address")

        myConn.Open()
        myADO.Fill(myTable)
        myCmd = Nothing
        myADO = Nothing
        myConn.Close()

        RemDuplicateListView.DataSource = myTable

        RemDuplicateListView.Columns(0).HeaderText = "Email Address"
        Dim totalW As Integer = RemDuplicateListView.Width
        Dim headerW As Integer = RemDuplicateListView.RowHeadersWidth
        Dim colW As Integer = totalW - (headerW + RemDuplicateListView.Margin.Left + RemDuplicateListView.Margin.Right)
        RemDuplicateListView.Columns(0).Width = colW
    End Sub

    Private Sub RemDuplicateBrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemDuplicateBrowseButton.Click
        Dim oFile As New OpenFileDialog
        With oFile
            .Title = "Pick a mailing list"
            .CheckPathExists = True
            .CheckFileExists = True
            .Filter = "Text Files (*.txt, *.text)|*.txt; *.text"
            .InitialDirectory = WELLANO_Config.MailingListDir
            If .ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.RemDuplicateTextBox.Text = .FileName
                LoadDuplicateList(.FileName)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Removes repeated addresses from the table bound to the duplicates grid, keeping the first
    ''' occurrence. For each grid row it selects all table rows matching the address and removes
    ''' every match after the first; e.g. for the list a@x, b@x, a@x, the address a@x has two
    ''' matches and found(1), the later row, is deleted. Errors are passed over, and the changes
    ''' stay in memory until saved.
    ''' </summary>
    Private Sub RemDuplicateButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemDuplicateButton.Click
        On Error Resume Next
        Dim Table As DataTable = DirectCast(Me.RemDuplicateListView.DataSource, DataTable)
        Me.Cursor = Cursors.WaitCursor
        Dim Row As DataGridViewRow
        Dim address As String

        Dim n As Integer

        ' Rows are removed inside the loop, so it walks a copy of the row list.
        For Each Row In New ArrayList(RemDuplicateListView.Rows)
            address = Trim(Row.Cells(0).Value)
            ' The address is used as a LIKE pattern, so under the default table setting it matches
            ' regardless of case, and a "%" or "*" in it would widen the match.
            Dim filter As String = String.Format("[F1] LIKE '{0}'", address.Replace("'", "''"))
            Dim found() As DataRow = Table.Select(filter)
            ' Starting at index 1 leaves found(0) in place; with a single match the loop body does
            ' not run.
            For n = 1 To found.Length - 1
                Table.Rows.Remove(found(n))
            Next
        Next
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Writes the first cell of each row now in the duplicates grid, so the saved file reflects any
    ''' removals already made; errors are passed over without a message.
    ''' </summary>
    Private Sub RemDupSaveAsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemDupSaveAsButton.Click
        On Error Resume Next
        Dim oFile As New SaveFileDialog
        oFile.Filter = "Text Files (*.txt, *.text)|*.txt; *.text"
        oFile.InitialDirectory = WELLANO_Config.MailingListDir
        If oFile.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.Cursor = Cursors.WaitCursor
            Dim ou As New System.IO.StreamWriter(oFile.FileName)
            ou.AutoFlush = True
            Dim Row As DataGridViewRow
            For Each Row In Me.RemDuplicateListView.Rows
                ou.WriteLine(Row.Cells(0).Value)
            Next
            ou.Close()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub RemDuplicateListView_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles RemDuplicateListView.RowPostPaint
        Dim brush As New Drawing.SolidBrush(Me.RemDuplicateListView.RowHeadersDefaultCellStyle.ForeColor)
        Dim s As String = (e.RowIndex + 1).ToString(System.Globalization.CultureInfo.CurrentUICulture)
        e.Graphics.DrawString(s, Me.RemDuplicateListView.DefaultCellStyle.Font, brush, e.RowBounds.Location.X + 10, e.RowBounds.Location.Y + 4)
        brush.Dispose()
    End Sub

    Private Sub SplitListButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SplitListButton.Click
        TabPageSplitList.Show()
        TabPageExcludeEmail.Hide()
        TabPageGetFailedList.Hide()
        TabPageRemoveDuplicates.Hide()
    End Sub

    ''' <summary>
    ''' Shows the record count next to the path as soon as a file is picked; this count is the Total
    ''' that the split step checks against and stops on.
    ''' </summary>
    Private Sub SplitListBrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SplitListBrowseButton.Click
        Dim oFile As New OpenFileDialog
        With oFile
            .Filter = "Text Files (*.txt, *.text)|*.txt; *.text"
            .InitialDirectory = WELLANO_Config.MailingListDir
            If .ShowDialog = DialogResult.OK Then
                SplitListFilePathTextBox.Text = .FileName
                SplitListTotalRecTextBox.Text = SplitFile_TotalLines(.FileName).ToString
            End If
        End With
    End Sub

    ''' <summary>
    ''' Counts the list's rows with SELECT COUNT(*) through the same text connection and converts
    ''' the single result cell to Integer. If any step fails, On Error Resume Next skips on to the
    ''' end and the function returns its default of 0.
    ''' </summary>
    Friend Function SplitFile_TotalLines(ByVal file As String) As Integer
        On Error Resume Next

        Dim Directory As String = IO.Path.GetDirectoryName(file)
        Dim FileName As String = IO.Path.GetFileName(file)
        Dim HasHeaders As String = "No"
        Dim ConnString As String = String.Format(My.Settings.CONNECT_CSV, Directory, HasHeaders)
        Dim Statement As String = String.Format("SELECT COUNT(*) FROM [{0}]", FileName)

        Dim myConn As New OleDb.OleDbConnection(ConnString)
        Dim myCmd As New OleDb.OleDbCommand(Statement, myConn)
        Dim myADO As New OleDb.OleDbDataAdapter(myCmd)
        Dim myTable As New Data.DataTable("Email Address")

        myConn.Open()
        myADO.Fill(myTable)
        myCmd = Nothing
        myADO = Nothing
        myConn.Close()
        Return CInt(myTable.Rows(0).Item(0))
    End Function

    Private Sub SplitListSaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SplitListSaveButton.Click
        ' A box that does not hold a whole number counts as 0, which the checks below refuse.
        Dim PerFile As Integer
        Dim Total As Integer
        Integer.TryParse(SplitListNumRecPerFileTextBox.Text, PerFile)
        Integer.TryParse(SplitListTotalRecTextBox.Text, Total)
        Dim MailingListFolder As String
        Dim MailingListExt As String
        Dim MailingListBase As String
        ' e.g. a list of 10 with 10 per file is refused, since it would produce one file equal to
        ' the original.
        If PerFile >= Total Then
            Dim ms As String = String.Format("Number of emails per file must be less than the total email addresses available ({0})", Total.ToString)
            MessageBox.Show(ms, "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        If PerFile < 1 Then
            MessageBox.Show("Number of emails per file must be at least 1", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Me.Cursor = Cursors.WaitCursor
        ' Parts go beside the source as base_N with the same extension: "list.txt" gives
        ' "list_1.txt", "list_2.txt" and so on, overwriting any files of those names.
        MailingListFolder = IO.Path.GetDirectoryName(SplitListFilePathTextBox.Text)
        MailingListBase = IO.Path.GetFileNameWithoutExtension(SplitListFilePathTextBox.Text)
        MailingListExt = IO.Path.GetExtension(SplitListFilePathTextBox.Text)
        Dim FileCount As Integer
        Dim LineCount As Integer
        Dim listReader As New IO.StreamReader(SplitListFilePathTextBox.Text)
        Dim FileOut As String
        Dim swrite As IO.StreamWriter = Nothing
        Try
            Do
                FileCount += 1
                FileOut = MailingListFolder & "\" & MailingListBase & "_" & FileCount.ToString & MailingListExt
                swrite = New IO.StreamWriter(FileOut)
                swrite.AutoFlush = True
                ' LineCount rises for each slot, including the one where the reader is already at
                ' the end, so the outer loop stops once it reaches Total even if the file holds
                ' fewer lines. Tracing 10 lines at 4 per file: parts 1 and 2 take 4 lines each,
                ' part 3 takes 2, LineCount ends at 11, and three files are made.
                For L As Integer = 0 To PerFile - 1
                    LineCount += 1
                    If listReader.EndOfStream = True Then
                        Exit For
                    End If
                    swrite.WriteLine(listReader.ReadLine)
                Next
                swrite.Close()
            Loop Until LineCount >= Total
        Finally
            ' Also when a part cannot be created or written: both files and the cursor are released.
            If swrite IsNot Nothing Then swrite.Close()
            listReader.Close()
            Me.Cursor = Cursors.Default
        End Try
        ' FileCount counts every part file opened by the loop.
        MessageBox.Show(FileCount.ToString & " smaller files has been created", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
