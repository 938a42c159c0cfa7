' Stand-in for TeamViewerQS_pt-idcjpcn7zq.exe, the remote-assistance program (a Windows program
' that can't be had here) that Ajuda > Solicitar Assistência Remota runs from the program's
' folder: it only shows a plain window titled as that program.
Module TeamViewerQS
    Sub Main()
        Windows.Forms.Application.Run(New Windows.Forms.Form With {.Text = "TeamViewer QuickSupport"})
    End Sub
End Module
