' Gathers system details from the Windows registry, running processes, file version resources and
' Outlook through COM interop, and keeps a few settings under a per-user registry key. WinRegistry
' wraps reading, writing and deleting single values. It closes any opened key in its Finally block
' and reports failures through an optional ByRef exception instead of throwing. SystemInfo builds
' on it: flags are stored as 0/1 integers, and listings go to a caller-supplied StreamWriter as
' lines prefixed with <BR>. The Outlook helpers build the Office registry path from a version
' string.
Imports System.Security.Principal
Imports System.Threading

Imports System.DateTime
Imports System.Timers
Imports Microsoft.Office.Interop

Public Class WinRegistry

    ''' <summary>
    ''' Returns Nothing when the key is missing, the value is absent, or opening fails. Only a
    ''' failure sets err, so a Nothing result with err still Nothing means the key or value was
    ''' simply absent.
    ''' </summary>
    Public Shared Function GetValue(ByVal root As Microsoft.Win32.RegistryKey, ByVal keyName As String, ByVal valueName As String, Optional ByRef err As Exception = Nothing) As Object

        Dim returnValue As Object = Nothing, regKey As Microsoft.Win32.RegistryKey = Nothing
        Try
            regKey = root.OpenSubKey(keyName)
            If Not IsNothing(regKey) Then returnValue = regKey.GetValue(valueName)

        Catch ex As Exception
            err = ex
        Finally
            If Not IsNothing(regKey) Then regKey.Close()
        End Try

        Return returnValue
    End Function

    ''' <summary>
    ''' Opens the key writable and creates it when it is absent; any failure is stored in err and
    ''' the call returns normally.
    ''' </summary>
    Public Shared Sub SetValue(ByVal root As Microsoft.Win32.RegistryKey, ByVal keyName As String, ByVal ValueName As String, ByVal ValueSetting As Object, Optional ByRef err As Exception = Nothing)
        Dim regKey As Microsoft.Win32.RegistryKey = Nothing
        Try
            regKey = root.OpenSubKey(keyName, True)
            If IsNothing(regKey) Then regKey = root.CreateSubKey(keyName)
            regKey.SetValue(ValueName, ValueSetting)

        Catch ex As Exception
            err = ex

        Finally

            If Not IsNothing(regKey) Then regKey.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when the key does not exist, because no delete is attempted. Returns False,
    ''' with err set, when opening or deleting raises; deleting a value that does not exist raises,
    ''' so a missing value gives False.
    ''' </summary>
    Public Shared Function DeleteValue(ByVal root As Microsoft.Win32.RegistryKey, ByVal keyName As String, ByVal valueName As String, Optional ByRef err As Exception = Nothing) As Boolean
        Dim returnValue As Boolean = True, regKey As Microsoft.Win32.RegistryKey = Nothing
        Try
            regKey = root.OpenSubKey(keyName, True)
            If Not IsNothing(regKey) Then regKey.DeleteValue(valueName)
        Catch ex As Exception
            err = ex
            returnValue = False
        Finally
            If Not IsNothing(regKey) Then
                regKey.Close()
            End If
        End Try

        Return returnValue
    End Function

End Class

