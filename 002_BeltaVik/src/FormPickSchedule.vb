' Turns the user's choices into one schedule, or a run of split schedules, for the mailing list
' named in the To field of the open Outlook mail. The constructor reads that list and shows its
' size. The create button checks the date, campaign name, batch size and interval, then starts
' gschedule.exe. After that it either adds a single job through ValidateMailingList and AddJob,
' or, when auto schedule is on and the list is larger than a batch, hands a scheduleStruct to a
' FormWait background worker. AutoSchedule splits the list and adds one schedule per part, and
' AutoScheduleCompleted reports the outcome by comparing Schedule.Count before and after.
' WELLANO_Config.MailingList is shared state that ValidateMailingList rewrites for each list.
Option Explicit On

Public Class FormPickSchedule

    ''' <summary>
    ''' Carries the batch size, list size, first send time, interval and campaign name into the
    ''' worker, which may not read the form's controls.
    ''' </summary>
    Friend Structure scheduleStruct
        Dim nEmail As Integer
        Dim nTotalEmail As Integer
        Dim scheduleDate As DateTime
        Dim nInterval As Integer
        Dim campaignName As String
    End Structure

    ''' <summary>
    ''' Schedule.Count taken just before the worker starts. AutoScheduleCompleted subtracts it from
    ''' the later count to get how many schedules were added.
    ''' </summary>
    Private m_nPreAddedSchedule As Integer
    ''' <summary>
    ''' Expected number of split schedules: the list size divided by the batch size, rounded up.
    ''' </summary>
    Private m_nSchedule As Integer
    Private m_waitScreen As FormWait

    Private m_mailingListHasHeader As Boolean
    Private m_mailingListDisplayName As String
    ''' <summary>
    ''' Lower-case extension of the To field. An empty value marks an Outlook distribution list,
    ''' which makes the constructor, ValidateMailingList and AutoSchedule look it up by entry ID
    ''' instead of reading a file.
    ''' </summary>
    Private m_mailingListFileExt As String
    ''' <summary>
    ''' Set to Nothing once the first schedule is created or the form is cancelled, so later code
    ''' must not depend on it.
    ''' </summary>
    Private m_inspector As Outlook.Inspector

    ''' <summary>
    ''' Kept private so the form can only be opened with an inspector.
    ''' </summary>
    Private Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal inspector As Outlook.Inspector)
        ' Any failure, such as a missing config field or an item that is not a distribution list,
        ' is skipped, and the count box keeps whatever it held before.
        On Error Resume Next
        InitializeComponent()

        m_inspector = inspector
        HourComboBox.Text = Format(Date.Now, "HH")

        CheckBoxAutoSchedule.Checked = False
        LabelEmailPerHr.ForeColor = Color.Gray
        TextBoxNumEmail.Enabled = False

        ' GetMailingList saves the mail item before reading its To text.
        m_mailingListDisplayName = GetMailingList()

        m_mailingListFileExt = IO.Path.GetExtension(m_mailingListDisplayName).ToLower

        ' A To field with no file extension is taken as an Outlook distribution list, whose entry
        ' ID is the third comma field of WELLANO_Config.MailingList.
        If m_mailingListFileExt = "" Then
            Dim arrProperties As String() = Split(WELLANO_Config.MailingList, ",")
            Dim strDL_EntryID As String = arrProperties(2)

            Dim application As Outlook.Application = inspector.Application
            Dim distList As Outlook.DistListItem = CType(application.Session.GetItemFromID(strDL_EntryID), Outlook.DistListItem)

            TextBoxTotalNoEmailInCurrList.Text = distList.MemberCount.ToString
            distList = Nothing
            application = Nothing
        Else
            ' For a file list, the count comes from ModMailingList and is given the header flag.
            TextBoxTotalNoEmailInCurrList.Text = ModMailingList.GetMailingListSize(m_mailingListHasHeader, m_mailingListDisplayName).ToString
        End If

    End Sub

    ''' <summary>
    ''' Casts the inspector's current item to a MailItem, saves it and returns its To text. If
    ''' anything fails, the empty string is returned, and ValidateMailingList later rejects that as
    ''' a missing list.
    ''' </summary>
    Private Function GetMailingList() As String
        On Error Resume Next
        Dim strMailingList As String = String.Empty
        Dim mailItem As Outlook.MailItem = CType(m_inspector.CurrentItem(), Outlook.MailItem)
        mailItem.Save()
        strMailingList = mailItem.To
        mailItem = Nothing

        Return strMailingList
    End Function

    ''' <summary>
    ''' Rewrites WELLANO_Config.MailingList into the comma form for the current
    ''' m_mailingListDisplayName. Text files become "path,TEXT". CSV files keep fields 1 to 3 of the
    ''' previous value. Anything else is exported from Outlook to a CSV. Returns False for an empty
    ''' name or a cancelled export.
    ''' </summary>
    Private Function ValidateMailingList() As Boolean
        On Error Resume Next

        If m_mailingListDisplayName = "" Then
            MessageBox.Show("Missing a mailing list. Please pick a mailing list before adding a schedule", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If

        m_mailingListFileExt = System.IO.Path.GetExtension(m_mailingListDisplayName).ToLower

        Select Case m_mailingListFileExt
            Case ".txt"
                WELLANO_Config.MailingList = m_mailingListDisplayName & "," & "TEXT"
            Case ".text"
                WELLANO_Config.MailingList = m_mailingListDisplayName & "," & "TEXT"
            Case ".csv"
                Dim arrProperties As String() = Split(WELLANO_Config.MailingList, ",")
                ' For example, a previous value "old.csv,CSV,1,HEADER" with the name "part2.csv"
                ' becomes "part2.csv,CSV,1,HEADER". Any field after index 3 is dropped.
                WELLANO_Config.MailingList = m_mailingListDisplayName & "," & arrProperties(1) & "," & arrProperties(2) & "," & arrProperties(3)
            Case Else
                Dim arrProperties As String() = Split(WELLANO_Config.MailingList, ",")
                Dim strDL_EntryID As String = arrProperties(2)

                Dim application As Outlook.Application = m_inspector.Application
                Dim distList As Outlook.DistListItem = CType(application.Session.GetItemFromID(strDL_EntryID), Outlook.DistListItem)
                ' The display name becomes a label rather than a path, and AddJob passes that
                ' label to Schedule.
                m_mailingListDisplayName = "Outlook Dist List: " & distList.DLName
                distList = Nothing

                'export outlook distribution list to CSV
                Dim objWELLANO_DL As New WELLANO_DL
                Dim csvFilePath As String = objWELLANO_DL.StartExportDL(application, strDL_EntryID, WELLANO_Config.DistListPath)
                If objWELLANO_DL.Canceled = True Then
                    Return False
                End If
                ' After export, the list is described as a CSV with a header, followed by an
                ' OUTLOOKDL tag that carries the label.
                WELLANO_Config.MailingList = csvFilePath & "," & "CSV" & "," & _
                                                    "1" & "," & "HEADER" & "," & "OUTLOOKDL=outlook:\\" & m_mailingListDisplayName
                application = Nothing
        End Select

        Return True
    End Function

    Private Sub CancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        m_inspector = Nothing
        Close()
    End Sub

    ''' <summary>
    ''' Because of On Error Resume Next, a non-numeric hour or minute leaves scheduleDate at
    ''' DateTime.MinValue, and the past-date check then rejects it. A non-numeric batch size leaves
    ''' nEmail at 0.
    ''' </summary>
    Private Sub CreateScheduleButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CreateScheduleButton.Click
        On Error Resume Next
        Dim m_processPid As String
        Dim scheduleDate As DateTime = New Date(dtPicker.Value.Year, _
                                        dtPicker.Value.Month, _
                                        dtPicker.Value.Day, _
                                        CInt(HourComboBox.Text), _
                                        CInt(MinuteComboBox.Text), 0)

        Dim nEmail, nTotalEmail As Integer

        nEmail = CInt(TextBoxNumEmail.Text)
        nTotalEmail = CInt(TextBoxTotalNoEmailInCurrList.Text)

        ' Cannot add to the past
        If scheduleDate.Ticks <= Date.Now.Ticks Then
            MessageBox.Show("This schedule occurs in the past." & _
                            Environment.NewLine & _
                            "Only future date is acceptable", "Warning", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        'Campaign name cannot contain ' or " characters. These characters breaks the windows forms
        If TextBoxCampaignName.Text.IndexOf("""") >= 0 Or TextBoxCampaignName.Text.IndexOf("'") >= 0 Then
            MessageBox.Show("Campaign name cannot contain ' or "" characters.", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' The batch size is checked only for auto schedule; a single schedule ignores it.
        If CheckBoxAutoSchedule.Checked Then
            If nEmail <= 0 Then
                MessageBox.Show("Enter the number of emails", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If

        ' If parsing fails, nInterval stays 0, so the check below resets the box to 60 and asks
        ' the user to pick a value.
        Dim nInterval As Integer = Integer.Parse(ComboBoxMinutes.Text)

        If nInterval <= 0 Then
            ComboBoxMinutes.Text = "60"
            MessageBox.Show("Pick the emailing interval from the dropdown list", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' is gschedule main window is active
        If ModPretty.WinFormState <> FormWindowState.Normal Then

            m_processPid = String.Empty

            Call ModPicture.Connect(m_processPid)

            If m_processPid = My.Settings.CONNECT_STATUS_1 Then
                Call ModPicture.Show()
                Exit Sub
            End If
        End If

        Diagnostics.Process.Start(WELLANO_Config.ExecutingPath & "\" & "gschedule.exe")

        If CheckBoxAutoSchedule.Checked Then
            ' The list is split only when a batch is smaller than the whole list. Otherwise the
            ' code falls through to a single schedule.
            If nEmail < nTotalEmail Then
                ' nEmail is above zero here. For example, 250 addresses in batches of 100 give
                ' 2.5, rounded up to 3, while 200 in batches of 100 give exactly 2.
                m_nSchedule = CInt(Math.Ceiling(nTotalEmail / nEmail))

                Dim firstScheduleTime As String = Format(scheduleDate, "ddd dd MMM yyyy HH:mm")
                Dim strMsg As String = "You are about to split your current mailing list into {0} smaller lists." & Environment.NewLine & _
                                        "The first mailing schedule will start from {1} then repeat every " & ComboBoxMinutes.Text & " minutes for each of the broken up list." _
                                        & Environment.NewLine & Environment.NewLine _
                                        & "Do you want to add these schedules?"

                strMsg = String.Format(strMsg, m_nSchedule, firstScheduleTime)

                Dim RetVal As DialogResult = MessageBox.Show(strMsg, "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

                If RetVal = Windows.Forms.DialogResult.Yes Then
                    Me.Cursor = Cursors.WaitCursor

                    m_waitScreen = New FormWait(True)
                    With m_waitScreen
                        Dim scheduleArg As New scheduleStruct
                        scheduleArg.nEmail = nEmail
                        scheduleArg.nTotalEmail = nTotalEmail
                        scheduleArg.scheduleDate = scheduleDate
                        scheduleArg.nInterval = nInterval
                        scheduleArg.campaignName = TextBoxCampaignName.Text
                        .doWorkArg = scheduleArg

                        ' AutoSchedule runs on the worker thread, and AutoScheduleCompleted runs
                        ' when it finishes.
                        AddHandler .worker.DoWork, AddressOf AutoSchedule
                        AddHandler .worker.RunWorkerCompleted, AddressOf AutoScheduleCompleted

                        ' The count is taken before Show, so that AutoScheduleCompleted measures
                        ' only this run.
                        m_nPreAddedSchedule = Schedule.Count()

                        .Show()
                    End With

                End If

                ' Leaves the handler whether the user answered Yes or No. On No, the form stays
                ' open for changes.
                Exit Sub
            End If
        End If

        ' Single-schedule path. If validation fails, for example because the export was cancelled,
        ' the form closes without adding anything.
        If ValidateMailingList() Then
            AddJob(scheduleDate, WELLANO_Config.MailingList)
        Else
            Close()
        End If
    End Sub

    Private Sub AutoScheduleCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        m_waitScreen.Close()
        Me.Cursor = Cursors.Default

        ' For example, with 5 schedules before, m_nSchedule 3 and 8 after, the run succeeded. With
        ' 7 after, the message reads "Only 2 of 3".
        Dim nAddedSchedule As Integer = Schedule.Count - m_nPreAddedSchedule

        If nAddedSchedule = m_nSchedule Then
            MessageBox.Show(m_nSchedule.ToString & " schedules added successfully", "Information", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim strMsg As String
            strMsg = "Error encountered while adding schedules."
            If nAddedSchedule > 0 Then
                strMsg = String.Format(strMsg & Environment.NewLine & _
                                        "Only {0} of {1} schedules were added successfully.", nAddedSchedule, m_nSchedule)
            End If
            MessageBox.Show(strMsg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            WELLANO_Config.runtime.log(strMsg)
        End If

        Close()
    End Sub

    ''' <summary>
    ''' Lets the worker run CreateNewSchedule on the form's thread through Invoke.
    ''' </summary>
    Friend Delegate Function CreateNewScheduleCallback() As Boolean

    ''' <summary>
    ''' Runs on the worker thread. Each split list is validated in turn, the first becomes a new
    ''' Schedule, and the rest are duplicates of it. Each send time is the previous one plus the
    ''' interval. The loop stops at the first list that fails validation.
    ''' </summary>
    Private Sub AutoSchedule(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim arg As scheduleStruct = CType(e.Argument, scheduleStruct)

        Dim nStep As Integer
        Dim lstMailingList As ArrayList = Nothing

        ' For a distribution list, no file name is passed; the entry ID is given instead, with the
        ' header flag set to True.
        If m_mailingListFileExt = String.Empty Then
            Dim arrProperties As String() = Split(WELLANO_Config.MailingList, ",")
            Dim strDL_EntryID As String = arrProperties(2)
            lstMailingList = ModMailingList.SplitList(arg.nEmail, arg.nTotalEmail, "", True, strDL_EntryID)
        Else
            lstMailingList = ModMailingList.SplitList(arg.nEmail, arg.nTotalEmail, m_mailingListDisplayName, m_mailingListHasHeader, "")
        End If

        Dim nTotalMailingList As Integer = lstMailingList.Count
        Dim scheduleDate As DateTime = New Date(arg.scheduleDate.Ticks)
        Dim objSchedule As Schedule = Nothing
        For Each mailingList As String In lstMailingList
            nStep += 1
            ' ValidateMailingList reads this field and rewrites WELLANO_Config.MailingList for the
            ' current batch, so both must be set before each schedule is created.
            m_mailingListDisplayName = mailingList

            If ValidateMailingList() = False Then
                WELLANO_Config.runtime.log("Autoschedule: Invalid mailing list")
                Exit Sub
            End If

            ' The first part builds the Schedule and creates it on the UI thread, after which the
            ' inspector is released. Later parts call DuplicateSchedule on the same object.
            If nStep = 1 Then
                objSchedule = New Schedule(m_inspector, scheduleDate, mailingList, WELLANO_Config.MailingList, arg.campaignName)
                Dim AddScheduleHdl As New CreateNewScheduleCallback(AddressOf objSchedule.CreateNewSchedule)
                Dim areRecordCreated As Boolean = CBool(Me.Invoke(AddScheduleHdl))
                If areRecordCreated = False Then
                    WELLANO_Config.runtime.log(String.Format("Error creating a {0} of {1} schedules", nStep, m_nSchedule))
                End If

                m_inspector = Nothing
            Else
                objSchedule.DuplicateSchedule(scheduleDate, mailingList, WELLANO_Config.MailingList)
            End If

            ' For example, step 2 of 3 gives 66.67, which CInt rounds to 67.
            Dim percent As Double = ((nStep / nTotalMailingList) * 100)
            m_waitScreen.SetPercentage(CInt(percent))
            m_waitScreen.SetStatusInfo(String.Format("Adding {0} of {1} schedules", nStep, nTotalMailingList))

            ' With a start of 09:00 and an interval of 60, the parts go out at 09:00, 10:00 and
            ' 11:00.
            scheduleDate = scheduleDate.AddMinutes(arg.nInterval)
        Next
    End Sub

    ''' <summary>
    ''' Creates one Schedule from the form's values and closes the form, whether or not a warning
    ''' was shown. If an exception is thrown, it is logged and the form stays open.
    ''' </summary>
    Private Sub AddJob(ByVal scheduleDate As DateTime, ByVal mailingList As String)
        Try

            Dim mSchedule As New Schedule(m_inspector, scheduleDate, m_mailingListDisplayName, mailingList, TextBoxCampaignName.Text)
            Dim areRecordCreated As Boolean = mSchedule.CreateNewSchedule()
            If areRecordCreated = False Then
                MessageBox.Show("Error: adding new schedule", "Information", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If

            m_inspector = Nothing
            Close()

        Catch ex As Exception
            WELLANO_Config.runtime.log(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' The batch size box and its label are active only while auto schedule is ticked.
    ''' </summary>
    Private Sub CheckBoxAutoSchedule_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxAutoSchedule.CheckedChanged
        TextBoxNumEmail.Enabled = CheckBoxAutoSchedule.Checked
        If TextBoxNumEmail.Enabled Then
            LabelEmailPerHr.ForeColor = Color.Black
        Else
            LabelEmailPerHr.ForeColor = Color.Gray
        End If
    End Sub

End Class
