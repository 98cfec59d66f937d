Imports System.IO
Imports Microsoft.Win32
Imports System.ComponentModel
Imports activelock1884
Imports CAPICOM

''' <summary>
''' Tracks trial days and uses, storing counts encrypted under HKLM, and wraps ActiveLock for
''' registration.
''' </summary>
Public Class WELLANO_Loop

    Private Const WORD As String = "YOUR_SECRET_HERE"

    Private maxCountLimit As Integer

    Private maxDaysLimit As Integer

    Private invalidDateDetected As Boolean


    Private regRootKey As String

    Private WithEvents bxl As ActiveLock

    Event Connected(ByVal success As String)


    Sub New()

        regRootKey = "Software\Telmevio\BeltaVik Standard Edition"

        maxCountLimit = My.Settings.CONNECT_TIME
        maxDaysLimit = My.Settings.CONNECT_DATE

        ' Settings can only lower the limits: uses are capped at 15 and days at 30.
        If maxCountLimit > Int(15) Then maxCountLimit = Int(15)
        If maxDaysLimit > Int(15) * 2 Then maxDaysLimit = Int(15) * 2

        ' component ActiveLock
        Dim oType As Type
        oType = CreateObject("activelock1884.ActiveLock").GetType()

        bxl = Activator.CreateInstance(oType)

        bxl.RegistryHive = "HKLM"
        bxl.RegistryKey = My.Settings.L_RK
        bxl.RegistryName = My.Settings.L_NAME
        bxl.RegistryPath = My.Settings.L_OPTIONS

        bxl.SoftwareName = Trim(My.Settings.L_SNAME.Replace(Chr(34), ""))

        bxl.RegCounterKey = My.Settings.L_RCK
        bxl.RegLiberationKey = My.Settings.L_RLK
        bxl.RegLastRunDateKey = My.Settings.L_RLRDK
        bxl.RegInitialRunDateKey = My.Settings.L_RIRDK
        bxl.RegRandomKey = My.Settings.L_RRK

        bxl.LiberationKeyLength = 20
        bxl.SoftwareCodeLength = 10

        bxl.HashAlgorithm = 3
        bxl.LockToComputerName = False
        bxl.LockToMACAddress = False
        bxl.LockToHardDrive = True
        bxl.LockToRandomNumber = True

        bxl.SoftwarePassword = ""

    End Sub

    Public ReadOnly Property GetDaysLeft() As Integer
        Get
            Dim iCreated As DateTime = Directory.GetCreationTime(WELLANO_Config.runtime.userPath)
            Dim iLastAccess As DateTime = Directory.GetLastWriteTime(WELLANO_Config.SessionPath)

            Dim iAge As Long = DateDiff(DateInterval.Day, iCreated, Now)

            ' A session folder last written before the user folder was created points to a
            ' clock set back, so the trial days are treated as used up.
            If iLastAccess < iCreated Then
                InvalidDate = True
                iAge = CInt(maxDaysLimit)
            End If

            ' Clamps age to 0..maxDaysLimit; e.g. limit 30 and a folder 40 days old gives age
            ' 30 and 0 days left.
            If iAge > maxDaysLimit Or iAge < 0 Then iAge = CInt(maxDaysLimit)

            ' Reading this property has a side effect: the session folder is stamped with now,
            ' so a clock later set back makes it look newer than the user folder's creation.
            Directory.SetLastWriteTime(WELLANO_Config.SessionPath, Now)

            GetDaysLeft = CInt(maxDaysLimit - iAge)

        End Get
    End Property

    Public Property InvalidDate() As Boolean
        Get
            InvalidDate = invalidDateDetected
        End Get
        Set(ByVal value As Boolean)
            invalidDateDetected = value
        End Set
    End Property

    Public ReadOnly Property Id() As String
        Get

            Dim wellanoHardInfo As WELLANO_HwInfo = New WELLANO_HwInfo

            ' Software code, "M", the source letter and the hardware number, grouped in fives.
            Id = RepeatInsertCh(bxl.SoftwareCode & "M" & wellanoHardInfo.GetMachineID(), 5)

        End Get
    End Property


    Public ReadOnly Property Sid() As String
        Get
            Sid = bxl.SoftwareCode
        End Get
    End Property

    Public ReadOnly Property Validated() As String
        Get
            If bxl.RegisteredUser Then
                Return My.Settings.CONNECT_STATUS
            Else
                Return My.Settings.CONNECT_STATUS_1
            End If

        End Get
    End Property

    ''' <summary>
    ''' Redirects only the countdown key; the use count key in IsExpired is built from the
    ''' ActiveLock settings.
    ''' </summary>
    Public WriteOnly Property RegKey() As String
        Set(ByVal value As String)
            regRootKey = value
        End Set
    End Property

    Public Property MaxUsageCount() As Integer
        Get
            Return CInt(maxCountLimit)
        End Get
        Set(ByVal value As Integer)
            maxCountLimit = value
        End Set
    End Property

    Public Property MaxUsageDays() As Integer
        Get
            Return CInt(maxDaysLimit)

        End Get
        Set(ByVal value As Integer)
            maxDaysLimit = value
        End Set
    End Property

    Public ReadOnly Property CurrCountDown() As Integer

        Get
            Dim vs As String, vc As String
            vc = BeltaVikHelp.GM_Registry.GetValue(Registry.LocalMachine, regRootKey, My.Settings.L_TAXI, Nothing)

            vs = BeltaVikHelp.GM_Registry.GetValue(Registry.LocalMachine, "Software\Microsoft\Windows\CurrentVersion\App Paths\Outlook.exe", "Path", Nothing)
            vs &= "\welcome"
            vs &= My.Settings.L_OUT

            ' With no stored countdown, the marker file next to Outlook decides: no matching
            ' hash means a first run, and the countdown is seeded with the full limit.
            If IsNothing(vc) Then
                If Not ReadByte(vs) Then
                    WriteByte(vs)
                    BeltaVikHelp.GM_Registry.SetValue(Registry.LocalMachine, regRootKey, My.Settings.L_TAXI, Encrypt(maxCountLimit.ToString), Nothing)
                    Return CInt(maxCountLimit)
                Else
                    ' Int(Rnd() * 21) is 0..20, so this returns -1000..-980, always below
                    ' zero, which IsExpired treats as no uses left.
                    Randomize()
                    'definitely some one changed the machine time
                    Return CInt(Int(Rnd() * 21) - 1000)
                End If
            Else
                ' Val gives 0 for text with no leading number, which callers read as no uses
                ' left.
                Return Val(Decrypt(vc))
            End If
        End Get

    End Property


    ''' <summary>
    ''' Appends only to a file that already exists; returns False and creates nothing if it is
    ''' missing.
    ''' </summary>
    Private Function WriteByte(ByRef Name As String) As Boolean
        Dim chNum As Integer

        Dim pcUserName As String = Environment.UserName
        If Len(pcUserName) = 0 Then pcUserName = "unknown"

        If File.Exists(Name) Then

            chNum = FreeFile()

            Dim sw As StreamWriter = New StreamWriter(Name, True)

            sw.WriteLine(Hash("svr" & bxl.SoftwareCode & pcUserName))

            sw.Close()
            Return True
        End If
        Return False

    End Function


    ''' <summary>
    ''' True only if some 30000-character chunk of the file holds the hash; a missing file or
    ''' any error gives False.
    ''' </summary>
    Private Function ReadByte(ByRef Name As String) As Boolean

        Dim Session As String
        Dim i As Long

        On Error GoTo ReadByteExit

        Dim pcUserName As String = Environment.UserName
        If Len(pcUserName) = 0 Then pcUserName = "unknown"

        Dim oFSO, oTS

        oFSO = CreateObject("Scripting.FileSystemObject")

        If Not oFSO.FileExists(Name) Then
            ReadByte = False
            GoTo ReadByteExit
        End If

        oTS = oFSO.OpenTextFile(Name)

        If File.Exists(Name) Then
            Do While oTS.AtEndOfStream = False
                Threading.Thread.Sleep(5)
                Session = oTS.Read(30000)
                i = InStr(Session, Hash("se" & bxl.SoftwareCode & pcUserName), CompareMethod.Binary)
                If i > 0 Then ReadByte = True
            Loop
        End If

