Imports System.IO
Imports System.Net
Imports System.Security.Cryptography

Public Module modUpdate
    ' Writes update.dat (a line "file;size;md5" for each of the program's files, less those listed
    ' in excluir, separated by ";") and version.dat (the program's version) in the program's folder.
    Public Sub MontaUpdateDat(excluir As String, pasta As String)
        ' An empty pasta means the running program's own folder.
        If pasta = "" Then pasta = AppDomain.CurrentDomain.BaseDirectory
        ' Exclusions are relative paths with forward slashes, compared ignoring case, for example
        ' "config/app.ini".
        Dim fora As New HashSet(Of String)(excluir.Split(";"c).Select(Function(s) s.Trim()), StringComparer.OrdinalIgnoreCase)
        Dim linhas As New List(Of String)
        ' Subfolders are included, and sorting keeps the lines of update.dat in a stable order.
        For Each arquivo In Directory.GetFiles(pasta, "*", SearchOption.AllDirectories).OrderBy(Function(a) a)
            ' Strips the folder and its separator: for example, folder C:\app and file
            ' C:\app\lib\a.dll give lib/a.dll.
            Dim relativo = arquivo.Substring(pasta.TrimEnd(Path.DirectorySeparatorChar).Length + 1).Replace(Path.DirectorySeparatorChar, "/"c)
            If fora.Contains(relativo) Then Continue For
            linhas.Add(relativo & ";" & New FileInfo(arquivo).Length & ";" & Md5(arquivo))
        Next
        File.WriteAllLines(Path.Combine(pasta, "update.dat"), linhas)
        File.WriteAllText(Path.Combine(pasta, "version.dat"), Reflection.Assembly.GetEntryAssembly().GetName().Version.ToString())
    End Sub

    Friend Function Md5(arquivo As String) As String
        Using algoritmo = System.Security.Cryptography.MD5.Create(), leitura = File.OpenRead(arquivo)
            ' The result is 32 lowercase hex digits without dashes, the form that
            ' frmAtualizacaoAutomatica compares with update.dat.
            Return BitConverter.ToString(algoritmo.ComputeHash(leitura)).Replace("-", "").ToLowerInvariant()
        End Using
    End Function

    ' Downloads url into destino, showing the progress; through the proxy when usarProxy.
    Public Function DownloadFile(url As String, destino As String, barra As ProgressBar, lblArquivo As Label, lblProgresso As Label,
                                 usarProxy As Boolean, proxyHost As String, proxyUsuario As String, proxySenha As String) As Boolean
        Try
            Dim pedido = WebRequest.Create(url)
            If usarProxy AndAlso proxyHost <> "" Then
                pedido.Proxy = New WebProxy(proxyHost) With {.Credentials = New NetworkCredential(proxyUsuario, proxySenha)}
            End If
            lblArquivo.Text = Path.GetFileName(destino)
            Using resposta = pedido.GetResponse(), origem = resposta.GetResponseStream(), saida = File.Create(destino)
                ' ContentLength is -1 when the server does not send a length. The bar then stays
                ' put and only the KB label advances.
                Dim total = resposta.ContentLength
                barra.Maximum = 100
                Dim lido As Long = 0
                Dim buffer(65535) As Byte
                Dim n = origem.Read(buffer, 0, buffer.Length)
                While n > 0
                    saida.Write(buffer, 0, n)
                    lido += n
                    ' Integer division gives a whole percent: for example, 32768 of 131072 bytes
                    ' gives 25.
                    If total > 0 Then barra.Value = CInt(lido * 100 \ total)
                    lblProgresso.Text = Format(lido / 1024, "#,##0") & " KB"
                    ' The copy runs on the calling thread, so DoEvents lets the bar and labels
                    ' repaint between chunks.
                    Application.DoEvents()
                    n = origem.Read(buffer, 0, buffer.Length)
                End While
            End Using
            Return True
        Catch ex As Exception
            ' A partly written file is removed, so no truncated destino is left behind.
            If File.Exists(destino) Then File.Delete(destino)
            MsgBox("Erro ao baixar " & url & ":" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Download")
            Return False
        End Try
    End Function
End Module
