' A folder served over HTTP on 127.0.0.1 (the stand-in for the update server and the web service).
Public Class Servidor
    Implements IDisposable

    ''' <summary>
    ''' Handle of the python3 server; Dispose kills it and waits for it to exit.
    ''' </summary>
    Private ReadOnly processo As Process
    Public ReadOnly Url As String

    Public Sub New(pasta As String, porta As Integer)
        Url = "http://127.0.0.1:" & porta & "/"
        ' Serves the folder on the loopback address only, on the port that Url names. Standard
        ' output and error are redirected so the server's request log stays out of the test
        ' output.
        processo = Process.Start(New ProcessStartInfo("python3", "-m http.server " & porta & " --bind 127.0.0.1 --directory """ & pasta & """") With {
                                 .UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True})
        ' Polls up to 100 times, 50 ms apart (about five seconds), and returns as soon as a TCP
        ' connect succeeds. If no connect succeeds, the constructor still finishes without error.
        For i = 1 To 100
            Try
                Using cliente As New Net.Sockets.TcpClient("127.0.0.1", porta)
                    Return
                End Using
            Catch
                Threading.Thread.Sleep(50)
            End Try
        Next
    End Sub

    ' The repository's folder of that name (stubs/servidor …).
    Public Shared Function Repositorio(caminho As String) As String
        Dim pasta = New IO.DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        ' Climbs parent folders from the test binaries until one holds "stubs". If no folder holds
        ' it, Parent becomes Nothing and this throws.
        While Not IO.Directory.Exists(IO.Path.Combine(pasta.FullName, "stubs"))
            pasta = pasta.Parent
        End While
        Return IO.Path.Combine(pasta.FullName, caminho)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not processo.HasExited Then processo.Kill()
        ' Waiting for the exit frees the port before another server can bind it.
        processo.WaitForExit()
    End Sub
End Class
