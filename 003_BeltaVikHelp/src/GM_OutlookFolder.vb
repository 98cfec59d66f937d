' Reads Outlook folder contents through Redemption MAPI tables: it sums message sizes, builds
' backslash-separated folder paths by walking Parent links, and lists the entry IDs of mail
' messages. SearchMailItems and GetNextMail share the rTable and rUtil fields. SearchMailItems
' restricts the table and moves to its first row, and each later GetNextMail call reads one row.
' When the rows run out, GetNextMail calls Dispose, which releases both fields. SearchMailItems
' creates them again if they are Nothing, so a new search can start on the same instance after an
' enumeration ends.
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports System.Windows.Forms

Public Class GM_OutlookFolder

    Private rTable As Redemption.MAPITable
    Private rUtil As Redemption.MAPIUtils


    Public Sub New()
        Me.rTable = GM_OutlookUtil.CreateRedemptionInst("gm.GMMAPITable")
        Me.rUtil = GM_OutlookUtil.CreateRedemptionInst("gm.GMMAPIUtils")
    End Sub

    Public Sub Dispose()
        GM_OutlookUtil.Nil(rTable)
        If Not IsNothing(rUtil) Then rUtil.Cleanup()
        GM_OutlookUtil.Nil(rUtil)
    End Sub

    ''' <summary>
    ''' Requests only the PR_MESSAGE_SIZE column and adds it up row by row until GetRow returns
    ''' Nothing. An empty folder returns 0. The table object is private to this call, so the call
    ''' does not touch the instance's rTable.
    ''' </summary>
    Public Shared Function GetSize(oFolder As Outlook.MAPIFolder) As Long
        Dim size As Long = 0
        Dim val As Object
        Dim oArr As Object() = New Object(0) {}
        Dim rMapiTable As Redemption.MAPITable = GM_OutlookUtil.CreateRedemptionInst("gm.GMMAPITable")
        rMapiTable.Item = oFolder.Items
        oArr(0) = GM_OutlookUtil.MAPIProp.PR_MESSAGE_SIZE
        rMapiTable.Columns = oArr
        rMapiTable.GoToFirst()
        Do
            val = rMapiTable.GetRow
            If Not IsNothing(val) Then
                ' val(0) is the one column set in oArr; the Long total takes the implicit
                ' conversion of each row's value.
                size += val(0)
            End If
        Loop Until IsNothing(val)

        GM_OutlookUtil.Nil(rMapiTable)
        GM_OutlookUtil.Nil(val)
        GM_OutlookUtil.Nil(oArr)
        Return size
    End Function

    ''' <summary>
    ''' Starts with "\" plus the folder's own name and puts each parent's name in front of it. For
    ''' example, Inbox under Root gives "\Inbox", then "\Root\Inbox". The walk stops when reading
    ''' Parent raises an error, which On Error Resume Next turns into a nonzero Err.Number.
    ''' </summary>
    Public Shared Function GetFullPath(oFolder As Outlook.MAPIFolder) As String
        On Error Resume Next
        Dim ret As String = "\" + oFolder.Name
        Dim fParent As Outlook.MAPIFolder
        Dim fTemp As Outlook.MAPIFolder = oFolder
        Do While Err.Number = 0
            fParent = fTemp.Parent
            If Err.Number <> 0 Then
                Exit Do
            End If

            ret = "\" & fParent.Name & ret
            fTemp = fParent
        Loop

        GetFullPath = ret
        GM_OutlookUtil.Nil(fTemp)
        GM_OutlookUtil.Nil(fParent)
    End Function

    ''' <summary>
    ''' Works like the folder overload, but starts from the parent folder of the item that entryId
    ''' resolves to in the application's session. On Error Resume Next means a bad ID leads to a
    ''' path built from whatever the failed lookups left behind, and no error is raised.
    ''' </summary>
    Public Shared Function GetFullPath(oApp As Outlook.Application, entryId As String) As String
        On Error Resume Next
        Dim ret As String
        Dim fParent As Outlook.MAPIFolder
        Dim fTemp As Outlook.MAPIFolder
        Dim folder As Outlook.MAPIFolder = oApp.Session.GetItemFromID(entryId).Parent
        ret = "\" + folder.Name
        fTemp = folder
        Do While Err.Number = 0
            fParent = fTemp.Parent
            If Err.Number <> 0 Then
                Exit Do
            End If

            ret = "\" & fParent.Name & ret
            fTemp = fParent
        Loop

        GetFullPath = ret
        GM_OutlookUtil.Nil(fTemp)
        GM_OutlookUtil.Nil(fParent)
        GM_OutlookUtil.Nil(folder)
    End Function

    ''' <summary>
    ''' Restricts the shared table to rows whose message class equals the string GetMessageClass
    ''' gives for a mail item. RELOP_EQ is an exact match, so derived classes such as
    ''' "IPM.Note.BeltaVik.Config" are left out. The method returns the restricted row count and
    ''' leaves the cursor on the first row for GetNextMail.
    ''' </summary>
    Public Function SearchMailItems(folder As Outlook.MAPIFolder) As Integer
        Dim column As Object() = New Object(0) {}
        Dim val As Object
        If IsNothing(rTable) Then
            rTable = GM_OutlookUtil.CreateRedemptionInst("gm.GMMAPITable")
        End If
        If IsNothing(rUtil) Then
            rUtil = GM_OutlookUtil.CreateRedemptionInst("gm.GMMAPIUtils")
        End If
        rTable.Item = folder.Items
        Dim filter As Redemption.TableFilter = rTable.Filter
        filter.Clear()
        Dim res As Redemption.RestrictionProperty = filter.SetKind(Redemption.RestrictionKind.RES_PROPERTY)
        res.relop = Redemption.PropsRelop.RELOP_EQ
        res.ulPropTag = GM_OutlookUtil.MAPIProp.PR_MESSAGE_CLASS
        res.lpProp = GM_OutlookUtil.GetMessageClass(Outlook.OlItemType.olMailItem)
        filter.Restrict()

        column(0) = GM_OutlookUtil.MAPIProp.PR_ENTRYID
        rTable.Columns = column
        If rTable.RowCount > 0 Then
            rTable.GoToFirst()
        End If

        GM_OutlookUtil.Nil(val)
        GM_OutlookUtil.Nil(column)
        GM_OutlookUtil.Nil(filter)
        GM_OutlookUtil.Nil(res)
        ' Nil releases every reference count of the folder passed in, so the caller's folder
        ' object must not be used after this call.
        GM_OutlookUtil.Nil(folder)
        Return rTable.RowCount
    End Function

    ''' <summary>
    ''' Returns the next entry ID as a string, converted from the binary column by rUtil. At the end
    ''' of the table it returns Nothing and disposes the shared objects. A GetRow error also leaves
    ''' val as Nothing and ends the enumeration the same way.
    ''' </summary>
    Public Function GetNextMail() As String
        On Error Resume Next
        Dim ret As String
        Dim val As Object = rTable.GetRow
        If IsNothing(val) Then
            Dispose()
        Else
            ' From here on errors are raised again, so a failed conversion reaches the caller. It
            ' is not swallowed the way GetRow's errors are.
            On Error GoTo 0
            ret = rUtil.HrArrayToString(val(0))
            GM_OutlookUtil.Nil(val)
        End If

        GetNextMail = ret
    End Function

End Class
