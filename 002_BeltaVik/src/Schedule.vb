Imports System.IO
Imports System.Data.SQLite

''' <summary>
''' A campaign kept for the scheduler (gschedule): a folder under SchedulePath, named by the
''' schedule's session id, holds beltavik.msg (the message, for the scheduler's preview and sent
''' item), beltavik.eml (what the engine sends) and beltavik.job (the session file, encrypted with the
''' session id); a Waiting row in the schedule table points at it. gschedule decrypts the job into
''' session_path when the row is due and starts the engine there.
''' </summary>
Public Class Schedule
    Private Const olMsg As Integer = 3
    Private Const msgFile As String = "beltavik.msg"

    Private m_inspector As Outlook.Inspector
    Private m_scheduleDate As DateTime
    Private m_listDisplayName As String
    Private m_listSpec As String
    Private m_campaignName As String
    ' Folder of the schedule made by CreateNewSchedule; DuplicateSchedule copies its messages.
    Private m_path As String

    Public Sub New(ByVal inspector As Outlook.Inspector, ByVal scheduleDate As DateTime, ByVal listDisplayName As String, ByVal listSpec As String, ByVal campaignName As String)
        m_inspector = inspector
        m_scheduleDate = scheduleDate
        m_listDisplayName = listDisplayName
        m_listSpec = listSpec
        m_campaignName = campaignName
    End Sub

    ''' <summary>
    ''' Saves the inspector's message (which closes it) and adds its row. False when the message
    ''' could not be turned into beltavik.eml (trial over) or anything failed (logged).
    ''' </summary>
    Public Function CreateNewSchedule() As Boolean
        Try
            Dim sessionId As String = Guid.NewGuid.ToString("N")
            m_path = WELLANO_Config.SchedulePath & "\" & sessionId
            Directory.CreateDirectory(m_path)

            Dim mail As Outlook.MailItem = CType(m_inspector.CurrentItem, Outlook.MailItem)
            mail.SaveAs(m_path & "\" & msgFile, olMsg)

            Dim converted As Boolean = WELLANO_SendBeltaVik.SaveEml(mail, m_path, WELLANO_Config.Deserialize(), False)
            m_inspector = Nothing

            Return converted AndAlso AddJob(sessionId, m_path, m_scheduleDate, m_listDisplayName, m_listSpec)
        Catch ex As Exception
            WELLANO_Config.runtime.log(ex.ToString)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Another part of the list at another time, with copies of the first schedule's messages;
    ''' failures are only logged (the caller compares Count).
    ''' </summary>
    Public Sub DuplicateSchedule(ByVal scheduleDate As DateTime, ByVal listDisplayName As String, ByVal listSpec As String)
        Try
            Dim sessionId As String = Guid.NewGuid.ToString("N")
            Dim path As String = WELLANO_Config.SchedulePath & "\" & sessionId
            Directory.CreateDirectory(path)
            For Each f As String In {msgFile, WELLANO_Config.msgFileName}
                File.Copy(m_path & "\" & f, path & "\" & f)
            Next
            AddJob(sessionId, path, scheduleDate, listDisplayName, listSpec)
        Catch ex As Exception
            WELLANO_Config.runtime.log(ex.ToString)
        End Try
    End Sub

    ''' <summary>Number of rows in the schedule table, whatever their state.</summary>
    Public Shared Function Count() As Integer
        Using db As SQLiteConnection = OpenDb(), cmd As New SQLiteCommand("SELECT COUNT(*) FROM schedule", db)
            Return CInt(cmd.ExecuteScalar())
        End Using
    End Function

    ''' <summary>
    ''' Writes beltavik.job (the session file for this list, its message file in session_path) and
    ''' the Waiting row.
    ''' </summary>
    Private Function AddJob(ByVal sessionId As String, ByVal path As String, ByVal scheduleDate As DateTime, ByVal listDisplayName As String, ByVal listSpec As String) As Boolean
        Dim sessionPath As String = WELLANO_Config.SessionPath & "\" & Format(scheduleDate, "ddMMyyHHmmss") & sessionId.Substring(0, 6)
        Dim c As WELLANO_Config = WELLANO_Config.Deserialize()
        c.m_mailinglist = listSpec
        c.m_workingPath = sessionPath
        Dim cfg As String = path & "\beltavik.cfg"
        c.SerializeSession(cfg)

        Dim enc As New CAPICOM.EncryptedData
        enc.SetSecret(sessionId, CAPICOM.CAPICOM_SECRET_TYPE.CAPICOM_SECRET_PASSWORD)
        enc.Content = File.ReadAllText(cfg)
        File.Delete(cfg)
        File.WriteAllText(path & "\beltavik.job", enc.Encrypt(CAPICOM.CAPICOM_ENCODING_TYPE.CAPICOM_ENCODE_BASE64))

        Using db As SQLiteConnection = OpenDb(), cmd As New SQLiteCommand("INSERT INTO schedule(date, display_date, campaign_name, list_path, schedule_path, session, session_path, run_status, status) VALUES(@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8)", db)
            Dim values() As Object = {scheduleDate.Ticks, Format(scheduleDate, "dd MMM yyyy HH:mm"), m_campaignName, listDisplayName, path, sessionId, sessionPath, 0, "Waiting"}
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Return cmd.ExecuteNonQuery() = 1
        End Using
    End Function

    Private Shared Function OpenDb() As SQLiteConnection
        Dim db As New SQLiteConnection(String.Format(My.Settings.DbConnectionString, WELLANO_Config.DbFile))
        db.Open()
        Using cmd As New SQLiteCommand(My.Settings.ESELL_TABLE_S, db)
            cmd.ExecuteNonQuery()
        End Using
        Return db
    End Function
End Class