ReadByteExit:

        If Not IsNothing(oTS) Then oTS.Close()

        oTS = Nothing : oFSO = Nothing

    End Function

    ''' <summary>
    ''' Chains hashes: each chunk's hash is appended to the running value, which is hashed
    ''' again. Returns Nothing for a missing file or on error.
    ''' </summary>
    Private Function HashFile(ByRef FileName As String) As String
        Dim iid, Session As String
        Dim i As Long

        On Error GoTo HashFileErr

        Dim oFSO, oTS
        Dim fFile
        oFSO = CreateObject("Scripting.FileSystemObject")

        ' check if file exists
        If Not File.Exists(FileName) Then Exit Function
        oTS = oFSO.OpenTextFile(FileName)

        Do While oTS.AtEndOfStream = False
            Session = oTS.Read(30000)
            Session = Hash(Session)
            iid &= Session
            iid = Hash(iid)
            Threading.Thread.Sleep(5)
        Loop

        HashFile = iid

HashFileErr:

        If Not IsNothing(oTS) Then oTS.Close()

        oTS = Nothing : oFSO = Nothing

    End Function

    ''' <summary>
    ''' MD5 through CAPICOM; any error leaves the result Nothing.
    ''' </summary>
    Public Shared Function Hash(ByRef Buffer As String) As String
        Dim iid As String

        Dim oHash As CAPICOM.HashedData

        On Error GoTo HashErr

        oHash = New CAPICOM.HashedData

        oHash.Algorithm = CAPICOM_HASH_ALGORITHM.CAPICOM_HASH_ALGORITHM_MD5
        oHash.Hash(Buffer)
        iid = oHash.Value

HashErr:
        oHash = Nothing

        Hash = iid
    End Function

    ''' <summary>
    ''' Returns 1 for expired, 0 when the counters agree but limits are not passed, and -1
    ''' otherwise. Each counted call adds one use and removes one from the countdown, so calling
    ''' it twice in a session counts twice.
    ''' </summary>
    Public Function IsExpired() As Integer

        Dim iCurrCountDown As Integer
        Dim iUsageCount As Integer
        Dim iUsageDays As Integer
        Dim regKey As String
        Dim sUsageCount As String

        IsExpired = -1  ' not registered or registered but not expired

        ' Every read of GetDaysLeft here also restamps the session folder's write time.
        iUsageDays = CInt(maxDaysLimit) - GetDaysLeft

        ' Leaves with -1 and counts nothing when days are out of range or no uses remain.
        If Me.GetDaysLeft < 0 Or Me.GetDaysLeft > maxDaysLimit OrElse CurrCountDown <= 0 Then Exit Function

        ' 1 is expired
        ' 0 is not expired

        regKey = "Software\{0}\{1}\{2}"
        regKey = String.Format(regKey, bxl.RegistryKey, bxl.RegistryName, bxl.RegistryPath)

        sUsageCount = BeltaVikHelp.GM_Registry.GetValue(Registry.LocalMachine, regKey, My.Settings.L_CAT, Nothing)

        If IsNothing(sUsageCount) OrElse sUsageCount = "" Then
            iUsageCount = 0
        Else
            iUsageCount = Convert.ToInt32(Decrypt(sUsageCount))
        End If


        iUsageCount = iUsageCount + 1

        BeltaVikHelp.GM_Registry.SetValue(Registry.LocalMachine, regKey, My.Settings.L_CAT, Encrypt(iUsageCount.ToString), Nothing)

        iCurrCountDown = CurrCountDown - 1

        BeltaVikHelp.GM_Registry.SetValue(Registry.LocalMachine, regRootKey, My.Settings.L_TAXI, Encrypt(Str(iCurrCountDown)), Nothing)

        ' The use count and the countdown sit under different keys and move in opposite steps,
        ' so they sum to maxCountLimit only while neither was altered; e.g. limit 15 after 4
        ' uses gives 4 + 11 = 15.
        If iCurrCountDown + iUsageCount = maxCountLimit Then    ' limit count reach!!
            If iUsageCount > maxCountLimit Or iUsageDays > maxDaysLimit Or iUsageDays < 0 Then
                ' expired
                IsExpired = 1
            Else
                IsExpired = 0
            End If
        Else
            IsExpired = -1
        End If

        Return IsExpired

    End Function

    Public Function Encrypt(ByVal Data As String) As String


        Dim oEnc As CAPICOM.EncryptedData
        oEnc = New CAPICOM.EncryptedData

        On Error GoTo EncErr

        ' The password is the MD5 of the ActiveLock software code, so stored counts decrypt
        ' only where the same code is produced.
        oEnc.SetSecret(Hash(bxl.SoftwareCode), CAPICOM_SECRET_TYPE.CAPICOM_SECRET_PASSWORD)
        oEnc.Content = Data
        ' On any CAPICOM error the function returns Nothing.
        Encrypt = oEnc.Encrypt(CAPICOM_ENCODING_TYPE.CAPICOM_ENCODE_BASE64)

