' Cadastro de Usuários: its screen is not part of this code; the menu opens this plain window.
Public Class frmCadastroUsuarios
    Inherits frmSemTela

    Public Sub New()
        MyBase.New("Usuários")
    End Sub
End Class