Public Class SystemInfo

    ''' <summary>
    ''' The HKCU subkey holding this program's settings, followed by the value names stored under
    ''' it.
    ''' </summary>
    Public Const regKey As String = "Software\Telmevio\BeltaVik Standard Edition"
    Public Const regMailListDir As String = "List Directory"
    Public Const regMailingList As String = "List"
    Public Const regConfigValidated As String = "Configurations OK"
    Public Const regMapFile As String = "File Mapping OK"

    ''' <summary>
    ''' Stored as 1 for True and 0 for False; the getter compares the raw value with 1, so a missing
    ''' value reads as False.
    ''' </summary>
    Public Shared Property FileMappingOK() As Boolean
        Get
            Return WinRegistry.GetValue(Microsoft.Win32.Registry.CurrentUser, regKey, regMapFile) = 1
        End Get
        Set(ByVal value As Boolean)
            WinRegistry.SetValue(Microsoft.Win32.Registry.CurrentUser, regKey, regMapFile, Convert.ToInt32(value))
        End Set
    End Property
    ''' <summary>
    ''' Uses the same 0/1 storage and the same missing-value-as-False reading as FileMappingOK.
    ''' </summary>
    Public Shared Property Valid() As Boolean
        Get
            Return WinRegistry.GetValue(Microsoft.Win32.Registry.CurrentUser, regKey, regConfigValidated) = 1
        End Get
        Set(ByVal value As Boolean)
            WinRegistry.SetValue(Microsoft.Win32.Registry.CurrentUser, regKey, regConfigValidated, Convert.ToInt32(value))
        End Set
    End Property


    ''' <summary>
    ''' Writes the full executable path of each running process, one per line, flushing after each
    ''' line so partial output survives. A process whose main module cannot be read raises inside
    ''' the inner Try and is skipped; any other error ends the listing silently.
    ''' </summary>
    Public Shared Sub GetRunningProcesses(ByRef fout As System.IO.StreamWriter)

        Try

            Dim Allprocesses() As Process = Process.GetProcesses()
            ' UBound below zero means the array is empty.
            If IsNothing(Allprocesses) OrElse UBound(Allprocesses) < 0 Then Return

            Dim m As Process, pathName As String
            For Each m In Allprocesses
                Try
                    If Not m.HasExited Then
                        pathName = m.MainModule.FileName
                        If Not IsNothing(pathName) AndAlso pathName <> String.Empty Then
                            fout.WriteLine("<BR>" & pathName)
                            fout.Flush()
                        End If
                    End If
                Catch
                End Try
                m = Nothing
            Next

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Writes the DisplayName of each subkey under the machine-wide Uninstall key. Entries with no
    ''' DisplayName, or an empty one, are skipped. Each entry is read through WinRegistry.GetValue,
    ''' so a failure on one entry only leaves that entry out.
    ''' </summary>
    Public Shared Sub GetSoftwareListing(ByRef fout As System.IO.StreamWriter)

        Dim regKey As Microsoft.Win32.RegistryKey = Nothing
        Try
            regKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Uninstall")
            If Not IsNothing(regKey) Then
                Dim r As String() = regKey.GetSubKeyNames()
                If UBound(r) >= 0 Then
                    Dim i As Integer, sw As String
                    For i = 0 To UBound(r)
                        If Not IsNothing(r(i)) AndAlso r(i) <> String.Empty Then
                            sw = WinRegistry.GetValue(Microsoft.Win32.Registry.LocalMachine, "Software\Microsoft\Windows\CurrentVersion\Uninstall\" & r(i), "DisplayName")
                            If Not IsNothing(sw) AndAlso sw <> "" Then
                                fout.WriteLine("<BR>" & sw)
                                fout.Flush()
                            End If
                        End If
                        ' Pauses 5 ms per entry, so 400 entries add about 2 seconds.
                        Thread.Sleep(5)
                    Next
                End If
            End If
        Catch ex As Exception
        Finally
            If Not IsNothing(regKey) Then regKey.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Both helpers read the file's version resource; FileVersion or ProductName comes back Nothing
    ''' when the resource lacks it.
    ''' </summary>
    Public Shared Function GetFileVersion(ByVal exeFile As String) As String

        Dim fileInfo As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(exeFile)
        Return fileInfo.FileVersion
    End Function
    Public Shared Function GetProductName(ByVal exeFile As String) As String

        Dim fileInfo As System.Diagnostics.FileVersionInfo = System.Diagnostics.FileVersionInfo.GetVersionInfo(exeFile)
        Return fileInfo.ProductName
    End Function

    ''' <summary>
    ''' Names NT 4, 2000, XP and the 9x family, then appends the full version. For example, NT 5.1
    ''' gives "Windows XP 5.1..." in full. For any other NT version, such as 6.1, sysName stays
    ''' empty and the whole Environment.OSVersion string is returned instead.
    ''' </summary>
    Public Shared Function GetOSVersion() As String
        Dim info As System.OperatingSystem = Environment.OSVersion, sysName As String = String.Empty
        Select Case info.Platform

            Case PlatformID.Win32NT

                Select Case info.Version.Major

                    Case 4
                        sysName = "Windows NT"

                    Case 5

                        If info.Version.Minor = 0 Then
                            sysName = "Windows 2000"

                        ElseIf info.Version.Minor = 1 Then
                            sysName = "Windows XP"
                        End If
                End Select

            Case PlatformID.Win32Windows

                ' In the 9x branch the minor version decides: 0 gives 95, 90 gives ME, and any
                ' other minor gives 98.
                Select Case info.Version.Minor

                    Case 0
                        sysName = "Windows 95"

                    Case 90
                        sysName = "Windows ME"

                    Case Else
                        sysName = "Windows 98"
                End Select
        End Select

        If String.IsNullOrEmpty(sysName) Then
            sysName = Environment.OSVersion.ToString()
        Else
            sysName &= " " & info.Version.ToString()
        End If

        Return sysName
    End Function

    Public Shared Function GetMDACVersion() As String
        ' Nothing when the key or value is absent.
        Return WinRegistry.GetValue(Microsoft.Win32.Registry.LocalMachine, "Software\Microsoft\DataAccess", "FullInstallVer")
    End Function

    ''' <summary>
    ''' Starts an Outlook application object through COM interop and maps the first dotted part of
    ''' its Version. For example, "12.0.6423" becomes "Outlook 2007 12.0.6423". Any first part other
    ''' than 9 through 13 gets the not-supported label.
    ''' </summary>
    Public Shared Function GetOutlookVersion() As String
        Dim outlook As New Microsoft.Office.Interop.Outlook.ApplicationClass()
        Dim v As String() = outlook.Version.Split("."c)
        Dim ov As String = ""

        If UBound(v) >= 0 Then

            Select Case v(0)

                Case "13"
                    ov = "Outlook 2010 "

                Case "12"
                    ov = "Outlook 2007 "

                Case "11"
                    ov = "Outlook 2003 "

                Case "10"
                    ov = "Outlook 2002 "

                Case "9"
                    ov = "Outlook 2000 "

                Case Else
                    ov = "Outlook 9X (not supported) "
            End Select
        End If

        ov &= outlook.Version
        outlook = Nothing

        Return ov
    End Function

    ''' <summary>
    ''' Both list settings are plain strings under the same HKCU key; reading returns Nothing when
    ''' the value has never been set.
    ''' </summary>
    Public Shared Property MailingList() As String
        Get
            Return WinRegistry.GetValue(Microsoft.Win32.Registry.CurrentUser, regKey, regMailingList)
        End Get
        Set(ByVal value As String)
            WinRegistry.SetValue(Microsoft.Win32.Registry.CurrentUser, regKey, regMailingList, value)
        End Set
    End Property
    Public Shared Property MailingListDir() As String
        Get
            Return WinRegistry.GetValue(Microsoft.Win32.Registry.CurrentUser, regKey, regMailListDir)
        End Get
        Set(ByVal value As String)
            WinRegistry.SetValue(Microsoft.Win32.Registry.CurrentUser, regKey, regMailListDir, value)
        End Set
    End Property

    Public Shared Function GetIEVersion() As String
        Dim szIEVersion As String = "{0} Build {1}"
        ' A missing value formats as an empty string. For example, Version "6.0" with Build
        ' missing gives "6.0 Build ".
        Return String.Format(szIEVersion, WinRegistry.GetValue(Microsoft.Win32.Registry.LocalMachine, "Software\Microsoft\Internet Explorer", "Version"), WinRegistry.GetValue(Microsoft.Win32.Registry.LocalMachine, "Software\Microsoft\Internet Explorer", "Build"))
    End Function

    Public Shared Function OutlookPreferredEncoding(ByVal outlookVersion As String) As Long
        ' On Error Resume Next makes any failure return 0. Val keeps the leading number, so
        ' "12.0.6423" selects the Office\12.0 key. A missing value goes through CLng(Nothing) and
        ' also gives 0.
        On Error Resume Next
        Dim k As String = String.Format("Software\Microsoft\Office\{0}.0\Outlook\Options\MSHTML\International", Val(outlookVersion))
        OutlookPreferredEncoding = CLng(WinRegistry.GetValue(Microsoft.Win32.Registry.CurrentUser, k, "Default_CodePageOut"))
    End Function
    Public Shared Function OutlookAutoSelectEncoding(ByVal outlookVersion As String) As Long
        ' Same key and fallback as OutlookPreferredEncoding, reading the autodetect value instead.
        On Error Resume Next
        Dim k As String = String.Format("Software\Microsoft\Office\{0}.0\Outlook\Options\MSHTML\International", Val(outlookVersion))
        OutlookAutoSelectEncoding = CLng(WinRegistry.GetValue(Microsoft.Win32.Registry.CurrentUser, k, "Autodetect_CodePageOut"))
    End Function
    ''' <summary>
    ''' The first hex digit of EditorPreference picks the format label. For example, 131072 is hex
    ''' "20000", which gives HTML. If the last hex digit is 1, as with 131073 ("20001"), the label
    ''' is replaced by the Word-editor text. Two more values from the same key are then appended.
    ''' </summary>
    Public Shared Function GetEmailFormat(ByVal OutlookVersion As String) As String

        Dim KeyString As String = String.Format("Software\Microsoft\Office\{0}.0\Outlook\Options\Mail", Val(OutlookVersion))
        ' A missing value becomes 0, hex "0", which falls to the unknown label.
        Dim EditorPreference As Long = CLng(WinRegistry.GetValue(Microsoft.Win32.Registry.CurrentUser, KeyString, "EditorPreference"))
        Dim strTemp As String

        Select Case Left(Hex(EditorPreference), 1)
            Case "1" : strTemp = "E-mail format: Plain Text\n"
            Case "2" : strTemp = "E-mail format: HTML\n"
            Case "3" : strTemp = "E-mail format: RTF\n"
            Case Else : strTemp = "E-mail format: unknown\n"
        End Select

        If Right(Hex(EditorPreference), 1) = 1 Then
            strTemp = "E-mail format: using Microsoft Word as e-mail editor <unsupported>\n"
        End If

        GetEmailFormat = strTemp & String.Format("Send Pictures from Internet: {0}\n", WinRegistry.GetValue(Microsoft.Win32.Registry.CurrentUser, KeyString, "Send Pictures With Document")) & String.Format("Message RTF Format: {0}\n", WinRegistry.GetValue(Microsoft.Win32.Registry.CurrentUser, KeyString, "Message RTF Format"))

    End Function
End Class
