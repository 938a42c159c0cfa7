Imports CTB.NET

' The start, as the program runs it: login, then the main window and the regional pick.
<Collection("banco")>
Public Class InicioTests
    Public Sub New(banco As Banco)
        banco.Garantir()
    End Sub

    <Fact>
    Public Sub LoginOpensTheMainWindowWhichShowsUserHostCompanyAndOpenMonth()
        classMySQL.Executar("UPDATE config SET valor = '202603' WHERE chave = 'ano_mes'")
        Using janelas As New Janelas()
            janelas.Acoes("frmSelecionarRegional") = Sub(f) DirectCast(f, frmSelecionarRegional).btSelecionar.PerformClick()
            Dim login = Janelas.Padrao(Of frmLogin)()
            login.Show()
            login.txtLogin.Text = "admin"
            login.txtSenha.Text = "admin"
            login.btEntrar.PerformClick()
            Janelas.Processar()
            Dim principal = Janelas.Padrao(Of frmPrincipal)()
            Assert.True(principal.Visible)
            Assert.False(login.Visible)
            Assert.Equal("Administrador", principal.labelUsername.Text)
            Assert.Equal("127.0.0.1", principal.labelHostname.Text)
            Assert.Equal("Cooperativa Exemplo Ltda", principal.labelNomeEmpresa.Text)
            Assert.Equal("03/2026", principal.labelMesAbertoValor.Text)
            Assert.Equal("ctb", modLocal.strBD_PlanoContas)
            Assert.Equal(1, modLocal.intIdEmpresa)
            principal.Close()
        End Using
        classMySQL.Executar("UPDATE config SET valor = '202601' WHERE chave = 'ano_mes'")
    End Sub

    <Fact>
    Public Sub WrongPasswordKeepsTheLoginOpenWithItsMessage()
        Using janelas As New Janelas()
            Dim login As New frmLogin
            login.Show()
            login.txtLogin.Text = "admin"
            login.txtSenha.Text = "errada"
            login.btEntrar.PerformClick()
            Janelas.Processar()
            Assert.Equal({"Usuário ou senha inválidos."}, janelas.Mensagens)
            Assert.True(login.Visible)
            Assert.Equal("", login.txtSenha.Text)
            login.Close()
        End Using
    End Sub
End Class
