' Collects Outlook and Redemption helpers: releasing COM references, MAPI property tag constants,
' named string properties on items, mapping between item types and message classes, settings
' stored as hidden Inbox messages, and Outlook version parsing. Each instance owns one MAPIUtils
' object, created in the constructor and released by Dispose. AddXHeader, SetCustomProperty,
' GetCustomProperty and GetVersion use that object, so they fail once Dispose has set it to
' Nothing. The shared members need no instance. CreateRedemptionInst is the factory that both this
' class and GM_OutlookFolder use for late-bound Redemption objects.
Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports Outlook = Microsoft.Office.Interop.Outlook
Imports System.Windows.Forms

Public Class GM_OutlookUtil

    Private rUtil As Redemption.MAPIUtils

    Public Sub New()
        Me.rUtil = CreateRedemptionInst("gm.GMMAPIUtils")
    End Sub

    ''' <summary>
    ''' Cleanup runs before the reference is released. After this call rUtil is Nothing.
    ''' </summary>
    Public Sub Dispose()
        ' Release redemption objects
        On Error Resume Next
        If Not IsNothing(rUtil) Then
            rUtil.Cleanup()
            Nil(rUtil)
        End If
    End Sub

    Public ReadOnly Property RedemptionUtil() As Redemption.MAPIUtils
        Get
            Return rUtil
        End Get
    End Property

    ''' <summary>
    ''' Each value is a MAPI property tag: the high 16 bits hold the property ID and the low 16 bits
    ''' hold a PropType. For example, PR_MESSAGE_SIZE 235405315 = &amp;H0E080003 is ID &amp;H0E08
    ''' with type 3 (PT_LONG). PR_ENTRYID 268370178 = &amp;H0FFF0102 ends in 258 (PT_BINARY).
    ''' </summary>
    Public Enum MAPIProp As Integer
        PR_ADDRTYPE = 805437470
        PR_ATTACH_METHOD = 923074563
        PR_DISPLAY_NAME = 805371934
        PR_EMAIL_ADDRESS = 805503006
        PR_LONGTERM_ENTRYID_FROM_TABLE = 1718616322
        PR_TRANSPORT_MESSAGE_HEADERS = 8192030

        ' Mail Message
        PR_ENTRYID = 268370178
        PR_AUTO_FORWARDED = 327691
        PR_HASATTACH = 236650507
        PR_NORMALIZED_SUBJECT = 236781598
        PR_MESSAGE_CLASS = 1703966
        PR_MESSAGE_SIZE = 235405315
        PR_MESSAGE_DELIVERY_TIME = 235274304
        PR_OBJECT_TYPE = 268304387
        PR_ORIGINAL_AUTHOR_NAME = 5046302
        PR_ORIGINAL_AUTHOR_SEARCH_KEY = 5636354
        PR_ORIG_MESSAGE_CLASS = 4915230
        PR_ORIGINAL_SUBJECT = 4784158
        PR_RECEIVED_BY_NAME = 4194335
        PR_RECEIVED_BY_EMAIL_ADDRESS = 7733279
        PR_SENDER_NAME = 203030558
        PR_SENDER_EMAIL_ADDRESS = 203358238
        PR_STORE_ENTRYID = 268108034
        PR_SUBJECT = 3604510
        PR_SUBJECT_PREFIX = 3997726
        ' Attachment
        PR_ATTACH_FLAGS = 924057603
        ' Receipents
        PR_DISPLAY_TO = 235143198
        PR_DISPLAY_CC = 235077662
        ' Address List Display名称
        PR_EMAIL = 972947486

        ' Folder
        PR_SUBFOLDERS = 906625035
        PR_FOLDER_TYPE = 906035203

    End Enum

    ''' <summary>
    ''' Calls ReleaseComObject until the count reaches zero, which drops this runtime wrapper's
    ''' whole hold on the COM object, including references other variables share. Errors, such as
    ''' passing an object that is not COM, are swallowed. Because the parameter is ByRef, the
    ''' caller's variable ends up as Nothing either way.
    ''' </summary>
    Public Shared Sub Nil(ByRef o As Object)
        Try
            If Not IsNothing(o) Then
                Do ' Multiple release OOM objects
                Loop Until Runtime.InteropServices.Marshal.ReleaseComObject(o) <= 0
            End If
        Catch
        Finally
            o = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Takes away only one reference count, so other users of the same wrapper keep a live object.
    ''' The caller's variable is still set to Nothing.
    ''' </summary>
    Public Shared Sub NilThisRef(ByRef o As Object)
        Try
            If Not IsNothing(o) Then
                Runtime.InteropServices.Marshal.ReleaseComObject(o)
            End If
        Catch
        Finally
            o = Nothing
        End Try
    End Sub

    ' Outlook Object
    Public Enum PropType
        ''' <summary>
        ''' These values make up the low 16-bit type part of a property tag. Adding one of them to a
        ''' tag from GetIDsFromNames sets the type the property is written and read as.
        ''' </summary>
        PT_UNSPECIFIED = 0    '  (Type doesn't matter to caller)
        PT_NULL = 1    '  NULL property value
        PT_SHORT = 2    '  Signed 16-bit value
        PT_LONG = 3    '  Signed 32-bit value
        PT_FLOAT = 4    '  4-byte floating point
        PT_DOUBLE = 5    '  Floating point double
        PT_CURRENCY = 6    '  Signed 64-bit int (decimal w/	4 digits right of decimal pt)
        PT_APPTIME = 7    '  Application time
        PT_ERROR = 10   '  32-bit error value
        PT_BOOLEAN = 11   '  16-bit boolean (non-zero true)
        PT_OBJECT = 13   '  Embedded object in a property
        PT_LONGLONG = 20   '  Signed 64-bit int
        PT_STRING8 = 30   '  Null terminated 8-bit character string
        PT_UNICODE = 31   '  Null terminated Unicode string
        PT_SYSTIME = 64   ' FILETIME 64-bit int w/ number of 100ns periods since Jan 1,1601
        PT_CLSID = 72   '  OLE GUID
        PT_BINARY = 258  '  Uninterpreted (counted byte array)
    End Enum

    ''' <summary>
    ''' Maps name inside the fixed property set GUID to a property tag, creating the mapping because
    ''' of True, then adds PT_STRING8 (30) so the value is stored as an 8-bit string on the item's
    ''' MAPI object.
    ''' </summary>
    Public Sub AddXHeader(item As Object, name As String, value As String)
        Dim NamedProperty As Integer
        NamedProperty = rUtil.GetIDsFromNames(item.MAPIOBJECT, "{00020386-0000-0000-C000-000000000046}", name, True)
        NamedProperty = NamedProperty + PropType.PT_STRING8
        rUtil.HrSetOneProp(item.MAPIOBJECT, NamedProperty, value, True)
    End Sub

    ''' <summary>
    ''' Works like AddXHeader, except that the property set comes from the caller's appGuid.
    ''' </summary>
    Public Sub SetCustomProperty(appGuid As String, item As Object, name As String, value As String)
        Dim NamedProperty As Integer
        NamedProperty = rUtil.GetIDsFromNames(item.MAPIOBJECT, appGuid, name, True)
        NamedProperty = NamedProperty + PropType.PT_STRING8
        rUtil.HrSetOneProp(item.MAPIOBJECT, NamedProperty, value, True)
    End Sub

    ''' <summary>
    ''' Builds the same tag as SetCustomProperty, so a value written there is read back here. The
    ''' True argument creates the name mapping even when the call only reads.
    ''' </summary>
    Public Function GetCustomProperty(appGuid As String, item As Object, name As String) As String
        Dim NamedProperty As Integer
        NamedProperty = rUtil.GetIDsFromNames(item.MAPIOBJECT, appGuid, name, True)
        NamedProperty = NamedProperty + PropType.PT_STRING8
        Return rUtil.HrGetOneProp(item.MAPIOBJECT, NamedProperty)
    End Function

    ''' <summary>
    ''' Any item type not listed returns "Unknown", which is not a real message class.
    ''' </summary>
    Public Shared Function GetMessageClass(oType As Outlook.OlItemType) As String
        Dim ret As String
        Select Case oType
            Case Outlook.OlItemType.olAppointmentItem
                ret = "IPM.Appointment"
            Case Outlook.OlItemType.olContactItem
                ret = "IPM.Contact"
            Case Outlook.OlItemType.olDistributionListItem
                ret = "IPM.DistList"
            Case Outlook.OlItemType.olJournalItem
                ret = "IPM.Activity"
            Case Outlook.OlItemType.olMailItem
                ret = "IPM.Note"
            Case Outlook.OlItemType.olNoteItem
                ret = "IPM.StickyNote"
            Case Outlook.OlItemType.olPostItem
                ret = "IPM.Post"
            Case Outlook.OlItemType.olTaskItem
                ret = "IPM.Task"
            Case Else
                ret = "Unknown"
        End Select
        GetMessageClass = ret
    End Function

    ''' <summary>
    ''' The inverse of GetMessageClass, using exact string cases. Derived classes such as
    ''' "IPM.Note.Something" and any other string return -1, which is not an OlItemType member.
    ''' </summary>
    Public Shared Function GetMessageType(oMessageClass As String) As Outlook.OlItemType
        Select Case oMessageClass
            Case "IPM.Appointment"
                GetMessageType = Outlook.OlItemType.olAppointmentItem
            Case "IPM.Contact"
                GetMessageType = Outlook.OlItemType.olContactItem
            Case "IPM.DistList"
                GetMessageType = Outlook.OlItemType.olDistributionListItem
            Case "IPM.Activity"
                GetMessageType = Outlook.OlItemType.olJournalItem
            Case "IPM.Note"
                GetMessageType = Outlook.OlItemType.olMailItem
            Case "IPM.StickyNote"
                GetMessageType = Outlook.OlItemType.olNoteItem
            Case "IPM.Post"
                GetMessageType = Outlook.OlItemType.olPostItem
            Case "IPM.Task"
                GetMessageType = Outlook.OlItemType.olTaskItem
            Case Else
                GetMessageType = -1
        End Select
    End Function

    ''' <summary>
    ''' Stores value in a hidden item of the default Inbox: the item found for name, or a new one of
    ''' class className whose Subject is name. The value goes into a string named property from a
    ''' fixed GUID and "CustomProp", and the item is then saved. On Error Resume Next means any
    ''' failed step leaves the value unsaved without reporting it.
    ''' </summary>
    Public Sub SetProperty(host As Object, appGuid As String, name As String, value As String, Optional className As String = "IPM.Note.BeltaVik.Config")
        On Error Resume Next
        Dim ofRoot As Outlook.MAPIFolder
        Dim rfHost As Redemption.MAPIFolder
        Dim itemRetreive As Redemption.SafeItems
        Dim item As Redemption.MessageItem
        Dim NamedProperty As Integer

        ofRoot = host.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderInbox)
        rfHost = CreateRedemptionInst("gm.GMMAPIFolder")
        rfHost.Item = ofRoot
        itemRetreive = rfHost.HiddenItems()
        item = itemRetreive.Item(name)
        If item Is Nothing Then
            item = itemRetreive.Add(className)
            item.Subject = name
        End If
        With item
            NamedProperty = .GetIDsFromNames("{FFF40745-D92F-4C11-9E14-92701F001EB3}", "CustomProp")
            NamedProperty = NamedProperty + PropType.PT_STRING8
            ' Indexing the item by tag sets that MAPI property; Save then commits the change.
            item(NamedProperty) = value
            .Save()
        End With
        item = Nothing
        rfHost = Nothing
        itemRetreive = Nothing
        ofRoot = Nothing
    End Sub


    ''' <summary>
    ''' Reads back the value SetProperty stored, looking the item up in the same hidden Inbox items
    ''' with the same property tag. The result is String.Empty when no item is found or when any
    ''' step raises an error.
    ''' </summary>
    Public Function GetProperty(host As Object, appGuid As String, name As String) As String
        On Error Resume Next
        Dim ofRoot As Outlook.MAPIFolder
        Dim rfHost As Redemption.MAPIFolder
        Dim itemRetreive As Redemption.SafeItems
        Dim item As Redemption.MessageItem
        Dim NamedProperty As Integer
        Dim ret As String = String.Empty

        ofRoot = host.Session.GetDefaultFolder(Outlook.OlDefaultFolders.olFolderInbox)
        rfHost = CreateRedemptionInst("gm.GMMAPIFolder")
        rfHost.Item = ofRoot
        itemRetreive = rfHost.HiddenItems()
        item = itemRetreive.Item(name)
        If Not item Is Nothing Then
            With item
                NamedProperty = .GetIDsFromNames("{FFF40745-D92F-4C11-9E14-92701F001EB3}", "CustomProp")
                NamedProperty = NamedProperty + PropType.PT_STRING8
                ret = item(NamedProperty)
            End With
        End If
        item = Nothing
        rfHost = Nothing
        itemRetreive = Nothing
        ofRoot = Nothing

        GetProperty = ret
    End Function

    Public Function GetVersion() As String
        ' rUtil must still be live, so this fails after Dispose.
        Return Me.rUtil.Version
    End Function

    ''' <summary>
    ''' Converts the text before the first dot implicitly, so "14.0.0" gives 14. A part that is not
    ''' numeric raises a conversion error.
    ''' </summary>
    Public Shared Function GetOutlookVersionNum(oVersion As String) As Integer
        Return oVersion.Split("."c)(0)
    End Function

    ''' <summary>
    ''' The members count up from 0, so Outlook2010 is 5.
    ''' </summary>
    Public Enum OutlookVersion
        Outlook9X = 0
        Outlook2000
        Outlook2002
        Outlook2003
        Outlook2007
        Outlook2010
        Outlook2012
    End Enum

    ''' <summary>
    ''' Maps the major number, the text before the first dot, to a member. For example, "12.0.6423"
    ''' gives Outlook2007. Any major not listed here, including an empty string, gives Outlook9X.
    ''' </summary>
    Public Shared Function GetOutlookVersion(oVersion As String) As OutlookVersion
        Dim ret As OutlookVersion = OutlookVersion.Outlook9X
        Dim parts As String() = oVersion.Split("."c)
        If Not IsNothing(parts) AndAlso Not parts.Length < 0 Then
            Select Case parts(0)
                Case "14"
                    ret = OutlookVersion.Outlook2010
                Case "12"
                    ret = OutlookVersion.Outlook2007
                Case "11"
                    ret = OutlookVersion.Outlook2003
                Case "10"
                    ret = OutlookVersion.Outlook2002
                Case "9"
                    ret = OutlookVersion.Outlook2000
                Case Else
                    ret = OutlookVersion.Outlook9X
            End Select
        End If


        GetOutlookVersion = ret
    End Function

    ''' <summary>
    ''' An unregistered ProgID throws.
    ''' </summary>
    Public Shared Function CreateRedemptionInst(ByVal progId As String) As Object
        ' Callers assign the result to typed Redemption variables, so the registered class must
        ' support that interface or the assignment fails.
        CreateRedemptionInst = CreateObject(progId)
    End Function

End Class
