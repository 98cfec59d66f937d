' Stand-in for the Jet OLE DB text driver (Provider=Microsoft.Jet.OLEDB.4.0 with Extended Properties
' 'Text;HDR=...;FMT=Delimited') behind System.Data.OleDb, which Mono does not implement. The
' connection's Data Source is a folder; each delimited text file in it is a table. It runs the
' statements the mailing-list code hands it:
'   SELECT * | COUNT(*) | [col], ... FROM [file] [WHERE [col] [NOT] LIKE 'pattern']
' with % and _ as wildcards (case-insensitive, as Jet compares text). Columns are F1, F2, ... with
' HDR=No and the first line's names with HDR=Yes; empty and missing fields are NULL.
Imports System.Data.Common
Imports System.IO
Imports System.Linq
Imports System.Text
Imports System.Text.RegularExpressions

Namespace Global.OleDb

    Public Class OleDbConnection

        Public Property ConnectionString As String
        Friend Folder As String
        Friend HasHeader As Boolean = True

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Sub Open()
            Dim parts As New DbConnectionStringBuilder() With {.ConnectionString = ConnectionString}
            Folder = CStr(parts("Data Source"))
            If Not Directory.Exists(Folder) Then Throw New DirectoryNotFoundException("'" & Folder & "' is not a valid path.")
            If parts.ContainsKey("Extended Properties") Then
                Dim hdr As Match = Regex.Match(CStr(parts("Extended Properties")), "HDR\s*=\s*(\w+)", RegexOptions.IgnoreCase)
                If hdr.Success Then HasHeader = hdr.Groups(1).Value.Equals("Yes", StringComparison.OrdinalIgnoreCase)
            End If
        End Sub

        Public Sub Close()
            Folder = Nothing
        End Sub

    End Class

    Public Class OleDbCommand

        Public Property CommandText As String
        Public Property Connection As OleDbConnection

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            Me.Connection = connection
        End Sub

    End Class

    Public Class OleDbDataAdapter

        Private Shared ReadOnly Statement As New Regex(
            "^\s*SELECT\s+(?<cols>.+?)\s+FROM\s+(?<table>\[[^\]]+\]|\S+)" &
            "(\s+WHERE\s+(?<col>\[[^\]]+\]|\w+)\s+(?<not>NOT\s+)?LIKE\s+'(?<pattern>(?:[^']|'')*)')?\s*;?\s*$",
            RegexOptions.IgnoreCase Or RegexOptions.Singleline)

        Public Property SelectCommand As OleDbCommand

        Public Sub New(selectCommand As OleDbCommand)
            Me.SelectCommand = selectCommand
        End Sub

        ''' <summary>Runs the statement and adds its rows (and any missing columns) to the table; returns the number of rows added.</summary>
        Public Function Fill(dataTable As DataTable) As Integer
            Dim conn As OleDbConnection = SelectCommand.Connection
            If conn.Folder Is Nothing Then Throw New InvalidOperationException("The connection is not open.")
            Dim m As Match = Statement.Match(SelectCommand.CommandText)
            If Not m.Success Then Throw New NotSupportedException("Statement not supported: " & SelectCommand.CommandText)

            Dim names As List(Of String) = Nothing
            Dim rows As List(Of String()) = ReadTable(Path.Combine(conn.Folder, Unbracket(m.Groups("table").Value)), conn.HasHeader, names)

            If m.Groups("col").Success Then
                Dim col As Integer = ColumnIndex(names, m.Groups("col").Value)
                Dim matcher As New Regex("^" & Regex.Escape(m.Groups("pattern").Value.Replace("''", "'")).Replace("%", ".*").Replace("_", ".") & "$",
                                      RegexOptions.IgnoreCase Or RegexOptions.Singleline)
                Dim negate As Boolean = m.Groups("not").Success
                rows = rows.FindAll(Function(r) r(col) IsNot Nothing AndAlso matcher.IsMatch(r(col)) <> negate)
            End If

            Dim cols As String = m.Groups("cols").Value.Trim()
            If Regex.IsMatch(cols, "^COUNT\s*\(\s*\*\s*\)$", RegexOptions.IgnoreCase) Then
                If Not dataTable.Columns.Contains("Expr1000") Then dataTable.Columns.Add("Expr1000", GetType(Integer))
                dataTable.Rows.Add(rows.Count)
                Return 1
            End If

            Dim picked As New List(Of Integer)
            If cols = "*" Then
                picked.AddRange(Enumerable.Range(0, names.Count))
            Else
                For Each c As String In cols.Split(","c)
                    picked.Add(ColumnIndex(names, c))
                Next
            End If
            For Each i As Integer In picked
                If Not dataTable.Columns.Contains(names(i)) Then dataTable.Columns.Add(names(i), GetType(String))
            Next
            For Each r As String() In rows
                Dim row As DataRow = dataTable.NewRow()
                For Each i As Integer In picked
                    row(names(i)) = If(r(i) Is Nothing, CObj(DBNull.Value), r(i))
                Next
                dataTable.Rows.Add(row)
            Next
            Return rows.Count
        End Function

        Private Shared Function Unbracket(name As String) As String
            Return name.Trim().TrimStart("["c).TrimEnd("]"c)
        End Function

        Private Shared Function ColumnIndex(names As List(Of String), column As String) As Integer
            Dim i As Integer = names.FindIndex(Function(n) n.Equals(Unbracket(column), StringComparison.OrdinalIgnoreCase))
            If i < 0 Then Throw New ArgumentException("No value given for one or more required parameters (unknown column " & column.Trim() & ").")
            Return i
        End Function

        ''' <summary>
        ''' Reads the file's non-blank lines as comma-delimited records ("..." quotes a field, "" a
        ''' quote inside it), all padded to the widest; names are F1..Fn or the header's.
        ''' </summary>
        Private Shared Function ReadTable(file As String, hasHeader As Boolean, ByRef names As List(Of String)) As List(Of String())
            Dim records As New List(Of String())
            For Each line As String In System.IO.File.ReadAllLines(file)
                If line.Trim() <> "" Then records.Add(SplitRecord(line))
            Next
            Dim width As Integer = 0
            For Each r As String() In records
                width = Math.Max(width, r.Length)
            Next
            For i As Integer = 0 To records.Count - 1
                Dim r As String() = records(i)
                ReDim Preserve r(width - 1)
                records(i) = r
            Next
            names = New List(Of String)
            For i As Integer = 0 To width - 1
                Dim header As String = If(hasHeader AndAlso records.Count > 0, records(0)(i), Nothing)
                names.Add(If(String.IsNullOrEmpty(header), "F" & (i + 1), header))
            Next
            If hasHeader AndAlso records.Count > 0 Then records.RemoveAt(0)
            Return records
        End Function

        Private Shared Function SplitRecord(line As String) As String()
            Dim fields As New List(Of String)
            Dim field As New StringBuilder()
            Dim quoted As Boolean = False, wasQuoted As Boolean = False
            For i As Integer = 0 To line.Length - 1
                Dim ch As Char = line(i)
                If quoted Then
                    If ch = """"c AndAlso i + 1 < line.Length AndAlso line(i + 1) = """"c Then
                        field.Append(ch) : i += 1
                    ElseIf ch = """"c Then
                        quoted = False
                    Else
                        field.Append(ch)
                    End If
                ElseIf ch = """"c AndAlso field.ToString().Trim() = "" Then
                    quoted = True : wasQuoted = True : field.Clear()
                ElseIf ch = ","c Then
                    fields.Add(FieldValue(field, wasQuoted)) : field.Clear() : wasQuoted = False
                Else
                    field.Append(ch)
                End If
            Next
            fields.Add(FieldValue(field, wasQuoted))
            Return fields.ToArray()
        End Function

        Private Shared Function FieldValue(field As StringBuilder, wasQuoted As Boolean) As String
            Dim value As String = If(wasQuoted, field.ToString(), field.ToString().Trim())
            Return If(value = "", Nothing, value)
        End Function

    End Class

End Namespace
