' Stand-in for the Windows mysqldump.exe that the program runs from its own folder for the daily
' backup: it runs the machine's mysqldump with the same arguments, turning the Windows path
' separators of --result-file into this system's.
Module mysqldump
    Function Main(argumentos As String()) As Integer
        Dim linha = String.Join(" ", argumentos.Select(
            Function(a) If(a.StartsWith("--result-file="), a.Replace("\"c, IO.Path.DirectorySeparatorChar), a)).Select(
            Function(a) """" & a.Replace("""", "\""") & """"))
        Using processo = Process.Start(New ProcessStartInfo("mysqldump", linha) With {.UseShellExecute = False})
            processo.WaitForExit()
            Return processo.ExitCode
        End Using
    End Function
End Module
