' Configurações: its screen is not part of this code; the menu opens this plain window.
Public Class frmConfiguracoes
    Inherits frmSemTela

    Public Sub New()
        MyBase.New("Configurações")
    End Sub
End Class
