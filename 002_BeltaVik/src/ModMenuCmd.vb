' Handles Outlook add-in commands: filling a merge-field drop-down when a mail inspector
' activates, opening tech support and the online manual, and starting a send now or on a schedule.
' The command-bar and 2007 ribbon handlers follow the same path. Each refreshes
' AddinModule.m_iFreqPhaseCount and reloads the configuration. Outside BCC mode, each then fills
' its control from a distribution list or from the header row of a CSV named in the To field.
' SendBeltaVik and EmailTechSupport both read the shared WinFormState to decide how to proceed.
Imports MSOutlook = Microsoft.Office.Interop.Outlook
Imports System.IO
Imports AddinExpress.MSO
Imports BeltaVikHelp

Module ModMenuCmd
    Sub InspectorActivate(ByVal inspector As Object, ByVal control As ADXCommandBarDropDownList)
        Dim oDLList As New WELLANO_DLList
        Dim config As WELLANO_Config

        oDLList.Control = control
        ' The count returned by AddPrefixedWords is kept in a shared AddinModule field so other
        ' code can read it after each activation.
        AddinModule.m_iFreqPhaseCount = oDLList.AddPrefixedWords(Nothing)

        ' The configuration is reloaded on every activation, so a BccMode change made elsewhere
        ' takes effect the next time an inspector opens.
        config = WELLANO_Config.Deserialize()

        Dim cMi As MSOutlook.MailItem = inspector.CurrentItem
        Dim mailTo As String = cMi.To
        ' And does not short-circuit, so both conditions are evaluated. The block runs only when
        ' BCC mode is off and the To field has a value.
        If config.BccMode = False And IsNothing(mailTo) = False Then
            cMi = Nothing
            ' A To value that is not an existing file path is treated as a distribution list. A
            ' path is handled by its extension, and only .CSV fills the control, because the .TEXT
            ' and .TXT cases are empty.
            If File.Exists(mailTo) = False Then
                oDLList.LoadMailMergeForDL()
            Else
                Dim suffix As String
                suffix = Path.GetExtension(mailTo)
                Select Case suffix.ToUpper
                    Case ".TEXT"
                    Case ".TXT"
                    Case ".CSV"
                        LoadMailMergeForCsv(mailTo, control)
                End Select
            End If
        End If
    End Sub


    Sub InspectorActivate2007(ByVal inspector As Object, ByVal control As ADXRibbonDropDown)
        Dim oDLList As New WELLANO_DLList2007
        Dim config As WELLANO_Config

        oDLList.Control = control
        AddinModule.m_iFreqPhaseCount = oDLList.AddPrefixedWords(Nothing)
        config = WELLANO_Config.Deserialize()

        Dim cMi As MSOutlook.MailItem = inspector.CurrentItem
        Dim mailTo As String = cMi.To
        If config.BccMode = False And IsNothing(mailTo) = False Then
            cMi = Nothing
            If File.Exists(mailTo) = False Then
                oDLList.LoadMailMergeForDL()
            Else
                Dim suffix As String
                suffix = Path.GetExtension(mailTo)
                Select Case suffix.ToUpper
                    Case ".TEXT"
                    Case ".TXT"
                    Case ".CSV"
                        LoadMailMergeForCsv2007(mailTo, control)
                End Select
            End If
        End If
        ' Invalidate makes the ribbon redraw the drop-down with the items just loaded.
        control.Invalidate()

    End Sub

    Sub LoadMailMergeForCsv2007(ByVal filename As String, ByVal control As ADXRibbonDropDown)
        Dim sr As New StreamReader(filename)
        Dim parseLine As String = sr.ReadLine()
        Dim splitted() As String
        Dim parsed As String
        Dim item As ADXRibbonItem
        sr.Close()

        ' Only the first line is read and split on commas, so each header column becomes one item:
        ' "First Name,Email" gives FIRST_NAME and EMAIL.
        splitted = Split(parseLine, ",")
        For Each parsed In splitted
            item = New ADXRibbonItem
            parsed = parsed.ToUpper()
            parsed = parsed.Replace(" ", "_")
            item.Caption = parsed
            control.Items.Add(item)
        Next
        ' Index 1 selects the second column, not the first.
        control.SelectedItemIndex = 1
    End Sub


    Sub LoadMailMergeForCsv(ByVal filename As String, ByVal control As ADXCommandBarDropDownList)
        Dim sr As New StreamReader(filename)
        Dim parseLine As String = sr.ReadLine()
        Dim splitted() As String, parsed As String

        sr.Close()
        splitted = Split(parseLine, ",")
        For Each parsed In splitted
            parsed = parsed.ToUpper()
            parsed = parsed.Replace(" ", "_")
            control.Items.Add(parsed)
        Next
        ' ListIndex 1 selects the second column, as in the ribbon version.
        control.ListIndex = 1
    End Sub

    ''' <summary>
    ''' Starts TechSupportInfo.exe with one quoted argument "&lt;SessionPath&gt;,&lt;sid&gt;". The
    ''' sid comes from Sn when WinFormState is Normal, otherwise from WELLANO_Loop.
    ''' </summary>
    Sub EmailTechSupport()
        Try
            'For trial, pass the trial sid, for purchased copy, Sn will be asked in registration
            Dim sTemp As String, sSid As String
            If WinFormState = Windows.Forms.FormWindowState.Normal Then
                sSid = Sn
            Else
                Dim loop1 = New WELLANO_Loop
                sSid = loop1.Sid
            End If

            ' The value is wrapped in double quotes so the path and sid reach the program as one
            ' argument even when the path contains spaces.
            sTemp = """" & WELLANO_Config.SessionPath & "," & sSid & """"
            System.Diagnostics.Process.Start(WELLANO_Config.ExecutingPath & "/TechSupportInfo.exe", sTemp)

        Catch ex As Exception
            MessageBox.Show(ex.Message, WELLANO_Config.runtime.title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Sub OnlineManual()
        Try
            ' If the URL cannot be opened, the configured text is shown instead and the full
            ' exception is logged.
            System.Diagnostics.Process.Start(My.Settings.URL_1008)
        Catch ex As Exception
            Dim strMsg As String = My.Settings.URLTEXT_1008
            MessageBox.Show(strMsg, "BeltaVik", MessageBoxButtons.OK, MessageBoxIcon.Error)
            WELLANO_Config.runtime.log(ex.ToString())
        End Try
    End Sub

    Sub SendBeltaVik(ByVal inspector As Outlook.Inspector)
        ' When the form state is not Normal, a connect attempt runs first. A result equal to
        ' CONNECT_STATUS_1 shows the main window, and no campaign is sent.
        If WinFormState <> Windows.Forms.FormWindowState.Normal Then
            Dim res As String = String.Empty
            Connect(res)
            If res = My.Settings.CONNECT_STATUS_1 Then
                Show()
                Exit Sub
            End If
        End If
        Dim formCampaign As New FormInput()
        formCampaign.LabelHeading.Text = WELLANO_Config.runtime.title
        ' With Cancel hidden, sending starts with whatever the text box holds once ShowDialog
        ' returns.
        formCampaign.ButtonCancel.Visible = False
        ' Literal \n sequences in the setting become real line breaks.
        formCampaign.LabelInfo.Text = My.Settings.AskCampaignName.Replace("\n", Environment.NewLine)
        formCampaign.TextBoxInput.Text = My.Settings.DefaultCampaignName
        formCampaign.ShowDialog()

        Dim oG As New WELLANO_SendBeltaVik(inspector)
        oG.StartSending(Trim(formCampaign.TextBoxInput.Text))
    End Sub


    Sub SendBeltaVikLater(ByVal inspector As Outlook.Inspector)
        Dim scheduleForm As New FormPickSchedule(inspector)
        ' The schedule form is shown modeless, so this returns at once and scheduling is left to
        ' the form.
        scheduleForm.Show()
    End Sub

End Module
