' Shows the progress of a download (DownloadFile drives its bar and labels).
Public Class frmDownload
    Inherits Form

    Public ReadOnly ProgressBar1 As New ProgressBar With {.Dock = DockStyle.Bottom}
    Public ReadOnly Label1 As New Label With {.Dock = DockStyle.Top}
    Public ReadOnly Label2 As New Label With {.Dock = DockStyle.Top}

    Public Sub New()
        Text = "Download"
        ClientSize = New Size(420, 80)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(Label2)
        Controls.Add(Label1)
        Controls.Add(ProgressBar1)
    End Sub
End Class
