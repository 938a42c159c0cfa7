' Configurações de Proxy: shows, edits and saves the five proxy values (modLocal Get/SetProxy*).
Public Class frmConfiguracoesProxy
    Inherits Form

    ''' <summary>
    ''' Each input sits at x=100, 28 pixels below the one before, in step with the labels placed in
    ''' New.
    ''' </summary>
    Friend ReadOnly chkAtivo As New CheckBox With {.Name = "chkAtivo", .Text = "Usar proxy", .Location = New Point(100, 12), .AutoSize = True}
    Friend ReadOnly txtHost As New TextBox With {.Name = "txtHost", .Location = New Point(100, 40), .Width = 200}
    Friend ReadOnly txtPorta As New TextBox With {.Name = "txtPorta", .Location = New Point(100, 68), .Width = 80}
    Friend ReadOnly txtUsuario As New TextBox With {.Name = "txtUsuario", .Location = New Point(100, 96), .Width = 200}
    ''' <summary>
    ''' The text is masked only on screen. SetProxyPass receives it exactly as typed.
    ''' </summary>
    Friend ReadOnly txtSenha As New TextBox With {.Name = "txtSenha", .Location = New Point(100, 124), .Width = 200, .UseSystemPasswordChar = True}
    ''' <summary>
    ''' WithEvents lets the Handles clauses below attach the Click handlers.
    ''' </summary>
    Friend WithEvents btSalvar As New Button With {.Name = "btSalvar", .Text = "&Salvar", .Location = New Point(144, 160), .Width = 75}
    Friend WithEvents btFechar As New Button With {.Name = "btFechar", .Text = "&Fechar", .Location = New Point(225, 160), .Width = 75}

    Public Sub New()
        Text = "Configurações de Proxy"
        ClientSize = New Size(320, 200)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        Controls.AddRange({chkAtivo, txtHost, txtPorta, txtUsuario, txtSenha, btSalvar, btFechar})
        ' Labels start 3 pixels below txtHost's top and step 28 like the boxes: 43, 71, 99 and 127
        ' for host, port, user and password.
        Dim y = 43
        For Each rotulo In {"Servidor:", "Porta:", "Usuário:", "Senha:"}
            Controls.Add(New Label With {.Text = rotulo, .Location = New Point(12, y), .AutoSize = True})
            y += 28
        Next
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' The boxes are filled after MyBase.OnLoad has raised Load, so each opening shows the
        ' stored values.
        chkAtivo.Checked = GetProxyStatus()
        txtHost.Text = GetProxyHost()
        txtPorta.Text = GetProxyPort()
        txtUsuario.Text = GetProxyUser()
        txtSenha.Text = GetProxyPass()
    End Sub

    Private Sub btSalvar_Click(sender As Object, e As EventArgs) Handles btSalvar.Click
        ' All five values are written with no checks. An empty or non-numeric port is saved as
        ' typed.
        SetProxyStatus(chkAtivo.Checked)
        SetProxyHost(txtHost.Text)
        SetProxyPort(txtPorta.Text)
        SetProxyUser(txtUsuario.Text)
        SetProxyPass(txtSenha.Text)
        MsgBox("Configurações de proxy gravadas.", MsgBoxStyle.Information, Text)
        Close()
    End Sub

    ''' <summary>
    ''' Closing here writes nothing, so edits made since loading are lost.
    ''' </summary>
    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Close()
    End Sub
End Class
