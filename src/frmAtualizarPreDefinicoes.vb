' Atualizar Pré-definições: brings the transfers to activities and the referential plan of
' accounts from the pre-definitions web service (modLocal's UpdateTransfAtividades and
' UpdatePlanoContasReferencial).
Public Class frmAtualizarPreDefinicoes
    Inherits Form

    ''' <summary>
    ''' Both boxes start checked, so a click on Atualizar with no changes runs both updates.
    ''' </summary>
    Friend ReadOnly chkTransfAtividades As New CheckBox With {.Name = "chkTransfAtividades", .Text = "Transferência para Atividades", .Checked = True, .Location = New Point(16, 16), .AutoSize = True}
    Friend ReadOnly chkPlanoReferencial As New CheckBox With {.Name = "chkPlanoReferencial", .Text = "Plano de Contas Referencial", .Checked = True, .Location = New Point(16, 44), .AutoSize = True}
    Friend WithEvents btAtualizar As New Button With {.Name = "btAtualizar", .Text = "&Atualizar", .Location = New Point(120, 84), .Width = 80}
    Friend WithEvents btFechar As New Button With {.Name = "btFechar", .Text = "&Fechar", .Location = New Point(206, 84), .Width = 80}

    ''' <summary>
    ''' The controls already exist from the field initializers, and the fixed border with the
    ''' maximize box off keeps the 300 by 124 layout from being resized.
    ''' </summary>
    Public Sub New()
        Text = "Atualizar Pré-definições"
        ClientSize = New Size(300, 124)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        Controls.AddRange({chkTransfAtividades, chkPlanoReferencial, btAtualizar, btFechar})
    End Sub

    ''' <summary>
    ''' Transfers are updated before the referential plan. Each unchecked box skips its call, so
    ''' with both unchecked the click does nothing and the form stays open.
    ''' </summary>
    Private Sub btAtualizar_Click(sender As Object, e As EventArgs) Handles btAtualizar.Click
        If chkTransfAtividades.Checked Then UpdateTransfAtividades()
        If chkPlanoReferencial.Checked Then UpdatePlanoContasReferencial()
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Close()
    End Sub
End Class
