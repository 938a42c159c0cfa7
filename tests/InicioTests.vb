Imports CTB.NET

' The start, as the program runs it: login, then the main window and the regional pick.
<Collection("banco")>
Public Class InicioTests
    ''' <summary>
    ''' The shared "banco" fixture arrives through the constructor, and Garantir runs before each
    ''' test because xUnit builds a new instance of the class for every test.
    ''' </summary>
    Public Sub New(banco As Banco)
        banco.Garantir()
    End Sub

    <Fact>
    Public Sub LoginOpensTheMainWindowWhichShowsUserHostCompanyAndOpenMonth()
        ' Sets the open month to 202603 so the label's rendering can be checked: the stored value
        ' "202603" must show as "03/2026".
        classMySQL.Executar("UPDATE config SET valor = '202603' WHERE chave = 'ano_mes'")
        Using janelas As New Janelas()
            ' Entrar logs in as admin/admin, lets the helper's timer click Selecionar on the
            ' regional window, and returns the program's default frmPrincipal.
            Dim principal = janelas.Entrar()
            Assert.True(principal.Visible)
            ' Reads the default instance, which is the one the program's own code shows and hides,
            ' rather than a new frmLogin.
            Assert.False(Janelas.Padrao(Of frmLogin)().Visible)
            Assert.Equal("Administrador", principal.labelUsername.Text)
            Assert.Equal("127.0.0.1", principal.labelHostname.Text)
            Assert.Equal("Cooperativa Exemplo Ltda", principal.labelNomeEmpresa.Text)
            Assert.Equal("03/2026", principal.labelMesAbertoValor.Text)
            ' Login plus the regional pick also set these module globals that other forms read:
            ' plan database "ctb" and company 1.
            Assert.Equal("ctb", modLocal.strBD_PlanoContas)
            Assert.Equal(1, modLocal.intIdEmpresa)
            principal.Close()
        End Using
        ' Puts the month back to 202601 after the checks.
        classMySQL.Executar("UPDATE config SET valor = '202601' WHERE chave = 'ano_mes'")
    End Sub

    ' Every menu item and toolbar button that opens a window opens it without an error.
    <Fact>
    Public Sub EveryMenuItemOpensItsWindow()
        ' Skipped by name: they log out, switch company, write files, reach the network, start a
        ' process or rewrite the menu table. Other tests check these instead of looking for a new
        ' window.
        Dim outros = {"SairToolStripMenuItem", "TrocarDeUsuárioToolStripMenuItem1", "TrocarEmpresaToolStripMenuItem", "GerarUpdatedatToolStripMenuItem",
                      "VerificarAtualizaçõesToolStripMenuItem", "MenuAjudaSolicitarAssistenciaRemota", "MenuFerramentasAtualizarEstruturaPadraoDosMenus"}
        Using janelas As New Janelas()
            Dim principal = janelas.Entrar()
            Dim itens As New List(Of ToolStripItem)
            ' Recursive walk: a menu item with children is descended into, and every other item
            ' except separators is collected. The lambda can call itself because it captures the
            ' variable, which is assigned before the first call.
            Dim folhas As Action(Of ToolStripItemCollection) =
                Sub(colecao)
                    For Each item In colecao.OfType(Of ToolStripItem)()
                        Dim menu = TryCast(item, ToolStripMenuItem)
                        If menu IsNot Nothing AndAlso menu.DropDownItems.Count > 0 Then folhas(menu.DropDownItems) Else If Not TypeOf item Is ToolStripSeparator Then itens.Add(item)
                    Next
                End Sub
            folhas(principal.menuPrincipal.Items)
            ' Toolbars other than the menu and status strips add their buttons to the same list.
            For Each faixa In principal.Controls.OfType(Of ToolStrip)().Where(Function(t) Not TypeOf t Is MenuStrip AndAlso Not TypeOf t Is StatusStrip)
                folhas(faixa.Items)
            Next
            Dim abertas = 0
            For Each item In itens.Where(Function(i) i.Enabled AndAlso Not outros.Contains(i.Name))
                ' Snapshot of the open forms; Except against it after the click leaves only what
                ' that click opened.
                Dim antes = Application.OpenForms.Cast(Of Form)().ToList()
                item.PerformClick()
                ' 150 ms of message pumping lets the new form's Load run and lets the timer answer
                ' any message box.
                Janelas.Processar(150)
                Dim novas = Application.OpenForms.Cast(Of Form)().Except(antes).ToList()
                Assert.True(novas.Count > 0, item.Name & " opened no window")
                abertas += novas.Count
                ' Closing the new windows at once keeps the next item's snapshot the same as this
                ' one.
                novas.ForEach(Sub(f) f.Close())
            Next
            ' Any captured message text means some window reported an error while opening.
            Assert.Empty(janelas.Mensagens)
            ' A floor of 40 windows, so a walk that silently finds few items still fails.
            Assert.True(abertas >= 40)
            principal.Close()
        End Using
    End Sub

    <Fact>
    Public Sub WrongPasswordKeepsTheLoginOpenWithItsMessage()
        Using janelas As New Janelas()
            ' A new frmLogin rather than the default instance.
            Dim login As New frmLogin
            login.Show()
            login.txtLogin.Text = "admin"
            login.txtSenha.Text = "errada"
            login.btEntrar.PerformClick()
            ' Pumps messages so the message box shows and its text is recorded.
            Janelas.Processar()
            Assert.Equal({"Usuário ou senha inválidos."}, janelas.Mensagens)
            Assert.True(login.Visible)
            ' A failed try clears the password box while the login stays visible.
            Assert.Equal("", login.txtSenha.Text)
            login.Close()
        End Using
    End Sub
End Class
