' Lets the user choose which accounts the trial balance covers: either a range (initial and final
' account) or a hand-built list in lvConta, plus date and model options. Each lookup fetches an
' account by id from plano_contas in the database named by strBD_PlanoContas through
' classMySQL.Consultar. The search buttons pass a Localizar method's name to PesquisarConta as a
' string rather than a reference, so the compiler will not flag a renamed method. The radio,
' checkbox and combo handlers only switch which controls are enabled, keeping the range and list
' modes, and the two period options, mutually exclusive.
Imports ADODB
Imports Modulos

Partial Public Class frmRelBalancete
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Enter is swallowed and prints only when both range boxes hold exactly 21 characters;
    ''' otherwise it does nothing. F3 opens the search for the final account.
    ''' </summary>
    Private Sub txtContaFinal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtContaFinal.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                e.SuppressKeyPress = True
                If Len(txtContaInicial.Text) = 21 And Len(txtContaFinal.Text) = 21 Then btImprimir.PerformClick()
            Case Keys.F3
                e.SuppressKeyPress = True
                btPesqContaFinal.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' Clears all three fields first, so an unknown id or a failed query leaves them blank. On a
    ''' match the id is padded to five digits (id 42 gives "00042"), and any list row with that code
    ''' is removed so re-adding the account does not duplicate it.
    ''' </summary>
    Sub LocalizarConta(ByVal id As Double)
        Dim strSQL As String
        Dim rst As New Recordset
        Dim itm As ListViewItem
        strSQL = "select conta,descricao from `" & strBD_PlanoContas & "`.plano_contas where id=" & id
        txtConta.Text = ""
        txtCodigoConta.Text = ""
        txtDescricao.Text = ""
        If classMySQL.Consultar(strSQL, rst, True, True) Then
            If rst.RecordCount > 0 Then
                txtConta.Text = rst!conta.Value.ToString
                txtCodigoConta.Text = Format(id, "00000")
                txtDescricao.Text = Trim(rst!descricao.Value.ToString)
                For Each itm In lvConta.Items
                    If itm.SubItems(0).Text = txtCodigoConta.Text Then
                        itm.Remove()
                    End If
                Next
                btADDConta.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same query as LocalizarConta but only fills the initial range box; it is left blank when
    ''' nothing is found.
    ''' </summary>
    Sub LocalizarContaInicial(ByVal id As Double)
        Dim strSQL As String
        Dim rst As New Recordset
        strSQL = "select conta from `" & strBD_PlanoContas & "`.plano_contas where id=" & id
        txtContaInicial.Text = ""
        If classMySQL.Consultar(strSQL, rst, True, True) Then
            If rst.RecordCount > 0 Then
                txtContaInicial.Text = rst!conta.Value.ToString
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of LocalizarContaInicial for the final range box.
    ''' </summary>
    Sub LocalizarContaFinal(ByVal id As Double)
        Dim strSQL As String
        Dim rst As New Recordset
        strSQL = "select conta from `" & strBD_PlanoContas & "`.plano_contas where id=" & id
        txtContaFinal.Text = ""
        If classMySQL.Consultar(strSQL, rst, True, True) Then
            If rst.RecordCount > 0 Then
                txtContaFinal.Text = rst!conta.Value.ToString
            End If
        End If
    End Sub

    Private Sub btPesqContaInicial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesqContaInicial.Click
        PesquisarConta(Me, "LocalizarContaInicial", "")
    End Sub

    Private Sub btPesqContaFinal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesqContaFinal.Click
        PesquisarConta(Me, "LocalizarContaFinal", "")
    End Sub

    Private Sub btPesqConta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesqConta.Click
        PesquisarConta(Me, "LocalizarConta", "")
    End Sub

    Private Sub txtConta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtConta.KeyDown
        ' Text is read without prompt and literals at each key, so the Enter test below sees only
        ' typed characters, and an empty mask does not trigger a lookup. The format is switched
        ' back to include literals before searching, so getIDConta receives the full masked text.
        txtConta.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
        If e.KeyCode = Keys.F3 Then
            e.SuppressKeyPress = True
            txtConta.TextMaskFormat = MaskFormat.IncludePromptAndLiterals
            btPesqConta.PerformClick()
        ElseIf e.KeyCode = Keys.Enter And txtConta.Text.Length > 0 Then
            e.SuppressKeyPress = True
            txtConta.TextMaskFormat = MaskFormat.IncludePromptAndLiterals
            LocalizarConta(getIDConta(txtConta.Text, True))
        End If
    End Sub

    Private Sub btADDConta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btADDConta.Click
        AddConta()
    End Sub

    ''' <summary>
    ''' TestarCampos returns a non-empty message when any of the three fields fails its check, and
    ''' nothing is added.
    ''' </summary>
    Private Sub AddConta()
        Dim StrMsg As String
        Dim camposTestar() As System.Windows.Forms.Control = {txtCodigoConta, _
                                          txtConta, _
                                          txtDescricao}
        StrMsg = classPrincipal.TestarCampos(camposTestar)
        If StrMsg.Length > 0 Then
            MsgBox(StrMsg, MsgBoxStyle.Exclamation, "Informação requerida")
        Else
            Dim itm As New ListViewItem
            ' The code is reformatted to five digits so it matches the comparison LocalizarConta
            ' uses to drop duplicates.
            itm = lvConta.Items.Add(Format(CDbl(txtCodigoConta.Text), "00000"))
            itm.SubItems.Add(txtConta.Text)
            itm.SubItems.Add(txtDescricao.Text)
            ' Code and description are cleared, but the account text is kept and selected so the
            ' next account can be typed over it.
            txtCodigoConta.Text = ""
            txtDescricao.Text = ""
            txtConta.Select()
            txtConta.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Only rbFaixa's change is handled, yet the branch tests rbLista. Checking rbLista enables the
    ''' list controls and disables the range controls; any other state does the reverse.
    ''' </summary>
    Private Sub rbFaixa_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbFaixa.CheckedChanged
        If rbLista.Checked Then
            txtContaInicial.Enabled = False
            btPesqContaInicial.Enabled = False
            btLimparContaInicial.Enabled = False
            txtContaFinal.Enabled = False
            btPesqContaFinal.Enabled = False
            btLimparContaFinal.Enabled = False
            txtConta.Enabled = True
            txtDescricao.Enabled = True
            txtCodigoConta.Enabled = True
            btPesqConta.Enabled = True
            btLimparConta.Enabled = True
            btADDConta.Enabled = True
            btLimparConta.Enabled = True
            lvConta.Enabled = True
            txtConta.Select()
            txtConta.SelectAll()
        Else
            txtContaInicial.Enabled = True
            btPesqContaInicial.Enabled = True
            btLimparContaInicial.Enabled = True
            txtContaFinal.Enabled = True
            btPesqContaFinal.Enabled = True
            btLimparContaFinal.Enabled = True
            txtConta.Enabled = False
            txtDescricao.Enabled = False
            txtCodigoConta.Enabled = False
            btPesqConta.Enabled = False
            btLimparConta.Enabled = False
            btADDConta.Enabled = False
            btLimparConta.Enabled = False
            lvConta.Enabled = False
            txtContaInicial.Select()
            txtContaInicial.SelectAll()
        End If
    End Sub

    ''' <summary>
    ''' Removes every selected row from the list.
    ''' </summary>
    Private Sub btExcluirConta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluirConta.Click
        Dim itm As ListViewItem
        For Each itm In lvConta.SelectedItems
            itm.Remove()
        Next
    End Sub

    ''' <summary>
    ''' Checking this unchecks chkAcumulado, so only one period option is ever active. Unchecking
    ''' just disables its own dates.
    ''' </summary>
    Private Sub chkLanctosEntre_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLanctosEntre.CheckedChanged
        If chkLanctosEntre.Checked Then
            dtpInicial.Enabled = True
            dtpFinal.Enabled = True
            chkAcumulado.Checked = False
        Else
            dtpFinal.Enabled = False
            dtpInicial.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The option without year-end closing is available only when the chosen month is December,
    ''' e.g. 12/2023 enables it and 11/2023 disables it.
    ''' </summary>
    Private Sub dtpMesAno_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpMesAno.ValueChanged
        If Month(dtpMesAno.Value) = 12 Then
            chkSemEncerramento.Enabled = True
        Else
            chkSemEncerramento.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Checking this unchecks chkLanctosEntre, which fires that handler and disables its dates. It
    ''' also disables btProcessar until the box is unchecked again.
    ''' </summary>
    Private Sub chkAcumulado_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAcumulado.CheckedChanged
        If chkAcumulado.Checked Then
            dtpAcumuladoInicial.Enabled = True
            dtpAcumuladoFinal.Enabled = True
            chkLanctosEntre.Checked = False
            btProcessar.Enabled = False
        Else
            dtpAcumuladoFinal.Enabled = False
            dtpAcumuladoInicial.Enabled = False
            btProcessar.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Only the first model (index 0) allows the entry-type group and the period options. Other
    ''' indexes disable them but leave their checked states unchanged.
    ''' </summary>
    Private Sub cmbModelo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbModelo.SelectedIndexChanged
        If cmbModelo.SelectedIndex = 0 Then
            grpTipoLancto.Enabled = True
            chkAcumulado.Enabled = True
            chkLanctosEntre.Enabled = True
        Else
            grpTipoLancto.Enabled = False
            chkAcumulado.Enabled = False
            chkLanctosEntre.Enabled = False
        End If
    End Sub

End Class
