' Wraps one SQLite database file and a single connection. The connection is opened on first use
' and reused for parameterized non-query statements until Close.
Imports System.Data.SQLite

Friend Class Sqlite
    Dim m_dbFile As String
    Dim m_connection As SQLiteConnection

    Friend Sub New(ByVal dbFile As String)
        m_dbFile = dbFile
    End Sub

    Friend Sub Open()
        ' The connection is opened lazily once and reused by every later ExecuteSql call until Close.
        If IsNothing(m_connection) Then
            m_connection = New SQLiteConnection()
            ' The connection uses the path current at the time it opens, so a later change to
            ' DatabaseFile only affects the next connection after Close.
            m_connection.ConnectionString = String.Format("Data Source={0}", DatabaseFile)
            m_connection.Open()
        End If
    End Sub

    Public Sub ExecuteSql(ByVal sql As String, ParamArray values() As Object)
        Open()
        Using cmd As SQLiteCommand = m_connection.CreateCommand
            cmd.CommandText = sql
            ' One value a "?" in the SQL, in order.
            For Each v As Object In values
                cmd.Parameters.AddWithValue(Nothing, v)
            Next
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' The month abbreviation follows the current culture, and the text has minute precision.
    ''' Sorting these strings as text does not put them in time order.
    ''' </summary>
    Friend Shared Function FormatDbTime(dt As DateTime) As String
        Return Format(dt, "dd MMM yyyy HH:mm")

    End Function

    ''' <summary>
    ''' Assumes a connection is open. Calling Close first, or twice, dereferences Nothing.
    ''' </summary>
    Friend Sub Close()
        m_connection.Close()
        m_connection = Nothing
    End Sub

    Friend Property DatabaseFile As String
        Set(value As String)
            m_dbFile = value
        End Set
        Get
            Return m_dbFile
        End Get
    End Property
End Class
