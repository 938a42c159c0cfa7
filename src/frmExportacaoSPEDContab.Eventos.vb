Imports System.IO
Imports Modulos

Partial Public Class frmExportacaoSPEDContab
    Inherits System.Windows.Forms.Form

    ' Set by "Parar Process."; the next progress step ends the generation.
    Private pararProcesso As Boolean = False

#Region "Eventos"

    ''' <summary>
    ''' Sets the defaults. Assigning the year raises dtpAnoRef_ValueChanged only when the value
    ''' actually changes, so the explicit AtualizarAnoRef call makes sure the version and period are
    ''' filled either way.
    ''' </summary>
    Private Sub frmExportacaoSPEDContab_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The type is SPED unless FCONT is chosen.
        cbTipoArquivo.Enabled = True
        ' When "SPED" is in the list and becomes selected, cbTipoArquivo_SelectedIndexChanged
        ' copies it into pTipoArquivo, which the generation routines read.
        cbTipoArquivo.SelectedItem = "SPED"
        cmbApuracao.SelectedIndex = 0
        dtpAnoRef.Value = Now.AddYears(-1)
        AtualizarAnoRef()
        PreencheComboRegistroECD(cmbRegistro)
    End Sub

    ''' <summary>
    ''' Closing this form also closes every open frmExportacaoECD. The ToList copy is needed because
    ''' closing a form removes it from Application.OpenForms, and that collection must not change
    ''' while it is being enumerated.
    ''' </summary>
    Private Sub frmExportacaoSPEDContab_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' The register editor belongs to this form: it goes when the form goes.
        For Each editor In Application.OpenForms.OfType(Of frmExportacaoECD)().ToList()
            editor.Close()
        Next
    End Sub

    Private Sub frmExportacaoSPEDContab_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape closes the form the same way btFechar does.
        If e.KeyCode = Keys.Escape Then Close()
    End Sub

    ' Validates the registers kept in the editor, then writes the file.
    Private Sub btProcessar_Click(sender As Object, e As EventArgs) Handles btProcessar.Click
        ' Clears a stop request left over from an earlier run, so the new run does not cancel at
        ' its first progress step.
        pararProcesso = False
        lbErro.Items.Clear()
        ' If ValidarBlocosDoArquivo returns False, no folder is asked for and no file is started.
        If Not ValidarBlocosDoArquivo() Then Return
        ' The loops call Application.DoEvents, so clicks are processed during generation.
        ' Disabling the button keeps a second run from starting inside the first.
        btProcessar.Enabled = False
        Try
            GerarArquivo()
        Catch ex As OperationCanceledException
            ' The cancellation comes from AtualizarBarraProg. The open writer is closed, and the
            ' ROLLBACK undoes the transaction opened by the I200/I250 generators. Other exceptions
            ' are not caught here and pass on, but the Finally block still re-enables the button.
            If arquivo IsNot Nothing Then arquivo.Close()
            classMySQL.Executar("ROLLBACK;", True, True, 0)
            MsgBox("Processamento interrompido pelo usuário.", MsgBoxStyle.Exclamation, classPrincipal.pstrSistema)
        Finally
            btProcessar.Enabled = True
        End Try
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Close()
    End Sub

    Private Sub btnParar_Click(sender As Object, e As EventArgs) Handles btnParar.Click
        ' Takes effect only at the next AtualizarBarraProg call. That call throws
        ' OperationCanceledException, and btProcessar_Click catches it.
        pararProcesso = True
    End Sub

    ' Opens the register editor (the form it returns to is this one, the default instance).
    Private Sub btAjuste_Click(sender As Object, e As EventArgs) Handles btAjuste.Click
        AbrirEditor(CStr(cmbRegistro.SelectedItem))
    End Sub

    Private Sub cmbRegistro_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbRegistro.SelectedIndexChanged
        ' Runs only while this form is visible and the item is not blank. Combo changes made while
        ' the form is hidden, including after AbrirEditor hides it, do not reopen the editor.
        If Visible AndAlso Trim(CStr(cmbRegistro.SelectedItem)) <> "" Then AbrirEditor(CStr(cmbRegistro.SelectedItem))
    End Sub

    Private Sub AbrirEditor(registro As String)
        ' This form is hidden, and the editor works on its default instance. That is the same
        ' instance Bloco0 and RegistroI030 read their fields from.
        Me.Visible = False
        frmExportacaoECD.Show()
        frmExportacaoECD.Visible = True
        frmExportacaoECD.dtpAnoRef.Value = dtpAnoRef.Value
        frmExportacaoECD.txtVersaoArquivo.Text = txtVersaoArquivo.Text
        If Trim(registro) <> "" Then frmExportacaoECD.cmbRegistro.SelectedItem = registro
        ' The register shown is reloaded under the year and version handed over, as the editor's year handler does.
        frmExportacaoECD.ConsultaRegistro(CStr(frmExportacaoECD.cmbRegistro.SelectedItem), dtpAnoRef.Value.Year, Trim(txtVersaoArquivo.Text))
    End Sub

    ' Lists the analytic accounts that have no referential account (they give no I051 line).
    Private Sub btAnalisarContas_Click(sender As Object, e As EventArgs) Handles btAnalisarContas.Click
        Dim rs As New ADODB.Recordset
        ' FCONT and SPED keep their referential accounts in different columns. pTipoArquivo
        ' decides which column is read.
        Dim coluna = If(pTipoArquivo = "FCONT", "conta_receita_fcont", "conta_receita_ecd")
        lbErro.Items.Clear()
        ' Resets the flag and the list. VerificaContaReceita sets the flag and appends to the
        ' list, and ValidaBlocos reports them.
        pErrosI051 = False
        pContasSemReceita = ""
        ' @p0 is blnPlanoUnico. When it is true the condition accepts every company's accounts.
        ' Otherwise only rows of intIdEmpresa pass.
        If ConsultarComParametros("SELECT conta, tipo, " & coluna & " AS referencial FROM `" & strBD_PlanoContas & "`.plano_contas " &
                                  "WHERE tipo = 'A' AND (@p0 OR id_empresa = @p1) ORDER BY conta", rs, blnPlanoUnico, intIdEmpresa) Then
            While Not rs.EOF
                ' The query already limits rows to tipo 'A', so an account is flagged only when
                ' its referential value is blank.
                VerificaContaReceita(rs.Fields("conta").Value, Trim(Convert.ToString(rs.Fields("referencial").Value)), rs.Fields("tipo").Value)
                rs.MoveNext()
            End While
        End If
        ValidaBlocos("I051")
        If Not pErrosI051 Then MsgBox("Todas as contas analíticas possuem conta referencial.", MsgBoxStyle.Information, classPrincipal.pstrSistema)
    End Sub

    ' Creates the indexes the generation's queries search by.
    Private Sub btCriarIndex_Click(sender As Object, e As EventArgs) Handles btCriarIndex.Click
        ' With IF NOT EXISTS, repeated clicks do not fail when the index already exists.
        classMySQL.Executar("ALTER TABLE diario_det ADD INDEX IF NOT EXISTS idx_conta_formatada (conta_formatada)", True, True)
        classMySQL.Executar("ALTER TABLE bmp_s ADD INDEX IF NOT EXISTS idx_conta_anomes (conta_formatada, anomes)", True, True)
        MsgBox("Índices criados.", MsgBoxStyle.Information, classPrincipal.pstrSistema)
    End Sub

    Private Sub btAdd_Click(sender As Object, e As EventArgs) Handles btAdd.Click
        ' The mask characters "." and "_" are removed before the blank check, so an untouched
        ' masked box adds nothing.
        If Trim(txtContaFCONT.Text.Replace(".", "").Replace("_", "")) = "" Then Return
        ' The second column holds S when the societário option is checked and R otherwise.
        lvConta.Items.Add(txtContaFCONT.Text).SubItems.Add(If(rbSocietario.Checked, "S", "R"))
        txtContaFCONT.Text = ""
    End Sub

    Private Sub btDel_Click(sender As Object, e As EventArgs) Handles btDel.Click
        For Each item As ListViewItem In lvConta.SelectedItems
            lvConta.Items.Remove(item)
        Next
    End Sub

    Private Sub btExcluir_Click(sender As Object, e As EventArgs) Handles btExcluir.Click
        lvConta.Items.Clear()
    End Sub

    Private Sub cbTipoArquivo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbTipoArquivo.SelectedIndexChanged
        ' The generation routines read the type from pTipoArquivo, not from the combo.
        pTipoArquivo = CStr(cbTipoArquivo.SelectedItem)
    End Sub

    Private Sub txtVersaoArquivo_TextChanged(sender As Object, e As EventArgs) Handles txtVersaoArquivo.TextChanged
        ' Also runs when AtualizarAnoRef sets the text, so pVersaoArquivo follows the year. Bloco0
        ' compares it with "8.00".
        pVersaoArquivo = Trim(txtVersaoArquivo.Text)
    End Sub

    Private Sub dtpAnoRef_ValueChanged(sender As Object, e As EventArgs) Handles dtpAnoRef.ValueChanged
        AtualizarAnoRef()
    End Sub

    ' The layout version of the reference year (as the register editor gives it) and the year's period.
    Private Sub AtualizarAnoRef()
        Dim versoes As New Dictionary(Of Integer, String) From {{2013, "1.00"}, {2014, "2.00"}, {2015, "3.00"}, {2016, "4.00"}, {2017, "5.00"}, {2018, "6.00"}, {2019, "7.00"}, {2020, "9.00"}}
        Dim ano = dtpAnoRef.Value.Year
        ' Years in the table use their listed version. Any other year uses 10 + year − 2021. For
        ' example, 2021 gives 10.00 and 2024 gives 13.00.
        txtVersaoArquivo.Text = If(versoes.ContainsKey(ano), versoes(ano), (10 + ano - 2021) & ".00")
        ' The period is always the whole calendar year of the reference date.
        dtpDataInicial.Value = DateSerial(ano, 1, 1)
        dtpDataFinal.Value = DateSerial(ano, 12, 31)
    End Sub

    Private Sub txtContrapartidaExpurgo_GotFocus(sender As Object, e As EventArgs) Handles txtContrapartidaExpurgo.GotFocus
        ' Selecting the whole text on focus lets typing replace the account instead of adding to
        ' it.
        txtContrapartidaExpurgo.SelectAll()
    End Sub

    Private Sub txtCpf_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCpfContador.KeyPress, txtCpfDiretor.KeyPress
        classPrincipal.SomenteInteger(e.KeyChar, sender, False)
    End Sub

