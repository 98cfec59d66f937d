' Connects BeltaVik's Outlook ribbon buttons, command bar menu items and inspector events to forms
' and to shared routines in ModMenuCmd, WELLANO_Config and related helpers. There are two parallel
' interfaces: a ribbon with FrequentPhaseDropDown for Outlook 2007 and later, and command bar
' controls with ITagsCommandBarDropDownList for older versions. Most ribbon-tab handlers simply
' forward to the matching menu handler. Mailing-list commands store a list file path in the open
' message's To field, which the send commands then receive through the active inspector. Startup
' loads ModPicture and may show a welcome form, and shutdown cleans up ModPicture and the shared
' HTML source editor held in m_htmlEdit.
Imports System
Imports System.Configuration
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.IO
Imports BeltaVikHelp
Imports Microsoft.Office
Imports Microsoft.Office.Interop
Imports AddinExpress.MSO
Imports AddinExpress.OL
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Microsoft.VisualBasic.Strings

<System.Runtime.InteropServices.Guid("10E5CFE1-C691-4BF4-924B-7F852BA6860D"), System.Runtime.InteropServices.ProgId("BeltaVik.AddinModule")> _
Partial Public Class AddinModule


    Private Const CrossFaceId As Integer = 174
    Private Const TickFaceId As Integer = 3110

    ''' <summary>
    ''' Number of plain phrases in the phrase drop-downs. Both drop-down handlers use it as the
    ''' boundary between entries pasted as written and entries wrapped in # marks.
    ''' </summary>
    Friend Shared m_iFreqPhaseCount As Integer
    ''' <summary>
    ''' One source-edit helper serves every inspector this module handles. Each call passes it the
    ''' inspector to act on, and AddinBeginShutdown calls its Cleanup.
    ''' </summary>
    Private m_htmlEdit As New WELLANO_HtmlSourceEdit

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer
        InitializeComponent()

        ' Globals are loaded once per module instance, right after the designer components have
        ' been created.
        WELLANO_Config.LoadGlobals()
    End Sub

    ''' <summary>
    ''' Every handler reaches Outlook through this typed view of HostApplication, usually through
    ''' ActiveInspector, so most commands act on whichever message window is in front.
    ''' </summary>
    Public ReadOnly Property OutlookApp() As Outlook._Application
        Get
            Return HostApplication
        End Get
    End Property

    Private Sub adxOutlookEvents_InspectorActivate(ByVal sender As Object, ByVal inspector As Object, ByVal folderName As String) Handles adxOutlookEvents.InspectorActivate
        On Error Resume Next
        ' The ribbon drop-down serves versions GetOutlookVersion reports as Outlook2007 or later;
        ' older versions use the command bar list. On Error Resume Next means a failing step
        ' skips only that statement, not the rest of the handler.
        If BeltaVikHelp.GM_OutlookUtil.GetOutlookVersion(OutlookApp.Version) >= BeltaVikHelp.GM_OutlookUtil.OutlookVersion.Outlook2007 Then
            Call ModMenuCmd.InspectorActivate2007(inspector, FrequentPhaseDropDown)
        Else
            Call ModMenuCmd.InspectorActivate(inspector, ITagsCommandBarDropDownList)
            ITagsCommandBarDropDownList.UpdateControlObj((Me))
            'FOR RawHtmlEditButton
            If (m_htmlEdit.PageExists(inspector) = True) Then
                Call m_htmlEdit.AddSourceEditPage(inspector)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ribbon counterpart of MenuITextMailingListButton_Click; both write the chosen text list path
    ''' into To.
    ''' </summary>
    Private Sub TextMailingListButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles TextMailingListButton.OnClick
        Dim MailObj As Outlook.MailItem
        Dim mailingList As New FormSelTextList
        mailingList.ShowDialog()

        MailObj = OutlookApp.ActiveInspector.CurrentItem
        ' The To field carries the path of the chosen list file rather than addresses.
        ' SendTestEmailRibbonButton_OnClick relies on the same convention before calling
        ' SendBeltaVik.
        MailObj.To = mailingList.SelectedPath
        MailObj = Nothing

    End Sub

    Private Sub ConfigWizardButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles ConfigWizardButton.OnClick
        Dim frm As New FormConfig
        frm.ShowDialog()
    End Sub

    Private Sub AboutBeltaVikButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles AboutBeltaVikButton.OnClick
        Dim frmAbout As New FormAbout(0)
        frmAbout.ShowDialog()
    End Sub

    Private Sub DLMailingListButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles DLMailingListButton.OnClick
        Dim frmDlList As New WELLANO_DLList2007
        ' The 2007 distribution-list form is given the ribbon drop-down, while MenuIDLButton_Click
        ' passes the command bar list to WELLANO_DLList instead.
        frmDlList.ShowDialog(OutlookApp, FrequentPhaseDropDown)
    End Sub

    ''' <summary>
    ''' Ribbon items are zero-based. Index 0 is the current date and time, 1 to m_iFreqPhaseCount
    ''' are phrases pasted as written, and higher indexes are wrapped in # marks. With
    ''' m_iFreqPhaseCount = 3, index 3 yields its caption and index 4 yields "#caption#".
    ''' </summary>
    Private Sub FrequentPhaseDropDown_OnAction(ByVal sender As Object, ByVal Control As AddinExpress.MSO.IRibbonControl, ByVal selectedId As String, ByVal selectedIndex As Integer) Handles FrequentPhaseDropDown.OnAction
        On Error Resume Next
        Dim editMenu As Object
        Dim oInspector As Outlook.Inspector
        Dim selItem As AddinExpress.MSO.ADXRibbonItem
        selItem = FrequentPhaseDropDown.Items.Item(selectedIndex)
        If selectedIndex = 0 Then 'CURRENT DATE TIME
            ' Date.Now.ToString formats with the current culture's general date and time pattern.
            My.Computer.Clipboard.SetText(Date.Now.ToString)
        ElseIf (selectedIndex > 0 And selectedIndex <= m_iFreqPhaseCount) Then
            My.Computer.Clipboard.SetText(selItem.Caption)
        Else
            My.Computer.Clipboard.SetText("#" + selItem.Caption + "#")
        End If
        ' Text reaches the message by putting it on the clipboard first and then executing control
        ' 22 found under the inspector's Edit menu bar entry. Whatever the user had on the
        ' clipboard is replaced.
        oInspector = OutlookApp.ActiveInspector()
        editMenu = oInspector.CommandBars.ActiveMenuBar.Controls.Item("Edit")
        editMenu.CommandBar.FindControl(, 22).Execute()
        editMenu = Nothing
        oInspector = Nothing
    End Sub

    ''' <summary>
    ''' After the Excel list path is stored in To, the ribbon drop-down is rebuilt for the active
    ''' inspector through the same call InspectorActivate uses for newer Outlook versions.
    ''' </summary>
    Private Sub ExcelMailingListButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles ExcelMailingListButton.OnClick
        Dim frmExcel As New FormSelExcelList
        Dim MailObj As Outlook.MailItem

        frmExcel.ShowDialog()
        MailObj = OutlookApp.ActiveInspector.CurrentItem
        MailObj.To = frmExcel.SelectedPath
        MailObj = Nothing
        ModMenuCmd.InspectorActivate2007(OutlookApp.ActiveInspector, FrequentPhaseDropDown)

    End Sub

    Private Sub PreviewMsgButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles PreviewMsgButton.OnClick
        PreviewMessage(OutlookApp)
    End Sub

    ''' <summary>
    ''' The form is opened modeless with Show, so Outlook stays usable while it is open.
    ''' RibbonTabManageMailingListButton_OnClick reuses this handler.
    ''' </summary>
    Private Sub MenuManageMailingListButton_Click(ByVal sender As Object) Handles MenuManageMailingListButton.Click
        Dim frmds As New FormManageMailingList
        frmds.Show()
    End Sub

    Private Sub MenuIPreviewMsgButton_Click(ByVal sender As Object) Handles MenuIPreviewMsgButton.Click
        PreviewMessage(OutlookApp)
    End Sub

    Private Sub MenuIHtmlSourceEditButton_Click(ByVal sender As Object) Handles MenuIHtmlSourceEditButton.Click
        On Error Resume Next

        Dim msgBoxMessage As String
        Dim activeObj As Outlook.Inspector
        Dim MailObj As Outlook.MailItem
        Dim makeHtmlFormat As DialogResult

        activeObj = OutlookApp.ActiveInspector
        MailObj = activeObj.CurrentItem
        ' Any editor other than HTML needs confirmation before the body format is switched.
        ' Answering No leaves the message untouched and adds no page.
        If activeObj.EditorType <> Outlook.OlEditorType.olEditorHTML Then
            ' The setting stores line breaks as a backslash followed by n, which are turned into
            ' real new lines here.
            msgBoxMessage = My.Settings.HTMLEditPage_Warning.Replace("\n", Environment.NewLine)
            makeHtmlFormat = MessageBox.Show(msgBoxMessage, WELLANO_Config.runtime.title, MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk)
            If makeHtmlFormat = DialogResult.Yes Then
                ' The message is converted to HTML before the source page is added below.
                MailObj.BodyFormat = Outlook.OlBodyFormat.olFormatHTML
            Else
                Exit Sub
            End If
        End If
        'FOR RawHtmlEditButton
        Call m_htmlEdit.AddSourceEditPage(activeObj)
        MailObj = Nothing
        activeObj = Nothing
    End Sub

    Private Sub MenuITextMailingListButton_Click(ByVal sender As Object) Handles MenuITextMailingListButton.Click
        Dim MailObj As Outlook.MailItem
        Dim mailingList As New FormSelTextList
        mailingList.ShowDialog()
        MailObj = OutlookApp.ActiveInspector.CurrentItem
        MailObj.To = mailingList.SelectedPath
        MailObj = Nothing

    End Sub

    ''' <summary>
    ''' Command bar counterpart of ExcelMailingListButton_OnClick. It refreshes
    ''' ITagsCommandBarDropDownList rather than the ribbon drop-down.
    ''' </summary>
    Private Sub MenuIExcelMailingListButton_Click(ByVal sender As Object) Handles MenuIExcelMailingListButton.Click
        Dim frmExcel As New FormSelExcelList
        Dim MailObj As Outlook.MailItem

        frmExcel.ShowDialog()
        MailObj = OutlookApp.ActiveInspector.CurrentItem
        MailObj.To = frmExcel.SelectedPath
        MailObj = Nothing
        ModMenuCmd.InspectorActivate(OutlookApp.ActiveInspector, ITagsCommandBarDropDownList)

    End Sub

    Private Sub MenuIDLButton_Click(ByVal sender As Object) Handles MenuIDLButton.Click
        Dim frmDlList As New WELLANO_DLList
        frmDlList.ShowDialog(OutlookApp, ITagsCommandBarDropDownList)

    End Sub

    ''' <summary>
    ''' This button and SendBeltaVikRibbonButton_OnClick make the same call on the active inspector,
    ''' so the two entry points behave alike.
    ''' </summary>
    Private Sub ISendBeltaVikCommandBarButton_Click(ByVal sender As Object) Handles ISendBeltaVikCommandBarButton.Click
        ModMenuCmd.SendBeltaVik(OutlookApp.ActiveInspector)
    End Sub

    Private Sub SendBeltaVikLaterButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles SendBeltaVikLaterButton.OnClick
        ModMenuCmd.SendBeltaVikLater(OutlookApp.ActiveInspector)
    End Sub

    Private Sub SendBeltaVikRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles SendBeltaVikRibbonButton.OnClick
        ModMenuCmd.SendBeltaVik(OutlookApp.ActiveInspector)
    End Sub

    ''' <summary>
    ''' Runs for each newly opened inspector but reacts only to mail items, matched by message
    ''' class. Other item types leave the controls with whatever visibility they last had.
    ''' </summary>
    Private Sub adxOutlookEvents_NewInspector(ByVal sender As Object, ByVal inspector As Object, ByVal folderName As String) Handles adxOutlookEvents.NewInspector
        On Error Resume Next

        If inspector.CurrentItem.MessageClass = BeltaVikHelp.GM_OutlookUtil.GetMessageClass(Outlook.OlItemType.olMailItem) Then
            ' The mapping flag is reset to False for each new mail inspector.
            WELLANO_Config.FileMappingOK = False

            Dim mi As Outlook.MailItem
            mi = inspector.CurrentItem

            If mi.Sent = True Then 'Do not show BeltaVik menu when it is been sent Or order to send it
                BeltaVikRibbonTab.Visible = False
                ISendBeltaVikCommandBarButton.Visible = False
                ISendBeltaVikLaterCommandBarButton.Visible = False
                ITagsCommandBarDropDownList.Visible = False
                MenuIBeltaVikPopup.Visible = False
            Else
                Dim bVisible As Boolean = False
                ' BeltaVik controls are shown only when Outlook has an explorer window, not when
                ' it was started with just an inspector.
                If OutlookApp.Explorers.Count > 0 Then
                    bVisible = True
                End If
                BeltaVikRibbonTab.Visible = bVisible
                ISendBeltaVikCommandBarButton.Visible = bVisible
                ISendBeltaVikLaterCommandBarButton.Visible = bVisible
                ITagsCommandBarDropDownList.Visible = bVisible
                MenuIBeltaVikPopup.Visible = bVisible
            End If
            mi = Nothing

        End If

    End Sub

    ''' <summary>
    ''' The command bar list is offset by one from the ribbon list. Position 1 is the date and time,
    ''' and phrases run from 2 to m_iFreqPhaseCount + 1. With m_iFreqPhaseCount = 3, position 4
    ''' pastes the text as is and position 5 pastes "#text#". A ListIndex of 0 also falls into the #
    ''' branch.
    ''' </summary>
    Private Sub ITagsCommandBarDropDownList_Change(ByVal sender As Object) Handles ITagsCommandBarDropDownList.Change
        On Error Resume Next

        Dim editMenu As Object
        Dim oInspector As Outlook.Inspector
        Dim freqText As String
        Dim SelIndex As Integer

        SelIndex = ITagsCommandBarDropDownList.ListIndex
        freqText = ITagsCommandBarDropDownList.Text
        If SelIndex = 1 Then 'CURRENT DATE TIME
            My.Computer.Clipboard.SetText(Date.Now.ToString)
        ElseIf (SelIndex > 1 And SelIndex <= (m_iFreqPhaseCount + 1)) Then
            My.Computer.Clipboard.SetText(freqText)
        Else
            My.Computer.Clipboard.SetText("#" + freqText + "#")
        End If
        ' Pasting follows the same clipboard-then-Edit-control path as
        ' FrequentPhaseDropDown_OnAction.
        oInspector = OutlookApp.ActiveInspector()
        editMenu = oInspector.CommandBars.ActiveMenuBar.Controls.Item("Edit")
        editMenu.CommandBar.FindControl(, 22).Execute()
        editMenu = Nothing
        oInspector = Nothing

    End Sub

    Private Sub MenuIAboutBeltaVikButton_Click(ByVal sender As Object) Handles MenuIAboutBeltaVikButton.Click
        Dim frmAbout As New FormAbout(0)
        frmAbout.ShowDialog()
    End Sub

    Private Sub ISendBeltaVikLaterCommandBarButton_Click(ByVal sender As Object) Handles ISendBeltaVikLaterCommandBarButton.Click
        ModMenuCmd.SendBeltaVikLater(OutlookApp.ActiveInspector)
    End Sub

    Private Sub MenuIConfigWizardButton_Click(ByVal sender As Object) Handles MenuIConfigWizardButton.Click
        Dim frm As New FormConfig
        frm.ShowDialog()
    End Sub

    Private Sub MenuIOnlineManualButton_Click(ByVal sender As Object) Handles MenuIOnlineManualButton.Click
        ModMenuCmd.OnlineManual()
    End Sub

    Private Sub OnlineManualButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles OnlineManualButton.OnClick
        ModMenuCmd.OnlineManual()
    End Sub

    Private Sub SendForAssistanceButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles SendForAssistanceButton.OnClick
        ModMenuCmd.EmailTechSupport()
    End Sub

    Private Sub MenuIEmailTechSupportButton_Click(ByVal sender As Object) Handles MenuIEmailTechSupportButton.Click
        ModMenuCmd.EmailTechSupport()
    End Sub

    Private Sub MenuProductUpdateButton_Click(ByVal sender As Object) Handles MenuProductUpdateButton.Click
        Try
            ' The running version is appended as a query string to the configured update address.
            ' If the process cannot be started, the configured fallback text is shown instead.
            Process.Start(My.Settings.URL_1005 + "?" + WELLANO_Config.runtime.version)
        Catch ex As System.Exception
            MessageBox.Show(My.Settings.URLTEXT_1005, "Check for BeltaVik Standard Update", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub MenuDeleteReportsButton_Click(ByVal sender As Object) Handles MenuDeleteReportsButton.Click
        Dim dialog_OK_Delete_Reports As New DialogResult
        ' After a Yes answer, the whole session folder is deleted with everything below it and
        ' recreated empty. Any other answer does nothing.
        dialog_OK_Delete_Reports = MessageBox.Show("Are you sure you want to delete ALL report files?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If dialog_OK_Delete_Reports = DialogResult.Yes Then
            Try
                Directory.Delete(WELLANO_Config.SessionPath, True)
                Directory.CreateDirectory(WELLANO_Config.SessionPath)
                ' The success message appears only if the folder exists again. A failure in either
                ' call is logged in full, and only its message is shown.
                If Directory.Exists(WELLANO_Config.SessionPath) Then
                    MessageBox.Show("Successfully deleted BeltaVik delivery reports", "BeltaVik", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Catch ex As Exception
                WELLANO_Config.runtime.log(ex.ToString)
                MessageBox.Show(ex.Message, "Reports", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Try
        End If

    End Sub

    Private Sub MenuLocateReportFilesButton_Click(ByVal sender As Object) Handles MenuLocateReportFilesButton.Click
        Try
            ' The path is wrapped in quotes so a folder name containing spaces reaches explorer as
            ' one argument.
            Process.Start("explorer", """" & WELLANO_Config.SessionPath & """")
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "BeltaVik", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            WELLANO_Config.runtime.log(ex.ToString)
        End Try
    End Sub

    Private Sub MenuReportByDateButton_Click(ByVal sender As Object) Handles MenuReportByDateButton.Click
        Dim frmReports As FormReportsByDate
        Try
            frmReports = New FormReportsByDate
            frmReports.ShowDialog()
        Catch ex As System.Exception
            ' Failures here are only logged; the user sees no message.
            WELLANO_Config.runtime.log(ex.ToString)
        End Try
    End Sub

    Private Sub MenuReportPaginationButton_Click(ByVal sender As Object) Handles MenuReportPaginationButton.Click
        ' Reads the saved configuration, asks for a new page size and writes it back. Under On
        ' Error Resume Next, non-numeric text makes the conversion fail and the old value stays.
        ' Cancelling also keeps the old value, which is still checked and saved.
        On Error Resume Next
        Dim obj As WELLANO_Config = WELLANO_Config.Deserialize
        Dim input As New FormInput("Delivery Reports", "Entries per page", "Enter the number of delivery status entries shown per page" + vbCrLf _
                                    + "Maximum allow: " + CStr(obj.m_maxReportPerPage) + vbCrLf + vbCrLf + "This setting will be applied the next time you run BeltaVik.")
        If input.ShowDialog() = DialogResult.OK Then
            obj.m_reportPerPage = System.Convert.ToInt32(input.InputText)
        End If

        ' A value above the maximum returns before Serialize, so the stored setting keeps its
        ' previous value.
        If obj.m_reportPerPage > obj.m_maxReportPerPage Then
            MessageBox.Show("Cannot display more than  " + CStr(obj.m_maxReportPerPage) + " status per page", "BeltaVik", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If

        ' Zero or negative values fall back to the maximum. With a maximum of 50, entering 0 saves
        ' 50.
        If obj.m_reportPerPage < 1 Then
            obj.m_reportPerPage = obj.m_maxReportPerPage
        End If

        obj.Serialize()
        obj = Nothing

    End Sub

    Private Sub MenuViewReportListingsButton_Click(ByVal sender As Object) Handles MenuViewReportListingsButton.Click
        Try
            Dim result_views As String
            Dim reportObj As New WELLANO_Report

            ' Serialize is given the session folder and returns either Nothing, which is reported
            ' as no reports, or a path. That path is opened in Internet Explorer, quoted to keep
            ' spaces intact.
            result_views = reportObj.Serialize(WELLANO_Config.SessionPath)
            If IsNothing(result_views) Then
                MessageBox.Show("No reports available", WELLANO_Config.runtime.title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                Process.Start("iexplore.exe", """" & result_views & """")
            End If


        Catch ex As System.Exception
            MessageBox.Show(ex.Message, WELLANO_Config.runtime.title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            WELLANO_Config.runtime.log(ex.ToString)
        End Try
    End Sub

    Private Sub MenuHelpManualButton_Click(ByVal sender As Object) Handles MenuHelpManualButton.Click
        ModMenuCmd.OnlineManual()
    End Sub

    Private Sub MenuEmailTechSupportButton_Click(ByVal sender As Object) Handles MenuEmailTechSupportButton.Click
        ModMenuCmd.EmailTechSupport()
    End Sub

    Private Sub MenuAboutBeltaVikButton_Click(ByVal sender As Object) Handles MenuAboutBeltaVikButton.Click
        Dim frmAbout As New FormAbout(0)
        ' Unlike AboutBeltaVikButton_OnClick and MenuIAboutBeltaVikButton_Click, this opens the
        ' About form modeless. RibbonTabAboutBeltaVikButton_OnClick inherits that behaviour.
        frmAbout.Show()
    End Sub

    Private Sub MenuConfigWizardButton_Click(ByVal sender As Object) Handles MenuConfigWizardButton.Click
        Dim frm As New FormConfig
        frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Toggles the source-edit page for the active inspector: it is added if absent and hidden if
    ''' present.
    ''' </summary>
    Private Sub RawHTMLEditButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean)
        If Not m_htmlEdit.PageExists(OutlookApp.ActiveInspector) Then
            Call m_htmlEdit.AddSourceEditPage(OutlookApp.ActiveInspector())
        Else
            Call m_htmlEdit.HideSourceEditPage(OutlookApp.ActiveInspector)
        End If
    End Sub

    Private Sub AddinModule_AddinBeginShutdown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.AddinBeginShutdown
        ' On Error Resume Next lets m_htmlEdit.Cleanup still run if ModPicture.Cleanup fails.
        On Error Resume Next
        ModPicture.Cleanup()
        m_htmlEdit.Cleanup()
    End Sub

    Private Sub AddinModule_AddinStartupComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.AddinStartupComplete
        ' This Load is paired with ModPicture.Cleanup in AddinBeginShutdown.
        ModPicture.Load(OutlookApp)
        ' The welcome form is shown modally only when an explorer window exists and WinFormState
        ' is anything but Normal, so a start with only an inspector never shows it.
        If OutlookApp.Explorers.Count > 0 Then 'Force to run when Outlook is starting with the explorer
            If WinFormState <> FormWindowState.Normal Then
                Dim act As New FormWelcome
                act.ShowDialog()
            End If
        End If

    End Sub

    ''' <summary>
    ''' This and the following ribbon tab handlers forward to the menu handlers and pass only
    ''' sender. A change to a menu handler therefore also changes its ribbon twin.
    ''' </summary>
    Private Sub RibbonTabManageMailingListButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RibbonTabManageMailingListButton.OnClick
        MenuManageMailingListButton_Click(sender)
    End Sub

    Private Sub RibbonTabConfigWizardButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RibbonTabConfigWizardButton.OnClick
        MenuConfigWizardButton_Click(sender)
    End Sub

    Private Sub RibbonTabReportByDateButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RibbonTabReportByDateButton.OnClick
        MenuReportByDateButton_Click(sender)
    End Sub

    Private Sub RibbonTabViewReportListingsButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RibbonTabViewReportListingsButton.OnClick
        MenuViewReportListingsButton_Click(sender)
    End Sub

    Private Sub RibbonTabLocateReportFilesButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RibbonTabLocateReportFilesButton.OnClick
        MenuLocateReportFilesButton_Click(sender)
    End Sub

    Private Sub RibbonTabDeleteReportsButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RibbonTabDeleteReportsButton.OnClick
        MenuDeleteReportsButton_Click(sender)
    End Sub

    Private Sub RibbonTabReportPaginationButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RibbonTabReportPaginationButton.OnClick
        MenuReportPaginationButton_Click(sender)
    End Sub

    Private Sub RibbonTabHelpManualButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RibbonTabHelpManualButton.OnClick
        MenuHelpManualButton_Click(sender)

    End Sub

    Private Sub RibbonTabProductUpdateButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RibbonTabProductUpdateButton.OnClick
        MenuProductUpdateButton_Click(sender)
    End Sub

    Private Sub RibbonTabAboutBeltaVikButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RibbonTabAboutBeltaVikButton.OnClick
        MenuAboutBeltaVikButton_Click(sender)
    End Sub

    Private Sub RibbonTabEmailTechSupportButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RibbonTabEmailTechSupportButton.OnClick
        ' Calls ModMenuCmd directly instead of forwarding to MenuEmailTechSupportButton_Click; the
        ' resulting call is the same.
        ModMenuCmd.EmailTechSupport()
    End Sub

    Private Sub ActivateBeltaVikButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles ActivateBeltaVikButton.OnClick
        Dim frmSn As New FrmSn
        frmSn.ShowDialog()
    End Sub
    Private Sub RibbonTabActivateBeltaVikButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RibbonTabActivateBeltaVikButton.OnClick
        ' Forwards all three ribbon arguments to the non-tab activation button, so both open the
        ' same FrmSn dialog.
        ActivateBeltaVikButton_OnClick(sender, control, pressed)
    End Sub

    ''' <summary>
    ''' Sends the current message to a single test recipient through the normal BeltaVik path. The
    ''' recipient is taken from the To field if it contains "@", otherwise the configured sender
    ''' address, otherwise the user is prompted.
    ''' </summary>
    Private Sub SendTestEmailRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles SendTestEmailRibbonButton.OnClick
        Dim MailObj As Outlook.MailItem
        Dim strReceiverEmail As String
        Dim strTestFilePath As String
        Dim outFile As StreamWriter

        MailObj = OutlookApp.ActiveInspector.CurrentItem
        strReceiverEmail = String.Empty
        ' To is checked for Nothing before Contains is called on the copied value.
        If MailObj.To IsNot Nothing Then
            strReceiverEmail = MailObj.To
        End If
        ' Any To containing "@" is kept as it stands, even if it holds several addresses. A list
        ' path stored by a mailing-list button has no "@" and is discarded here.
        If Not strReceiverEmail.Contains("@") Then
            strReceiverEmail = String.Empty
        End If

        If strReceiverEmail = String.Empty Then
            ' The configured sender address is the second choice when To yields nothing usable.
            Dim objGsc As WELLANO_Config = WELLANO_Config.Deserialize
            strReceiverEmail = objGsc.m_senderEmail
        End If

        If strReceiverEmail = String.Empty Then
            Dim input As New FormInput()
            input.LabelHeading.Text = "Information"
            ' With the cancel button hidden, the dialog can only be confirmed. Whatever was typed,
            ' even empty text, becomes the recipient.
            input.ButtonCancel.Visible = False
            input.LabelInfo.Text = "Please enter a receiver's email address"
            input.TextBoxInput.Text = ""
            input.ShowDialog()
            strReceiverEmail = input.TextBoxInput.Text
        End If

        ' A one-line list file is written to the preview folder. It replaces any earlier test
        ' file, because this StreamWriter constructor overwrites. Its path then goes into To,
        ' following the list-path convention of the mailing-list buttons.
        strTestFilePath = WELLANO_Config.PreviewPath + "\testMailingList.txt"
        outFile = New StreamWriter(strTestFilePath)
        outFile.WriteLine(strReceiverEmail)
        outFile.Close()

        MailObj.To = strTestFilePath
        ModMenuCmd.SendBeltaVik(OutlookApp.ActiveInspector)
    End Sub

    Private Sub SendWithOutlookRibbonButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles SendWithOutlookRibbonButton.OnClick
        ' Sends through Outlook itself instead of the BeltaVik send path.
        Dim objOutlook As WELLANO_SendWithOutlook = New WELLANO_SendWithOutlook(OutlookApp.ActiveInspector)
        objOutlook.SendByOutlook()
    End Sub

    Private Sub RibbonTabAddWebPageButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RibbonTabAddWebPageButton.OnClick
        ' Each of these two forms is constructed with the active inspector and shown modally.
        Dim frmWeb As New FormWeb(OutlookApp.ActiveInspector)
        frmWeb.ShowDialog()
    End Sub

    Private Sub RibbonTabAddHTMLButton_OnClick(ByVal sender As Object, ByVal control As AddinExpress.MSO.IRibbonControl, ByVal pressed As Boolean) Handles RibbonTabAddHTMLButton.OnClick
        Dim frmTextBoxInput As New FormText(OutlookApp.ActiveInspector)
        frmTextBoxInput.ShowDialog()
    End Sub

End Class
