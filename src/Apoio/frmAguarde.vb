' A small window that tells the user to wait while a job runs.
Public Class frmAguarde
    Inherits Form

    ''' <summary>
    ''' Fills the whole client area and centres the text, so the message sits in the middle of the
    ''' fixed 340 by 80 window.
    ''' </summary>
    Private ReadOnly lblMensagem As New Label With {.Name = "lblMensagem", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}

    Public Sub New()
        Me.New("Aguarde...")
    End Sub

    Public Sub New(mensagem As String)
        ' The caption falls back to "Aguarde" while strNomeSistema is still empty. ControlBox off
        ' with FixedDialog gives the user no way to close or resize the window.
        Text = If(strNomeSistema = "", "Aguarde", strNomeSistema)
        FormBorderStyle = FormBorderStyle.FixedDialog
        ControlBox = False
        StartPosition = FormStartPosition.CenterParent
        ShowInTaskbar = False
        ClientSize = New Size(340, 80)
        lblMensagem.Text = mensagem
        Controls.Add(lblMensagem)
    End Sub

    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        ' Refresh paints the label at once, so the message appears even if the UI thread is kept
        ' busy right after the window is shown.
        Refresh()
    End Sub
End Class
