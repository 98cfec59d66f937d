' Stand-in for the Scripting Runtime's FileSystemObject (ProgId Scripting.FileSystemObject), as the
' add-in creates it with CreateObject to read text files: FileExists, OpenTextFile and the
' TextStream's AtEndOfStream, Read and Close, over System.IO.
Imports System.IO
Imports System.Runtime.InteropServices

<ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject

    Public Function FileExists(fileSpec As String) As Boolean
        Return File.Exists(fileSpec)
    End Function

    ''' <summary>Opens the file for reading.</summary>
    Public Function OpenTextFile(fileName As String) As TextStream
        Return New TextStream(New StreamReader(fileName))
    End Function

End Class

Public Class TextStream

    Private ReadOnly m_reader As StreamReader

    Friend Sub New(reader As StreamReader)
        m_reader = reader
    End Sub

    Public ReadOnly Property AtEndOfStream As Boolean
        Get
            Return m_reader.Peek() < 0
        End Get
    End Property

    ''' <summary>The next characters of the file, as many as asked or up to its end.</summary>
    Public Function Read(characters As Integer) As String
        Dim buffer(characters - 1) As Char
        Return New String(buffer, 0, m_reader.ReadBlock(buffer, 0, characters))
    End Function

    Public Sub Close()
        m_reader.Close()
    End Sub

End Class
