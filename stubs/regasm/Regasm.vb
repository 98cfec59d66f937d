' Stand-in for the .NET Framework's regasm.exe: there is no COM registry here, so it does the part
' beyond COM that callers rely on. `regasm [/unregister] [/silent] file.dll` loads the assembly and
' calls, for each public class, the <ComRegisterFunction> (with /unregister the <ComUnregisterFunction>)
' method of the class or its nearest base, with the class's Type. The file comes last (as Installer passes it).
' Prints one line; a missing file exits 100.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices

Module Regasm
    Function Main(args As String()) As Integer
        Dim unregister = args.Contains("/unregister", StringComparer.OrdinalIgnoreCase)
        Dim file = args.LastOrDefault()
        If file Is Nothing OrElse Not IO.File.Exists(file) Then
            Console.WriteLine("RegAsm : error RA0000 : Unable to locate input assembly '{0}'", file)
            Return 100
        End If
        Dim attr = If(unregister, GetType(ComUnregisterFunctionAttribute), GetType(ComRegisterFunctionAttribute))
        For Each t In Assembly.LoadFrom(Path.GetFullPath(file)).GetExportedTypes().Where(Function(x) x.IsClass AndAlso Not x.IsAbstract)
            Dim c = t
            Do While c IsNot Nothing
                Dim m = c.GetMethods(BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly).FirstOrDefault(Function(x) x.IsDefined(attr, False))
                If m IsNot Nothing Then m.Invoke(Nothing, {t}) : Exit Do
                c = c.BaseType
            Loop
        Next
        Console.WriteLine(If(unregister, "Types un-registered successfully", "Types registered successfully"))
        Return 0
    End Function
End Module