#End Region

#Region "Rotinas do arquivo"

    ''' <summary>
    ''' Counts one more line of the register in tmp_registro (one row per register), which feeds
    ''' the 9900 lines and the file's total.
    ''' </summary>
    Private Sub AdicionaLinhaRegistro(registro As String)
        ' Each call costs two queries: a count, then an UPDATE or an INSERT. This keeps a single
        ' row per register id, and the 9900 lines and the total are later read from those rows.
        Dim rs As New ADODB.Recordset
        If ConsultarComParametros("SELECT COUNT(*) AS qtde FROM tmp_registro WHERE id = @p0", rs, registro) AndAlso CInt(rs.Fields("qtde").Value) > 0 Then
            ExecutarComParametros("UPDATE tmp_registro SET qtdade = qtdade + 1 WHERE id = @p0", registro)
        Else
            ExecutarComParametros("INSERT INTO tmp_registro (id, qtdade) VALUES (@p0, 1)", registro)
        End If
    End Sub

    ' A value as the file writes it: two decimals after a comma, no thousands separator.
    Private Function FormatValorSped(valor As Object) As String
        ' The pt-BR culture gives a comma decimal, and the "0.00" format adds no grouping. For
        ' example, 1234.567 is written as 1234,57.
        Return Math.Round(CDbl(valor), 2).ToString("0.00", New Globalization.CultureInfo("pt-BR"))
    End Function

    ' modo 0 starts the bar for total steps and shows the current step's name; modo 1 advances it.
    Private Sub AtualizarBarraProg(modo As Integer, Optional total As Integer = 0)
        ' The check runs before either mode, so a stop request is honoured even when a new step is
        ' being started.
        If pararProcesso Then Throw New OperationCanceledException()
        If modo = 0 Then
            ' A step with no records still gets a maximum of 1. This keeps the percentage below
            ' from dividing by zero, and an empty step shows 0%.
            ProgressBar.Maximum = Math.Max(total, 1)
            ProgressBar.Value = 0
            lblInfo.Text = pstrMsgImportacao
        ElseIf ProgressBar.Value < ProgressBar.Maximum Then
            ProgressBar.Value += 1
        End If
        ' The percentage uses integer division, so 2 of 3 shows 66%.
        lblPerc.Text = (ProgressBar.Value * 100 \ ProgressBar.Maximum) & "%"
    End Sub

    ' Asks for the folder of the file; the name follows the type and the reference year.
    Private Function InformaCaminhoArquivo() As Boolean
        sfd.Description = "Informe o caminho de exportação"
        If sfd.ShowDialog(Me) <> DialogResult.OK OrElse Trim(sfd.SelectedPath) = "" Then Return False
        ' Trailing separators are trimmed because GerarArquivo joins folder and name with "\".
        caminhoArquivo = sfd.SelectedPath.TrimEnd("\"c, "/"c)
        ' The timestamp down to the second gives each run its own file name.
        nomeArquivo = pTipoArquivo & "_" & dtpAnoRef.Value.Year & "_" & Format(Now, "yyyyMMdd_HHmmss") & ".txt"
        Return True
    End Function

    ' Reports what the I050/I051 checks found during the generation.
    Private Sub ValidaBlocos(registro As String)
        ' Only shows a summary. The individual lines were already added to lbErro by
        ' VerificaContaSuperior and VerificaContaReceita.
        If registro = "I050" AndAlso pErrosI050 Then
            MsgBox("Registro I050: há contas cuja conta superior não está no plano de contas. Veja a lista de erros.", MsgBoxStyle.Exclamation, classPrincipal.pstrSistema)
        ElseIf registro = "I051" AndAlso pErrosI051 Then
            MsgBox("Registro I051: as contas analíticas abaixo não possuem conta referencial:" & vbCrLf & vbCrLf & pContasSemReceita, MsgBoxStyle.Exclamation, classPrincipal.pstrSistema)
        End If
    End Sub

    Private Sub VerificaContaSuperior(conta As String)
        Dim rs As New ADODB.Recordset
        ' A parent account is flagged when no plano_contas row has that code. This query has no
        ' company filter.
        If ConsultarComParametros("SELECT COUNT(*) AS qtde FROM `" & strBD_PlanoContas & "`.plano_contas WHERE conta = @p0", rs, conta) AndAlso CInt(rs.Fields("qtde").Value) = 0 Then
            pErrosI050 = True
            lbErro.Items.Add("I050: conta superior " & conta & " não cadastrada.")
        End If
    End Sub

    Private Sub VerificaContaReceita(conta As String, contaReferencial As String, tipo As String)
        ' Only analytic accounts with a blank referential are recorded. Each one is appended to
        ' pContasSemReceita, which the I051 message lists.
        If tipo = "A" AndAlso Trim(contaReferencial) = "" Then
            pErrosI051 = True
            pContasSemReceita &= conta & vbCrLf
            lbErro.Items.Add("I051: conta " & conta & " sem conta referencial.")
        End If
    End Sub

    ' The account's grade, from its significant segments (0000.0.00.00.00.0.000).
    Private Function RetornaGrauConta(conta As String) As Integer
        Return CInt(getGrauConta(conta))
    End Function

    Private Sub AtualizaGrauConta(conta As String, grau As Integer)
        ' Uses the same blnPlanoUnico/intIdEmpresa filter as btAnalisarContas_Click.
        ExecutarComParametros("UPDATE `" & strBD_PlanoContas & "`.plano_contas SET grau = @p0 WHERE conta = @p1 AND (@p2 OR id_empresa = @p3)",
                              grau, conta, blnPlanoUnico, intIdEmpresa)
    End Sub

    ' The account's level: the significant digits of its first segment (1000 is 1, 1110 is 3),
    ' plus one for each grade after the first.
    Private Function RetornaNivelConta(conta As String, grau As String) As Integer
        ' For "1110.1.01" with grade 3, "1110" trims to "111" (3), and 3 + 3 − 1 gives level 5.
        Return Split(conta, ".")(0).TrimEnd("0"c).Length + CInt(grau) - 1
    End Function

    ' I030: the opening term of the book, from the register editor.
    Private Sub RegistroI030()
        ' Reads the default frmExportacaoECD instance, the one AbrirEditor fills.
        Dim ecd = frmExportacaoECD
        lstrLayout = "|I030|TERMO DE ABERTURA"
        lstrLayout += "|" & Trim(ecd.txtNumOrdem_I030.Text)
        lstrLayout += "|" & Trim(ecd.cboNatLivro_I030.SelectedItem)
        ' The placeholder is replaced by the file's total line count after the writer is closed,
        ' through GravarConfigArquivo in GerarArquivo.
        lstrLayout += "|[QTDE_TOTAL_LINHA]"
        lstrLayout += "|" & Trim(ecd.txtNomeEmpresarial_I030.Text)
        lstrLayout += "|" & Trim(ecd.txtNIRE_I030.Text)
        ' Mask characters are stripped so only the digits are written.
        lstrLayout += "|" & classPrincipal.RetirarCaracter(ecd.txtCNPJ_I030.Text, "/.-_ ")
        lstrLayout += "|" & classPrincipal.RetirarCaracter(ecd.dtpDataArq_I030.Text, "/_ ")
        lstrLayout += "|" & classPrincipal.RetirarCaracter(ecd.dtpDataArqConver_I030.Text, "/_ ")
        lstrLayout += "|" & Trim(ecd.txtMunicip_I030.Text)
        lstrLayout += "|" & Format(ecd.dtpDataExercSocial_I030.Value, "ddMMyyyy")
        lstrLayout += "|"
        AdicionaLinhaRegistro("I030")
        arquivo.WriteLine(lstrLayout)
        pintQtdlinhasBlocoI += 1
    End Sub

    ' FCONT, after the I150 of period n: the I155 balances of the integration database's
    ' societário balances in that period.
    Private Sub GerarArquivoI055(periodo As Integer)
        ' Index 1 of cmbApuracao splits the year into quarters. Period n starts 3·(n−1) months
        ' after the initial date; for example, with a 1 January start, period 2 runs from 1 April
        ' to 30 June. Any other index takes the whole period.
        Dim inicio = If(cmbApuracao.SelectedIndex = 1, dtpDataInicial.Value.AddMonths(3 * (periodo - 1)), dtpDataInicial.Value)
        Dim fim = If(cmbApuracao.SelectedIndex = 1, inicio.AddMonths(3).AddDays(-1), dtpDataFinal.Value)
        Dim rs As New ADODB.Recordset
        ' If the query fails, no I155 is written for this period.
        If Not ConsultarComParametros("SELECT conta, saldoanterior, debito, credito, saldoatual FROM `" & integracaoContabil & "`.ctb_saldos_societario " &
                                      "WHERE periodo BETWEEN @p0 AND @p1 ORDER BY conta, periodo", rs, inicio.Date, fim.Date) Then Return
        Dim saldos As New List(Of Double())
        Dim contas As New List(Of String)
        While Not rs.EOF
            Dim conta = CStr(rs.Fields("conta").Value)
            ' This relies on ORDER BY conta keeping each account's rows together. The first row
            ' gives the opening balance, debits and credits are summed, and the last row gives the
            ' closing balance. For example, rows (100, D10, C0, 110) and (110, D5, C0, 115) give
            ' 100, 15, 0, 115.
            If contas.Count = 0 OrElse contas(contas.Count - 1) <> conta Then
                contas.Add(conta)
                saldos.Add({CDbl(ValidarCampo(rs.Fields("saldoanterior"), 0)), 0, 0, 0})
            End If
            Dim s = saldos(saldos.Count - 1)
            s(1) += CDbl(ValidarCampo(rs.Fields("debito"), 0))
            s(2) += CDbl(ValidarCampo(rs.Fields("credito"), 0))
            s(3) = CDbl(ValidarCampo(rs.Fields("saldoatual"), 0))
            rs.MoveNext()
        End While
        For i = 0 To contas.Count - 1
            EscreverI155(contas(i), saldos(i)(0), saldos(i)(1), saldos(i)(2), saldos(i)(3))
        Next
    End Sub

    ' SPED: an I150 for each month of the period, each followed by the I155 balances of bmp_s.
    Private Sub GerarArquivoI055_SPED()
        ' The loop starts on the first day of the initial month, even when the initial date falls
        ' later in that month.
        Dim mes = New Date(dtpDataInicial.Value.Year, dtpDataInicial.Value.Month, 1)
        While mes <= dtpDataFinal.Value
            Dim fimMes = mes.AddMonths(1).AddDays(-1)
            ' The last month ends at the final date when that date falls before the month's end.
            lstrLayout = "|I150|" & Format(mes, "ddMMyyyy") & "|" & Format(If(fimMes > dtpDataFinal.Value, dtpDataFinal.Value, fimMes), "ddMMyyyy") & "|"
            AdicionaLinhaRegistro("I150")
            arquivo.WriteLine(lstrLayout)
            pintQtdlinhasBlocoI += 1

            Dim rs As New ADODB.Recordset
            ' Only grade-7 rows of that yyyyMM that have at least one non-zero amount are read.
            If ConsultarComParametros("SELECT conta_formatada, saldo_anterior, debito, credito, saldo_atual FROM bmp_s WHERE anomes = @p0 AND grau = 7 " &
                                      "AND (saldo_anterior <> 0 OR debito <> 0 OR credito <> 0 OR saldo_atual <> 0) ORDER BY conta_formatada", rs, Format(mes, "yyyyMM")) Then
                pstrMsgImportacao = "(I155: Saldos " & Format(mes, "MM/yyyy") & ")"
                ' The progress bar restarts for each month, with that month's record count.
                AtualizarBarraProg(0, rs.RecordCount)
                While Not rs.EOF
                    EscreverI155(rs.Fields("conta_formatada").Value, ValidarCampo(rs.Fields("saldo_anterior"), 0), ValidarCampo(rs.Fields("debito"), 0),
                                 ValidarCampo(rs.Fields("credito"), 0), ValidarCampo(rs.Fields("saldo_atual"), 0))
                    Application.DoEvents()
                    AtualizarBarraProg(1)
                    rs.MoveNext()
                End While
            End If
            mes = mes.AddMonths(1)
        End While
    End Sub

    Private Sub EscreverI155(conta As String, saldoInicial As Double, debito As Double, credito As Double, saldoFinal As Double)
        lstrLayout = "|I155|" & conta & "|"
        ' Balances are written without sign, with the side in the next field: zero or positive
        ' gives D, negative gives C. For example, −50 is written as 50,00|C. Debit and credit are
        ' written as given.
        lstrLayout &= "|" & FormatValorSped(Math.Abs(saldoInicial)) & "|" & IIf(saldoInicial >= 0, "D", "C")
        lstrLayout &= "|" & FormatValorSped(debito) & "|" & FormatValorSped(credito)
        lstrLayout &= "|" & FormatValorSped(Math.Abs(saldoFinal)) & "|" & IIf(saldoFinal >= 0, "D", "C") & "|"
        AdicionaLinhaRegistro("I155")
        arquivo.WriteLine(lstrLayout)
        pintQtdlinhasBlocoI += 1
    End Sub

#End Region

End Class
