' Shows a dialog that lists the Outlook session's stores and folders in a tree, lets the user pick
' one node or tick several, and records the choice in selectedItems as entry ID and tree path
' pairs. The constructor caches the entry IDs of the default Deleted Items, Drafts, Outbox and
' Sent Mail folders, and the icon lookup later compares folders against them. On load, the view
' chosen at construction decides which tree is built: either folders filtered by the itemType bit
' mask, or every folder plus its distribution lists. Each node's Tag holds an Outlook EntryID,
' which the OK handler resolves and the persist methods copy out. Serialize can then write the
' collected selection to an XML file.
Imports Microsoft.Office.Interop
Imports System.ComponentModel

Partial Public Class GM_FrmOutlookFolder

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Builds the dialog for a live Outlook application. In distlist view, folder nodes are drawn
    ''' grey and list nodes blue to tell them apart. Each default folder is fetched and its EntryID
    ''' kept, and the COM reference is handed to GM_OutlookUtil.Nil before the variable is reused
    ''' for the next lookup.
    ''' </summary>
    Sub New(ByVal oApp As Outlook.Application, Optional ByVal viewType As views = views.folder)
        Me.New()
        Me.oApp = oApp
        currView = viewType
        If (viewType = views.distlist) Then
            itemForeColor = Color.Blue
            folderForeColor = Color.Gray
        End If

        Dim folder As Outlook.MAPIFolder
        folder = oApp.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderDeletedItems)
        deletedItemsId = folder.EntryID
        GM_OutlookUtil.Nil(folder)

        folder = oApp.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderDeletedItems)
        deletedItemsId = folder.EntryID

        GM_OutlookUtil.Nil(folder)

        folder = oApp.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderDrafts)
        draftsId = folder.EntryID
        GM_OutlookUtil.Nil(folder)

        folder = oApp.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderOutbox)
        outboxId = folder.EntryID
        GM_OutlookUtil.Nil(folder)

        folder = oApp.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderSentMail)
        sentItemsId = folder.EntryID
        GM_OutlookUtil.Nil(folder)
    End Sub

    Public Enum icons
        outlook
        homePersonalFolder
        personalFolder
        mailFolderWithSubFolders
        mailFolderWithoutSubFolders
        drafts
        posts
        notes
        tasks
        calendar
        contacts
        distList
        searchFolder
        junkFolder
        recycleBin
        mail
        sentItems
        outbox
        journal
    End Enum

    ''' <summary>
    ''' Each assignment ORs one more bit into the itemType mask rather than replacing it, with bit n
    ''' standing for OlItemType value n. For example, setting olMailItem (0) and then olContactItem
    ''' (2) gives 1 Or 4 = 5, so both mail and contact folders pass the filter in the folder walks.
    ''' </summary>
    Public WriteOnly Property showFolderContains() As Integer
        Set(ByVal value As Integer)
            itemType = CInt(itemType Or CLng(2 ^ value))
        End Set
    End Property

    Public Sub showCheckboxes(ByVal value As Boolean)
        OutlookTreeView.CheckBoxes = value
    End Sub

    Public Enum views
        folder
        distlist
    End Enum

    ''' <summary>
    ''' Bit mask of OlItemType values whose folders are shown in folder view; zero means no type was
    ''' requested.
    ''' </summary>
    Dim itemType As Integer
    Dim viewType As GM_FrmOutlookFolder.views
    Public Property currView() As GM_FrmOutlookFolder.views
        Get
            Return viewType
        End Get
        Set(ByVal value As GM_FrmOutlookFolder.views)
            viewType = value
        End Set
    End Property

    Dim oApp As Outlook.Application
    Dim folderColor, itemColor As Color
    Public Property folderForeColor() As Color
        Get
            Return folderColor
        End Get
        Set(ByVal value As Color)
            folderColor = value
        End Set
    End Property
    Public Property itemForeColor() As Color
        Get
            Return itemColor
        End Get
        Set(ByVal value As Color)
            itemColor = value
        End Set
    End Property
    Public selectedItems As New GM_SelectedOutlookItems
    ''' <summary>
    ''' EntryIDs of the default special folders, filled once by the constructor and matched in
    ''' getDefaultFolderIcon.
    ''' </summary>
    Dim deletedItemsId, draftsId, outboxId, sentItemsId As String

    Private Sub FrmOutlookFolder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With no requested type the mask would stay 0, and no child folder would pass the (2 ^
        ' type And itemType) test, so mail folders become the default.
        If itemType = 0 Then showFolderContains = Outlook.OlItemType.olMailItem
        OutlookTreeView.Nodes.Clear()

        Select Case currView
            Case GM_FrmOutlookFolder.views.distlist
                TraverseItems(oApp.Session.Folders)
            Case GM_FrmOutlookFolder.views.folder
                TraverseFolders(oApp.Session.Folders)
            ' Any other view value falls back to the folder tree.
            Case Else
                TraverseFolders(oApp.Session.Folders)
        End Select
    End Sub

    ''' <summary>
    ''' Returns an icons value used as the node's ImageIndex, so the enum order must match the image
    ''' list order. Mail folders are told apart first by the cached special-folder EntryIDs, then by
    ''' whether they have sub-folders. A DefaultItemType not listed here leaves the function
    ''' returning the Integer default 0, which is icons.outlook.
    ''' </summary>
    Private Function getDefaultFolderIcon(ByVal oFolder As Outlook.MAPIFolder) As Integer
        Select Case oFolder.DefaultItemType
            Case Outlook.OlItemType.olAppointmentItem
                Return icons.calendar
            Case Outlook.OlItemType.olContactItem
                Return icons.contacts
            Case Outlook.OlItemType.olDistributionListItem
                Return icons.distList
            Case Outlook.OlItemType.olJournalItem
                Return icons.journal
            Case Outlook.OlItemType.olMailItem
                If oFolder.EntryID = deletedItemsId Then Return icons.recycleBin
                If oFolder.EntryID = draftsId Then Return icons.drafts
                If oFolder.EntryID = sentItemsId Then Return icons.sentItems
                If oFolder.EntryID = outboxId Then Return icons.outbox
                If oFolder.Folders.Count > 0 Then
                    Return icons.mailFolderWithSubFolders
                Else
                    Return icons.mailFolderWithoutSubFolders
                End If
            Case Outlook.OlItemType.olNoteItem
                Return icons.notes
            Case Outlook.OlItemType.olPostItem
                Return icons.posts
            Case Outlook.OlItemType.olTaskItem
                Return icons.tasks
        End Select
    End Function

    ''' <summary>
    ''' Same mapping, but keyed by item type instead of by folder; used for nodes that stand for
    ''' single items, where mail gets the plain mail icon.
    ''' </summary>
    Private Function getDefaultItemIcon(ByVal oType As Outlook.OlItemType) As Integer
        Select Case oType
            Case Outlook.OlItemType.olAppointmentItem
                Return icons.calendar
            Case Outlook.OlItemType.olContactItem
                Return icons.contacts
            Case Outlook.OlItemType.olDistributionListItem
                Return icons.distList
            Case Outlook.OlItemType.olJournalItem
                Return icons.journal
            Case Outlook.OlItemType.olMailItem
                Return icons.mail
            Case Outlook.OlItemType.olNoteItem
                Return icons.notes
            Case Outlook.OlItemType.olPostItem
                Return icons.posts
            Case Outlook.OlItemType.olTaskItem
                Return icons.tasks
        End Select
    End Function

    ''' <summary>
    ''' Folder walk in which top-level stores are always added, but a nested folder is added only
    ''' when its default item type is in the itemType mask. Its sub-folders are searched only in
    ''' that case, so a non-matching folder hides its whole subtree.
    ''' </summary>
    Private Sub TraverseSameFolderType(ByVal rootFolders As Outlook.Folders, Optional ByVal parentNode As TreeNode = Nothing)
        On Error Resume Next

        Dim rootNode As TreeNode
        Dim folderFound As Boolean
        Dim isFirst As Boolean = True

        For i As Integer = 1 To rootFolders.Count
            Dim rootFolder As Outlook.MAPIFolder = rootFolders.Item(i)

            ' A missing item ends the walk of this level early.
            If IsNothing(rootFolder) Then Exit For

            If IsNothing(parentNode) Then
                rootNode = OutlookTreeView.Nodes.Add(rootFolder.Name)
                ' The first top-level store gets the home icon; later ones get the plain store
                ' icon.
                If isFirst Then
                    rootNode.ImageIndex = icons.homePersonalFolder
                    isFirst = False
                Else
                    rootNode.ImageIndex = icons.personalFolder
                End If
            Else
                rootNode = Nothing
                ' Example: a contacts folder has DefaultItemType 2, so 2 ^ 2 = 4 is tested against
                ' the mask. With mask 5 (mail and contacts), 4 And 5 = 4 > 0, so the folder is
                ' shown.
                folderFound = (2 ^ rootFolder.DefaultItemType And itemType) > 0
                If folderFound Then
                    rootNode = parentNode.Nodes.Add(rootFolder.Name)
                    rootNode.ImageIndex = getDefaultFolderIcon(rootFolder)
                End If
            End If

            If Not IsNothing(rootNode) Then
                ' The EntryID in Tag is what PersistSelectedItems and CmdOK_Click later read back.
                rootNode.Tag = rootFolder.EntryID

                If rootFolder.Folders.Count > 0 Then
                    TraverseSameFolderType(rootFolder.Folders, rootNode)
                End If

                ' Set after the recursive call, so the node keeps the same icon when it is
                ' selected.
                rootNode.SelectedImageIndex = rootNode.ImageIndex
                GM_OutlookUtil.Nil(rootFolder)
            End If

        Next
    End Sub

    ''' <summary>
    ''' Main folder-view walk: roots always appear, child folders appear only if their type bit is
    ''' in itemType, and recursion happens only beneath nodes that were added.
    ''' </summary>
    Private Sub TraverseFolders(ByVal rootFolders As Outlook.Folders, Optional ByVal parentNode As TreeNode = Nothing)
        ' A COM failure on one folder continues with the next statement instead of aborting the
        ' whole tree.
        On Error Resume Next

        Dim rootNode As TreeNode
        Dim folderFound As Boolean
        Dim isFirst As Boolean = True

        For i As Integer = 1 To rootFolders.Count
            Dim rootFolder As Outlook.MAPIFolder = rootFolders.Item(i)

            If IsNothing(rootFolder) Then Exit For

            ' The type test is computed for roots too, but the OrElse below ignores it for them.
            folderFound = (2 ^ rootFolder.DefaultItemType And itemType) > 0
            If IsNothing(parentNode) OrElse folderFound Then
                If IsNothing(parentNode) Then
                    rootNode = OutlookTreeView.Nodes.Add(rootFolder.Name)
                    If isFirst Then
                        rootNode.ImageIndex = icons.homePersonalFolder
                        isFirst = False
                    Else
                        rootNode.ImageIndex = icons.personalFolder
                    End If
                Else
                    rootNode = parentNode.Nodes.Add(rootFolder.Name)
                    rootNode.ImageIndex = getDefaultFolderIcon(rootFolder)
                End If

                rootNode.Tag = rootFolder.EntryID

                If rootFolder.Folders.Count > 0 Then
                    TraverseFolders(rootFolder.Folders, rootNode)
                End If

                rootNode.SelectedImageIndex = rootNode.ImageIndex
                GM_OutlookUtil.Nil(rootFolder)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Distribution-list walk. Every folder is added regardless of type and drawn in
    ''' folderForeColor. After its sub-folders are recursed, its distribution lists are appended as
    ''' children, so list nodes follow the sub-folder nodes.
    ''' </summary>
    Private Sub TraverseItems(ByVal rootFolders As Outlook.Folders, Optional ByVal parentNode As TreeNode = Nothing)
        On Error Resume Next

        Dim rootNode As TreeNode
        Dim isFirst As Boolean = True
        Dim rootFolder As Outlook.MAPIFolder

        For i As Integer = 1 To rootFolders.Count
            rootFolder = rootFolders.Item(i)

            If IsNothing(rootFolder) Then Exit For

            If IsNothing(parentNode) Then
                rootNode = OutlookTreeView.Nodes.Add(rootFolder.Name)
                If isFirst Then
                    rootNode.ImageIndex = icons.homePersonalFolder
                    isFirst = False
                Else
                    rootNode.ImageIndex = icons.personalFolder
                End If
            Else
                rootNode = parentNode.Nodes.Add(rootFolder.Name)
                rootNode.ImageIndex = getDefaultFolderIcon(rootFolder)
            End If

            rootNode.Tag = rootFolder.EntryID

            If rootFolder.Folders.Count > 0 Then
                TraverseItems(rootFolder.Folders, rootNode)
            End If

            rootNode.SelectedImageIndex = rootNode.ImageIndex
            rootNode.ForeColor = folderForeColor

            ' Called after the recursion, so DisplayDLs adds to a node whose sub-folder children
            ' already exist.
            DisplayDLs(rootFolder, rootNode)
            GM_OutlookUtil.Nil(rootFolder)
        Next

        GM_OutlookUtil.Nil(rootFolder)
    End Sub

    ''' <summary>
    ''' Counts the folder's items whose PR_MESSAGE_CLASS equals the message class for itemType,
    ''' using a Redemption MAPITable. The returned value is the table's RowCount after Restrict.
    ''' </summary>
    Private Function folderContains(ByVal folder As Outlook.MAPIFolder, ByVal itemType As Outlook.OlItemType) As Integer
        Dim columns(0) As Object
        Dim tableFilter As Redemption.TableFilter
        Dim searchMain As Redemption.RestrictionProperty
        Dim myTable As Redemption.MAPITable

        myTable = CType(GM_OutlookUtil.CreateRedemptionInst("gm.GMMAPITable"), Redemption.MAPITable)
        myTable.Item = folder.Items


        'filter the table
        tableFilter = myTable.Filter
        tableFilter.Clear()
        ' A single RES_PROPERTY restriction with RELOP_EQ leaves only rows with that exact message
        ' class in the table.
        searchMain = tableFilter.SetKind(Redemption.RestrictionKind.RES_PROPERTY)


        searchMain.ulPropTag = GM_OutlookUtil.MAPIProp.PR_MESSAGE_CLASS

        searchMain.relop = Redemption.PropsRelop.RELOP_EQ
        searchMain.lpProp = GM_OutlookUtil.GetMessageClass(itemType)
        tableFilter.Restrict()

        columns(0) = GM_OutlookUtil.MAPIProp.PR_ENTRYID
        myTable.Columns = columns


        folderContains = myTable.RowCount
        Dim objRow As Object
        ' Rows are read until GetRow returns Nothing; the result was already fixed by RowCount.
        If folderContains > 0 Then
            myTable.GoToFirst()

            Do
                objRow = myTable.GetRow()
            Loop Until IsNothing(objRow)

        End If
        GM_OutlookUtil.Nil(myTable)

        GM_OutlookUtil.Nil(searchMain)
        GM_OutlookUtil.Nil(tableFilter)
    End Function

    ''' <summary>
    ''' Adds one child node per distribution list held directly in folder, found with an
    ''' Items.Restrict filter on the message class. Each node carries the list's EntryID and
    ''' itemForeColor, so CmdOK_Click can tell it apart from folder nodes.
    ''' </summary>
    Private Sub DisplayDLs(ByVal folder As Outlook.MAPIFolder, ByVal node As TreeNode)
        On Error Resume Next

        Dim distListNode As TreeNode
        Dim filterString As String
        filterString = "[Message Class] = '" + GM_OutlookUtil.GetMessageClass(Outlook.OlItemType.olDistributionListItem) + "'"
        Dim distList As Outlook.DistListItem
        Dim distLists As Outlook.Items

        distLists = folder.Items.Restrict(filterString)

        For i As Integer = 1 To distLists.Count()
            distList = CType(distLists.Item(i), Outlook.DistListItem)

            distListNode = node.Nodes.Add(distList.DLName)
            distListNode.Tag = distList.EntryID
            distListNode.ForeColor = itemForeColor
            distListNode.ImageIndex = getDefaultItemIcon(Outlook.OlItemType.olDistributionListItem)

            distListNode.SelectedImageIndex = distListNode.ImageIndex

            GM_OutlookUtil.Nil(distList)
        Next

        GM_OutlookUtil.Nil(distLists)
        GM_OutlookUtil.Nil(distList)
    End Sub
    ''' <summary>
    ''' Writes selectedItems as XML to fileName, replacing any existing file because of
    ''' FileMode.Create.
    ''' </summary>
    Public Sub Serialize(ByVal fileName As String)
        Dim MyFileStream As New System.IO.FileStream(fileName, System.IO.FileMode.Create)
        Dim mySerializer As New System.Xml.Serialization.XmlSerializer(GetType(GM_SelectedOutlookItems))
        mySerializer.Serialize(MyFileStream, selectedItems)
        ' Finally, close the file.
        MyFileStream.Close()
    End Sub
    ''' <summary>
    ''' With checkboxes, every ticked node below the top-level stores is collected; the store nodes
    ''' themselves are never tested, because PersistTree only looks at children. Without checkboxes,
    ''' only the selected node is added. A missing selection raises inside the Try, and the
    ''' exception is rethrown with the method name prefixed.
    ''' </summary>
    Private Sub PersistSelectedItems()
        Try
            If OutlookTreeView.CheckBoxes Then
                For Each node As TreeNode In OutlookTreeView.Nodes
                    PersistTree(node, selectedItems)
                Next
            Else
                selectedItems.Add(New GM_SelectedOutlookItem(OutlookTreeView.SelectedNode.Tag, OutlookTreeView.SelectedNode.FullPath))
            End If
        Catch ex As Exception
            Throw New Exception("FrmOutlookFolder::PersistSelectedItems: " & vbCrLf & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Walks depth-first, parent before children, so the collection follows the tree's display
    ''' order. A child is recursed into whether or not it is checked.
    ''' </summary>
    Private Sub PersistTree(ByVal node As TreeNode, ByVal selectedItems As GM_SelectedOutlookItems)
        For Each child As TreeNode In node.Nodes
            If child.Checked Then
                selectedItems.Add(New GM_SelectedOutlookItem(child.Tag, child.FullPath))
            End If

            PersistTree(child, selectedItems)
        Next
    End Sub

    ''' <summary>
    ''' In distlist view, the chosen node must resolve to an IPM.DistList item. A folder node, or an
    ''' ID that fails to resolve, leaves oItem Nothing or of another class, so the warning is shown
    ''' and the dialog stays open. Otherwise the selection is persisted and the form is closed.
    ''' </summary>
    Private Sub CmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdOK.Click
        On Error Resume Next

        If currView = views.distlist Then
            Dim oItem As Object
            Dim entryID As String = CStr(OutlookTreeView.SelectedNode.Tag)
            oItem = oApp.Session.GetItemFromID(entryID)

            If IsNothing(oItem) OrElse oItem.MessageClass <> "IPM.DistList" Then
                MessageBox.Show("The selected item is not a distribution list.", "Select Distribution List", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                GM_OutlookUtil.Nil(oItem)
                Exit Sub
            End If
            GM_OutlookUtil.Nil(oItem)
        End If

        PersistSelectedItems()
        Me.Close()
    End Sub


    Private Sub CmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Drops the form's reference to the Outlook application when the dialog closes.
    ''' </summary>
    Private Sub GM_FrmOutlookFolder_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        oApp = Nothing
    End Sub
End Class
