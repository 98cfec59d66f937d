Imports Microsoft.Office.Interop
Imports AddinExpress.MSO
Imports AddinExpress.OL

Partial Class AddinModule
    Inherits AddinExpress.MSO.ADXAddinModule

    ' Required by the Add-in Express add-in module template
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.
    ' Do not modify it using the code editor.
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents BeltaVikRibbonTab As AddinExpress.MSO.ADXRibbonTab
    Friend WithEvents MailingListGroup As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents TextMailingListButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents SendBeltaVikGroup As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents ExcelMailingListButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents DLMailingListButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents FrequentPhaseDropDown As AddinExpress.MSO.ADXRibbonDropDown
    Friend WithEvents ConfigGroup As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents ConfigWizardButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents PreviewMsgButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents HelpGroup As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents OnlineManualButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents SendForAssistanceButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents ActivateBeltaVikButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents ContactsMailingListButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents adxOutlookEvents As AddinExpress.MSO.ADXOutlookAppEvents
    Friend WithEvents BeltaVikExplorerMenu As AddinExpress.MSO.ADXOlExplorerCommandBar
    Friend WithEvents MenuBeltaVikPopup As AddinExpress.MSO.ADXCommandBarPopup
    Friend WithEvents MenuManageMailingListButton As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents MenuConfigWizardButton As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents MenuDeliveryReportPopup As AddinExpress.MSO.ADXCommandBarPopup
    Friend WithEvents MenuReportByDateButton As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents MenuHelpManualButton As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents MenuEmailTechSupportButton As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents MenuAboutBeltaVikButton As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents MenuViewReportListingsButton As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents MenuLocateReportFilesButton As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents MenuDeleteReportsButton As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents MenuReportPaginationButton As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents MenuProductUpdateButton As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents BeltaVikInspectorMenu As AddinExpress.MSO.ADXOlInspectorCommandBar
    Friend WithEvents MenuIBeltaVikPopup As AddinExpress.MSO.ADXCommandBarPopup
    Friend WithEvents MenuITextMailingListButton As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents MenuIExcelMailingListButton As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents MenuIDLButton As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents MenuIHtmlSourceEditButton As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents MenuIConfigWizardButton As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents MenuIPreviewMsgButton As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents MenuIOnlineManualButton As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents MenuIEmailTechSupportButton As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents MenuIAboutBeltaVikButton As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents SendBeltaVikRibbonButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents SendBeltaVikLaterButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents BeltaVikInspectorStdCommandBar As AddinExpress.MSO.ADXOlInspectorCommandBar
    Friend WithEvents ITagsCommandBarDropDownList As AddinExpress.MSO.ADXCommandBarDropDownList
    Friend WithEvents AdxCommandBarButton1 As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents ISendBeltaVikCommandBarButton As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents ISendBeltaVikLaterCommandBarButton As AddinExpress.MSO.ADXCommandBarButton
    Friend WithEvents AdxOlFormsManager1 As AddinExpress.OL.ADXOlFormsManager
    Friend WithEvents AdxOlFormsCollectionItem1 As AddinExpress.OL.ADXOlFormsCollectionItem
    Friend WithEvents BeltaVikExplorerRibbonTab As AddinExpress.MSO.ADXRibbonTab
    Friend WithEvents AdxRibbonGroup1 As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents RibbonTabManageMailingListButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonGroup2 As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents RibbonTabConfigWizardButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonGroup3 As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents RibbonTabReportByDateButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents RibbonTabViewReportListingsButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents RibbonTabLocateReportFilesButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents RibbonTabDeleteReportsButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents RibbonTabReportPaginationButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonGroup4 As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents RibbonTabHelpManualButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents RibbonTabEmailTechSupportButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AdxRibbonGroup5 As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents RibbonTabProductUpdateButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents RibbonTabActivateBeltaVikButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents SendWithOutlookRibbonButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents RibbonTabAboutBeltaVikButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents AboutBeltaVikButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents SendTestEmailRibbonButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents HTMLSourceGroup As AddinExpress.MSO.ADXRibbonGroup
    Friend WithEvents RibbonTabAddWebPageButton As AddinExpress.MSO.ADXRibbonButton
    Friend WithEvents RibbonTabAddHTMLButton As AddinExpress.MSO.ADXRibbonButton
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddinModule))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.BeltaVikRibbonTab = New AddinExpress.MSO.ADXRibbonTab(Me.components)
        Me.MailingListGroup = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.TextMailingListButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.ExcelMailingListButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.DLMailingListButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ContactsMailingListButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.SendBeltaVikGroup = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.SendBeltaVikRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.SendBeltaVikLaterButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.SendWithOutlookRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.FrequentPhaseDropDown = New AddinExpress.MSO.ADXRibbonDropDown(Me.components)
        Me.SendTestEmailRibbonButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ConfigGroup = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.ConfigWizardButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.PreviewMsgButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.HelpGroup = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.OnlineManualButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.SendForAssistanceButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.ActivateBeltaVikButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AboutBeltaVikButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.adxOutlookEvents = New AddinExpress.MSO.ADXOutlookAppEvents(Me.components)
        Me.BeltaVikExplorerMenu = New AddinExpress.MSO.ADXOlExplorerCommandBar(Me.components)
        Me.MenuBeltaVikPopup = New AddinExpress.MSO.ADXCommandBarPopup(Me.components)
        Me.MenuManageMailingListButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.MenuConfigWizardButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.MenuDeliveryReportPopup = New AddinExpress.MSO.ADXCommandBarPopup(Me.components)
        Me.MenuReportByDateButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.MenuViewReportListingsButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.MenuLocateReportFilesButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.MenuDeleteReportsButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.MenuReportPaginationButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.MenuHelpManualButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.MenuEmailTechSupportButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.MenuProductUpdateButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.MenuAboutBeltaVikButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.BeltaVikInspectorMenu = New AddinExpress.MSO.ADXOlInspectorCommandBar(Me.components)
        Me.MenuIBeltaVikPopup = New AddinExpress.MSO.ADXCommandBarPopup(Me.components)
        Me.MenuITextMailingListButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.MenuIExcelMailingListButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.MenuIDLButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.MenuIHtmlSourceEditButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.MenuIPreviewMsgButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.MenuIConfigWizardButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.MenuIOnlineManualButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.MenuIEmailTechSupportButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.MenuIAboutBeltaVikButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.BeltaVikInspectorStdCommandBar = New AddinExpress.MSO.ADXOlInspectorCommandBar(Me.components)
        Me.ISendBeltaVikCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.ITagsCommandBarDropDownList = New AddinExpress.MSO.ADXCommandBarDropDownList(Me.components)
        Me.ISendBeltaVikLaterCommandBarButton = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.AdxCommandBarButton1 = New AddinExpress.MSO.ADXCommandBarButton(Me.components)
        Me.AdxOlFormsManager1 = New AddinExpress.OL.ADXOlFormsManager(Me.components)
        Me.AdxOlFormsCollectionItem1 = New AddinExpress.OL.ADXOlFormsCollectionItem(Me.components)
        Me.BeltaVikExplorerRibbonTab = New AddinExpress.MSO.ADXRibbonTab(Me.components)
        Me.AdxRibbonGroup1 = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.RibbonTabManageMailingListButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonGroup2 = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.RibbonTabConfigWizardButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonGroup3 = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.RibbonTabReportByDateButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.RibbonTabViewReportListingsButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.RibbonTabLocateReportFilesButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.RibbonTabDeleteReportsButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.RibbonTabReportPaginationButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonGroup4 = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.RibbonTabHelpManualButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.RibbonTabEmailTechSupportButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.AdxRibbonGroup5 = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.RibbonTabProductUpdateButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.RibbonTabActivateBeltaVikButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.RibbonTabAboutBeltaVikButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.HTMLSourceGroup = New AddinExpress.MSO.ADXRibbonGroup(Me.components)
        Me.RibbonTabAddWebPageButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        Me.RibbonTabAddHTMLButton = New AddinExpress.MSO.ADXRibbonButton(Me.components)
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "tickpaper.ico")
        Me.ImageList1.Images.SetKeyName(1, "excelsheet16x16.ico")
        Me.ImageList1.Images.SetKeyName(2, "contact.ico")
        Me.ImageList1.Images.SetKeyName(3, "ie.ico")
        Me.ImageList1.Images.SetKeyName(4, "controlPanel.ico")
        Me.ImageList1.Images.SetKeyName(5, "importance.ico")
        Me.ImageList1.Images.SetKeyName(6, "info48X48.ico")
        Me.ImageList1.Images.SetKeyName(7, "BeltaVik.ico")
        Me.ImageList1.Images.SetKeyName(8, "help.gif")
        Me.ImageList1.Images.SetKeyName(9, "xpmail.ico")
        Me.ImageList1.Images.SetKeyName(10, "xpcontrol.ico")
        Me.ImageList1.Images.SetKeyName(11, "beltavik32x32.ico")
        Me.ImageList1.Images.SetKeyName(12, "dl.ico")
        Me.ImageList1.Images.SetKeyName(13, "flash.gif")
        Me.ImageList1.Images.SetKeyName(14, "SendBeltaVik.bmp")
        '
        'BeltaVikRibbonTab
        '
        Me.BeltaVikRibbonTab.Caption = "BeltaVik"
        Me.BeltaVikRibbonTab.Controls.Add(Me.MailingListGroup)
        Me.BeltaVikRibbonTab.Controls.Add(Me.HTMLSourceGroup)
        Me.BeltaVikRibbonTab.Controls.Add(Me.SendBeltaVikGroup)
        Me.BeltaVikRibbonTab.Controls.Add(Me.ConfigGroup)
        Me.BeltaVikRibbonTab.Controls.Add(Me.HelpGroup)
        Me.BeltaVikRibbonTab.Id = "adxRibbonTab_6c1c0ca5b7244cc39ad0d0295ea684c1"
        Me.BeltaVikRibbonTab.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose
        '
        'MailingListGroup
        '
        Me.MailingListGroup.Caption = "Mailing List"
        Me.MailingListGroup.Controls.Add(Me.TextMailingListButton)
        Me.MailingListGroup.Controls.Add(Me.ExcelMailingListButton)
        Me.MailingListGroup.Controls.Add(Me.DLMailingListButton)
        Me.MailingListGroup.Controls.Add(Me.ContactsMailingListButton)
        Me.MailingListGroup.Id = "adxRibbonGroup_ec13a4f6ce144369b0c96566202adddf"
        Me.MailingListGroup.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MailingListGroup.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose
        '
        'TextMailingListButton
        '
        Me.TextMailingListButton.Caption = "To Text"
        Me.TextMailingListButton.Id = "adxRibbonButton_1c7089b0c2ab4fa5af977c4fd1774b50"
        Me.TextMailingListButton.Image = 1
        Me.TextMailingListButton.ImageList = Me.ImageList2
        Me.TextMailingListButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.TextMailingListButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose
        Me.TextMailingListButton.ScreenTip = "To...List Saved As Text File"
        Me.TextMailingListButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "beltavik32x32.ico")
        Me.ImageList2.Images.SetKeyName(1, "boardcheck32x32.ico")
        Me.ImageList2.Images.SetKeyName(2, "excel32x32.ico")
        Me.ImageList2.Images.SetKeyName(3, "contact32x32.ico")
        Me.ImageList2.Images.SetKeyName(4, "distlist32x32.ico")
        Me.ImageList2.Images.SetKeyName(5, "ie32x32.ico")
        Me.ImageList2.Images.SetKeyName(6, "control32x32.ico")
        Me.ImageList2.Images.SetKeyName(7, "envelopeStar32x32.ico")
        Me.ImageList2.Images.SetKeyName(8, "REPORT.png")
        Me.ImageList2.Images.SetKeyName(9, "xp052.gif")
        Me.ImageList2.Images.SetKeyName(10, "folder-full-delete-icon.png")
        Me.ImageList2.Images.SetKeyName(11, "send-icon.png")
        Me.ImageList2.Images.SetKeyName(12, "iCal-icon.png")
        Me.ImageList2.Images.SetKeyName(13, "browser-IE-icon.png")
        Me.ImageList2.Images.SetKeyName(14, "addressbook-icon.png")
        Me.ImageList2.Images.SetKeyName(15, "configure-icon.png")
        Me.ImageList2.Images.SetKeyName(16, "Starred-icon.png")
        Me.ImageList2.Images.SetKeyName(17, "help-icon32.png")
        Me.ImageList2.Images.SetKeyName(18, "language-skills-icon32.png")
        Me.ImageList2.Images.SetKeyName(19, "briefcase-icon32.png")
        Me.ImageList2.Images.SetKeyName(20, "outlook32x32.gif")
        Me.ImageList2.Images.SetKeyName(21, "clientarea.gif")
        '
        'ExcelMailingListButton
        '
        Me.ExcelMailingListButton.Caption = "To Excel"
        Me.ExcelMailingListButton.Id = "adxRibbonButton_4aa13bd918be47c78827d00d52d4ea41"
        Me.ExcelMailingListButton.Image = 2
        Me.ExcelMailingListButton.ImageList = Me.ImageList2
        Me.ExcelMailingListButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ExcelMailingListButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose
        Me.ExcelMailingListButton.ScreenTip = "To..List Saved As Excel/CSV File"
        Me.ExcelMailingListButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'DLMailingListButton
        '
        Me.DLMailingListButton.Caption = "To Distribution List"
        Me.DLMailingListButton.Id = "adxRibbonButton_7e5930c5fb8a43ea9101786d5261462d"
        Me.DLMailingListButton.Image = 4
        Me.DLMailingListButton.ImageList = Me.ImageList2
        Me.DLMailingListButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.DLMailingListButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose
        Me.DLMailingListButton.ScreenTip = "Pick Outlook Distribution List Here"
        Me.DLMailingListButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'ContactsMailingListButton
        '
        Me.ContactsMailingListButton.Caption = "To Contact Folder"
        Me.ContactsMailingListButton.Id = "BeltaVik_ContactsMailingListButton_295876"
        Me.ContactsMailingListButton.Image = 3
        Me.ContactsMailingListButton.ImageList = Me.ImageList2
        Me.ContactsMailingListButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ContactsMailingListButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose
        Me.ContactsMailingListButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        Me.ContactsMailingListButton.Visible = False
        '
        'SendBeltaVikGroup
        '
        Me.SendBeltaVikGroup.Caption = "Send"
        Me.SendBeltaVikGroup.Controls.Add(Me.SendBeltaVikRibbonButton)
        Me.SendBeltaVikGroup.Controls.Add(Me.SendBeltaVikLaterButton)
        Me.SendBeltaVikGroup.Controls.Add(Me.SendWithOutlookRibbonButton)
        Me.SendBeltaVikGroup.Controls.Add(Me.FrequentPhaseDropDown)
        Me.SendBeltaVikGroup.Controls.Add(Me.SendTestEmailRibbonButton)
        Me.SendBeltaVikGroup.Id = "adxRibbonGroup_c09a6a12934b4fc7ad8dc81b72169c21"
        Me.SendBeltaVikGroup.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SendBeltaVikGroup.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose
        '
        'SendBeltaVikRibbonButton
        '
        Me.SendBeltaVikRibbonButton.Caption = "Send With BeltaVik"
        Me.SendBeltaVikRibbonButton.Id = "adxRibbonButton_2b7c931bb14d44d4aaaae08ed5749800"
        Me.SendBeltaVikRibbonButton.Image = 0
        Me.SendBeltaVikRibbonButton.ImageList = Me.ImageList2
        Me.SendBeltaVikRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SendBeltaVikRibbonButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose
        Me.SendBeltaVikRibbonButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'SendBeltaVikLaterButton
        '
        Me.SendBeltaVikLaterButton.Caption = "Send With BeltaVik Later"
        Me.SendBeltaVikLaterButton.Id = "adxRibbonButton_da4b44e308aa429994004de21a857619"
        Me.SendBeltaVikLaterButton.Image = 0
        Me.SendBeltaVikLaterButton.ImageList = Me.ImageList2
        Me.SendBeltaVikLaterButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SendBeltaVikLaterButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose
        Me.SendBeltaVikLaterButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'SendWithOutlookRibbonButton
        '
        Me.SendWithOutlookRibbonButton.Caption = "Send With Outlook"
        Me.SendWithOutlookRibbonButton.Id = "adxRibbonButton_350a2ee7352b4efbb658bdb1d4e03043"
        Me.SendWithOutlookRibbonButton.Image = 20
        Me.SendWithOutlookRibbonButton.ImageList = Me.ImageList2
        Me.SendWithOutlookRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SendWithOutlookRibbonButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose
        Me.SendWithOutlookRibbonButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'FrequentPhaseDropDown
        '
        Me.FrequentPhaseDropDown.Caption = "Tags"
        Me.FrequentPhaseDropDown.Id = "adxRibbonDropDown_1460084e09bf4b61a7537b21f3ca7495"
        Me.FrequentPhaseDropDown.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.FrequentPhaseDropDown.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose
        Me.FrequentPhaseDropDown.ScreenTip = "Frequently Used Phases"
        '
        'SendTestEmailRibbonButton
        '
        Me.SendTestEmailRibbonButton.Caption = "Send Test Email"
        Me.SendTestEmailRibbonButton.Id = "adxRibbonButton_33c72ee414614014afc280272173673b"
        Me.SendTestEmailRibbonButton.Image = 7
        Me.SendTestEmailRibbonButton.ImageList = Me.ImageList2
        Me.SendTestEmailRibbonButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SendTestEmailRibbonButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose
        Me.SendTestEmailRibbonButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'ConfigGroup
        '
        Me.ConfigGroup.Caption = "Options"
        Me.ConfigGroup.Controls.Add(Me.ConfigWizardButton)
        Me.ConfigGroup.Controls.Add(Me.PreviewMsgButton)
        Me.ConfigGroup.Id = "adxRibbonGroup_374cc4b04c634a8a983d80002c19d229"
        Me.ConfigGroup.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ConfigGroup.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose
        '
        'ConfigWizardButton
        '
        Me.ConfigWizardButton.Caption = "Configuration Wizard"
        Me.ConfigWizardButton.Id = "adxRibbonButton_d5f42681bf8c471d9c8bf4c1b8154cdf"
        Me.ConfigWizardButton.Image = 15
        Me.ConfigWizardButton.ImageList = Me.ImageList2
        Me.ConfigWizardButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ConfigWizardButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose
        Me.ConfigWizardButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'PreviewMsgButton
        '
        Me.PreviewMsgButton.Caption = "Preview Message"
        Me.PreviewMsgButton.Enabled = False
        Me.PreviewMsgButton.Id = "adxRibbonButton_aca543f23eba47bb9f5c5ea7ed2e6978"
        Me.PreviewMsgButton.Image = 7
        Me.PreviewMsgButton.ImageList = Me.ImageList2
        Me.PreviewMsgButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.PreviewMsgButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose
        Me.PreviewMsgButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        Me.PreviewMsgButton.Visible = False
        '
        'HelpGroup
        '
        Me.HelpGroup.Caption = "Help"
        Me.HelpGroup.Controls.Add(Me.OnlineManualButton)
        Me.HelpGroup.Controls.Add(Me.SendForAssistanceButton)
        Me.HelpGroup.Controls.Add(Me.ActivateBeltaVikButton)
        Me.HelpGroup.Controls.Add(Me.AboutBeltaVikButton)
        Me.HelpGroup.Id = "adxRibbonGroup_97080b694c5148828be08415ac281299"
        Me.HelpGroup.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.HelpGroup.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose
        '
        'OnlineManualButton
        '
        Me.OnlineManualButton.Caption = "Online Manual"
        Me.OnlineManualButton.Id = "adxRibbonButton_46c6e7659aff43e98962ab3218467266"
        Me.OnlineManualButton.Image = 17
        Me.OnlineManualButton.ImageList = Me.ImageList2
        Me.OnlineManualButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.OnlineManualButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose
        Me.OnlineManualButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'SendForAssistanceButton
        '
        Me.SendForAssistanceButton.Caption = "Send for Assistance"
        Me.SendForAssistanceButton.Id = "adxRibbonButton_d2067335a68a43139db209171d8b71ea"
        Me.SendForAssistanceButton.Image = 11
        Me.SendForAssistanceButton.ImageList = Me.ImageList2
        Me.SendForAssistanceButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.SendForAssistanceButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose
        Me.SendForAssistanceButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'ActivateBeltaVikButton
        '
        Me.ActivateBeltaVikButton.Caption = "Activate BeltaVik"
        Me.ActivateBeltaVikButton.Id = "adxRibbonButton_97a5ca674d4244a0b4e5621cd4565e97"
        Me.ActivateBeltaVikButton.Image = 16
        Me.ActivateBeltaVikButton.ImageList = Me.ImageList2
        Me.ActivateBeltaVikButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ActivateBeltaVikButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose
        Me.ActivateBeltaVikButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'AboutBeltaVikButton
        '
        Me.AboutBeltaVikButton.Caption = "About BeltaVik"
        Me.AboutBeltaVikButton.Id = "adxRibbonButton_69b021f14224407ea6eba0a7d997d86a"
        Me.AboutBeltaVikButton.Image = 21
        Me.AboutBeltaVikButton.ImageList = Me.ImageList2
        Me.AboutBeltaVikButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AboutBeltaVikButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose
        Me.AboutBeltaVikButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'adxOutlookEvents
        '
        '
        'BeltaVikExplorerMenu
        '
        Me.BeltaVikExplorerMenu.CommandBarName = "Menu Bar"
        Me.BeltaVikExplorerMenu.CommandBarTag = "7923228b-1cce-4ae0-b022-af7098e2bdd0"
        Me.BeltaVikExplorerMenu.Controls.Add(Me.MenuBeltaVikPopup)
        Me.BeltaVikExplorerMenu.Position = AddinExpress.MSO.ADXMsoBarPosition.adxMsoBarMenuBar
        Me.BeltaVikExplorerMenu.RowIndex = 3
        Me.BeltaVikExplorerMenu.Temporary = True
        Me.BeltaVikExplorerMenu.UpdateCounter = 18
        '
        'MenuBeltaVikPopup
        '
        Me.MenuBeltaVikPopup.AfterID = 30003
        Me.MenuBeltaVikPopup.Caption = "&BeltaVik"
        Me.MenuBeltaVikPopup.Controls.Add(Me.MenuManageMailingListButton)
        Me.MenuBeltaVikPopup.Controls.Add(Me.MenuConfigWizardButton)
        Me.MenuBeltaVikPopup.Controls.Add(Me.MenuDeliveryReportPopup)
        Me.MenuBeltaVikPopup.Controls.Add(Me.MenuHelpManualButton)
        Me.MenuBeltaVikPopup.Controls.Add(Me.MenuEmailTechSupportButton)
        Me.MenuBeltaVikPopup.Controls.Add(Me.MenuProductUpdateButton)
        Me.MenuBeltaVikPopup.Controls.Add(Me.MenuAboutBeltaVikButton)
        Me.MenuBeltaVikPopup.ControlTag = "42077d9c-5373-499d-8e90-270b748bb3dc"
        Me.MenuBeltaVikPopup.Temporary = True
        Me.MenuBeltaVikPopup.UpdateCounter = 4
        '
        'MenuManageMailingListButton
        '
        Me.MenuManageMailingListButton.Caption = "&Manage Mailing List"
        Me.MenuManageMailingListButton.ControlTag = "9bae2a01-1c2f-40a4-a6e4-9132a96b798d"
        Me.MenuManageMailingListButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MenuManageMailingListButton.Temporary = True
        Me.MenuManageMailingListButton.UpdateCounter = 5
        '
        'MenuConfigWizardButton
        '
        Me.MenuConfigWizardButton.Caption = "Configuration Wi&zard"
        Me.MenuConfigWizardButton.ControlTag = "0a577ed7-32b2-4234-8866-3127d3bc8d45"
        Me.MenuConfigWizardButton.FaceID = 625
        Me.MenuConfigWizardButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MenuConfigWizardButton.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.MenuConfigWizardButton.Temporary = True
        Me.MenuConfigWizardButton.UpdateCounter = 11
        '
        'MenuDeliveryReportPopup
        '
        Me.MenuDeliveryReportPopup.Caption = "&Delivery Reports"
        Me.MenuDeliveryReportPopup.Controls.Add(Me.MenuReportByDateButton)
        Me.MenuDeliveryReportPopup.Controls.Add(Me.MenuViewReportListingsButton)
        Me.MenuDeliveryReportPopup.Controls.Add(Me.MenuLocateReportFilesButton)
        Me.MenuDeliveryReportPopup.Controls.Add(Me.MenuDeleteReportsButton)
        Me.MenuDeliveryReportPopup.Controls.Add(Me.MenuReportPaginationButton)
        Me.MenuDeliveryReportPopup.ControlTag = "f5d846b2-30cd-4a7e-81d9-deb74685b674"
        Me.MenuDeliveryReportPopup.Temporary = True
        Me.MenuDeliveryReportPopup.UpdateCounter = 4
        '
        'MenuReportByDateButton
        '
        Me.MenuReportByDateButton.Caption = "Reports By Date"
        Me.MenuReportByDateButton.ControlTag = "d5d4ff92-a4e8-49e0-99e7-cf067737fa03"
        Me.MenuReportByDateButton.FaceID = 591
        Me.MenuReportByDateButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MenuReportByDateButton.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.MenuReportByDateButton.Temporary = True
        Me.MenuReportByDateButton.UpdateCounter = 4
        '
        'MenuViewReportListingsButton
        '
        Me.MenuViewReportListingsButton.Caption = "&View && Refresh Report Listings"
        Me.MenuViewReportListingsButton.ControlTag = "47452f43-aef8-48d7-8d88-b6587db8957a"
        Me.MenuViewReportListingsButton.FaceID = 588
        Me.MenuViewReportListingsButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MenuViewReportListingsButton.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.MenuViewReportListingsButton.Temporary = True
        Me.MenuViewReportListingsButton.UpdateCounter = 5
        '
        'MenuLocateReportFilesButton
        '
        Me.MenuLocateReportFilesButton.BeginGroup = True
        Me.MenuLocateReportFilesButton.Caption = "&Locate Report Files"
        Me.MenuLocateReportFilesButton.ControlTag = "31ca1922-653d-4e79-9105-a127d593d020"
        Me.MenuLocateReportFilesButton.DescriptionText = "Open report folder"
        Me.MenuLocateReportFilesButton.FaceID = 23
        Me.MenuLocateReportFilesButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MenuLocateReportFilesButton.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.MenuLocateReportFilesButton.Temporary = True
        Me.MenuLocateReportFilesButton.UpdateCounter = 6
        '
        'MenuDeleteReportsButton
        '
        Me.MenuDeleteReportsButton.Caption = "&Purge All"
        Me.MenuDeleteReportsButton.ControlTag = "7c6495bf-e1a2-4faf-9d4e-bd97518348ca"
        Me.MenuDeleteReportsButton.FaceID = 67
        Me.MenuDeleteReportsButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MenuDeleteReportsButton.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.MenuDeleteReportsButton.Temporary = True
        Me.MenuDeleteReportsButton.UpdateCounter = 4
        '
        'MenuReportPaginationButton
        '
        Me.MenuReportPaginationButton.Caption = "&Entries per report page"
        Me.MenuReportPaginationButton.ControlTag = "5eff742f-dde3-44be-8e70-88a76cd7c125"
        Me.MenuReportPaginationButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MenuReportPaginationButton.Temporary = True
        Me.MenuReportPaginationButton.UpdateCounter = 2
        '
        'MenuHelpManualButton
        '
        Me.MenuHelpManualButton.BeginGroup = True
        Me.MenuHelpManualButton.Caption = "Online Manual"
        Me.MenuHelpManualButton.ControlTag = "106c0383-6509-4b5d-b389-58c61c3290be"
        Me.MenuHelpManualButton.FaceID = 984
        Me.MenuHelpManualButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MenuHelpManualButton.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.MenuHelpManualButton.Temporary = True
        Me.MenuHelpManualButton.UpdateCounter = 9
        '
        'MenuEmailTechSupportButton
        '
        Me.MenuEmailTechSupportButton.BeginGroup = True
        Me.MenuEmailTechSupportButton.Caption = "&Send for Assistance"
        Me.MenuEmailTechSupportButton.ControlTag = "37d24f72-7a38-404e-ba92-752c857d492f"
        Me.MenuEmailTechSupportButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MenuEmailTechSupportButton.Temporary = True
        Me.MenuEmailTechSupportButton.UpdateCounter = 13
        '
        'MenuProductUpdateButton
        '
        Me.MenuProductUpdateButton.Caption = "&Check for updates"
        Me.MenuProductUpdateButton.ControlTag = "ba1d2010-875f-4a54-9496-571d903c9f77"
        Me.MenuProductUpdateButton.FaceID = 346
        Me.MenuProductUpdateButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MenuProductUpdateButton.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.MenuProductUpdateButton.Temporary = True
        Me.MenuProductUpdateButton.UpdateCounter = 9
        '
        'MenuAboutBeltaVikButton
        '
        Me.MenuAboutBeltaVikButton.Caption = "&About BeltaVik"
        Me.MenuAboutBeltaVikButton.ControlTag = "0adc629d-365c-4e3e-8511-7a19ac064126"
        Me.MenuAboutBeltaVikButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MenuAboutBeltaVikButton.Temporary = True
        Me.MenuAboutBeltaVikButton.UpdateCounter = 2
        '
        'BeltaVikInspectorMenu
        '
        Me.BeltaVikInspectorMenu.CommandBarName = "Menu Bar"
        Me.BeltaVikInspectorMenu.CommandBarTag = "01f82c80-cb2a-4306-92e5-2da0e45ee871"
        Me.BeltaVikInspectorMenu.Controls.Add(Me.MenuIBeltaVikPopup)
        Me.BeltaVikInspectorMenu.Position = AddinExpress.MSO.ADXMsoBarPosition.adxMsoBarMenuBar
        Me.BeltaVikInspectorMenu.Temporary = True
        Me.BeltaVikInspectorMenu.UpdateCounter = 14
        '
        'MenuIBeltaVikPopup
        '
        Me.MenuIBeltaVikPopup.AfterID = 30003
        Me.MenuIBeltaVikPopup.Caption = "&BeltaVik"
        Me.MenuIBeltaVikPopup.Controls.Add(Me.MenuITextMailingListButton)
        Me.MenuIBeltaVikPopup.Controls.Add(Me.MenuIExcelMailingListButton)
        Me.MenuIBeltaVikPopup.Controls.Add(Me.MenuIDLButton)
        Me.MenuIBeltaVikPopup.Controls.Add(Me.MenuIHtmlSourceEditButton)
        Me.MenuIBeltaVikPopup.Controls.Add(Me.MenuIPreviewMsgButton)
        Me.MenuIBeltaVikPopup.Controls.Add(Me.MenuIConfigWizardButton)
        Me.MenuIBeltaVikPopup.Controls.Add(Me.MenuIOnlineManualButton)
        Me.MenuIBeltaVikPopup.Controls.Add(Me.MenuIEmailTechSupportButton)
        Me.MenuIBeltaVikPopup.Controls.Add(Me.MenuIAboutBeltaVikButton)
        Me.MenuIBeltaVikPopup.ControlTag = "ab38acdc-3e27-4f4b-899f-165f193eda49"
        Me.MenuIBeltaVikPopup.Temporary = True
        Me.MenuIBeltaVikPopup.UpdateCounter = 4
        '
        'MenuITextMailingListButton
        '
        Me.MenuITextMailingListButton.Caption = "To...Te&xt Mailing List"
        Me.MenuITextMailingListButton.ControlTag = "5ddca1c1-df17-441c-8c8f-d2ed614c41e4"
        Me.MenuITextMailingListButton.FaceID = 329
        Me.MenuITextMailingListButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MenuITextMailingListButton.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.MenuITextMailingListButton.Temporary = True
        Me.MenuITextMailingListButton.UpdateCounter = 7
        '
        'MenuIExcelMailingListButton
        '
        Me.MenuIExcelMailingListButton.Caption = "To...Excel/CSV Mailing List"
        Me.MenuIExcelMailingListButton.ControlTag = "e8ee59f7-ae27-42aa-8590-d376d495188d"
        Me.MenuIExcelMailingListButton.FaceID = 263
        Me.MenuIExcelMailingListButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MenuIExcelMailingListButton.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.MenuIExcelMailingListButton.Temporary = True
        Me.MenuIExcelMailingListButton.UpdateCounter = 7
        '
        'MenuIDLButton
        '
        Me.MenuIDLButton.Caption = "To...Outlook Distribution List"
        Me.MenuIDLButton.ControlTag = "025020ed-bcfc-4b36-99fe-2c4b8dba54ce"
        Me.MenuIDLButton.FaceID = 1980
        Me.MenuIDLButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MenuIDLButton.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.MenuIDLButton.Temporary = True
        Me.MenuIDLButton.UpdateCounter = 7
        '
        'MenuIHtmlSourceEditButton
        '
        Me.MenuIHtmlSourceEditButton.BeginGroup = True
        Me.MenuIHtmlSourceEditButton.Caption = "Edit &HTML Source"
        Me.MenuIHtmlSourceEditButton.ControlTag = "dc6cbec2-2e42-4fb8-9bd6-404496f5a00c"
        Me.MenuIHtmlSourceEditButton.FaceID = CrossFaceId
        Me.MenuIHtmlSourceEditButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MenuIHtmlSourceEditButton.Temporary = True
        Me.MenuIHtmlSourceEditButton.UpdateCounter = 10
        '
        'MenuIPreviewMsgButton
        '
        Me.MenuIPreviewMsgButton.Caption = "&Preview Message"
        Me.MenuIPreviewMsgButton.ControlTag = "55f484c4-0110-4faa-a25f-acffe14661f3"
        Me.MenuIPreviewMsgButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MenuIPreviewMsgButton.Temporary = True
        Me.MenuIPreviewMsgButton.UpdateCounter = 3
        '
        'MenuIConfigWizardButton
        '
        Me.MenuIConfigWizardButton.Caption = "Configuration Wi&zard"
        Me.MenuIConfigWizardButton.ControlTag = "703f01d3-c637-4d19-8ead-a4865bb9c664"
        Me.MenuIConfigWizardButton.FaceID = 625
        Me.MenuIConfigWizardButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MenuIConfigWizardButton.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.MenuIConfigWizardButton.Temporary = True
        Me.MenuIConfigWizardButton.UpdateCounter = 6
        '
        'MenuIOnlineManualButton
        '
        Me.MenuIOnlineManualButton.BeginGroup = True
        Me.MenuIOnlineManualButton.Caption = "&Online Manual"
        Me.MenuIOnlineManualButton.ControlTag = "4028e30b-66f2-4d3b-8ee0-826d1dfaa619"
        Me.MenuIOnlineManualButton.FaceID = 984
        Me.MenuIOnlineManualButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MenuIOnlineManualButton.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.MenuIOnlineManualButton.Temporary = True
        Me.MenuIOnlineManualButton.UpdateCounter = 5
        '
        'MenuIEmailTechSupportButton
        '
        Me.MenuIEmailTechSupportButton.Caption = "&Send For Assistance"
        Me.MenuIEmailTechSupportButton.ControlTag = "40513f49-e3a0-4544-86e4-0918c9661670"
        Me.MenuIEmailTechSupportButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MenuIEmailTechSupportButton.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.MenuIEmailTechSupportButton.Temporary = True
        Me.MenuIEmailTechSupportButton.UpdateCounter = 6
        '
        'MenuIAboutBeltaVikButton
        '
        Me.MenuIAboutBeltaVikButton.Caption = "&About BeltaVik"
        Me.MenuIAboutBeltaVikButton.ControlTag = "f12d77d0-59ee-4b40-ad91-7e961151e623"
        Me.MenuIAboutBeltaVikButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.MenuIAboutBeltaVikButton.Temporary = True
        Me.MenuIAboutBeltaVikButton.UpdateCounter = 2
        '
        'BeltaVikInspectorStdCommandBar
        '
        Me.BeltaVikInspectorStdCommandBar.CommandBarName = "Standard"
        Me.BeltaVikInspectorStdCommandBar.CommandBarTag = "fee67f37-e368-495e-83e3-f39811641ad6"
        Me.BeltaVikInspectorStdCommandBar.Controls.Add(Me.ISendBeltaVikCommandBarButton)
        Me.BeltaVikInspectorStdCommandBar.Controls.Add(Me.ITagsCommandBarDropDownList)
        Me.BeltaVikInspectorStdCommandBar.Controls.Add(Me.ISendBeltaVikLaterCommandBarButton)
        Me.BeltaVikInspectorStdCommandBar.Temporary = True
        Me.BeltaVikInspectorStdCommandBar.UpdateCounter = 14
        '
        'ISendBeltaVikCommandBarButton
        '
        Me.ISendBeltaVikCommandBarButton.Caption = "Send BeltaVik"
        Me.ISendBeltaVikCommandBarButton.ControlTag = "53b05bd5-f463-4481-b1ac-fbe193bcd492"
        Me.ISendBeltaVikCommandBarButton.Image = 14
        Me.ISendBeltaVikCommandBarButton.ImageList = Me.ImageList1
        Me.ISendBeltaVikCommandBarButton.ImageTransparentColor = System.Drawing.SystemColors.Control
        Me.ISendBeltaVikCommandBarButton.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.ISendBeltaVikCommandBarButton.Temporary = True
        Me.ISendBeltaVikCommandBarButton.UpdateCounter = 6
        '
        'ITagsCommandBarDropDownList
        '
        Me.ITagsCommandBarDropDownList.ControlTag = "abf2c8d8-4697-4fa0-aee7-12db23e248a8"
        Me.ITagsCommandBarDropDownList.Temporary = True
        Me.ITagsCommandBarDropDownList.UpdateCounter = 4
        '
        'ISendBeltaVikLaterCommandBarButton
        '
        Me.ISendBeltaVikLaterCommandBarButton.Caption = "Send BeltaVik Later"
        Me.ISendBeltaVikLaterCommandBarButton.ControlTag = "d723ccec-efc0-440f-b253-0fead506415f"
        Me.ISendBeltaVikLaterCommandBarButton.Image = 14
        Me.ISendBeltaVikLaterCommandBarButton.ImageList = Me.ImageList1
        Me.ISendBeltaVikLaterCommandBarButton.ImageTransparentColor = System.Drawing.SystemColors.Control
        Me.ISendBeltaVikLaterCommandBarButton.Style = AddinExpress.MSO.ADXMsoButtonStyle.adxMsoButtonIconAndCaption
        Me.ISendBeltaVikLaterCommandBarButton.Temporary = True
        Me.ISendBeltaVikLaterCommandBarButton.UpdateCounter = 6
        '
        'AdxCommandBarButton1
        '
        Me.AdxCommandBarButton1.ControlTag = "920f7c88-17b1-40cc-8ade-a7cf0f3d5e4b"
        Me.AdxCommandBarButton1.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxCommandBarButton1.Temporary = True
        Me.AdxCommandBarButton1.UpdateCounter = 2
        '
        'AdxOlFormsManager1
        '
        Me.AdxOlFormsManager1.Items.Add(Me.AdxOlFormsCollectionItem1)
        Me.AdxOlFormsManager1.SetOwner(Me)
        '
        'AdxOlFormsCollectionItem1
        '
        Me.AdxOlFormsCollectionItem1.ExplorerItemTypes = AddinExpress.OL.ADXOlExplorerItemTypes.oletCalendarItem
        Me.AdxOlFormsCollectionItem1.ExplorerLayout = AddinExpress.OL.ADXOlExplorerLayout.ollCustom
        Me.AdxOlFormsCollectionItem1.FormClassName = "ADXOlFormSchedule"
        Me.AdxOlFormsCollectionItem1.InspectorItemTypes = AddinExpress.OL.ADXOlInspectorItemTypes.oliCalendarItem
        Me.AdxOlFormsCollectionItem1.InspectorLayout = AddinExpress.OL.ADXOlInspectorLayout.olwcCustom
        '
        'BeltaVikExplorerRibbonTab
        '
        Me.BeltaVikExplorerRibbonTab.Caption = "BeltaVik"
        Me.BeltaVikExplorerRibbonTab.Controls.Add(Me.AdxRibbonGroup1)
        Me.BeltaVikExplorerRibbonTab.Controls.Add(Me.AdxRibbonGroup2)
        Me.BeltaVikExplorerRibbonTab.Controls.Add(Me.AdxRibbonGroup3)
        Me.BeltaVikExplorerRibbonTab.Controls.Add(Me.AdxRibbonGroup4)
        Me.BeltaVikExplorerRibbonTab.Controls.Add(Me.AdxRibbonGroup5)
        Me.BeltaVikExplorerRibbonTab.Id = "adxRibbonTab_01a63a9fd90d4d2492dfeb582be9f9c0"
        Me.BeltaVikExplorerRibbonTab.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        '
        'AdxRibbonGroup1
        '
        Me.AdxRibbonGroup1.Caption = "Mailing List"
        Me.AdxRibbonGroup1.Controls.Add(Me.RibbonTabManageMailingListButton)
        Me.AdxRibbonGroup1.Id = "adxRibbonGroup_78b4e85d3b6b4b7bb292f6e70bd3f690"
        Me.AdxRibbonGroup1.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroup1.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        '
        'RibbonTabManageMailingListButton
        '
        Me.RibbonTabManageMailingListButton.Caption = "Manage List"
        Me.RibbonTabManageMailingListButton.Id = "adxRibbonButton_e91a9cbf1cb24d2cb183931521983daf"
        Me.RibbonTabManageMailingListButton.Image = 14
        Me.RibbonTabManageMailingListButton.ImageList = Me.ImageList2
        Me.RibbonTabManageMailingListButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RibbonTabManageMailingListButton.KeyTip = "Man"
        Me.RibbonTabManageMailingListButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        Me.RibbonTabManageMailingListButton.ScreenTip = "Manage Mailing List"
        Me.RibbonTabManageMailingListButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'AdxRibbonGroup2
        '
        Me.AdxRibbonGroup2.Caption = "Settings"
        Me.AdxRibbonGroup2.Controls.Add(Me.RibbonTabConfigWizardButton)
        Me.AdxRibbonGroup2.Id = "adxRibbonGroup_f49b93ead3fb4bbb9bad03083c2e9ff0"
        Me.AdxRibbonGroup2.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroup2.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        '
        'RibbonTabConfigWizardButton
        '
        Me.RibbonTabConfigWizardButton.Caption = "Configuration Wizard"
        Me.RibbonTabConfigWizardButton.Id = "adxRibbonButton_dc6bd1053a9148b18aa62645ed5872e4"
        Me.RibbonTabConfigWizardButton.Image = 15
        Me.RibbonTabConfigWizardButton.ImageList = Me.ImageList2
        Me.RibbonTabConfigWizardButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RibbonTabConfigWizardButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        Me.RibbonTabConfigWizardButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'AdxRibbonGroup3
        '
        Me.AdxRibbonGroup3.Caption = "Delivery Reports"
        Me.AdxRibbonGroup3.Controls.Add(Me.RibbonTabReportByDateButton)
        Me.AdxRibbonGroup3.Controls.Add(Me.RibbonTabViewReportListingsButton)
        Me.AdxRibbonGroup3.Controls.Add(Me.RibbonTabLocateReportFilesButton)
        Me.AdxRibbonGroup3.Controls.Add(Me.RibbonTabDeleteReportsButton)
        Me.AdxRibbonGroup3.Controls.Add(Me.RibbonTabReportPaginationButton)
        Me.AdxRibbonGroup3.Id = "adxRibbonGroup_f66f07526a9841c295ea5bfe7c1194d7"
        Me.AdxRibbonGroup3.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroup3.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        '
        'RibbonTabReportByDateButton
        '
        Me.RibbonTabReportByDateButton.Caption = "Reports By Date"
        Me.RibbonTabReportByDateButton.Id = "adxRibbonButton_63ca8d7d67a8443eaf5f04b3a90fa664"
        Me.RibbonTabReportByDateButton.Image = 12
        Me.RibbonTabReportByDateButton.ImageList = Me.ImageList2
        Me.RibbonTabReportByDateButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RibbonTabReportByDateButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        Me.RibbonTabReportByDateButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'RibbonTabViewReportListingsButton
        '
        Me.RibbonTabViewReportListingsButton.Caption = "Report Listings"
        Me.RibbonTabViewReportListingsButton.Id = "adxRibbonButton_93ff392453f54aa59b0dbaab34543bf2"
        Me.RibbonTabViewReportListingsButton.Image = 18
        Me.RibbonTabViewReportListingsButton.ImageList = Me.ImageList2
        Me.RibbonTabViewReportListingsButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RibbonTabViewReportListingsButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        Me.RibbonTabViewReportListingsButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'RibbonTabLocateReportFilesButton
        '
        Me.RibbonTabLocateReportFilesButton.Caption = "Locate Report Files"
        Me.RibbonTabLocateReportFilesButton.Id = "adxRibbonButton_a814e18d0087462aafa506a4965cf1fa"
        Me.RibbonTabLocateReportFilesButton.Image = 19
        Me.RibbonTabLocateReportFilesButton.ImageList = Me.ImageList2
        Me.RibbonTabLocateReportFilesButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RibbonTabLocateReportFilesButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        Me.RibbonTabLocateReportFilesButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'RibbonTabDeleteReportsButton
        '
        Me.RibbonTabDeleteReportsButton.Caption = "Purge Reports"
        Me.RibbonTabDeleteReportsButton.Id = "adxRibbonButton_19cc1b7e501d4a38b679616907019e3c"
        Me.RibbonTabDeleteReportsButton.Image = 10
        Me.RibbonTabDeleteReportsButton.ImageList = Me.ImageList2
        Me.RibbonTabDeleteReportsButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RibbonTabDeleteReportsButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        Me.RibbonTabDeleteReportsButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'RibbonTabReportPaginationButton
        '
        Me.RibbonTabReportPaginationButton.Caption = "Contacts Per Report Page"
        Me.RibbonTabReportPaginationButton.Id = "adxRibbonButton_22b5906915fa463c99ec66531ab89edf"
        Me.RibbonTabReportPaginationButton.Image = 9
        Me.RibbonTabReportPaginationButton.ImageList = Me.ImageList2
        Me.RibbonTabReportPaginationButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RibbonTabReportPaginationButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        Me.RibbonTabReportPaginationButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'AdxRibbonGroup4
        '
        Me.AdxRibbonGroup4.Caption = "Help"
        Me.AdxRibbonGroup4.Controls.Add(Me.RibbonTabHelpManualButton)
        Me.AdxRibbonGroup4.Controls.Add(Me.RibbonTabEmailTechSupportButton)
        Me.AdxRibbonGroup4.Id = "adxRibbonGroup_2c58a1041a944c9cbab7fe5a2f13d0be"
        Me.AdxRibbonGroup4.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroup4.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        '
        'RibbonTabHelpManualButton
        '
        Me.RibbonTabHelpManualButton.Caption = "Online Manual"
        Me.RibbonTabHelpManualButton.Id = "adxRibbonButton_4c1d6bfaa0f84ca496b304b6e277bf86"
        Me.RibbonTabHelpManualButton.Image = 17
        Me.RibbonTabHelpManualButton.ImageList = Me.ImageList2
        Me.RibbonTabHelpManualButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RibbonTabHelpManualButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        Me.RibbonTabHelpManualButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'RibbonTabEmailTechSupportButton
        '
        Me.RibbonTabEmailTechSupportButton.Caption = "Send For Assistance"
        Me.RibbonTabEmailTechSupportButton.Id = "adxRibbonButton_07f75980a613462fbb1f9bd9ead1c38d"
        Me.RibbonTabEmailTechSupportButton.Image = 11
        Me.RibbonTabEmailTechSupportButton.ImageList = Me.ImageList2
        Me.RibbonTabEmailTechSupportButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RibbonTabEmailTechSupportButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        Me.RibbonTabEmailTechSupportButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'AdxRibbonGroup5
        '
        Me.AdxRibbonGroup5.Caption = "About Us"
        Me.AdxRibbonGroup5.Controls.Add(Me.RibbonTabProductUpdateButton)
        Me.AdxRibbonGroup5.Controls.Add(Me.RibbonTabActivateBeltaVikButton)
        Me.AdxRibbonGroup5.Controls.Add(Me.RibbonTabAboutBeltaVikButton)
        Me.AdxRibbonGroup5.Id = "adxRibbonGroup_68bfa8abe4364b7682faed0f3362a655"
        Me.AdxRibbonGroup5.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.AdxRibbonGroup5.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        '
        'RibbonTabProductUpdateButton
        '
        Me.RibbonTabProductUpdateButton.Caption = "Check For Update"
        Me.RibbonTabProductUpdateButton.Id = "adxRibbonButton_72f928ca390c4b178b72c926d6c62ea8"
        Me.RibbonTabProductUpdateButton.Image = 1
        Me.RibbonTabProductUpdateButton.ImageList = Me.ImageList2
        Me.RibbonTabProductUpdateButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RibbonTabProductUpdateButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        Me.RibbonTabProductUpdateButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'RibbonTabActivateBeltaVikButton
        '
        Me.RibbonTabActivateBeltaVikButton.Caption = "Activate BeltaVik"
        Me.RibbonTabActivateBeltaVikButton.Id = "adxRibbonButton_98191993413d4eaf922d6e41547cd9a1"
        Me.RibbonTabActivateBeltaVikButton.Image = 16
        Me.RibbonTabActivateBeltaVikButton.ImageList = Me.ImageList2
        Me.RibbonTabActivateBeltaVikButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RibbonTabActivateBeltaVikButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        Me.RibbonTabActivateBeltaVikButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'RibbonTabAboutBeltaVikButton
        '
        Me.RibbonTabAboutBeltaVikButton.Caption = "About BeltaVik"
        Me.RibbonTabAboutBeltaVikButton.Id = "adxRibbonButton_5f1ed05acc9d4a4f8bcc796f2932e15d"
        Me.RibbonTabAboutBeltaVikButton.Image = 21
        Me.RibbonTabAboutBeltaVikButton.ImageList = Me.ImageList2
        Me.RibbonTabAboutBeltaVikButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RibbonTabAboutBeltaVikButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookExplorer
        Me.RibbonTabAboutBeltaVikButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'HTMLSourceGroup
        '
        Me.HTMLSourceGroup.Caption = "HTML Source"
        Me.HTMLSourceGroup.Controls.Add(Me.RibbonTabAddWebPageButton)
        Me.HTMLSourceGroup.Controls.Add(Me.RibbonTabAddHTMLButton)
        Me.HTMLSourceGroup.Id = "adxRibbonGroup_fbeaa4ce4986446eb1788a0170c6439d"
        Me.HTMLSourceGroup.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.HTMLSourceGroup.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose
        '
        'RibbonTabAddWebPageButton
        '
        Me.RibbonTabAddWebPageButton.Caption = "Add Web Site"
        Me.RibbonTabAddWebPageButton.Id = "adxRibbonButton_a9a235413b6749d78d2dadd6d0df9c79"
        Me.RibbonTabAddWebPageButton.Image = 18
        Me.RibbonTabAddWebPageButton.ImageList = Me.ImageList2
        Me.RibbonTabAddWebPageButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RibbonTabAddWebPageButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose
        Me.RibbonTabAddWebPageButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'RibbonTabAddHTMLButton
        '
        Me.RibbonTabAddHTMLButton.Caption = "Add Raw HTML"
        Me.RibbonTabAddHTMLButton.Id = "adxRibbonButton_c86421a1cf274433bdc43ba9ebb961d5"
        Me.RibbonTabAddHTMLButton.Image = 5
        Me.RibbonTabAddHTMLButton.ImageList = Me.ImageList2
        Me.RibbonTabAddHTMLButton.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.RibbonTabAddHTMLButton.Ribbons = AddinExpress.MSO.ADXRibbons.msrOutlookMailRead Or AddinExpress.MSO.ADXRibbons.msrOutlookMailCompose
        Me.RibbonTabAddHTMLButton.Size = AddinExpress.MSO.ADXRibbonXControlSize.Large
        '
        'AddinModule
        '
        Me.AddinName = "BeltaVik"
        Me.SupportedApps = AddinExpress.MSO.ADXOfficeHostApp.ohaOutlook
    End Sub
    Public Overrides Function GetContainer() As System.ComponentModel.IContainer
        If components Is Nothing Then
            components = New System.ComponentModel.Container()
        End If
        GetContainer = components
    End Function
    <System.Runtime.InteropServices.ComRegisterFunctionAttribute()> _
    Public Shared Sub AddinRegister(ByVal t As Type)
        AddinExpress.MSO.ADXAddinModule.ADXRegister(t)
    End Sub
    <System.Runtime.InteropServices.ComUnregisterFunctionAttribute()> _
    Public Shared Sub AddinUnregister(ByVal t As Type)
        AddinExpress.MSO.ADXAddinModule.ADXUnregister(t)
    End Sub
    Public Overrides Sub UninstallControls()
        MyBase.UninstallControls()
    End Sub
End Class
