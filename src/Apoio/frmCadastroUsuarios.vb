' Cadastro de Usuários: its screen is not part of this code; the menu opens this plain window.
Public Class frmCadastroUsuarios
    Inherits Form

    Public Sub New()
        Text = "Usuários"
        ClientSize = New Size(500, 300)
    End Sub
End Class
