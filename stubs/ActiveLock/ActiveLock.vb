' Stand-in for the ActiveLock 1.8 licence component (ProgId activelock1884.ActiveLock) that the
' add-in's trial counter wraps. Licensing cannot be had here: it is never registered, and Register
' always answers Registration(False). SoftwareCode is worked out from the software's name and
' password (and the computer's name when locked to it), so it is the same on every call.
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Text

<ProgId("activelock1884.ActiveLock")>
Public Class ActiveLock

    Public Event InvalidDate()
    Public Event Registration(ByRef WasSuccessful As Boolean)

    Public Property RegistryHive As String
    Public Property RegistryKey As String
    Public Property RegistryName As String
    Public Property RegistryPath As String
    Public Property SoftwareName As String = ""
    Public Property SoftwarePassword As String = ""
    Public Property RegCounterKey As String
    Public Property RegLiberationKey As String
    Public Property RegLastRunDateKey As String
    Public Property RegInitialRunDateKey As String
    Public Property RegRandomKey As String
    Public Property LiberationKeyLength As Integer
    Public Property SoftwareCodeLength As Integer
    Public Property HashAlgorithm As Integer
    Public Property LockToComputerName As Boolean
    Public Property LockToMACAddress As Boolean
    Public Property LockToHardDrive As Boolean
    Public Property LockToRandomNumber As Boolean

    Public ReadOnly Property RegisteredUser As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property SoftwareCode As String
        Get
            Dim source As String = SoftwareName & "|" & SoftwarePassword & "|" & If(LockToComputerName, Environment.MachineName, "")
            Dim hex As String = BitConverter.ToString(MD5.Create().ComputeHash(Encoding.UTF8.GetBytes(source))).Replace("-", "")
            If SoftwareCodeLength > 0 AndAlso SoftwareCodeLength < hex.Length Then hex = hex.Substring(0, SoftwareCodeLength)
            Return hex
        End Get
    End Property

    ''' <summary>No liberation key is accepted.</summary>
    Public Sub Register(liberationKey As String)
        Dim success As Boolean = False
        RaiseEvent Registration(success)
    End Sub

End Class
