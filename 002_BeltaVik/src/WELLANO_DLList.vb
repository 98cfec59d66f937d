''' <summary>
''' Lets the user pick one distribution list, puts it in the active item's To field, and fills a
''' command-bar dropdown with merge fields.
''' </summary>
Public Class WELLANO_DLList
  'this call will retrieved the most frequent used distlist from current mailbox
  Private m_outlookApp As Outlook.Application
  Private WithEvents m_pickDL As BeltaVikHelp.GM_FrmOutlookFolder
  Private m_frequentPhaseDropDown As AddinExpress.MSO.ADXCommandBarDropDownList
  Private m_sDLEntryId As String
  Private m_sDLPath As String = ""

  'property list
  Friend Sub ShowDialog(ByVal outlookApp As Outlook.Application,
                          ByVal cmdDropDown As AddinExpress.MSO.ADXCommandBarDropDownList)
    m_outlookApp = outlookApp
    m_frequentPhaseDropDown = cmdDropDown
    m_pickDL = New BeltaVikHelp.GM_FrmOutlookFolder(outlookApp, BeltaVikHelp.GM_FrmOutlookFolder.views.distlist)
    With m_pickDL
      .Text = "Select One Distribution List"
      .TextInfo.Text = My.Settings.INFO_DISTLIST
      ' Assigned once per item type. The combined effect depends on how GM_FrmOutlookFolder
      ' handles repeated assignments.
      .showFolderContains = Outlook.OlItemType.olAppointmentItem
      .showFolderContains = Outlook.OlItemType.olContactItem
      .showFolderContains = Outlook.OlItemType.olDistributionListItem
      .showFolderContains = Outlook.OlItemType.olJournalItem
      .showFolderContains = Outlook.OlItemType.olMailItem
      .showFolderContains = Outlook.OlItemType.olNoteItem
      .showFolderContains = Outlook.OlItemType.olPostItem
      .showFolderContains = Outlook.OlItemType.olTaskItem
      .showCheckboxes(False)
      ' Show is modeless, so this returns before any pick is made. The result arrives in
      ' m_PickDL_Closed.
      .Show()
    End With
  End Sub
  Friend Property Control() As AddinExpress.MSO.ADXCommandBarDropDownList
    'Get and Set property for the command bar dropdown control
    Get
      Control = m_frequentPhaseDropDown
    End Get
    Set(ByVal Value As AddinExpress.MSO.ADXCommandBarDropDownList)
      m_frequentPhaseDropDown = Value
    End Set
  End Property

  ''' <summary>
  ''' Stays empty until a list has been picked and the picker closed with OK.
  ''' </summary>
  Friend ReadOnly Property EntryId() As String
    'this property returns the selected distlist entryid
    Get
      Return m_sDLEntryId
    End Get
  End Property
  Friend ReadOnly Property DLPath() As String
    'this property returns the full path of the selected DL
    Get
      ' Errors are swallowed here. Once the picker has closed, the path kept on OK is returned.
      On Error Resume Next
      If IsNothing(m_pickDL) Then Return m_sDLPath
      If m_pickDL.selectedItems.Count() = 0 Then
        DLPath = ""
        Return DLPath
      End If
      DLPath = m_pickDL.selectedItems(0).path
      Return DLPath
    End Get
  End Property
  'this data will store the entry id of the distlist selected
  Private Sub m_PickDL_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_pickDL.Closed
    On Error Resume Next
    ' Only OK with a selection changes anything. Either way both references are dropped, so each
    ' new pick needs another ShowDialog call.
    If m_pickDL.DialogResult = DialogResult.OK Then
      If m_pickDL.selectedItems.Count > 0 Then
        With m_outlookApp.ActiveInspector()
          .CurrentItem.To = m_pickDL.selectedItems(0).path
          m_sDLEntryId = m_pickDL.selectedItems(0).entryId
          m_sDLPath = m_pickDL.selectedItems(0).path

          ' Stored as "path,DL,entryId", e.g. "Contacts/Team,DL,<entry id>".
          WELLANO_Config.MailingList = m_pickDL.selectedItems(0).path + ",DL," + m_sDLEntryId
          LoadMailMergeForDL()

        End With
      End If
    End If
    m_pickDL = Nothing
    m_outlookApp = Nothing
  End Sub
  Public Sub LoadMailMergeForDL()
    'let loading the prefixed words
    On Error Resume Next
    'load the user stored config preference
    Dim config As WELLANO_Config = WELLANO_Config.Deserialize(WELLANO_Config.runtime.userPath, "config.xml")
    ' AddPrefixedWords clears the dropdown first, so NAME and EMAIL_ADDRESS are appended after the
    ' prefixed words. The stored count is the index of the last prefixed item.
    AddinModule.m_iFreqPhaseCount = AddPrefixedWords(config)
    'load the names and email addresses to the dropdonw control
    If config.BccMode = False Then 'only true for the Dist. and Individual email check
      With m_frequentPhaseDropDown
        .Items.Add("NAME")
        .Items.Add("EMAIL_ADDRESS")
        .ListIndex = 1
      End With
    End If
  End Sub

  Public Function AddPrefixedWords(Optional ByVal config As WELLANO_Config = Nothing) As Integer
    On Error Resume Next
    m_frequentPhaseDropDown.Items.Clear()
    If IsNothing(config) Then config = WELLANO_Config.Deserialize()
    Dim iCount, i As Integer
    ' UBound plus one gives the element count, e.g. UBound 2 means 3 phrases.
    iCount = UBound(config.m_customPhase) + 1  'get the number of customize words (default is 3)

    ' "Date & Time" always takes the first slot, ahead of the custom phrases.
    m_frequentPhaseDropDown.Items.Add("Date & Time")
    If iCount > 0 Then
      For i = 0 To (iCount - 1)
        m_frequentPhaseDropDown.Items.Add((config.m_customPhase(i)))
      Next i
    End If
    ' Example: "Date & Time" plus 3 phrases is 4 items, so this returns 3, which equals iCount.
    Return m_frequentPhaseDropDown.Items.Count() - 1
  End Function
End Class

''' <summary>
''' Same flow as WELLANO_DLList, but for a ribbon dropdown, whose entries are ADXRibbonItem objects.
''' </summary>
Public Class WELLANO_DLList2007
  'this call will retrieved the most frequent used distlist from current mailbox
  Private m_outlookApp As Outlook.Application
  Private WithEvents m_pickDL As BeltaVikHelp.GM_FrmOutlookFolder
  Private m_frequentPhaseDropDown As AddinExpress.MSO.ADXRibbonDropDown
  Private m_sDLEntryId As String
  Private m_sDLPath As String = ""

  'property list
  Friend Sub ShowDialog(ByVal outlookApp As Outlook.Application,
                          ByVal cmdDropDown As AddinExpress.MSO.ADXRibbonDropDown)
    m_outlookApp = outlookApp
    m_frequentPhaseDropDown = cmdDropDown
    m_pickDL = New BeltaVikHelp.GM_FrmOutlookFolder(outlookApp, BeltaVikHelp.GM_FrmOutlookFolder.views.distlist)
    With m_pickDL
      .Text = "Select One Distribution List"
      .TextInfo.Text = My.Settings.INFO_DISTLIST
      .showFolderContains = Outlook.OlItemType.olAppointmentItem
      .showFolderContains = Outlook.OlItemType.olContactItem
      .showFolderContains = Outlook.OlItemType.olDistributionListItem
      .showFolderContains = Outlook.OlItemType.olJournalItem
      .showFolderContains = Outlook.OlItemType.olMailItem
      .showFolderContains = Outlook.OlItemType.olNoteItem
      .showFolderContains = Outlook.OlItemType.olPostItem
      .showFolderContains = Outlook.OlItemType.olTaskItem
      .showCheckboxes(False)
      .Show()
    End With
  End Sub
  Friend Property Control() As AddinExpress.MSO.ADXRibbonDropDown
    'Get and Set property for the command bar dropdown control
    Get
      Control = m_frequentPhaseDropDown
    End Get
    Set(ByVal Value As AddinExpress.MSO.ADXRibbonDropDown)
      m_frequentPhaseDropDown = Value
    End Set
  End Property

  Friend ReadOnly Property EntryId() As String
    'this property returns the selected distlist entryid
    Get
      Return m_sDLEntryId
    End Get
  End Property
  Friend ReadOnly Property DLPath() As String
    'this property returns the full path of the selected DL
    Get
      On Error Resume Next
      If IsNothing(m_pickDL) Then Return m_sDLPath
      If m_pickDL.selectedItems.Count() = 0 Then
        DLPath = ""
        Return DLPath
      End If
      DLPath = m_pickDL.selectedItems(0).path
      Return DLPath
    End Get
  End Property

  'this data will store the entry id of the distlist selected
  Private Sub m_PickDL_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_pickDL.Closed
    On Error Resume Next
    If m_pickDL.DialogResult = DialogResult.OK Then
      If m_pickDL.selectedItems.Count > 0 Then
        With m_outlookApp.ActiveInspector()
          .CurrentItem.To = m_pickDL.selectedItems(0).path
          m_sDLEntryId = m_pickDL.selectedItems(0).entryId
          m_sDLPath = m_pickDL.selectedItems(0).path

          WELLANO_Config.MailingList = m_pickDL.selectedItems(0).path + ",DL," + m_sDLEntryId
          LoadMailMergeForDL()

        End With
      End If
    End If
    m_pickDL = Nothing
    m_outlookApp = Nothing
  End Sub
  Public Sub LoadMailMergeForDL()
    'let loading the prefixed words
    On Error Resume Next
    'load the user stored config preference
    Dim config As WELLANO_Config = WELLANO_Config.Deserialize(WELLANO_Config.runtime.userPath, "config.xml")
    AddinModule.m_iFreqPhaseCount = AddPrefixedWords(config)
    'load the names and email addresses to the dropdonw control
    If config.BccMode = False Then 'only true for the Dist. and Individual email check
      ' Every entry needs its own ADXRibbonItem, so a new instance is created before each Add.
      Dim btnDL As New AddinExpress.MSO.ADXRibbonItem
      With m_frequentPhaseDropDown
        btnDL.Caption = "NAME"
        .Items.Add(btnDL)

        btnDL = New AddinExpress.MSO.ADXRibbonItem
        btnDL.Caption = "EMAIL_ADDRESS"
        .Items.Add(btnDL)

        .SelectedItemIndex = 1
      End With
    End If
  End Sub

  Public Function AddPrefixedWords(Optional ByVal config As WELLANO_Config = Nothing) As Integer
    On Error Resume Next
    m_frequentPhaseDropDown.Items.Clear()
    If IsNothing(config) Then config = WELLANO_Config.Deserialize()
    Dim iCount, i As Integer
    iCount = UBound(config.m_customPhase) + 1  'get the number of customize words (default is 3)
    ' A fresh item is created per phrase so that no entry shares an object with another.
    Dim btnMerge As New AddinExpress.MSO.ADXRibbonItem
    btnMerge.Caption = "Date & Time"
    m_frequentPhaseDropDown.Items.Add(btnMerge)
    If iCount > 0 Then
      For i = 0 To (iCount - 1)
        btnMerge = New AddinExpress.MSO.ADXRibbonItem
        btnMerge.Caption = config.m_customPhase(i)
        m_frequentPhaseDropDown.Items.Add(btnMerge)
      Next i
    End If
    Return m_frequentPhaseDropDown.Items.Count() - 1
  End Function
End Class
