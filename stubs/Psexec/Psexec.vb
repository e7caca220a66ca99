' Stand-in for Psexec.exe (PsExec), the outside console program that Files & Folders Access's
' Users › Authenticate as system runs from its program folder as
'     Psexec.exe -i -s "<the program's exe>" /ras
' to restart the program as LocalSystem. The real program is not in this repository, and there is
' no Windows system account here: this one skips PsExec's own options (the arguments before the
' program, such as -i and -s), starts the given program with the arguments after it, waits for it
' and returns its exit code, as PsExec does.
Module Psexec
    Function Main(ByVal Args() As String) As Integer
        Dim i As Integer = 0
        Do While i < Args.Length AndAlso Args(i).StartsWith("-")
            i += 1
        Loop
        If i = Args.Length Then
            Console.Error.WriteLine("Usage: psexec [-i] [-s] program [arguments]")
            Return 1
        End If
        Dim Arguments As String = String.Join(" ", Args.Skip(i + 1).Select(Function(a) If(a.Contains(" ") OrElse a = "", """" & a & """", a)))
        Dim Program As Diagnostics.Process = Diagnostics.Process.Start(Args(i), Arguments)
        Program.WaitForExit()
        Return Program.ExitCode
    End Function
End Module
