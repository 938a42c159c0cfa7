' A plain window for a screen that is not part of this code, titled as the menu item that opens it.
Public Class frmSemTela
    Inherits Form

    Public Sub New(titulo As String)
        Text = titulo
        ClientSize = New Size(600, 400)
        Controls.Add(New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter,
                                     .Text = "A tela """ & titulo & """ não faz parte deste código."})
    End Sub
End Class
