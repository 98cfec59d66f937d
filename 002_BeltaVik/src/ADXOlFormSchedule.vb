' Shows a scheduled post item's date, completion status and mailing-list file name, read from the
' item's user properties, in an Outlook form. When the form is about to appear, it fills the
' labels from the item open in an inspector, or hides itself if that item has no schedule id. With
' no inspector, it defers to the selection handler, which shows the form only in the "BeltaVik
' Schedule" folder.
Imports Outlook = Microsoft.Office.Interop.Outlook

Public Class ADXOlFormSchedule
    Private Sub ADXOlFormSchedule_ADXBeforeFormShow() Handles Me.ADXBeforeFormShow
        ' Any failing step, such as an item that is not a PostItem, skips to the next line instead
        ' of raising.
        On Error Resume Next

        Dim currentInspector As Outlook.Inspector
        Dim currentPostItem As Outlook.PostItem

        currentInspector = Me.InspectorObj

        If IsNothing(currentInspector) Then
            ' With no inspector, the explorer selection decides visibility and label text.
            ADXOlFormSchedule_ADXSelectionChange()
        Else
            currentPostItem = currentInspector.CurrentItem

            Application.DoEvents()

            ' A missing schedule id marks the item as unscheduled, so the form hides.
            If currentPostItem.UserProperties.Item("BeltaVikScheduleId") Is Nothing Then
                Me.Hide()
            Else
                ' The format puts the day before the month and uses a 12-hour clock with an AM/PM
                ' marker.
                Me.ScheduleDateLabel.Text = Format(currentPostItem.UserProperties.Item("BeltaVikScheduleDate").Value, "dd/MM/yyyy hh:mm tt")
                Me.ScheduleStatusLabel.Text = currentPostItem.UserProperties.Item("BeltaVikScheduleCompleted").Value
                ' Only the file name is shown, so lists\members.csv displays as members.csv.
                Me.MailingListLabel.Text = System.IO.Path.GetFileName(currentPostItem.UserProperties.Item("BeltaVikMailingList").Value)
            End If
        End If

        currentPostItem = Nothing
        currentInspector = Nothing
    End Sub

    Private Sub ADXOlFormSchedule_ADXSelectionChange() Handles Me.ADXSelectionChange
        On Error Resume Next

        Dim currentExplorer As Outlook.Explorer
        Dim currentSelection As Outlook.Selection
        Dim currentPostItem As Outlook.PostItem

        currentExplorer = Me.OutlookAppObj.ActiveExplorer
        currentSelection = currentExplorer.Selection

        Application.DoEvents()

        If (currentExplorer.CurrentFolder.Name = "BeltaVik Schedule") Then
            ' The labels are reset first, so a multiple or unscheduled selection shows no values
            ' left from the previous item.
            Me.ScheduleDateLabel.Text = "N/A"
            Me.ScheduleStatusLabel.Text = "N/A"
            Me.MailingListLabel.Text = ""

            If currentSelection.Count = 1 Then
                ' Selection is indexed from 1.
                currentPostItem = currentSelection.Item(1)

                If Not currentPostItem.UserProperties.Item("BeltaVikScheduleId") Is Nothing Then
                    Me.ScheduleDateLabel.Text = Format(currentPostItem.UserProperties.Item("BeltaVikScheduleDate").Value, "dd/MM/yyyy hh:mm tt")
                    Me.ScheduleStatusLabel.Text = currentPostItem.UserProperties.Item("BeltaVikScheduleCompleted").Value
                    Me.MailingListLabel.Text = System.IO.Path.GetFileName(currentPostItem.UserProperties.Item("BeltaVikMailingList").Value)
                End If
            End If

            ' The form is shown in this folder whatever the selection.
            Me.Show()
        Else
            Me.Hide()
        End If

        currentPostItem = Nothing
        currentSelection = Nothing
        currentExplorer = Nothing
    End Sub

End Class
