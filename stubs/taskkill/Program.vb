' Stand-in for Windows' taskkill, which this machine lacks. It takes just what Form1's Kill It All
' passes: /F, and /IM with an image name. It ends every running process of that name; the ".exe"
' of a Windows image name is no part of a process name here. The exit code is 0 when any process
' matched, 128 (taskkill's "not found") when none did, and 1 when no image name was given.
Module Program
    Function Main(args As String()) As Integer
        Dim name As String = Nothing
        For i = 0 To args.Length - 2
            If String.Equals(args(i), "/IM", StringComparison.OrdinalIgnoreCase) Then name = args(i + 1)
        Next
        If name Is Nothing Then Return 1
        If name.EndsWith(".exe", StringComparison.OrdinalIgnoreCase) Then name = name.Substring(0, name.Length - 4)

        Dim procs = Process.GetProcessesByName(name)
        For Each proc In procs
            proc.Kill()
        Next
        Return If(procs.Length > 0, 0, 128)
    End Function
End Module
