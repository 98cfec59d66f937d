' Keeps one SQLite connection to a database file, created on first use, and runs statements and
' single-column updates through it. Open builds the connection string by putting the file path
' into the DbConnectionString setting and reopens the connection when it is closed. Every execute
' method calls Open first, so callers need not open explicitly.
Imports System.Data.SQLite
Imports Microsoft.VisualBasic

Friend Class Sqlite

    Private m_dbFile As String
    Private m_connection As SQLiteConnection

    Friend Sub New(ByVal dbFile As String)
        Me.m_dbFile = dbFile
    End Sub

    Friend Sub Open()
        If IsNothing(m_connection) Then
            m_connection = New SQLiteConnection
            ' The connection string is built only here, when the connection is first created.
            m_connection.ConnectionString = String.Format(My.Settings.DbConnectionString, DatabaseFile)
        End If
        ' Close leaves the connection closed; the next statement opens it again.
        If m_connection.State <> ConnectionState.Open Then m_connection.Open()
    End Sub

    Public Sub ExecuteSql(ByVal sql As String)
        Open()

        Using cmd As SQLiteCommand = m_connection.CreateCommand()
            cmd.CommandText = sql
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Sub Update(ByVal table As String, ByVal name As String, ByVal value As String, Optional ByVal id As Integer = -1)
        Open()

        Using cmd As SQLiteCommand = m_connection.CreateCommand()
            cmd.CommandText = "UPDATE {0} SET {1}=@value"
            ' Only a positive id adds a WHERE clause; the default -1, or 0, updates every row of
            ' the table.
            If id > 0 Then
                cmd.CommandText = cmd.CommandText & " WHERE ID=" & id.ToString
            End If
            cmd.CommandText = String.Format(cmd.CommandText, table, name)
            ' A null value is stored as an empty string.
            cmd.Parameters.AddWithValue("@value", If(value, String.Empty))
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Public Sub Update(ByVal table As String, ByVal name As String, ByVal value As Long, Optional ByVal id As Integer = -1)
        Open()

        Using cmd As SQLiteCommand = m_connection.CreateCommand()
            cmd.CommandText = "UPDATE {0} SET {1}={2}"
            If id > 0 Then
                cmd.CommandText = cmd.CommandText & " WHERE ID=" & id.ToString
            End If
            ' For example, table Jobs, name Count, value 5 and id 3 give "UPDATE Jobs SET Count=5
            ' WHERE ID=3".
            cmd.CommandText = String.Format(cmd.CommandText, table, name, value)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    Friend Function FormatDbTime(ByVal dt As Date) As String
        ' The month abbreviation follows the current culture.
        Return Format(dt, "dd MMM yyyy HH:mm")
    End Function

    Friend Sub Close()
        m_connection.Close()
    End Sub

    Friend Property DatabaseFile() As String
        Get
            Return m_dbFile
        End Get
        Set(ByVal value As String)
            m_dbFile = value
        End Set
    End Property

End Class
