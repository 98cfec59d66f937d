' Tracks a start time and a usage count in three places (values written through GM_OutlookUtil
' under appGuid, the single-row SQLite table act, and My.Settings) and turns them into status
' strings and numbers. Load must run first. It fills the shared fields, seeds absent stored
' values, creates the tables and loads row 0 into dt, which the properties and image routines then
' read. Each property setter keeps row 0, the database and the settings in step. DImage measures
' days since the earliest known start over a 30-day window, CImage compares counts against
' multiples of the version number, and Connect reports CONNECT_STATUS only when both pass.
Imports System.Data.SQLite
Imports BeltaVikHelp

Module ModPicture
    ''' <summary>
    ''' appGuid with actD, actDLast and actC names three values read and written through
    ''' GM_OutlookUtil: the earliest start time in ticks, the latest time seen in ticks, and a
    ''' count.
    ''' </summary>
    Const appGuid = "10E5CFE1-C691-4BF4-924B-7F852BA6860D"
    Const actD As String = "BeltaVikAct_D"
    Const actDLast As String = "BeltaVikAct_DLast"
    Const actC As String = "BeltaVikAct_C"
    ''' <summary>
    ''' Set by Load; the properties and routines below index dt.Rows(0) or use oApp, userPath and
    ''' dbFile, so they need Load to have run.
    ''' </summary>
    Friend dataAdapter As Data.SQLite.SQLiteDataAdapter
    Friend dt As Data.DataTable
    Friend oApp As Outlook.Application
    Friend userPath As String
    Friend dbFile As String

    Friend Sub Cleanup()
        ' Errors are ignored so Cleanup also completes when Load never ran and dt or dataAdapter
        ' is still Nothing.
        On Error Resume Next
        dt.Dispose()
        dataAdapter.Dispose()
        dt = Nothing
        dataAdapter = Nothing
        oApp = Nothing
    End Sub

    Friend Property BorderStyleV() As String
        Get
            ' The setting acts as a cache: row 0 is read only while the setting is empty, so a
            ' stored non-empty value wins over the table. Name, Sn and BorderStyleD follow the
            ' same pattern.
            If My.Settings.ESELL_V = String.Empty AndAlso dt.Rows.Count > 0 Then
                Dim dr As DataRow = dt.Rows(0)
                My.Settings.ESELL_V = CStr(dr.Item("ver"))
            End If
            Return My.Settings.ESELL_V
        End Get
        Set(ByVal Value As String)
            ' Each setter writes the value to row 0, to the act table through the Sqlite helper
            ' and to My.Settings, then saves; with no row in dt, Rows(0) throws.
            Dim dr As DataRow = dt.Rows(0)
            dr.Item("ver") = Value
            Dim sql As New Sqlite(dbFile)
            sql.Update("act", "ver", Value, 1)
            sql.Close()
            My.Settings.ESELL_V = Value
            My.Settings.Save()
        End Set
    End Property
    Friend Property BorderStyleC() As String
        Get
            ' Unlike the other getters, this one refills dt from the database on every read, so it
            ' returns the current count, and it throws if act is empty.
            dt.Clear()
            dataAdapter.Fill(dt)
            Dim dr As DataRow = dt.Rows(0)
            My.Settings.ESELL_T = CInt(dr.Item("count"))
            Return My.Settings.ESELL_T.ToString
        End Get
        Set(ByVal Value As String)
            Dim dr As DataRow = dt.Rows(0)
            ' Integer.Parse throws on a non-integer string before anything is written.
            dr.Item("count") = Integer.Parse(Value)
            Dim sql As New Sqlite(dbFile)
            sql.Update("act", "count", CLng(dr.Item("count")), 1)
            sql.Close()
            My.Settings.ESELL_T = CInt(dr.Item("count"))
            My.Settings.Save()
        End Set
    End Property
    Friend Property BorderStyleD() As String
        Get
            ' Ticks of zero or below count as unset.
            If My.Settings.ESELL_D <= 0 AndAlso dt.Rows.Count > 0 Then
                Dim dr As DataRow = dt.Rows(0)
                My.Settings.ESELL_D = CLng(dr.Item("date"))
            End If
            Return My.Settings.ESELL_D.ToString
        End Get
        Set(ByVal Value As String)
            Dim dr As DataRow = dt.Rows(0)
            dr.Item("date") = Long.Parse(Value)
            Dim sql As New Sqlite(dbFile)
            sql.Update("act", "date", dr.Item("date"), 1)
            sql.Close()
            My.Settings.ESELL_D = CLng(dr.Item("date"))
            My.Settings.Save()
        End Set
    End Property

    Friend Property Name() As String
        Get
            If My.Settings.ESELL_NAME = String.Empty AndAlso dt.Rows.Count > 0 Then
                Dim dr As DataRow = dt.Rows(0)
                My.Settings.ESELL_NAME = CStr(dr.Item("name"))
            End If
            Return My.Settings.ESELL_NAME
        End Get

        Set(ByVal Value As String)
            My.Settings.ESELL_NAME = Value
            Dim dr As DataRow = dt.Rows(0)
            dr.Item("name") = Value
            Dim sql As New Sqlite(dbFile)
            sql.Update("act", "name", Value, 1)
            sql.Close()
            My.Settings.Save()
        End Set
    End Property
    Friend Property Sn() As String
        Get
            If My.Settings.ESELL_SN = String.Empty AndAlso dt.Rows.Count > 0 Then
                Dim dr As DataRow = dt.Rows(0)
                My.Settings.ESELL_SN = CStr(dr.Item("sn"))
            End If
            Return My.Settings.ESELL_SN
        End Get
        Set(ByVal Value As String)
            My.Settings.ESELL_SN = Value
            Dim dr As DataRow = dt.Rows(0)
            dr.Item("sn") = Value
            Dim sql As New Sqlite(dbFile)
            sql.Update("act", "sn", Value, 1)
            sql.Close()
            My.Settings.Save()
        End Set
    End Property

    Friend Sub Load(ByVal hostApp As Object, _
                    ByVal profilePath As String, ByVal db As String)
        ' Any failing statement is skipped and Load carries on, leaving whatever that statement
        ' was assigning at its default.
        On Error Resume Next
        oApp = CType(hostApp, Outlook.Application)
        userPath = profilePath
        dbFile = db
        ' 获取当前Outlook版本号
        Dim oVer As Integer = GM_OutlookUtil.GetOutlookVersionNum(oApp.Version)
        Dim oUtil As New GM_OutlookUtil

        Dim oUserTime As DateTime = DateTime.Now
        Dim oDirTime As DateTime = IO.Directory.GetCreationTime(userPath)
        ' 获取保存在邮件主题库的变量信息
        Dim tmpD_Str As String = oUtil.GetProperty(oApp, appGuid, actD)
        ' Without a stored start time, now is used, so the comparison picks the profile folder's
        ' creation time whenever that is earlier.
        Dim oDTime As DateTime = If(tmpD_Str = String.Empty, _
                                    New Date(oUserTime.Ticks), _
                                    New Date(Long.Parse(tmpD_Str)))
        ' 保存距离最近的时间
        oUserTime = If(oDirTime.Ticks < oDTime.Ticks, _
                       oDirTime, oDTime)
        ' 若Registry为空, 则创建第一个Registry
        If tmpD_Str = String.Empty Then
            ' Seeded only once, so later runs keep the first value; e.g. a folder created 10 days
            ' ago with nothing stored gives that creation time.
            oUtil.SetProperty(oApp, appGuid, actD, _
                              oUserTime.Ticks, "IPM.Note.BeltaVik.Config")
        End If

        ' 将当前时间写入
        Dim nDate As String = oUtil.GetProperty(oApp, appGuid, actDLast)

        ' actDLast only moves forward: it is rewritten when now is later and left alone when the
        ' clock reads earlier, which DImage detects.
        If nDate Is Nothing OrElse nDate = String.Empty Then
            oUtil.SetProperty(oApp, appGuid, actDLast, _
                               DateTime.Now.Ticks, _
                                "IPM.Note.BeltaVik.Config")
        Else
            Dim oNowTime As New Date(Long.Parse(nDate))
            Dim cTime As Date = Date.Now
            If cTime.Ticks > oNowTime.Ticks Then
                oUtil.SetProperty(oApp, appGuid, actDLast, _
                               DateTime.Now.Ticks, _
                                "IPM.Note.BeltaVik.Config")
            End If
        End If

        ' 读取弹窗控制次数
        Dim tmpC As String = oUtil.GetProperty(oApp, appGuid, actC)

        ' 若 Registry 为空, 则创建第一个Registry
        If tmpC = String.Empty Then
            ' Rnd() is in [0, 1), so the expression lies in [1, oVer) and CInt rounds it to 1
            ' through oVer; with oVer = 10 the seed is 1 to 10.
            Dim nV As Integer = CInt((oVer - 1) * Rnd() + 1)
            oUtil.SetProperty(oApp, appGuid, actC, _
                   nV.ToString, "IPM.Note.BeltaVik.Config")
        End If

        Dim sql As New Sqlite(dbFile)
        sql.ExecuteSql(My.Settings.ESELL_TABLE_A)
        sql.ExecuteSql(My.Settings.ESELL_TABLE_S)
        sql.Close()

        Dim connStr As String = String.Format(My.Settings.DbConnectionString, dbFile)
        ' The command builder derives insert, update and delete commands from the SELECT, which
        ' dataAdapter.Update needs to write a new row back.
        dataAdapter = New Data.SQLite.SQLiteDataAdapter("SELECT * FROM act", connStr)
        Dim sCommand As New Data.SQLite.SQLiteCommandBuilder(dataAdapter)
        dataAdapter.InsertCommand = sCommand.GetInsertCommand
        dataAdapter.UpdateCommand = sCommand.GetUpdateCommand
        dataAdapter.DeleteCommand = sCommand.GetDeleteCommand

        dt = New DataTable
        dataAdapter.Fill(dt)

        ' An empty table gets one row from the start time, a random count, the settings and the
        ' host version; it is pushed to the database and accepted so it is no longer marked Added.
        If dt.Rows.Count = 0 Then
            Dim dr As DataRow = dt.NewRow
            Randomize()
            dr.Item("date") = oUserTime.Ticks
            dr.Item("count") = CInt((oVer - 1) * Rnd() + 1)
            dr.Item("sn") = My.Settings.ESELL_SN
            dr.Item("name") = My.Settings.ESELL_NAME
            dr.Item("ver") = oApp.Version
            dt.Rows.Add(dr)
            My.Settings.ESELL_D = oUserTime.Ticks
            My.Settings.ESELL_T = CInt(dr.Item("count"))

            Dim dtChg = dt.GetChanges(DataRowState.Added)
            If Not IsNothing(dtChg) Then
                dataAdapter.Update(dtChg)
                dt.AcceptChanges()
            End If
        Else
            ' Otherwise non-null columns of row 0 overwrite the settings, so the table takes
            ' precedence at load.
            Dim dr As DataRow = dt.Rows(0)
            If Not IsDBNull(dr.Item("name")) Then
                My.Settings.ESELL_NAME = CStr(dr.Item("name"))
            End If
            If Not IsDBNull(dr.Item("sn")) Then
                My.Settings.ESELL_SN = CStr(dr.Item("sn"))
            End If
            If Not IsDBNull(dr.Item("date")) Then
                My.Settings.ESELL_D = CLng(dr.Item("date"))
            End If
            If Not IsDBNull(dr.Item("count")) Then
                My.Settings.ESELL_T = CInt(dr.Item("count"))
            End If
        End If

        ' 若无任何信息保存在邮件主题库, 则将registry的日期保存到dataset
        If BorderStyleD = "0" Or BorderStyleD = String.Empty Then
            ' The setter writes the start time to row, table and settings.
            BorderStyleD = oUserTime.Ticks.ToString
        End If
        ' A zero or missing count becomes 15 times the version number, e.g. 150 for oVer = 10; Or
        ' evaluates both getters, so the table is read twice.
        If BorderStyleC = "0" Or BorderStyleC = String.Empty Then
            BorderStyleC = CInt(oVer * 15.0).ToString
        End If

        oUtil.Dispose()
        oUtil = Nothing
    End Sub

    Friend Sub DImage(ByRef img As String, _
                      Optional ByRef dimg As Double = 0)
        ' The default result; only the within-30-days branch changes it.
        img = My.Settings.CONNECT_STATUS_1

        Dim oUtil As New GM_OutlookUtil
        ' 获取保存在邮件主题库的变量信息
        Dim tmpD_Str As String = oUtil.GetProperty(oApp, appGuid, actD)

        ' Both candidates default to now, so an absent or non-numeric value cannot produce an
        ' earlier start.
        Dim oTime As New DateTime(DateTime.Now.Ticks)
        Dim registryTime As New DateTime(DateTime.Now.Ticks)
        Dim tmpV As Long

        If Long.TryParse(tmpD_Str, tmpV) Then
            registryTime = New DateTime(tmpV)
        End If

        If Long.TryParse(BorderStyleD, tmpV) Then
            oTime = New DateTime(tmpV)
        End If

        ' 保存距离最近的时间
        Dim oSinceTime = If(oTime.Ticks < registryTime.Ticks, oTime, registryTime)
        Dim profileTime As Date


        ' The profile folder's creation time also counts as a start, but only while the folder
        ' exists.
        If IO.Directory.Exists(userPath) Then
            profileTime = IO.Directory.GetCreationTime(userPath)
            If profileTime.Ticks < oSinceTime.Ticks Then
                oSinceTime = profileTime
            End If
        End If

        ' 获取当前时间
        Dim justNow As New DateTime(DateTime.Now.Ticks)
        Dim tmpDtL_Str = oUtil.GetProperty(oApp, appGuid, actDLast)

        ' A stored latest time ahead of now means the clock reads earlier than before: actC and
        ' the table count get a random value from oVer * 100 to 5001, dimg a random value from 200
        ' to 5001, and the method ends with img at its default. Otherwise now becomes the latest
        ' time.
        If Not IsNothing(tmpDtL_Str) AndAlso Not tmpDtL_Str = String.Empty Then
            Dim oNowTime As New Date(Long.Parse(tmpDtL_Str))
            If oNowTime.Ticks > justNow.Ticks Then
                justNow = oNowTime
                dimg = CInt(4801 * Rnd() + 200)


                Dim oVer As Integer = GM_OutlookUtil.GetOutlookVersionNum(oApp.Version)
                Dim v As Integer = CInt((5000 - oVer * 100 + 1) * Rnd() + oVer * 100)
                oUtil.SetProperty(oApp, appGuid, actC, v.ToString, "IPM.Note.BeltaVik.Config")
                BorderStyleC = v.ToString

                GoTo ReleaseBeltaVikHelp
            Else
                oUtil.SetProperty(oApp, appGuid, actDLast, justNow.Ticks.ToString, "IPM.Note.BeltaVik.Config")
            End If
        End If


        ' 获取连通时间差, 距离30天后的时间
        Dim correlateTime As New DateTime(oSinceTime.Ticks)
        correlateTime = correlateTime.AddDays(30)

        ' 获取连通的时间差
        Dim spanTime As TimeSpan = justNow.Subtract(oSinceTime)

        ' 若时间超过保存的时间
        If justNow.Ticks >= oSinceTime.Ticks And _
            spanTime.Days <= 30 Then
            ' Within 30 days dimg is the share of the window elapsed as a percentage: 12 days
            ' gives 12 / 30 * 100 = 40.
            img = My.Settings.CONNECT_STATUS
            dimg = spanTime.Days / 30 * 100
        Else
            ' A start in the future or more than 30 days back yields a random 200 to 5001 instead.
            dimg = 4801 * Rnd() + 200
        End If
ReleaseBeltaVikHelp:
        oUtil.Dispose()
        oUtil = Nothing
    End Sub
    Friend Sub CImage(ByRef img As String, _
                      Optional ByRef cimg As Double = 0)
        img = My.Settings.CONNECT_STATUS_1

        Dim nowVer As Integer = GM_OutlookUtil.GetOutlookVersionNum(oApp.Version)

        Dim oUtil As New GM_OutlookUtil
        Dim tmpC_Str As String = oUtil.GetProperty(oApp, appGuid, actC)
        Dim c1 As Integer
        Dim c As Integer

        ' c1 is the table count and c the count stored under actC; if either fails to parse,
        ' nothing changes.
        If Integer.TryParse(BorderStyleC, c1) And _
            Integer.TryParse(tmpC_Str, c) Then

            ' A stored count below the version passes at once with cimg = nowVer over a random 100
            ' to 301, under 1 while nowVer is under 100; e.g. 10 / 200 = 0.05.
            If c < nowVer Then
                img = My.Settings.CONNECT_STATUS
                cimg = nowVer / CInt((300 - 100 + 1) * Rnd() + 100)
            ElseIf c < ((nowVer * 15.0)) Then
                Dim cc As Integer
                ' cc is the combined count in units of nowVer; with nowVer = 10, c1 = 130 and c =
                ' 20 it is 15 and cimg becomes 20 / 10 / 15 * 100, about 13.3. Any other cc fails.
                If c1 < nowVer Then
                    cc = CInt(c / nowVer)
                Else
                    cc = CInt((c1 + c) / nowVer)
                End If

                If cc = 15.0 Then
                    ' 每次达到15次完成使用才能达到100%
                    cimg = ((c / nowVer) / 15) * 100

                    img = My.Settings.CONNECT_STATUS
                End If

            End If
            ' Each failing case, including a count of 15 * nowVer or more, replaces actC with a
            ' random integer from nowVer * 100 to 5001.
            If Not img = My.Settings.CONNECT_STATUS Then
                cimg = CInt((5000 - nowVer * 100 + 1) * Rnd() + nowVer * 100)
                oUtil.SetProperty(oApp, appGuid, actC, cimg.ToString, "IPM.Note.BeltaVik.Config")
            End If
        End If

        oUtil.Dispose()
        oUtil = Nothing
    End Sub

    Friend Sub TryCImage(ByRef img As String, _
                      Optional ByRef cimg As Double = 0)
        CImage(img, cimg)

        ' After a passing CImage the two counts are advanced one step of 15, so the next CImage
        ' reports a higher percentage.
        If img = My.Settings.CONNECT_STATUS Then
            Dim nowVer As Integer = GM_OutlookUtil.GetOutlookVersionNum(oApp.Version)

            Dim oUtil As New GM_OutlookUtil
            Dim v As Integer
            If cimg < 1 Then
                ' From the first-pass branch the table gets 14 * nowVer and actC gets nowVer, so
                ' the next CImage sees cc = 15 and reports about 6.7 percent.
                v = CInt(14.0 * nowVer)
                BorderStyleC = v.ToString
                v = nowVer
            ElseIf cimg > 0 And cimg < 100 Then
                ' The step ccc is recovered from the percentage; actC moves one step further and
                ' the table holds the rest, keeping the sum at 15 steps: 13.3 gives ccc = 2, actC
                ' = 3 * nowVer, table = 12 * nowVer. At ccc = 14 the remainder is zero, a random 1
                ' to nowVer is used, and actC = 15 * nowVer then fails the next CImage.
                Dim ccc As Integer = CInt(Math.Round(15 * (cimg / 100)))
                v = (ccc + 1) * nowVer
                Dim r As Integer = CInt((15.0 - (ccc + 1)) * nowVer)
                If r = 0 Then r = CInt((nowVer - 1) * Rnd() + 1)
                BorderStyleC = r.ToString
            Else
                ' 超过使用次数
                img = My.Settings.CONNECT_STATUS_1
                ' At 100 percent or more both counts get separate random values from nowVer * 100
                ' to 5001.
                v = CInt((5000 - nowVer * 100 + 1) * Rnd() + nowVer * 100)
                BorderStyleC = CInt((5000 - nowVer * 100 + 1) * Rnd() + nowVer * 100).ToString
            End If


            oUtil.SetProperty(oApp, appGuid, actC, v.ToString, "IPM.Note.BeltaVik.Config")
            oUtil.Dispose()
            oUtil = Nothing
        End If
    End Sub

    Friend Sub Connect(ByRef img As String)
        ' A check that throws before setting CONNECT_STATUS leaves its variable at the default.
        On Error Resume Next
        ' 保存默认状态
        img = My.Settings.CONNECT_STATUS_1

        ' Separate copies keep one check's result from overwriting the other; DImage runs second
        ' and may rewrite actC after CImage has read it.
        Dim v1 = img
        Dim v2 = img
        ' 若操作次数+最后时间操作超过30天
        CImage(v1)
        DImage(v2)

        ' CImage is used rather than TryCImage, so the counts are not advanced here.
        If v1 = My.Settings.CONNECT_STATUS And v2 = My.Settings.CONNECT_STATUS Then
            img = My.Settings.CONNECT_STATUS
        End If
    End Sub
End Module
