Imports System.IO
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports Microsoft.VisualBasic.ApplicationServices

''' <summary>
''' A program's assembly information, its per-user folder userPath
''' (LocalApplicationData\company\product, made when missing) and its log: rows of the log table in
''' userPath\beltavik.db.
''' </summary>
Public Class GM_ThisAssembly
    Private ReadOnly info As AssemblyInfo

    ''' <summary>
    ''' The program that calls it (its assembly).
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Public Sub New()
        Me.New(Assembly.GetCallingAssembly())
    End Sub

    Public Sub New(ByVal t As Type)
        Me.New(t.Assembly)
    End Sub

    Private Sub New(ByVal asm As Assembly)
        info = New AssemblyInfo(asm)
        userPath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), info.CompanyName, info.ProductName)
        Directory.CreateDirectory(userPath)
    End Sub

    Public ReadOnly Property userPath As String

    Public ReadOnly Property title As String
        Get
            Return info.Title
        End Get
    End Property

    Public ReadOnly Property version As String
        Get
            Return info.Version.ToString()
        End Get
    End Property

    Public ReadOnly Property product As String
        Get
            Return info.ProductName
        End Get
    End Property

    Public ReadOnly Property copyright As String
        Get
            Return info.Copyright
        End Get
    End Property

    Public Sub log(ByVal message As String)
        log(title, message)
    End Sub

    ''' <summary>
    ''' A failing write is dropped: logging never throws into its caller.
    ''' </summary>
    Public Sub log(ByVal owner As String, ByVal message As String)
        On Error Resume Next
        Dim now As Date = Date.Now
        Dim db As New Sqlite(Path.Combine(userPath, "beltavik.db"))
        db.ExecuteSql(My.Settings.Table_Log)
        db.ExecuteSql("INSERT INTO log(date, displayDate, owner, message) VALUES(?, ?, ?, ?)", now.Ticks, Sqlite.FormatDbTime(now), owner, message)
        db.Close()
    End Sub
End Class
