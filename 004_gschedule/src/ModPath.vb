''' <summary>
''' Supplies two directory paths: the folder holding the running assembly, and a per-user schedule
''' folder under local application data.
''' </summary>
Module ModPath
    Public Function ExecutingPath() As String
        'Returns the directory where the executing assembly resides
        Return System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
    End Function

    Public Function SchedulePath() As String
        ' The result has the form LocalAppData\CompanyName\ProductName\schedule; nothing here
        ' checks that it exists or creates it.
        Dim sch_path As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + _
                                 "\" + My.Application.Info.CompanyName + "\" + _
                                 My.Application.Info.ProductName
        sch_path = sch_path + "\schedule"
        Return sch_path
    End Function
End Module
