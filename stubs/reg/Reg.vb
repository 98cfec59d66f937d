' Stand-in for Windows' reg.exe, as far as an install step uses it: `reg add <HKLM|HKCU>\<key> /v <name>
' /d <data> [/f]` writes the string value into Mono's registry (HKLM needs root). Exit 1 on other use.
Imports Microsoft.Win32

Module Reg
    Function Main(args As String()) As Integer
        Dim v = Array.IndexOf(args, "/v"), d = Array.IndexOf(args, "/d")
        If args.Length < 6 OrElse Not args(0).Equals("add", StringComparison.OrdinalIgnoreCase) OrElse v < 0 OrElse d < 0 Then
            Console.WriteLine("ERROR: usage: reg add <HKLM|HKCU>\<key> /v <name> /d <data> [/f]")
            Return 1
        End If
        Dim key = args(1).Replace("HKLM\", "HKEY_LOCAL_MACHINE\").Replace("HKCU\", "HKEY_CURRENT_USER\")
        Registry.SetValue(key, args(v + 1), args(d + 1))
        Console.WriteLine("The operation completed successfully.")
        Return 0
    End Function
End Module
