' Exports the members of an Outlook distribution list to a timestamped CSV file while a wait form
' shows progress, and can also remove duplicate addresses from the list itself. StartExportDL
' stores the application, entry id and folder in fields and asks the user whether to remove
' duplicates. It then shows the wait form and blocks in WaitTilExported, pumping UI messages until
' RunWorkerCompleted signals the AutoResetEvent. ExportDL runs through DoWork on the form's worker
' and reads those shared fields. The cancel flag is set by the polling loop and checked by the
' member loops.
Imports System.Threading
Imports BeltaVikHelp
Imports Redemption
Imports System.IO
Public Class WELLANO_DL

  ''' <summary>
  ''' Only RunWorkerCompleted signals this; WaitTilExported polls it every 200 ms, so the caller
  ''' stays blocked until the worker has finished.
  ''' </summary>
  Private taskCompleted As New AutoResetEvent(False)
  Private oApp As Outlook.Application
  Private exportedPath As String
  Private exportedFileName As String
  Private waitScreen As FormWait
  Private entryId As String
  ''' <summary>
  ''' Starts as True and is only ever set to False, by the prompt in StartExportDL, so a second call
  ''' on the same instance keeps an earlier No.
  ''' </summary>
  Private removeDuplicates As Boolean = True
  Private exportCount As Integer
  Private removeCount As Integer
  ''' <summary>
  ''' Written on the UI thread by WaitTilExported and read by the member loops in ExportDL, which
  ''' stop before the next member once it is true.
  ''' </summary>
  Private cancel As Boolean

  Public ReadOnly Property Canceled As Boolean
    Get

      Return cancel
    End Get
  End Property

  Public Function StartExportDL(ByVal oApp As Outlook.Application _
                             , ByVal entryId As String _
                             , ByVal dir As String _
                             ) As String

    '***************************************************
    'set the wait window
    '***************************************************
    waitScreen = New FormWait(True)
    AddHandler waitScreen.worker.DoWork, AddressOf DoWork
    AddHandler waitScreen.worker.RunWorkerCompleted, AddressOf RunWorkerCompleted
    waitScreen.SetTitle(WELLANO_Config.runtime.title)
    waitScreen.SetStatusInfo("Preparing Distribution List, please wait...")

    Me.oApp = oApp
    Me.exportedPath = dir
    Me.entryId = entryId

    ' CreateDirectory also builds any missing parent folders.
    If Not Directory.Exists(exportedPath) Then
      Directory.CreateDirectory(exportedPath)
    End If

    ' At 14:05:09 in a UTC+2 zone the name ends in "140509+2.csv"; two exports in the same second
    ' and zone get the same name.
    exportedFileName = "DL" + Format(Date.Now(), "ddMMyyHHmmssz") + ".csv"
    Dim Msg As String = "Do you want to remove duplicate email address from distribution list?"
    Dim dr As DialogResult = MessageBox.Show(Msg, "BeltaVik", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    If dr = DialogResult.No Then
      removeDuplicates = False
    End If
    waitScreen.Show()

    ' Blocks here until the export ends, while still pumping messages so the wait form stays
    ' responsive.
    WaitTilExported()

    Me.oApp = Nothing

    ' Every backslash becomes a forward slash, so "C:\Out" gives "C:/Out/DL….csv"; the path is
    ' returned even after a cancel or failure, so callers should check Canceled.
    Return Replace(exportedPath & "\" & exportedFileName, "\", "/")

  End Function

  Private Sub WaitTilExported()
    cancel = False
    ' WaitOne returns False on each 200 ms timeout, so DoEvents runs about five times a second,
    ' and a cancel request on the worker is copied into the cancel flag.
    While Not taskCompleted.WaitOne(200, False)
      If waitScreen.worker.CancellationPending Then cancel = True
      Application.DoEvents()
    End While

    If Not IsNothing(waitScreen) Then
      waitScreen.Close()
      waitScreen = Nothing
    End If
  End Sub

  Public Sub DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
    ExportDL()
  End Sub

  Public Sub RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
    ' Releases WaitTilExported. This must run on every path, because nothing else ends that loop.
    ' A failed export counts as canceled, so callers do not take the partial file.
    If Not IsNothing(e.Error) Then cancel = True
    taskCompleted.Set()
  End Sub

  ''' <summary>
  ''' Writes a header, then one "name,address" line per member whose trimmed address has an "@"
  ''' after its first character; commas in names become spaces so each line keeps two columns.
  ''' </summary>
  Private Sub ExportDL()
    Dim removeDup As Boolean = True
    Dim exportedFullPath As String
    Dim exportFile As StreamWriter
    exportedFullPath = exportedPath & "\" & exportedFileName
    exportFile = New StreamWriter(exportedFullPath)

    Dim i As Long 'index for members
    Dim dl As Outlook.DistListItem = Nothing
    Dim tempMail As Outlook.MailItem = Nothing
    Dim safeDL As SafeDistList = Nothing
    Dim safeItemTemp As SafeMailItem = Nothing
    Dim safemails As SafeRecipients = Nothing
    exportCount = 0
    removeCount = 0
    Try
      dl = oApp.Session.GetItemFromId(entryId)
      safeDL = GM_OutlookUtil.CreateRedemptionInst("gm.GMDistList")
      safeItemTemp = GM_OutlookUtil.CreateRedemptionInst("gm.GMMailItem")

      ' An empty list returns before the header is written, which leaves an empty file; the
      ' Finally block still closes it.
      If Not dl.MemberCount > 0 Then
        Return
      End If
      'prepare the memory to minimize the merging runtime
      Dim dicAddrs As New System.Collections.Specialized.StringDictionary

      exportFile.WriteLine("NAME, EMAIL_ADDRESS")

      ' This throwaway mail item's recipient collection gathers the duplicate members for
      ' RemoveMembers; it is discarded without saving at the end.
      tempMail = oApp.CreateItem(Outlook.OlItemType.olMailItem)
      safeDL.Item = dl
      safeItemTemp.Item = tempMail

      safemails = safeItemTemp.Recipients

      Dim addrs As String
      Dim memName As String = ""
      'merging start from here

      Select Case (removeDuplicates)
        Case False
          For i = 1 To dl.MemberCount Step 1
            If cancel Then Exit For

            memName = safeDL.GetMember(i).Name
            addrs = safeDL.GetMember(i).Address

            addrs = Trim(addrs)
            If Not IsNothing(memName) Then

              If memName.Length > 0 Then memName = memName.Replace(",", " ")
            End If

            If Not IsNothing(addrs) Then
              ' IndexOf > 0 also rejects an address that begins with "@".
              If addrs.IndexOf("@") > 0 Then
                exportFile.WriteLine(memName & "," & addrs.ToLower)
                exportCount = exportCount + 1
              End If
            End If
            ' For member 3 of 8 this gives Round(37.5) = 38. The 25 ms sleep per member means
            ' 1,000 members take at least 25 seconds.
            waitScreen.SetPercentage(Math.Round((i / dl.MemberCount) * 100))
            Threading.Thread.Sleep(25)

          Next i
        Case removeDup
          For i = 1 To dl.MemberCount Step 1
            If cancel Then Exit For

            addrs = safeDL.GetMember(i).Address
            addrs = Trim(addrs)
            memName = safeDL.GetMember(i).Name
            If Len(memName) > 0 Then
              memName = Replace(memName, ",", " ")
            End If

            If addrs.IndexOf("@") > 0 Then

              addrs = addrs.ToLower

              If Not dicAddrs.ContainsKey(addrs) Then
                dicAddrs.Add(addrs, 1)

                exportFile.WriteLine(memName & "," & addrs)

                exportCount = exportCount + 1
              Else
                ' A name without "@" is added in the Name<address> form; an empty name or one
                ' containing "@" falls back to the bare address. Each entry is resolved at once.
                If Len(memName) > 0 AndAlso memName.IndexOf("@") < 0 Then
                  safemails.Add(memName + "<" + addrs + ">")
                Else
                  safemails.Add(addrs)
                End If
                safemails.Item(safemails.Count).Resolve(False)
              End If
            End If
            waitScreen.SetPercentage(Math.Round((i / dl.MemberCount) * 100))
            Threading.Thread.Sleep(25)
          Next i
          dicAddrs = Nothing
          ' The count of queued duplicates is taken before the removal.
          removeCount = safemails.Count()

          If safemails.Count() > 0 Then
            safeDL.RemoveMembers(safemails)
          End If
      End Select


      ' Stores the final member count, for example "42 members", in the item's Mileage field, then
      ' saves the list so that any removals persist.
      safeDL.Item.Mileage = safeDL.MemberCount() & " members"
      safeDL.Item.Close(Outlook.OlInspectorClose.olSave)

      tempMail.Close(Outlook.OlInspectorClose.olDiscard)

    Catch ex As System.Exception
      ' Logs the state at the failure, including i, the member index reached.
      WELLANO_Config.runtime.log("ExportDL::exportedFileName = " & exportedFullPath)
      WELLANO_Config.runtime.log("ExportDL::i = " & i)
      WELLANO_Config.runtime.log("ExportDL::entryId = " & entryId)
      WELLANO_Config.runtime.log("ExportDL::number of items removed = " & removeCount)
      WELLANO_Config.runtime.log("ExportDL::number of items exported = " & exportCount)
      WELLANO_Config.runtime.log(ex.ToString)
      ' The worker reports the failure to RunWorkerCompleted, which marks the export canceled.
      Throw

    Finally
      ' Runs on every path, including the early return, so the file is flushed and closed and the
      ' wrappers are released.
      If Not IsNothing(exportFile) Then
        exportFile.Flush()
        exportFile.Close()
      End If
      dl = Nothing
      GM_OutlookUtil.Nil(tempMail)
      GM_OutlookUtil.Nil(safeItemTemp)
      GM_OutlookUtil.Nil(safemails)
      GM_OutlookUtil.Nil(safeDL)

    End Try

  End Sub

End Class
