Imports System.IO
Imports System.Data
Imports OleDb


Module ModMailingList
    'Check whether contains header or not. If cannot locate a valid email address, then it has a header line
    Function HasHeader(ByVal mailingList As String) As Boolean
        Dim bResult As Boolean = True

        Dim sr As StreamReader = New StreamReader(mailingList)
        Dim sLine As String = String.Empty

        ' Blank and whitespace-only leading lines are skipped; the loop stops at the first line
        ' with text, or at the end of the file (an empty list counts as having a header).
        While sLine = String.Empty
            sLine = sr.ReadLine()
            If sLine Is Nothing Then Exit While
            sLine = sLine.Trim()
            If sLine.Length > 0 Then
                If sLine.IndexOf("@") > 0 Then
                    'once we find the email address, no need for further checking
                    bResult = False
                End If
            End If
        End While

        sr.Close()

        Return bResult
    End Function


    Function GetMailingListSize(ByRef hasHeader As Boolean, ByVal mailingListFile As String) As Integer
        ' Errors are not caught here and pass to the caller. With a header the text driver leaves
        ' the header row out of COUNT(*).
        Dim adapter As OleDbDataAdapter
        Dim sDir As String
        Dim table As DataTable
        Dim fname As String
        Dim connection As OleDbConnection

        ' This flag fills the second placeholder of CONNECT_CSV, after the directory, as "Yes" or
        ' "No".
        Dim sHasHeader As String = "Yes"
        hasHeader = True
        If ModMailingList.HasHeader(mailingListFile) = False Then
            sHasHeader = "No"
            hasHeader = False
        End If
        sDir = Path.GetDirectoryName(mailingListFile)
        fname = Path.GetFileName(mailingListFile)

        'Create the OLE DB connection string for the text driver
        Dim connectionStr As String = String.Format(My.Settings.CONNECT_CSV, sDir, sHasHeader)

        'Create the SQL command
        Dim sqlStr As String = String.Format("SELECT COUNT(*) FROM [{0}]", fname)

        'Open the OLE DB connection and execute the SQL command
        connection = New OleDbConnection(connectionStr)
        Dim command As New OleDbCommand(sqlStr, connection)
        adapter = New OleDbDataAdapter(command)
        table = New DataTable("Email Address")

        'This will open the OLE DB connection and issue the SQL command
        connection.Open()
        adapter.Fill(table)

        'We must close the adapter and connection when we are finished 
        command = Nothing
        adapter = Nothing
        connection.Close()

        Dim dr As DataRow = table.Rows(0)
        Return Integer.Parse(dr(0))

    End Function


    'return an arraylist containing all splitted files
    Function SplitList(ByVal iRecPerFile As Integer, ByVal iTotalRec As Integer, ByVal mailingList As String, Optional ByVal hasHeader As Boolean = True, Optional ByVal dlEntryId As String = "") As ArrayList
        Dim sExt As String = Path.GetExtension(mailingList)
        Dim sKey As String = sExt.ToLower()
        ' The extension is matched case-insensitively. Anything other than .txt, .text or .csv,
        ' including no extension, is split as a distribution list through dlEntryId. hasHeader
        ' matters only for CSV.
        Select Case sKey
            Case ".txt"
                Return SplitText(iRecPerFile, iTotalRec, mailingList)
            Case ".text"
                Return SplitText(iRecPerFile, iTotalRec, mailingList)
            Case ".csv"
                Return SplitCsv(iRecPerFile, iTotalRec, mailingList, hasHeader)
            Case Else
                Return SplitDL(iRecPerFile, iTotalRec, dlEntryId)
        End Select
    End Function


    ''' <summary>
    ''' Exports the distribution list to a CSV under DistListPath and records it in
    ''' WELLANO_Config.MailingList, then splits it as a CSV with a header. A canceled or failed export
    ''' returns an empty list.
    ''' </summary>
    Function SplitDL(ByVal iRecPerFile As Integer, ByVal iTotalRec As Integer, ByVal dlEntryId As String) As ArrayList
        Dim arr As New ArrayList
        Dim oDL As New WELLANO_DL
        Dim listPath As String

        listPath = oDL.StartExportDL(oApp, dlEntryId, WELLANO_Config.DistListPath)
        If oDL.Canceled Then
            Return arr
        Else
            WELLANO_Config.MailingList = listPath & ",CSV,1,HEADER"
            arr = SplitCsv(iRecPerFile, iTotalRec, listPath, True)
        End If

        Return arr
    End Function


    ''' <summary>
    ''' Pieces are named &lt;name&gt;_1&lt;ext&gt;, &lt;name&gt;_2&lt;ext&gt; and so on beside the
    ''' source, overwriting any existing files. At least one piece is always created, even when
    ''' iTotalRec is 0. For a file of 250 records at 100 per file the pieces hold 100, 100 and 50
    ''' records.
    ''' </summary>
    Function SplitCsv(ByVal iRecPerFile As Integer, ByVal iTotalRec As Integer, ByVal mailingList As String, ByVal hasHeader As Boolean) As ArrayList
        Dim arr As New ArrayList
        Dim sr As StreamReader
        Dim iCounter As Integer, iTotalLoop As Integer
        Dim sParseLine As String, fileCounter As Integer

        Dim sPath As String = Path.GetDirectoryName(mailingList)
        Dim sPiecePath As String
        Dim sFiName As String = Path.GetFileNameWithoutExtension(mailingList)
        Dim sExt As String = Path.GetExtension(mailingList)

        sr = New StreamReader(mailingList)
        'This will contains the header row, or the first row containing meaningful 
        sParseLine = sr.ReadLine()

        Do
            fileCounter += 1
            'Create new file name
            sPiecePath = sPath + "\" + sFiName + "_" + fileCounter.ToString() + sExt
            arr.Add(sPiecePath)
            Dim sW As New StreamWriter(sPiecePath)
            sW.AutoFlush = True
            'If has header line, make sure each of the pieces has the header line
            iCounter = 0
            If hasHeader Then
                sW.WriteLine(sParseLine)
            Else
                ' Without a header the line read above is a record, so the reader is rewound once.
                ' DiscardBufferedData is needed after Seek because StreamReader keeps its own
                ' buffer.
                If fileCounter = 1 Then
                    sr.BaseStream.Seek(0, SeekOrigin.Begin)
                    sr.DiscardBufferedData()
                End If
            End If
            While iCounter < iRecPerFile
                iCounter += 1
                iTotalLoop += 1
                ' Each pass counts toward iTotalLoop even at end of file, so the number of pieces
                ' follows iTotalRec rather than the lines actually read.
                If sr.EndOfStream Then
                    Exit While
                End If
                sW.WriteLine(sr.ReadLine())
            End While
            sW.Close()
        Loop While iTotalLoop < iTotalRec

        sr.Close()

        Return arr
    End Function


    'return an arraylist containing all text files that splitted from the mailing list
    Function SplitText(ByVal iRecPerFile As Integer, ByVal iTotalRec As Integer, ByVal mailingList As String) As ArrayList
        ' Same naming and splitting as SplitCsv, with no header handling: every line, blank ones
        ' included, is a record.
        Dim arr As New ArrayList
        Dim sr As StreamReader
        Dim iCounter As Integer, iTotalLoop As Integer

        Dim sPath As String = Path.GetDirectoryName(mailingList)
        Dim sPiecePath As String
        Dim fileCounter As Integer
        Dim sFiName As String = Path.GetFileNameWithoutExtension(mailingList)
        Dim sExt As String = Path.GetExtension(mailingList)

        sr = New StreamReader(mailingList)
        Do
            fileCounter += 1
            'Create new file name
            sPiecePath = sPath + "\" + sFiName + "_" + fileCounter.ToString() + sExt
            arr.Add(sPiecePath)
            Dim sW As New StreamWriter(sPiecePath)
            sW.AutoFlush = True
            iCounter = 0
            While iCounter < iRecPerFile
                iCounter += 1
                iTotalLoop += 1
                If sr.EndOfStream Then
                    Exit While
                End If

                sW.WriteLine(sr.ReadLine())
            End While
            sW.Close()
        Loop While iTotalLoop < iTotalRec

        sr.Close()

        Return arr
    End Function

End Module
