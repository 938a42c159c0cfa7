' Configurações: its screen is not part of this code; the menu opens this plain window.
Public Class frmConfiguracoes
    Inherits Form

    Public Sub New()
        Text = "Configurações"
        ClientSize = New Size(500, 300)
    End Sub
End Class
