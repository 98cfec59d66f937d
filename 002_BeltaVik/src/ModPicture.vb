' Keeps the add-in's registration and usage state (name, serial, version string, a start tick
' count and a counter) in three places: My.Settings, row 0 of the SQLite table "act", and hidden
' properties written through GM_OutlookUtil under one GUID. Load must run first. It captures the
' host application, seeds the hidden properties, creates the tables, fills the shared DataTable,
' and then either inserts the first row or copies the stored row into settings. The properties
' read and write that row and call Load when dt is Nothing. DImage and CImage each decide whether
' a status string becomes CONNECT_STATUS and return a number alongside it, and Connect needs both
' to pass.
Imports ESELLERATECONTROL365Lib
Imports System.Data.SQLite
Imports System.Security

Friend Module ModPicture


    ''' <summary>
    ''' Namespace GUID for the three hidden property names below; every GetProperty and SetProperty
    ''' call in this module pairs it with one of them.
    ''' </summary>
    Private Const appGuid As String = "10E5CFE1-C691-4BF4-924B-7F852BA6860D"
    'Delay
    Private Const actD As String = "BeltaVikAct_D"
    'Delay Update
    Private Const actDLast As String = "BeltaVikAct_DLast"
    'Counter
    Private Const actC As String = "BeltaVikAct_C"

    ''' <summary>
    ''' Adapter over "SELECT * FROM act" with builder-generated commands; every property below reads
    ''' or writes row 0 of the table it fills.
    ''' </summary>
    Friend dataAdapter As SQLiteDataAdapter
    Friend dt As DataTable
    ''' <summary>
    ''' Set by Load; DImage, CImage and TryCImage dereference it without a check, so Load has to run
    ''' before them.
    ''' </summary>
    Friend oApp As Outlook.Application


    ''' <summary>
    ''' On Error Resume Next lets this run even when Load never ran and the fields are still
    ''' Nothing.
    ''' </summary>
    Friend Sub Cleanup()
        On Error Resume Next
        dt.Dispose()
        dataAdapter.Dispose()
        dt = Nothing
        dataAdapter = Nothing
        oApp = Nothing
    End Sub


    Friend Sub Show()
        Dim vMsg As String
        vMsg = My.Settings.SAY_HELLO & System.Environment.NewLine & My.Settings.SAY_BYO
        ' Only a Yes answer starts the purchase flow in ModPretty.
        Dim vResult = MessageBox.Show(vMsg, "Information", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If vResult = Windows.Forms.DialogResult.Yes Then
            SetGreenColor()
        End If

    End Sub


#Region " my Valid"


    ''' <summary>
    ''' The getter uses the "ver" column only while the setting is empty, so a saved setting takes
    ''' precedence over the database. The setter writes the setting, row 0 and the SQLite file, then
    ''' saves the settings, and it needs the row that Load creates.
    ''' </summary>
    Friend Property BorderStyleV() As String
        Get
            If IsNothing(dt) Then Load(New Outlook.Application)
            If My.Settings.ESELL_V = String.Empty Then
                If dt.Rows.Count > 0 Then
                    Dim dr As DataRow = dt.Rows(0)
                    My.Settings.ESELL_V = dr("ver")
                End If
            End If
            Return My.Settings.ESELL_V
        End Get
        Set(ByVal value As String)
            If IsNothing(dt) Then Load(New Outlook.Application)
            My.Settings.ESELL_V = value

            Dim dr As DataRow = dt.Rows(0)
            dr("ver") = value
            Dim lite As New Sqlite(DbFile)
            lite.Update("act", "ver", value, -1)
            lite.Close()
            My.Settings.Save()
        End Set
    End Property


    ''' <summary>
    ''' Unlike the other getters, this refills dt from the database on every read, so it returns the
    ''' stored "count" rather than the cached setting; it needs at least one row.
    ''' </summary>
    Friend Property BorderStyleC() As String
        Get
            If IsNothing(dt) Then Load(New Outlook.Application)

            dt.Clear()
            dataAdapter.Fill(dt)

            Dim dr As DataRow = dt.Rows(0)
            My.Settings.ESELL_T = dr("count")

            Return My.Settings.ESELL_T.ToString
        End Get
        Set(ByVal value As String)
            If IsNothing(dt) Then Load(New Outlook.Application)

            ' Integer.Parse rejects non-numeric input before anything is stored.
            My.Settings.ESELL_T = Integer.Parse(value)

            Dim dr As DataRow = dt.Rows(0)
            dr("count") = Integer.Parse(value)
            Dim lite As New Sqlite(DbFile)
            lite.Update("act", "count", dr("count"))
            lite.Close()
            My.Settings.Save()
        End Set
    End Property

    Friend Property BorderStyleD() As String
        Get
            If IsNothing(dt) Then Load(New Outlook.Application)

            ' A zero or negative setting counts as unset and is replaced by the row's "date"
            ' ticks.
            If My.Settings.ESELL_D <= 0 Then
                If dt.Rows.Count > 0 Then
                    Dim dr As DataRow = dt.Rows(0)
                    My.Settings.ESELL_D = dr("date")
                End If
            End If
            Return My.Settings.ESELL_D.ToString
        End Get
        Set(ByVal value As String)
            If IsNothing(dt) Then Load(New Outlook.Application)

            My.Settings.ESELL_D = Long.Parse(value)
            Dim dr As DataRow = dt.Rows(0)
            dr("date") = Long.Parse(value)
            Dim lite As New Sqlite(DbFile)
            lite.Update("act", "date", dr("date"))
            lite.Close()
            My.Settings.Save()
        End Set
    End Property


#End Region

#Region " my Name Sn"

    ''' <summary>
    ''' Same pattern as the version property: the setting wins once it is non-empty, and the setter
    ''' writes to all three places.
    ''' </summary>
    Friend Property Name() As String
        Get
            If IsNothing(dt) Then Load(New Outlook.Application)
            If My.Settings.ESELL_NAME = String.Empty Then
                If dt.Rows.Count > 0 Then
                    Dim dr As DataRow = dt.Rows(0)
                    My.Settings.ESELL_NAME = dr("name")
                End If
            End If
            Return My.Settings.ESELL_NAME
        End Get
        Set(ByVal value As String)
            If IsNothing(dt) Then Load(New Outlook.Application)
            My.Settings.ESELL_NAME = value

            Dim dr As DataRow = dt.Rows(0)
            dr("name") = value
            Dim lite As New Sqlite(DbFile)
            lite.Update("act", "name", value, -1)
            lite.Close()
            My.Settings.Save()
        End Set
    End Property

    ''' <summary>
    ''' Serial number, using the same setting-first read and write-everywhere pattern as Name.
    ''' </summary>
    Friend Property Sn() As String
        Get
            If IsNothing(dt) Then Load(New Outlook.Application)

            If My.Settings.ESELL_SN = String.Empty Then
                If dt.Rows.Count > 0 Then
                    Dim dr As DataRow = dt.Rows(0)
                    My.Settings.ESELL_SN = dr("sn")
                End If
            End If
            Return My.Settings.ESELL_SN
        End Get
        Set(ByVal value As String)
            If IsNothing(dt) Then Load(New Outlook.Application)
            My.Settings.ESELL_SN = value

            Dim dr As DataRow = dt.Rows(0)
            dr("sn") = value
            Dim lite As New Sqlite(DbFile)
            lite.Update("act", "sn", value, -1)
            lite.Close()
            My.Settings.Save()
        End Set
    End Property

#End Region


    Friend Sub Load(ByVal hostApp As Object)

        ' Any failing statement, such as a parse of a missing property, is skipped and Load
        ' continues with the next one.
        On Error Resume Next

        oApp = DirectCast(hostApp, Outlook.Application)

        ' The numeric version scales every counter range in this module.
        Dim oVer As Integer = BeltaVikHelp.GM_OutlookUtil.GetOutlookVersionNum(oApp.Version)
        Dim gmUtil As New BeltaVikHelp.GM_OutlookUtil()

        Dim timeDir As DateTime = DateTime.Now
        Dim timeDirRuntime As DateTime = IO.Directory.GetCreationTime(runtime.userPath)

        Dim sTime = gmUtil.GetProperty(oApp, appGuid, actD)
        Dim timeDirLast As DateTime
        ' With no stored start, the current time is the candidate. The earlier of that candidate
        ' and the userPath creation time becomes timeDir. Example: a folder created 10 days ago
        ' and a property from 3 days ago give timeDir 10 days ago.
        If sTime = String.Empty Then

            timeDirLast = New DateTime(timeDir.Ticks)
        Else
            timeDirLast = New DateTime(Long.Parse(sTime))
        End If

        If timeDirRuntime.Ticks < timeDirLast.Ticks Then
            timeDir = timeDirRuntime
        Else
            timeDir = timeDirLast
        End If

        ' actD is written only when absent, so the first recorded start is never overwritten here.
        If sTime = String.Empty Then
            gmUtil.SetProperty(oApp, appGuid, actD, timeDir.Ticks, "IPM.Note.BeltaVik.Config")
        End If


        'update last
        Dim sTimeLast = gmUtil.GetProperty(oApp, appGuid, actDLast)
        ' actDLast holds the latest time seen and is replaced only by a later current time, so it
        ' never moves backward here.
        If sTimeLast Is Nothing OrElse sTimeLast = String.Empty Then
            gmUtil.SetProperty(oApp, appGuid, actDLast, DateTime.Now.Ticks, "IPM.Note.BeltaVik.Config")
        Else
            Dim timeDirUpdateLast As DateTime = New DateTime(Long.Parse(sTimeLast))
            If DateTime.Now.Ticks > timeDirUpdateLast.Ticks Then
                gmUtil.SetProperty(oApp, appGuid, actDLast, DateTime.Now.Ticks, "IPM.Note.BeltaVik.Config")
            End If
        End If


        'counter
        Dim impress As String = gmUtil.GetProperty(oApp, appGuid, actC)
        If impress = String.Empty Then
            ' First-run counter seed: (oVer - 1) * Rnd() + 1 rounded to Integer. For example, oVer
            ' 16 gives a value from 1 to 16.
            Dim cValue As Integer = ((oVer - 1) * Rnd() + 1)
            gmUtil.SetProperty(oApp, appGuid, actC, cValue.ToString, "IPM.Note.BeltaVik.Config")
        End If

        ' Create db table
        Dim liteDb = New Sqlite(DbFile)
        ' Both table statements run before the adapter queries "act", which the SELECT below
        ' depends on.
        liteDb.ExecuteSql(My.Settings.ESELL_TABLE_A)
        liteDb.ExecuteSql(My.Settings.ESELL_TABLE_S)
        liteDb.Close()

        Dim sqlString = String.Format(My.Settings.DbConnectionString, DbFile)


        dataAdapter = New SQLiteDataAdapter("SELECT * FROM act", sqlString)
        ' The builder derives insert, update and delete commands from the SELECT, so
        ' dataAdapter.Update can persist a new row.
        Dim builder As New SQLiteCommandBuilder(dataAdapter)
        dataAdapter.InsertCommand = builder.GetInsertCommand
        dataAdapter.UpdateCommand = builder.GetUpdateCommand
        dataAdapter.DeleteCommand = builder.GetDeleteCommand

        dt = New DataTable
        dataAdapter.Fill(dt)

        ' First run: builds row 0 from timeDir, a random count, the current name and serial
        ' settings and the host version. It then sends only the added rows and accepts changes so
        ' dt matches the file.
        If dt.Rows.Count = 0 Then
            Dim dr As DataRow = dt.NewRow
            Randomize()
            dr("date") = timeDir.Ticks
            dr("count") = CInt((oVer - 1) * Rnd() + 1)
            dr("sn") = My.Settings.ESELL_SN
            dr("name") = My.Settings.ESELL_NAME
            dr("ver") = oApp.Version
            dt.Rows.Add(dr)
            My.Settings.ESELL_D = timeDir.Ticks
            My.Settings.ESELL_T = dr("count")
            Dim changes = dt.GetChanges(DataRowState.Added)
            If Not IsNothing(changes) Then
                dataAdapter.Update(changes)
                dt.AcceptChanges()
            End If
        Else
            ' An existing row overrides the settings column by column, skipping DBNull values.
            Dim dr As DataRow = dt.Rows(0)
            If Not IsDBNull(dr("name")) Then My.Settings.ESELL_NAME = dr("name")
            If Not IsDBNull(dr("sn")) Then My.Settings.ESELL_SN = dr("sn")
            If Not IsDBNull(dr("date")) Then My.Settings.ESELL_D = dr("date")
            If Not IsDBNull(dr("count")) Then My.Settings.ESELL_T = dr("count")
        End If

        ' These reads go through the getters. A start still at 0 takes timeDir, and a counter at 0
        ' resets to oVer * 15, for example 240 for oVer 16.
        If BorderStyleD = "0" Or BorderStyleD = String.Empty Then
            BorderStyleD = timeDir.Ticks.ToString
        End If
        If BorderStyleC = "0" Or BorderStyleC = String.Empty Then

            BorderStyleC = (oVer * 15).ToString
        End If


        gmUtil.Dispose()
        gmUtil = Nothing
    End Sub

    ''' <summary>
    ''' The start is the earliest of the actD property, BorderStyleD and the userPath creation time.
    ''' A missing or unparsable source defaults to now and so never wins.
    ''' </summary>
    Friend Sub DImage(ByRef img As String, Optional ByRef dimg As Double = 0)
        img = My.Settings.CONNECT_STATUS_1
        Dim gmUtil As New BeltaVikHelp.GM_OutlookUtil()
        Dim timeDir As DateTime
        Dim sTime = gmUtil.GetProperty(oApp, appGuid, actD)
        Dim timeDirNow As New DateTime(DateTime.Now.Ticks)
        Dim timeDirLast As New DateTime(DateTime.Now.Ticks)
        Dim tempTime As Long
        If sTime IsNot Nothing AndAlso Long.TryParse(sTime, tempTime) Then
            timeDirLast = New DateTime(tempTime)
        End If

        If Long.TryParse(BorderStyleD, tempTime) Then
            timeDirNow = New DateTime(tempTime)
        End If
        If timeDirNow.Ticks < timeDirLast.Ticks Then
            timeDir = timeDirNow
        Else
            timeDir = timeDirLast
        End If

        If IO.Directory.Exists(runtime.userPath) Then
            Dim dirTime = IO.Directory.GetCreationTime(runtime.userPath)
            If dirTime.Ticks < timeDir.Ticks Then
                timeDir = dirTime
            End If
        End If

        Dim timeNow As DateTime = New DateTime(DateTime.Now.Ticks)
        Dim sTimeLast = gmUtil.GetProperty(oApp, appGuid, actDLast)
        If Not IsNothing(sTimeLast) AndAlso sTimeLast <> String.Empty Then
            Dim timeLast = New DateTime(Long.Parse(sTimeLast))
            ' When the stored last-seen time is later than now, dimg gets a random 200 to 5000.
            ' The hidden counter and BorderStyleC get a value of at least oVer * 100, and the
            ' method returns with img still CONNECT_STATUS_1.
            If timeLast.Ticks > timeNow.Ticks Then
                timeNow = timeLast
                dimg = CInt(4801 * Rnd() + 200)
                Dim cVer As Integer = BeltaVikHelp.GM_OutlookUtil.GetOutlookVersionNum(oApp.Version)
                Dim cVal As Integer = (5000 - cVer * 100 + 1) * Rnd() + (cVer * 100)
                gmUtil.SetProperty(oApp, appGuid, actC, cVal.ToString, "IPM.Note.BeltaVik.Config")
                BorderStyleC = cVal.ToString()
                gmUtil.Dispose()
                gmUtil = Nothing
                Return
            Else
                ' Otherwise the last-seen marker advances to now.
                gmUtil.SetProperty(oApp, appGuid, actDLast, timeNow.Ticks.ToString, "IPM.Note.BeltaVik.Config")
            End If
        End If


        Dim timeDue As New DateTime(timeDir.Ticks)
        timeDue = timeDue.AddDays(30)

        Dim spanPass As TimeSpan = timeNow.Subtract(timeDir)

        ' Passes within 30 whole days of the start, day 30 included. dimg is the elapsed share,
        ' for example 12 days gives 12 / 30 * 100 = 40; otherwise dimg is random.
        If timeNow.Ticks >= timeDir.Ticks And spanPass.Days <= 30 Then
            img = My.Settings.CONNECT_STATUS
            dimg = spanPass.Days / 30 * 100
        Else
            dimg = 4801 * Rnd() + 200
        End If
        gmUtil.Dispose()
        gmUtil = Nothing

    End Sub


    ''' <summary>
    ''' iImpress comes from BorderStyleC and iImpress_1 from the hidden actC property. If either
    ''' fails to parse, img stays CONNECT_STATUS_1 and nothing is written.
    ''' </summary>
    Friend Sub CImage(ByRef img As String, Optional ByRef cimg As Double = 0)

        img = My.Settings.CONNECT_STATUS_1

        Dim oVer As Integer = BeltaVikHelp.GM_OutlookUtil.GetOutlookVersionNum(oApp.Version)

        Dim gmUtil As New BeltaVikHelp.GM_OutlookUtil()


        Dim ssId As String = gmUtil.GetProperty(oApp, appGuid, actC)
        Dim iImpress As Integer
        Dim iImpress_1 As Integer
        If Integer.TryParse(BorderStyleC, iImpress) And Integer.TryParse(ssId, iImpress_1) Then
            If iImpress_1 < oVer Then
                img = My.Settings.CONNECT_STATUS
                ' The divisor is a random integer from 100 to 301, so for small versions cimg ends
                ' up below 1, which TryCImage relies on.
                cimg = oVer / CInt(201 * Rnd() + 100)

            ElseIf iImpress_1 < oVer * 15 Then
                Dim pass As Integer
                If iImpress < oVer Then
                    ' Division followed by Integer assignment rounds. Example: oVer 16, iImpress
                    ' 224 and iImpress_1 16 give (240) / 16 = 15, so the check passes with cimg =
                    ' 16 / 16 / 15 * 100 ≈ 6.67.
                    pass = iImpress_1 / oVer
                Else
                    pass = (iImpress + iImpress_1) / oVer
                End If

                If pass = 15 Then
                    cimg = iImpress_1 / oVer / 15 * 100
                    img = My.Settings.CONNECT_STATUS
                End If
            End If
            If img <> My.Settings.CONNECT_STATUS Then
                ' A failure stores a value of at least oVer * 100 in actC. That is above oVer *
                ' 15, so later calls reach neither passing branch.
                cimg = CInt((5000 - oVer * 100 + 1) * Rnd() + (oVer * 100))
                gmUtil.SetProperty(oApp, appGuid, actC, cimg.ToString, "IPM.Note.BeltaVik.Config")
            End If
        End If
        gmUtil.Dispose()
        gmUtil = Nothing

    End Sub

    ''' <summary>
    ''' After CImage passes, this advances both counters so the next call sees the following state,
    ''' keeping their sum at oVer * 15 while steps remain.
    ''' </summary>
    Friend Sub TryCImage(ByRef img As String, Optional ByRef cimg As Double = 0)
        CImage(img, cimg)
        If img = My.Settings.CONNECT_STATUS Then

            Dim oVer As Integer = BeltaVikHelp.GM_OutlookUtil.GetOutlookVersionNum(oApp.Version)

            Dim gmUtil As New BeltaVikHelp.GM_OutlookUtil()
            Dim impress As Integer
            If cimg < 1 Then
                ' The first step sets BorderStyleC to 14 * oVer and actC to oVer. The next CImage
                ' then gets pass = 15 * oVer / oVer = 15 and cimg ≈ 6.67.
                impress = oVer * 14
                BorderStyleC = impress.ToString()
                impress = oVer
            ElseIf cimg > 0 And cimg < 100 Then
                ' For example, cimg 6.67 gives passed 1, so actC becomes 2 * oVer and BorderStyleC
                ' becomes 13 * oVer. At passed 14, leftDays would be 0 and takes a random 1 to
                ' oVer, while actC reaches 15 * oVer and the next CImage fails.
                Dim passed As Integer = 15 * (cimg / 100)
                impress = (passed + 1) * oVer
                Dim leftDays = (15 - (passed + 1)) * oVer
                If leftDays = 0 Then leftDays = ((oVer - 1) * Rnd() + 1)
                BorderStyleC = leftDays.ToString()
            Else
                ' cimg of 100 or more reverts the status and pushes both counters out of range.
                img = My.Settings.CONNECT_STATUS_1
                impress = (5000 - oVer * 100 + 1) * Rnd() + (oVer * 100)
                BorderStyleC = CInt((5000 - oVer * 100 + 1) * Rnd() + (oVer * 100)).ToString()
            End If
            gmUtil.SetProperty(oApp, appGuid, actC, impress.ToString, "IPM.Note.BeltaVik.Config")
            gmUtil.Dispose()
            gmUtil = Nothing
        End If
    End Sub


    Friend Sub Connect(ByRef img As String)
        ' An error inside either check resumes at the next statement instead of propagating to the
        ' caller.
        On Error Resume Next
        img = My.Settings.CONNECT_STATUS_1
        Dim imgC As String = img
        Dim imgD As String = img
        CImage(imgC)
        DImage(imgD)
        If imgC = My.Settings.CONNECT_STATUS And imgD = My.Settings.CONNECT_STATUS Then
            img = My.Settings.CONNECT_STATUS
        End If

    End Sub


End Module
