Imports Modulos

Partial Public Class frmCadastroTransfAtividade

    ' Deletes the set-up shown (its sum account and its transfer line) in one transaction.
    Private Sub btExcluir_Click(sender As Object, e As EventArgs) Handles btExcluir.Click
        ' Val turns blank or non-numeric text into 0, so nothing is deleted until a set-up with a
        ' positive account id has been loaded.
        If Val(txtIdContaAdm.Text) <= 0 Then
            MsgBox("Selecione a configuração a excluir.", MsgBoxStyle.Exclamation, "Atenção")
            Return
        End If
        If MsgBox("Deseja excluir a configuração?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirmação") <> MsgBoxResult.Yes Then Return
        ' The transaction opens before both deletes so that the first delete can still be undone
        ' if the second fails.
        classMySQL.Executar("START TRANSACTION", True, True, 0)
        ' AndAlso runs the second delete only when the first returns True. When blnPlanoUnico is
        ' True, @p1 makes the company filter pass for every company; otherwise only rows of
        ' intIdEmpresa go.
        Dim ok = ExecutarComParametros("DELETE FROM `" & modLocal.strBD_PlanoContas & "`.transferencia_atividade WHERE id = @p0", Val(txtIdTransfAtv.Text)) AndAlso
                 ExecutarComParametros("DELETE FROM `" & modLocal.strBD_PlanoContas & "`.transferencia_atv_soma WHERE id_conta_adm = @p0 AND (@p1 OR id_empresa = @p2)",
                                       Val(txtIdContaAdm.Text), blnPlanoUnico, intIdEmpresa)
        ' If either delete failed, ROLLBACK undoes both.
        classMySQL.Executar(If(ok, "COMMIT", "ROLLBACK"), True, True, 0)
        If ok Then
            MsgBox("Registro excluído!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Excluído")
            ' The form is cleared only after a commit, so a failed delete leaves the values on
            ' screen.
            LimparTudo()
        End If
    End Sub

End Class
