' Keeps the mailer's settings in two places: per-user registry values under regKey, reached
' through shared properties, and a WELLANO_Config instance that XmlSerializer writes to and reads
' from config.xml. LoadGlobals must run first. It creates runtime, whose userPath every folder
' property and the parameterless Serialize and Deserialize build on. It then seeds missing
' registry defaults and creates the user folders, copying templates from the install path. A
' loaded instance is edited through its fields and mode properties, saved back with Serialize, and
' turned by SerializeSession into a hidden key=value session file.
Imports System
Imports System.IO
Imports System.Runtime
Imports System.Security.Cryptography
Imports System.Xml.Serialization
Imports System.Collections
Imports System.Text
Imports BeltaVikHelp
Imports Microsoft.Win32

Public Class WELLANO_Config
    ''' <summary>
    ''' Per-user key under HKEY_CURRENT_USER that the shared settings properties read and write;
    ''' CheckRegUserSetting creates it when absent.
    ''' </summary>
    Public Const regKey As String = "Software\Telmevio\BeltaVik Standard Edition"
    ''' <summary>
    ''' Read under HKEY_LOCAL_MACHINE for its Path value by ExecutingPath, which gives the folder
    ''' the template files are copied from.
    ''' </summary>
    Public Const regBeltaVik As String = "Software\Microsoft\Windows\CurrentVersion\App Paths\beltavik.exe"
    Public Const regOutlook As String = "Software\Microsoft\Windows\CurrentVersion\App Paths\Outlook.exe"
    Public Const regInstallPrograms As String = "Software\Microsoft\Windows\CurrentVersion\Uninstall"
    ''' <summary>
    ''' Default message file name that SerializeSession joins to m_workingPath.
    ''' </summary>
    Public Const msgFileName As String = "beltavik.eml"

    ''' <summary>
    ''' Set only by LoadGlobals; until then every member that reads runtime.userPath or calls
    ''' runtime.log fails with a NullReferenceException.
    ''' </summary>
    Public Shared runtime As Global.BeltaVikHelp.GM_ThisAssembly
    ''' <summary>
    ''' Holds the text Y or N, not a number; see WordMailWarning.
    ''' </summary>
    Private Const regWordMailWarning As String = "Display WordMail Warning"
    Private Const regMailingList As String = "List"
    Private Const regLanguage As String = "Language"
    Private Const regMailListDir As String = "List Directory"
    ''' <summary>
    ''' This value and the next hold the integers 0 or 1, seeded as 0, and FileMappingOK and Valid
    ''' read them as true only when they equal 1.
    ''' </summary>
    Private Const regMapFile As String = "File Mapping OK"
    Private Const regConfigValidated As String = "Configurations OK"

    ''' <summary>
    ''' Written as one Email_Accounts element. The port stays a string and goes unchanged into the
    ''' session HOST line. The password is held in clear here and written as Password.
    ''' </summary>
    Public Structure Account
        <XmlElement("SMTP")> Public m_smtp As String
        <XmlElement("Port")> Public m_port As String
        <XmlElement("Username")> Public m_username As String
        <XmlIgnore()> Public m_password As String

        ''' <summary>
        ''' m_password as config.xml keeps it: protected for the current Windows user (DPAPI), in
        ''' Base64. A value that does not unprotect, a password saved in clear before, is read as it
        ''' is and protected on the next save.
        ''' </summary>
        <XmlElement("Password")> Public Property Password As String
            Get
                ' Nothing or an empty string is returned as it is, with no call to Protect.
                If String.IsNullOrEmpty(m_password) Then Return m_password
                ' No extra entropy is passed, so the result depends only on the current Windows
                ' user's DPAPI key.
                Return Convert.ToBase64String(ProtectedData.Protect(Encoding.UTF8.GetBytes(m_password), Nothing, DataProtectionScope.CurrentUser))
            End Get
            Set(ByVal value As String)
                ' The raw value is stored first, so either exception caught below leaves it in
                ' place.
                m_password = value
                If String.IsNullOrEmpty(value) Then Return
                Try
                    m_password = Encoding.UTF8.GetString(ProtectedData.Unprotect(Convert.FromBase64String(value), Nothing, DataProtectionScope.CurrentUser))
                Catch ex As FormatException
                Catch ex As CryptographicException
                End Try
            End Set
        End Property
    End Structure

    ''' <summary>
    ''' SerializeSession writes this with backslashes turned into forward slashes and calls Replace
    ''' on it, so it must be set before that call.
    ''' </summary>
    <XmlElement("Mailing_List")> Public m_mailinglist As String
    <XmlElement("Email_Accounts")> Public m_emailAccounts As Account
    ''' <summary>
    ''' 0 means personalised mode and a value equal to m_maxBccMode means BCC mode; with a max of 5,
    ''' a mode of 3 makes both IsPersonalisedMode and BccMode false.
    ''' </summary>
    <XmlElement("Mode")> Public m_bccMode As Integer
    <XmlElement("Max_Mode")> Public m_maxBccMode As Integer
    <XmlElement("Group_Name")> Public m_mailGroupName As String
    ''' <summary>
    ''' This class pairs each count below with a Max_ field but never compares them; m_maxBccMode is
    ''' the only Max_ field its code reads.
    ''' </summary>
    <XmlElement("No_Report_Entries")> Public m_reportPerPage As Integer
    <XmlElement("Max_No_Report_Entries")> Public m_maxReportPerPage As Integer
    <XmlElement("Sender_Name")> Public m_senderName As String
    <XmlElement("Sender_Email")> Public m_senderEmail As String
    <XmlElement("Reply_Email")> Public m_replyEmail As String
    <XmlElement("No_of_Connections")> Public m_numConnect As Integer
    <XmlElement("Max_No_of_Connections")> Public m_maxNumConnect As Integer
    <XmlElement("Server_Timeout")> Public m_serverTimeout As Integer
    <XmlElement("Max_Server_Timeout")> Public m_maxTimeout As Integer
    ''' <summary>
    ''' Raw setting; ContentEncoding reads it and falls back to a default for unknown names.
    ''' </summary>
    <XmlElement("Content_Encoding")> Public m_contentTransferEncoding As String
    ''' <summary>
    ''' Kept with forward slashes; both Serialize overloads fill it when it is Nothing or empty.
    ''' </summary>
    <XmlElement("Working_Directory")> Public m_workingPath As String
    <XmlElement("X-Comment")> Public m_mailHeaderComment As String
    <XmlElement("X-Keyword")> Public m_mailHeaderKeyword As String
    <XmlElement("Max_No_Phases")> Public m_maxNumPhase As Integer
    ''' <summary>
    ''' An array marked with XmlElement becomes one Phases element per item, with no wrapping
    ''' element.
    ''' </summary>
    <XmlElement("Phases")> Public m_customPhase() As String

    Public Const configFile As String = "config.xml"

    ''' <summary>
    ''' ASCII turns each non-ASCII character into a question mark before encoding, so "é" gives
    ''' "Pw==" and the original character cannot be recovered.
    ''' </summary>
    Public Shared Function Encode64(ByVal str As String) As String
        Dim oEncoder As New System.Text.ASCIIEncoding()
        Dim byteEncoded As Byte() = oEncoder.GetBytes(str)
        Return Convert.ToBase64String(byteEncoded)
    End Function

    ''' <summary>
    ''' Invalid Base64 throws FormatException; bytes above 127 come back as question marks.
    ''' </summary>
    Public Shared Function Decode64(ByVal str As String) As String
        Dim oEncoder As New System.Text.ASCIIEncoding()
        Dim byteEncoded As Byte() = Convert.FromBase64String(str)
        Return oEncoder.GetString(byteEncoded)
    End Function

    ''' <summary>
    ''' Returns the stored name only when it matches one of the seven listed names exactly, case
    ''' included; Nothing, "Base64" or any other text gives quoted-printable.
    ''' </summary>
    Public ReadOnly Property ContentEncoding() As String
        Get
            Dim encoding As String = "quoted-printable"
            If Not IsNothing(m_contentTransferEncoding) Then
                Select Case m_contentTransferEncoding
                    Case "7bit"
                        encoding = "7bit"
                    Case "8bit"
                        encoding = "8bit"
                    Case "base64"
                        encoding = "base64"
                    Case "binary"
                        encoding = "binary"
                    Case "mac-binhex40"
                        encoding = "mac-binhex40"
                    Case "uuencode"
                        encoding = "uuencode"
                    Case "quoted-printable"
                        encoding = "quoted-printable"
                End Select
            End If
            Return encoding
        End Get
    End Property

    ''' <summary>
    ''' This and the four folder properties below only append a fixed name to runtime.userPath, so
    ''' they need LoadGlobals to have run.
    ''' </summary>
    Public Shared ReadOnly Property DbFile As String
        Get
            Return runtime.userPath & "\beltavik.db"
        End Get
    End Property

    Public Shared ReadOnly Property SchedulePath As String
        Get
            Return runtime.userPath & "\schedule"
        End Get
    End Property

    Public Shared ReadOnly Property SessionPath As String
        Get
            Return runtime.userPath & "\session"
        End Get
    End Property

    Public Shared ReadOnly Property DistListPath As String
        Get
            Return runtime.userPath & "\distribution list"
        End Get
    End Property

    Public Shared ReadOnly Property PreviewPath As String
        Get
            Return runtime.userPath & "\preview"
        End Get
    End Property

    ''' <summary>
    ''' runtime is created outside the Try, so a failure there reaches the caller, while failures in
    ''' the two checks are only logged.
    ''' </summary>
    Public Shared Sub LoadGlobals()
        runtime = New GM_ThisAssembly(GetType(WELLANO_Config))

        Try
            ' Registry defaults come before folders; CheckRegUserSetting handles its own errors
            ' with a message box, so the log mostly sees folder or copy failures.
            CheckRegUserSetting()
            CheckDirStructure()
        Catch ex As Exception
            If Not runtime Is Nothing Then runtime.log(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Creates only what is missing and copies each template only when its target is absent, so
    ''' files the user has edited are kept. A missing source file makes File.Copy throw, which skips
    ''' the remaining steps.
    ''' </summary>
    Public Shared Sub CheckDirStructure()
        If Not Directory.Exists(runtime.userPath) Then
            Directory.CreateDirectory(runtime.userPath)
        End If

        If Not Directory.Exists(SessionPath) Then
            Directory.CreateDirectory(SessionPath)
        End If

        If Not Directory.Exists(SchedulePath) Then
            Directory.CreateDirectory(SchedulePath)
        End If

        If Not Directory.Exists(PreviewPath) Then
            Directory.CreateDirectory(PreviewPath)
        End If

        If Not Directory.Exists(DistListPath) Then
            Directory.CreateDirectory(DistListPath)
        End If

        ' The copies come after the folders exist, since tpl.oft goes into PreviewPath.
        Dim ReportTemplate As String = runtime.userPath & "\report.xsl"
        If Not System.IO.File.Exists(ReportTemplate) Then
            System.IO.File.Copy(ExecutingPath & "\report.xsl", ReportTemplate)
        End If

        Dim configPath As String = runtime.userPath & "\config.xml"
        If Not System.IO.File.Exists(configPath) Then
            System.IO.File.Copy(ExecutingPath & "\config.xml", configPath)
        End If

        Dim previewOft As String = PreviewPath & "\tpl.oft"
        If Not System.IO.File.Exists(previewOft) Then
            System.IO.File.Copy(ExecutingPath & "\tpl.oft", previewOft)
        End If
    End Sub

    ''' <summary>
    ''' Opens the key writable, creating it when absent, and adds only value names not yet present,
    ''' so values already set are never overwritten. Integer defaults are stored as DWORD values.
    ''' </summary>
    Public Shared Sub CheckRegUserSetting()
        Dim Key As RegistryKey = Nothing
        Try
            Key = Registry.CurrentUser.OpenSubKey(regKey, True)
            If IsNothing(Key) Then
                Key = Registry.CurrentUser.CreateSubKey(regKey)
            End If

            ' Snapshot of the existing names, taken once before any value is added.
            Dim Buffer As New ArrayList(Key.GetValueNames())
            If Not Buffer.Contains(regConfigValidated) Then
                Key.SetValue(regConfigValidated, 0)
            End If

            If Not Buffer.Contains(regWordMailWarning) Then
                Key.SetValue(regWordMailWarning, "Y")
            End If

            If Not Buffer.Contains(regMapFile) Then
                Key.SetValue(regMapFile, 0)
            End If

            If Not Buffer.Contains(regLanguage) Then
                Key.SetValue(regLanguage, "en")
            End If

            If Not Buffer.Contains(regMailListDir) Then
                Key.SetValue(regMailListDir, Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments))
            End If

        Catch ex As Exception
            ' The error is shown to the user and not rethrown, so LoadGlobals goes on to the
            ' folder check.
            MessageBox.Show("Failed setting up default configurations", "BeltaVik", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Closes the key on every path out of the Try.
            If Not IsNothing(Key) Then Key.Close()
        End Try
    End Sub

    Public Shared Sub ReportLostConnection()
        ' Logs a message text kept in the application settings; needs runtime to be set.
        runtime.log(My.Settings.INFO_2)
    End Sub

    Public Shared Sub ReportLostRegsvr()
        runtime.log(My.Settings.INFO_1)
    End Sub

    ''' <summary>
    ''' Install folder read from the App Paths key under HKEY_LOCAL_MACHINE; CheckDirStructure
    ''' copies the templates from it.
    ''' </summary>
    Public Shared ReadOnly Property ExecutingPath As String
        Get
            Return GM_Registry.GetValue(Registry.LocalMachine, regBeltaVik, "Path")
        End Get
    End Property

    Public Shared Property Session As String
        Set(ByVal value As String)
            ' The registry value name comes from the application settings, not from a constant
            ' here.
            GM_Registry.SetValue(Registry.CurrentUser, regKey, My.Settings.MSG_SESSION, value)
        End Set
        Get
            Return GM_Registry.GetValue(Registry.CurrentUser, regKey, My.Settings.MSG_SESSION)
        End Get
    End Property

    Public Shared Property Type As String
        Set(ByVal value As String)
            ' Unlike the other properties, this key is built from settings: with L_RK "A", L_NAME
            ' "B" and L_OPTIONS "C" it is Software\A\B\C under HKEY_CURRENT_USER.
            Dim rkName As String = "Software\" & My.Settings.L_RK & "\" & _
                                    My.Settings.L_NAME & "\" & _
                                    My.Settings.L_OPTIONS
            Dim vName As String = My.Settings.MSG_TYPE
            GM_Registry.SetValue(Registry.CurrentUser, rkName, vName, value)
        End Set
        Get
            Dim rkName As String = "Software\" & My.Settings.L_RK & "\" & _
                                    My.Settings.L_NAME & "\" & _
                                    My.Settings.L_OPTIONS
            Return GM_Registry.GetValue(Registry.CurrentUser, rkName, My.Settings.MSG_TYPE)
        End Get
    End Property

    Public Shared Property Valid() As Boolean
        Get
            ' True only when the stored value is 1; the setter writes 1 or 0 through
            ' Convert.ToInt32.
            Return GM_Registry.GetValue(Registry.CurrentUser, regKey, regConfigValidated) = 1
        End Get
        Set(ByVal value As Boolean)
            GM_Registry.SetValue(Registry.CurrentUser, regKey, regConfigValidated, Convert.ToInt32(value))
        End Set
    End Property

    Public Shared Property FileMappingOK() As Boolean
        Get
            Return GM_Registry.GetValue(Registry.CurrentUser, regKey, regMapFile) = 1
        End Get
        Set(ByVal value As Boolean)
            GM_Registry.SetValue(Registry.CurrentUser, regKey, regMapFile, Convert.ToInt32(value))
        End Set
    End Property

    Public Shared Property MailingListDir As String
        Get
            Return GM_Registry.GetValue(Registry.CurrentUser, regKey, regMailListDir)
        End Get
        Set(ByVal value As String)
            GM_Registry.SetValue(Registry.CurrentUser, regKey, regMailListDir, value)
        End Set
    End Property

    Public Shared Property MailingList As String
        Get
            Return GM_Registry.GetValue(Registry.CurrentUser, regKey, regMailingList)
        End Get
        Set(ByVal value As String)
            GM_Registry.SetValue(Registry.CurrentUser, regKey, regMailingList, value)
        End Set
    End Property

    Public Shared ReadOnly Property MailingListFile As String
        Get
            ' The value is comma-separated with the file first: "C:\lists\a.csv,Sheet1" gives
            ' "C:\lists\a.csv", while a value with no comma gives Nothing.
            Dim mailingListValue As String = GM_Registry.GetValue(Registry.CurrentUser, regKey, regMailingList)

            Dim parts() As String = Split(mailingListValue, ",")
            If Not IsNothing(parts) AndAlso parts.Length > 1 Then
                Return parts(0)
            End If

            Return Nothing
        End Get
    End Property

    Public ReadOnly Property IsPersonalisedMode() As Boolean
        Get
            Return (m_bccMode = 0)
        End Get
    End Property

    Public Shared Property WordMailWarning() As Boolean
        Get
            Dim warning As String = GM_Registry.GetValue(Registry.CurrentUser, regKey, regWordMailWarning)
            ' Only an exact "Y" counts as true; "y", "N" or a missing value give false.
            Return warning = "Y"
        End Get
        Set(ByVal value As Boolean)
            Dim yOrn As String
            If value Then
                yOrn = "Y"
            Else
                yOrn = "N"
            End If

            GM_Registry.SetValue(Registry.CurrentUser, regKey, regWordMailWarning, yOrn)
        End Set
    End Property

    Public Shared Property LanguageCode As String
        Get
            Return GM_Registry.GetValue(Registry.CurrentUser, regKey, regLanguage)
        End Get
        Set(ByVal value As String)
            GM_Registry.SetValue(Registry.CurrentUser, regKey, regLanguage, value)
        End Set
    End Property

    Public Property BccMode() As Boolean
        Get
            ' If m_maxBccMode is 0, BCC and personalised mode coincide and both read true.
            Return m_bccMode = m_maxBccMode
        End Get
        Set(ByVal value As Boolean)
            If value Then
                m_bccMode = m_maxBccMode
            Else
                m_bccMode = 0
            End If
        End Set
    End Property

    ''' <summary>
    ''' Mirrors the BccMode setter: True stores 0 and False stores m_maxBccMode.
    ''' </summary>
    Public WriteOnly Property PersonalisedMode() As Boolean
        Set(ByVal value As Boolean)
            If value Then
                m_bccMode = 0
            Else
                m_bccMode = m_maxBccMode
            End If
        End Set
    End Property

    ''' <summary>
    ''' Joins path and fileName with a backslash and overwrites any file of that name; m_workingPath
    ''' takes path only when it is empty.
    ''' </summary>
    Public Sub Serialize(ByVal path As String, Optional ByVal fileName As String = "config.xml")
        fileName = path & "\" & fileName
        If IsNothing(Me.m_workingPath) OrElse Me.m_workingPath = "" Then
            Me.m_workingPath = path
            Me.m_workingPath = Me.m_workingPath.Replace("\", "/")
        End If

        ' Create a new file to write to.
        Using writer As New System.IO.StreamWriter(fileName)

        'Serialize this instance of the Config() class to the config stream.
        Dim x As XmlSerializer = New XmlSerializer(GetType(WELLANO_Config))
        ' Public fields and read-write properties go out as the named elements. Shared, read-only
        ' and write-only members are not written.
        x.Serialize(writer, Me)
        End Using
    End Sub

    ''' <summary>
    ''' Works like the overload above, but both the target folder and the default working path are
    ''' runtime.userPath.
    ''' </summary>
    Public Sub Serialize()
        If IsNothing(Me.m_workingPath) OrElse Me.m_workingPath = "" Then
            Me.m_workingPath = runtime.userPath
            Me.m_workingPath = Me.m_workingPath.Replace("\", "/")
        End If

        ' Create a new file to write to.
        Using writer As New System.IO.StreamWriter(runtime.userPath & "\config.xml")

        'Serialize this instance of the Config() class to the config stream.
        Dim x As XmlSerializer = New XmlSerializer(GetType(WELLANO_Config))
        x.Serialize(writer, Me)
        End Using
    End Sub

    Public Sub SerializeSession(ByVal fileName As String, _
                                Optional ByVal msgFile As String = msgFileName)

        ' A session file written before is hidden, which a new file may not replace.
        If System.IO.File.Exists(fileName) Then System.IO.File.SetAttributes(fileName, System.IO.FileAttributes.Normal)
        ' The file is overwritten with one KEY=value line per setting, in this fixed order.
        Using stream As New System.IO.StreamWriter(fileName)
        stream.WriteLine("DISTRIBUTION FILE={0}", Me.m_mailinglist.Replace("\", "/"))
        stream.WriteLine("BCC MODE=" & Me.m_bccMode.ToString)
        stream.WriteLine("CONNECTION=" & Me.m_numConnect.ToString)
        stream.WriteLine("SOCKET TIMEOUT=" & Me.m_serverTimeout.ToString)

        ' E.g. working path "C:/data" gives "C:/data/beltavik.eml" after the replace below.
        msgFile = Me.m_workingPath & "\" & msgFile
        stream.WriteLine("MESSAGE FILE={0}", msgFile.Replace("\", "/"))

        ' The clear m_password goes into the line, not the protected Password value.
        Dim host() As String = {Me.m_emailAccounts.m_smtp, Me.m_emailAccounts.m_port, Me.m_emailAccounts.m_username, Me.m_emailAccounts.m_password}
        ' The String array binds as the whole ParamArray, so its four items fill {0} to {3} in
        ' order.
        stream.WriteLine("HOST={0},{1},{2},{3}", host)
        End Using
        ' Set after the Using has closed the writer, once the file is complete.
        System.IO.File.SetAttributes(fileName, System.IO.FileAttributes.Hidden)
    End Sub

    ''' <summary>
    ''' Reading the XML runs the Password setter, so stored passwords come back unprotected in
    ''' m_password. A missing file throws from the StreamReader and malformed XML throws from
    ''' Deserialize.
    ''' </summary>
    Public Shared Function Deserialize(ByVal path As String, Optional ByVal fileName As String = "config.xml") As Global.BeltaVik.WELLANO_Config
        fileName = path & "\" & fileName

        Dim i As Global.BeltaVik.WELLANO_Config
        Using configStream As New IO.StreamReader(fileName)
        Dim x As New XmlSerializer(GetType(WELLANO_Config))
        i = New WELLANO_Config
        i = CType(x.Deserialize(configStream), Global.BeltaVik.WELLANO_Config)
        End Using

        Return i
    End Function

    ''' <summary>
    ''' Same as above but reads runtime.userPath\config.xml, so LoadGlobals must have run.
    ''' </summary>
    Public Shared Function Deserialize() As Global.BeltaVik.WELLANO_Config
        Dim i As Global.BeltaVik.WELLANO_Config
        Using configStream As New IO.StreamReader(runtime.userPath & "\config.xml")
        Dim x As New XmlSerializer(GetType(WELLANO_Config))
        i = New WELLANO_Config
        i = CType(x.Deserialize(configStream), Global.BeltaVik.WELLANO_Config)
        End Using

        Return i
    End Function

    ''' <summary>
    ''' True when the reported major Windows version is 6 or higher.
    ''' </summary>
    Public Shared ReadOnly Property IsVistaAndLater() As Boolean
        Get
            Return (Environment.OSVersion.Version.Major >= 6)
        End Get
    End Property
End Class
