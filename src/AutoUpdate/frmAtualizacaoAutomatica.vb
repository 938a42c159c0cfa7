Imports System.IO

' Fetches from the update location the files of its update.dat that differ from the program's.
Public Class frmAtualizacaoAutomatica
    Inherits frmDownload

    Public Sub New()
        Text = "Atualização Automática"
    End Sub

    Public Sub ExecutarAtualizacao()
        Dim pasta = AppDomain.CurrentDomain.BaseDirectory
        Dim baixados As Integer = 0
        Try
            ' Each update.dat line reads "path;size;md5" with forward slashes. Blank lines are
            ' dropped, and the size field is not read here.
            For Each linha In BaixarTexto(strUrlAtualizacao & "update.dat").Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                Dim partes = linha.Split(";"c)
                Dim local = Path.Combine(pasta, partes(0).Replace("/"c, Path.DirectorySeparatorChar))
                ' A file already present with the listed hash is skipped, so only missing or
                ' changed files are fetched.
                If File.Exists(local) AndAlso Md5(local) = partes(2) Then Continue For
                Directory.CreateDirectory(Path.GetDirectoryName(local))
                ' The file lands under a .novo name and replaces the old one only after a full
                ' download. A failed download leaves the Try without the completion message, since
                ' DownloadFile has already shown its own error.
                If Not DownloadFile(strUrlAtualizacao & partes(0), local & ".novo", ProgressBar1, Label1, Label2, False, "", "", "") Then Exit Try
                If File.Exists(local) Then File.Delete(local)
                File.Move(local & ".novo", local)
                baixados += 1
            Next
            MsgBox("Atualização concluída (" & baixados & " arquivo(s)). Reinicie o sistema para usar a nova versão.", MsgBoxStyle.Information, Text)
        Catch ex As Exception
            MsgBox("Ocorreu um erro na atualização:" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, Text)
        End Try
        Close()
    End Sub
End Class