EncErr:

        oEnc = Nothing

    End Function

    Public Function Decrypt(ByRef Data As String) As String

        Dim oEnc As CAPICOM.EncryptedData
        oEnc = New CAPICOM.EncryptedData

        On Error GoTo DecErr

        oEnc.SetSecret(Hash(bxl.SoftwareCode), CAPICOM_SECRET_TYPE.CAPICOM_SECRET_PASSWORD)
        ' On any error the function returns Nothing, and Val turns that into 0 for the
        ' countdown.
        oEnc.Decrypt(Data)
        Decrypt = oEnc.Content

DecErr:

        oEnc = Nothing

    End Function

    Private Sub bxl_InvalidDate() Handles bxl.InvalidDate
        invalidDateDetected = True
    End Sub

    Public Sub ShowStatus()

        Dim msg As String = My.Settings.SAY_HELLO
        Dim aboutDlg As FormAbout

        With New FormMessageBox(My.Settings.INFO_5, My.Settings.URL_1006, False)
            .info.Text = msg
            .Text = WELLANO_Config.runtime.title
            .ShowDialog()
        End With

        Randomize()

        WELLANO_Config.Session = Hash(CInt(Rnd() * 500))

        ' Rnd() * -100 gives a value in (-100, 0].
        aboutDlg = New FormAbout((Rnd() * -100))
        aboutDlg.ShowDialog()

    End Sub


    Public Sub CheckConnection(ByVal connectStr As String)
        bxl.Register(connectStr)
    End Sub

    Private Sub bxl_Registration(ByRef WasSuccessful As Boolean) Handles bxl.Registration
        If WasSuccessful Then
            RaiseEvent Connected(My.Settings.CONNECT_STATUS)
        Else
            RaiseEvent Connected(My.Settings.CONNECT_STATUS_1)
        End If
    End Sub

    ''' <summary>
    ''' Inserts Ch between groups of Pos characters; e.g. "ABCDEFGHIJKL" with Pos 5 gives
    ''' "ABCDE-FGHIJ-KL".
    ''' </summary>
    Private Function RepeatInsertCh(ByRef Buffer As String, ByVal Pos As Integer,
                       Optional ByVal Ch As String = "-") As String

        Dim nn As String = String.Empty

        Dim count As Integer
        Dim ln As Integer = Len(Buffer)

        For count = 1 To ln Step Pos
            nn = nn & Mid(Buffer, count, Pos)
            If count + Pos < ln Then nn = nn & Ch
        Next

        RepeatInsertCh = nn
    End Function

End Class
