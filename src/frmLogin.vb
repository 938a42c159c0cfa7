' The start: connects with the App.config settings, checks the user and password against
' selteza.usuarios, fills classPrincipal.usuario and opens the main window.
Public Class frmLogin
    Inherits Form

    Friend ReadOnly txtLogin As New TextBox With {.Name = "txtLogin", .Location = New Point(90, 20), .Width = 180}
    Friend ReadOnly txtSenha As New TextBox With {.Name = "txtSenha", .Location = New Point(90, 52), .Width = 180, .UseSystemPasswordChar = True}
    Friend WithEvents btEntrar As New Button With {.Name = "btEntrar", .Text = "&Entrar", .Location = New Point(110, 90), .Width = 75}
    Friend WithEvents btSair As New Button With {.Name = "btSair", .Text = "&Sair", .Location = New Point(195, 90), .Width = 75}

    Public Sub New()
        Text = "CTB.NET - Login"
        ClientSize = New Size(300, 130)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        StartPosition = FormStartPosition.CenterScreen
        Controls.AddRange({New Label With {.Text = "Usuário:", .Location = New Point(20, 23), .AutoSize = True}, txtLogin,
                           New Label With {.Text = "Senha:", .Location = New Point(20, 55), .AutoSize = True}, txtSenha, btEntrar, btSair})
        ' Enter in either text box clicks btEntrar and Escape clicks btSair.
        AcceptButton = btEntrar
        CancelButton = btSair
    End Sub

    Private Sub btEntrar_Click(sender As Object, e As EventArgs) Handles btEntrar.Click
        ' The login is trimmed before both the check and the query, so a login of only spaces
        ' counts as empty. The password is used exactly as typed.
        If Trim(txtLogin.Text) = "" Or txtSenha.Text = "" Then
            MsgBox("Informe o usuário e a senha.", MsgBoxStyle.Exclamation, Text)
            Return
        End If
        ' A connection is opened only when dbConnection is not already open. If Conectar returns
        ' False, the click just ends, with no message from this method.
        If dbConnection.State <> ADODB.ObjectStateEnum.adStateOpen AndAlso Not Conectar() Then Return
        Dim rs As New ADODB.Recordset
        ' The password matches only through its SHA2-256 hash, and only for rows with ativo = 'S'.
        ' A failed query and a query with no rows both give the same message. The login is kept
        ' and only the password is cleared for the retry.
        If Not ConsultarComParametros("SELECT id, nome, login, perfil_menus FROM selteza.usuarios WHERE login = @p0 AND senha = SHA2(@p1, 256) AND ativo = 'S'",
                                      rs, Trim(txtLogin.Text), txtSenha.Text) OrElse rs.RecordCount = 0 Then
            MsgBox("Usuário ou senha inválidos.", MsgBoxStyle.Exclamation, Text)
            txtSenha.Text = ""
            txtSenha.Focus()
            Return
        End If
        usuario.id = CInt(rs.Fields("id").Value)
        usuario.nome = CStr(rs.Fields("nome").Value)
        usuario.login = CStr(rs.Fields("login").Value)
        usuario.perfil_menus = CInt(rs.Fields("perfil_menus").Value)
        classPrincipal.strNomeSistema = nomeSistema
        ' The password is cleared before the main window opens. This form is neither hidden nor
        ' closed here.
        txtSenha.Text = ""
        frmPrincipal.Show()
    End Sub

    Private Sub btSair_Click(sender As Object, e As EventArgs) Handles btSair.Click
        Close()
    End Sub
End Class
