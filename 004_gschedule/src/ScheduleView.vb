''' <summary>
''' A WinForms view that lists the rows of a SQLite schedule table in a grid and previews each
''' schedule's saved email beside it. loadDB fills one DataTable through one data adapter, and every
''' status change and delete later goes back through that adapter. The exception is SetDoneSchedule,
''' which writes straight to the file and then refills the table. Deleting rows only marks them, and
''' ButtonSave_Click sends the marked rows to the database. Clicking a row opens the schedule
''' folder's mail file through Outlook and shows its body. Inline images in that body point to local
''' copies of their attachments.
''' </summary>
Public Class ScheduleView
    ''' <summary>
    ''' Run Status is stored and compared as these numbers: Waiting is 0, Errorred 1 and Done 2, by
    ''' the language's implicit enum numbering.
    ''' </summary>
    Friend Enum ScheduleStatus
        Waiting
        Errorred
        Done
    End Enum

    ''' <summary>
    ''' Kept so that SetDoneSchedule can open its own connection to the same file, apart from the
    ''' adapter.
    ''' </summary>
    Private dbFile As String
    ''' <summary>
    ''' Shared by every write in this view; its commands are generated once, in loadDB, from the
    ''' SELECT.
    ''' </summary>
    Private dataAdapter As System.Data.SQLite.SQLiteDataAdapter
    ''' <summary>
    ''' The grid's data source; row states here decide what the adapter writes.
    ''' </summary>
    Private dt As DataTable
    ' The Status cell fonts, made once rather than on every value request.
    Private ReadOnly boldStatusFont As New Font("Verdana", 8, FontStyle.Bold)
    Private ReadOnly regularStatusFont As New Font("Verdana", 8, FontStyle.Regular)

    ''' <summary>
    ''' Shows a placeholder in the preview and keeps Save off until a delete is pending. It then
    ''' loads the table, so the grid is bound before Load runs.
    ''' </summary>
    Public Sub New(ByVal dbFile As String)
        InitializeComponent()
        HtmlView.DocumentText = "<HTML><BODY><B><FONT FACE='VERDANA,ARIAL,TAHOMA' SIZE=2 COLOR=#737373>Click each row for corresponding email preview</FONT></B></BODY></HTML>"
        ButtonSave.Enabled = False
        Me.dbFile = dbFile
        loadDB(dbFile)
    End Sub

    Friend Sub loadDB(ByVal dbFile As String)
        ' The connection-string setting is a format string whose {0} placeholder receives the
        ' database path.
        Dim connStr As String = String.Format(My.Settings.DbConnectionString, dbFile)
        ' The aliases become the DataTable and grid column names, and every Cells("...") lookup in
        ' this view depends on them. The command builder needs the id column in this SELECT to
        ' build key-based update and delete commands.
        dataAdapter = New System.Data.SQLite.SQLiteDataAdapter("SELECT id as 'ID', date as 'Date', display_date as 'Schedule Date', campaign_name as 'Campaign Name', list_path as 'Mailing List', schedule_path as 'Schedule Path',run_status as 'Run Status',status as 'Status' FROM schedule", connStr)
        Dim cmdBuild As New System.Data.SQLite.SQLiteCommandBuilder(dataAdapter)
        dataAdapter.InsertCommand = cmdBuild.GetInsertCommand
        dataAdapter.UpdateCommand = cmdBuild.GetUpdateCommand
        dataAdapter.DeleteCommand = cmdBuild.GetDeleteCommand
        dt = New DataTable("schedule")
        dataAdapter.Fill(dt)
        DataGridViewSchedule.DataSource = dt
        If dt.Rows.Count > 0 Then ButtonDelete.Enabled = True Else ButtonDelete.Enabled = False
    End Sub

    Friend Sub SetValidSchedule()
        For Each r As DataGridViewRow In DataGridViewSchedule.Rows
            If r.Cells("Run Status").Value = ScheduleStatus.Errorred Then
                Dim rV As DataRowView = r.DataBoundItem
                Dim dRow As DataRow = rV.Row
                dRow.BeginEdit()
                r.Cells("Run Status").Value = ScheduleStatus.Waiting
                r.Cells("Status").Value = "Waiting"
                dRow.EndEdit()
            End If
        Next
        ' GetChanges returns Nothing when no row changed. Otherwise it returns a copy, so the
        ' adapter's update does not clear dt's own row states. AcceptChanges does that, which
        ' stops the same edits from being sent again.
        Dim changes As DataTable = dt.GetChanges(DataRowState.Modified)
        If Not IsNothing(changes) Then
            dataAdapter.Update(changes)
            dt.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' On Error Resume Next makes any failure in the two writes or the refill pass silently,
    ''' leaving the grid as it was.
    ''' </summary>
    Friend Sub SetDoneSchedule(ByVal recId As Integer)
        On Error Resume Next
        With New Sqlite(dbFile)
            .Update("schedule", "run_status", ScheduleStatus.Done, recId)
            .Update("schedule", "status", "Done", recId)
            .Close()
        End With
        ' The database was changed outside the adapter, so the table is emptied and refilled to
        ' show the new values. Refilling without clearing would add the rows a second time.
        dt.Clear()
        dataAdapter.Fill(dt)
    End Sub

    ''' <summary>
    ''' With the default of -1, every row that is not Done is marked Errorred. With recId 5, only
    ''' the row whose ID is 5 is marked, and only if it is not Done.
    ''' </summary>
    Friend Sub SetDeadSchedule(Optional ByVal recId As Integer = -1)
        For Each r As DataGridViewRow In DataGridViewSchedule.Rows
            If (recId < 0 OrElse r.Cells("ID").Value = recId) AndAlso r.Cells("Run Status").Value <> ScheduleStatus.Done Then
                Dim rV As DataRowView = r.DataBoundItem
                Dim dRow As DataRow = rV.Row
                dRow.BeginEdit()
                r.Cells("Run Status").Value = ScheduleStatus.Errorred
                r.Cells("Status").Value = My.Settings.Copyright
                dRow.EndEdit()
            End If
        Next
        ' Written back in the same way as in SetValidSchedule.
        Dim changes As DataTable = dt.GetChanges(DataRowState.Modified)
        If Not IsNothing(changes) Then
            dataAdapter.Update(changes)
            dt.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the parameterless overload, this writes the delete at once. Removing the grid row
    ''' deletes its bound DataRow, which is then sent through the adapter.
    ''' </summary>
    Friend Sub DeleteSchedule(ByVal id As Integer)
        For Each r As DataGridViewRow In DataGridViewSchedule.Rows
            If r.Cells("ID").Value = id Then
                Dim fol As String = r.Cells("Schedule Path").Value
                ' The schedule folder is removed from disk recursively before the database row,
                ' with no undo.
                If IO.Directory.Exists(fol) Then IO.Directory.Delete(fol, True)
                DataGridViewSchedule.Rows.Remove(r)
                Dim changes As Object = dt.GetChanges(DataRowState.Deleted)
                If Not IsNothing(changes) Then
                    dataAdapter.Update(changes)
                    dt.AcceptChanges()
                    ButtonSave.Enabled = False
                End If
            End If
            ' Keeps the UI responsive while the rows are scanned.
            Application.DoEvents()
        Next
        If DataGridViewSchedule.Rows.Count = 0 Then
            ButtonDelete.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Deleting the bound row marks its DataRow as Deleted but writes nothing. The database delete
    ''' happens in ButtonSave_Click, and ButtonSave.Enabled signals that deletes are pending.
    ''' </summary>
    Friend Sub DeleteSchedule()
        For Each r As DataGridViewRow In DataGridViewSchedule.SelectedRows
            If Not IsNothing(r) Then
                Dim fol As String = r.Cells("Schedule Path").Value
                ' The folder is deleted at once, even though the database delete waits for
                ' ButtonSave_Click.
                If IO.Directory.Exists(fol) Then IO.Directory.Delete(fol, True)
                CType(r.DataBoundItem, DataRowView).Delete()
                ButtonSave.Enabled = True
            End If
        Next
        ' Deleted rows are hidden from the bound grid, so the count falls to zero when every
        ' remaining row is deleted.
        If DataGridViewSchedule.Rows.Count = 0 Then
            ButtonDelete.Enabled = False
        End If
    End Sub

    Private Sub ButtonDelete_Click(sender As Object, e As EventArgs) Handles ButtonDelete.Click
        If DataGridViewSchedule.SelectedRows.Count > 0 Then
            Dim ret As DialogResult = MessageBox.Show("Are you sure you want to delete this schedule?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ret = Windows.Forms.DialogResult.Yes Then
                ' The button is turned off during the delete, then turned on again only if rows
                ' remain. Calling ButtonSave_Click directly writes the marked deletes without the
                ' user pressing Save.
                ButtonDelete.Enabled = False
                DeleteSchedule()
                ButtonDelete.Enabled = DataGridViewSchedule.Rows.Count > 0
                ButtonSave_Click(Me, Nothing)
            End If
        End If
    End Sub

    Private Sub ButtonSave_Click(sender As Object, e As EventArgs) Handles ButtonSave.Click
        ' GetChanges gives Nothing when no row is marked Deleted, so Save does nothing then.
        ' AcceptChanges removes the deleted rows from dt once the adapter has sent them.
        Dim changes As Object = dt.GetChanges(DataRowState.Deleted)
        If Not IsNothing(changes) Then
            dataAdapter.Update(changes)
            dt.AcceptChanges()
            ButtonSave.Enabled = False
        End If
    End Sub

    Private Sub DataGridViewSchedule_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridViewSchedule.CellClick
        ' A header row click gives index -1 and would fail on Rows(-1).
        If e.RowIndex < 0 Then Exit Sub
        ' A new Outlook instance is created on every click and dropped in Finally. The schedule
        ' folder is expected to hold the mail template and an attachments subfolder.
        Dim oAppObj As Outlook.Application = New Outlook.Application
        Dim attachedImage As Integer = 0
        Try
            Dim r As DataGridViewRow = DataGridViewSchedule.Rows(e.RowIndex)
            Dim mFile As String = r.Cells("Schedule Path").Value & "/" & My.Settings.ScheduledMailFile
            Dim aF As String = r.Cells("Schedule Path").Value & "/attachments"
            If Not IO.File.Exists(mFile) Then
                LabelAttach.Text = String.Format("    : 0")
                HtmlView.DocumentText = "<HTML><BODY><B><FONT FACE='VERDANA,ARIAL,TAHOMA' SIZE=3 COLOR=#737373>Email preview is unavailable</FONT></B></BODY></HTML>"
            Else
                ' Attachments are saved into this folder so the HTML can point to them on disk.
                If Not IO.Directory.Exists(aF) Then IO.Directory.CreateDirectory(aF)
                Dim mItem As Redemption.SafeMailItem = CType(BeltaVikHelp.GM_OutlookUtil.CreateRedemptionInst("gm.GMMailItem"), Redemption.SafeMailItem)
                mItem.Item = oAppObj.CreateItemFromTemplate(mFile)
                LabelAttach.Text = String.Format("    : {0}", mItem.Attachments.Count)
                Dim body As String = mItem.Item.HTMLBody
                ' A message with no HTML body shows its plain text wrapped in a minimal page.
                If body = String.Empty Then
                    body = "<HTML><BODY>" & mItem.Item.Body & "</BODY></HTML>"
                ElseIf mItem.Attachments.Count > 0 Then
                    ' The MAPI table is narrowed to two columns, so each row read below holds the
                    ' attachment number at index 0 and the content id at index 1.
                    Dim intTags(1) As Object
                    Dim mTable As Redemption.MAPITable = mItem.Attachments.MAPITable
                    Dim attachNum As Integer, contentId As String
                    With mTable
                        intTags(0) = &HE210003 ' attachment number
                        intTags(1) = &H3712001E ' content id
                        .Columns = intTags
                        If .RowCount > 0 Then
                            .GoToFirst()
                            Dim mapiRow As Object
                            ' GetRow gives Nothing after the last row, which ends the loop.
                            Do
                                mapiRow = .GetRow
                                If Not IsNothing(mapiRow) Then
                                    contentId = mapiRow(1)
                                    attachNum = mapiRow(0)
                                    ' Outlook's Attachments collection is 1-based, while attachNum holds
                                    ' the MAPI attachment number, hence the + 1.
                                    Dim attachment As Outlook.Attachment = mItem.Item.Attachments.Item(attachNum + 1)
                                    Dim newFile As String = aF & "/" & attachment.FileName
                                    ' Files already present are reused, so clicking the same row
                                    ' again writes nothing new.
                                    If Not IO.File.Exists(newFile) Then attachment.SaveAsFile(newFile)
                                    ' A content id found in the body marks an inline image, and
                                    ' its cid: link is pointed at the saved file so the browser
                                    ' control can load it.
                                    If body.IndexOf(contentId) > 0 Then
                                        attachedImage += 1
                                        body = body.Replace("cid:" & contentId, newFile)
                                    End If
                                    attachment = Nothing
                                End If
                            Loop Until IsNothing(mapiRow)
                        End If
                    End With
                    BeltaVikHelp.GM_OutlookUtil.Nil(mTable)
                End If
                HtmlView.DocumentText = body
                ' Inline images are not counted as attachments. With 3 attachments of which 2 are
                ' referenced in the body, the label shows 1.
                LabelAttach.Text = String.Format("    : {0}", mItem.Attachments.Count - attachedImage)
                BeltaVikHelp.GM_OutlookUtil.Nil(mItem)
            End If
        Catch ex As System.IO.FileLoadException
            HtmlView.DocumentText = "<HTML><BODY><B><FONT FACE='VERDANA,ARIAL,TAHOMA' SIZE=3 COLOR=#737373>Email preview is unavailable</FONT></B></BODY></HTML>"
        Catch ex As Exception
            Form1.appLog.log(ex.ToString)
            LabelAttach.Text = String.Format("    : 0")
            HtmlView.DocumentText = "<HTML><BODY><B><FONT FACE='VERDANA,ARIAL,TAHOMA' SIZE=3 COLOR=#737373>Email preview is unavailable</FONT></B></BODY></HTML>"
        Finally
            oAppObj = Nothing
        End Try
    End Sub

    Private Sub DataGridViewSchedule_CellClick_OldCDO(sender As Object, e As DataGridViewCellEventArgs)
        If e.RowIndex < 0 Then Exit Sub
        Try
            Dim r As DataGridViewRow = DataGridViewSchedule.Rows(e.RowIndex)
            Dim mFile As String = r.Cells("Schedule Path").Value & "/" & My.Settings.ScheduledMailFile
            If Not IO.File.Exists(mFile) Then
                HtmlView.DocumentText = "<HTML><BODY><B><FONT FACE='VERDANA,ARIAL,TAHOMA' SIZE=3 COLOR=#737373>Email preview is unavailable</FONT></B></BODY></HTML>"
            Else
                Dim mItem As New CDO.Message, sr As New IO.StreamReader(mFile)
                With mItem.GetStream
                    .Type = ADODB.StreamTypeEnum.adTypeText
                    .WriteText(sr.ReadToEnd, ADODB.StreamWriteEnum.adWriteChar)
                    .Flush()
                    .Close()
                End With
                sr.Close()
                If mItem.Attachments.Count > 0 Then
                    LabelAttach.Text = String.Format("     {0}", mItem.Attachments.Count)
                End If
                If mItem.HTMLBody = String.Empty Or mItem.HTMLBody = "<HTML></HTML>" Then
                    HtmlView.DocumentText = mItem.TextBody
                Else
                    If mItem.HTMLBody.IndexOf("cid:") > 0 AndAlso mItem.BodyPart.BodyParts.Count > 1 Then
                        IO.Directory.CreateDirectory(r.Cells("Schedule Path").Value & "/Temp")
                        For i As Integer = 1 To mItem.BodyPart.BodyParts.Count
                            Dim part As CDO.IBodyPart = mItem.BodyPart.BodyParts.Item(i)
                            Dim fName As String
                            If part.FileName = String.Empty Then
                                part.SaveToFile(r.Cells("Schedule Path").Value & "/Temp/" & "tik.jpg")
                            Else
                                fName = r.Cells("Schedule Path").Value & "/Temp/" & part.FileName
                                part.SaveToFile(fName)
                            End If
                            Dim strIdx As String = "cid:" & part.FileName & "@"
                            Dim tmpIdx As Integer = mItem.HTMLBody.IndexOf(strIdx)
                            If tmpIdx > 0 Then
                                Dim i2 As Integer = mItem.HTMLBody.IndexOf(ControlChars.Quote, tmpIdx)
                                strIdx = mItem.HTMLBody.Substring(tmpIdx, i2 - tmpIdx)
                                mItem.HTMLBody = mItem.HTMLBody.Replace(strIdx, fName)
                            Else
                                mItem.HTMLBody = mItem.HTMLBody.Replace("cid:" & part.FileName, fName)
                            End If
                            part = Nothing
                        Next
                    End If
                    HtmlView.DocumentText = mItem.HTMLBody
                End If
                mItem = Nothing
            End If
        Catch ex As System.IO.FileLoadException
            HtmlView.DocumentText = "<HTML><BODY><B><FONT FACE='VERDANA,ARIAL,TAHOMA' SIZE=3 COLOR=#737373>Email preview is unavailable</FONT></B></BODY></HTML>"
        Catch ex As Exception
            Form1.appLog.log(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Hovering over any cell of a row shows that row's mailing list path.
    ''' </summary>
    Private Sub DataGridViewSchedule_CellToolTipTextNeeded(sender As Object, e As DataGridViewCellToolTipTextNeededEventArgs) Handles DataGridViewSchedule.CellToolTipTextNeeded
        If Not e.RowIndex < 0 Then
            Dim r As DataGridViewRow = DataGridViewSchedule.Rows(e.RowIndex)
            If Not IsNothing(r) Then
                e.ToolTipText = r.Cells("Mailing List").Value
            End If
        End If
    End Sub

    Private Sub DataGridViewSchedule_CellValueNeeded(sender As Object, e As System.Windows.Forms.DataGridViewCellValueEventArgs) Handles DataGridViewSchedule.CellValueNeeded
        If e.RowIndex < 0 Then Exit Sub
        Dim r As DataGridViewRow = DataGridViewSchedule.Rows(e.RowIndex)
        ' The icon is chosen from the hidden Run Status value, and the Status cell is styled to
        ' match. Errorred is red bold, Done is green bold, and anything else, Waiting included, is
        ' black regular.
        Select Case r.Cells("Run Status").Value
            Case ScheduleStatus.Errorred
                e.Value = My.Resources.mail_stopped.ToBitmap()
                r.Cells("Status").Style.Font = boldStatusFont
                r.Cells("Status").Style.ForeColor = Color.Red
            Case ScheduleStatus.Done
                e.Value = My.Resources.mail_sent.ToBitmap()
                r.Cells("Status").Style.Font = boldStatusFont
                r.Cells("Status").Style.ForeColor = Color.Green
            Case Else
                e.Value = My.Resources.mail_closed.ToBitmap()
                r.Cells("Status").Style.Font = regularStatusFont
                r.Cells("Status").Style.ForeColor = Color.Black
        End Select
    End Sub

    Private Sub DataGridViewSchedule_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DataGridViewSchedule.ColumnHeaderMouseClick
        On Error Resume Next
        ' Schedule Date holds display text, so a click on it sorts by the hidden Date column
        ' instead. The direction alternates with Date's glyph: Ascending becomes Descending, while
        ' None or Descending becomes Ascending, so the first click sorts ascending.
        If e.ColumnIndex = DataGridViewSchedule.Columns("Schedule Date").Index Then
            Dim col As DataGridViewColumn = DataGridViewSchedule.Columns("Date")
            If col.HeaderCell.SortGlyphDirection = Windows.Forms.SortOrder.Ascending Then
                DataGridViewSchedule.Sort(col, System.ComponentModel.ListSortDirection.Descending)
            Else
                DataGridViewSchedule.Sort(col, System.ComponentModel.ListSortDirection.Ascending)
            End If
        End If
    End Sub

    Private Sub DataGridViewSchedule_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles DataGridViewSchedule.DataBindingComplete
        ' These columns are only hidden, not removed. The code still reads their cells.
        DataGridViewSchedule.Columns("ID").Visible = False
        DataGridViewSchedule.Columns("Date").Visible = False
        DataGridViewSchedule.Columns("Run Status").Visible = False
        DataGridViewSchedule.Columns("Schedule Path").Visible = False
        ' Its header click sorts by Date (below); an automatic text sort first would reset Date's glyph.
        DataGridViewSchedule.Columns("Schedule Date").SortMode = DataGridViewColumnSortMode.Programmatic
    End Sub

    Private Sub DataGridViewSchedule_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridViewSchedule.KeyDown
        ' Behaves the same as ButtonDelete_Click. Setting Handled when the user answers No stops
        ' the grid from deleting the selected rows itself.
        If e.KeyCode = Keys.Delete And DataGridViewSchedule.SelectedRows.Count > 0 Then
            Dim ret As DialogResult = MessageBox.Show("Are you sure you want to delete this schedule?", "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If ret = Windows.Forms.DialogResult.Yes Then
                ButtonDelete.Enabled = False
                DeleteSchedule()
                ButtonDelete.Enabled = DataGridViewSchedule.Rows.Count > 0
                ButtonSave_Click(Me, Nothing)
            Else
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub DataGridViewSchedule_Paint(sender As Object, e As PaintEventArgs) Handles DataGridViewSchedule.Paint
        On Error Resume Next
        ' The layout is recalculated on every grid paint. For example, with Panel1 400 wide and
        ' the button 80 wide, cellWidth is 200 and the button's X is the container's X plus 150,
        ' below the split container.
        Dim cellWidth As Integer = SplitContainer1.Panel1.Width / 2
        SplitContainer1.Height = Me.Height - (ButtonDelete.Height * 3 + 10)
        ButtonDelete.Location = New Point(SplitContainer1.Location.X + cellWidth - ButtonDelete.Width / 2 - 10, 10 + SplitContainer1.Location.Y + SplitContainer1.Height)
        GroupBoxAttach.Location = New Point(Me.Width - 10 - GroupBoxAttach.Width, ButtonDelete.Location.Y)
    End Sub

    Private Sub DataGridViewSchedule_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles DataGridViewSchedule.RowPostPaint
        Using b As New SolidBrush(DataGridViewSchedule.RowHeadersDefaultCellStyle.ForeColor)
            ' Writes a 1-based row number into each row header, 4 and 7 pixels in from the row's
            ' corner.
            e.Graphics.DrawString((e.RowIndex + 1).ToString(System.Globalization.CultureInfo.CurrentUICulture), DataGridViewSchedule.DefaultCellStyle.Font, b, e.RowBounds.Location.X + 4, e.RowBounds.Location.Y + 7)
        End Using
    End Sub

    Private Sub ScheduleView_Disposed(sender As Object, e As EventArgs) Handles Me.Disposed
        ' The adapter may be Nothing if loadDB failed in the constructor. The two fonts are always
        ' created with the view.
        If Not IsNothing(dataAdapter) Then dataAdapter.Dispose()
        boldStatusFont.Dispose()
        regularStatusFont.Dispose()
    End Sub

    ''' <summary>
    ''' Rereads the whole table after outside writes and then updates the Delete button to match the
    ''' row count.
    ''' </summary>
    Friend Sub RefreshDB()
        dt.Clear()
        dataAdapter.Fill(dt)
        If dt.Rows.Count > 0 Then ButtonDelete.Enabled = True Else ButtonDelete.Enabled = False
    End Sub

    Private Sub ScheduleView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' The columns exist only once binding has happened. The shares add up to 95 percent, so an
        ' 800 pixel grid gives widths of 120, 160, 200 and 280.
        If DataGridViewSchedule.Columns.Count > 0 Then
            DataGridViewSchedule.Columns("Schedule Date").Width = DataGridViewSchedule.Width * 0.15
            DataGridViewSchedule.Columns("Campaign Name").Width = DataGridViewSchedule.Width * 0.2
            DataGridViewSchedule.Columns("Status").Width = DataGridViewSchedule.Width * 0.25
            DataGridViewSchedule.Columns("Mailing List").Width = DataGridViewSchedule.Width * 0.35
        End If
    End Sub

    Private Sub ScheduleView_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' The grid takes 60 percent of the form, and the preview fills the rest, 5 pixels to its
        ' right. For example, a 1000 wide form with the grid at X 10 gives a 600 grid, with the
        ' preview at X 615 and 380 wide.
        DataGridViewSchedule.Width = Me.Width * 0.6
        HtmlView.Location = New Point(DataGridViewSchedule.Location.X + DataGridViewSchedule.Width + 5, HtmlView.Location.Y)
        HtmlView.Width = Me.Width - DataGridViewSchedule.Width - DataGridViewSchedule.Location.X * 2
        HtmlView.Height = DataGridViewSchedule.Height
    End Sub

End Class
