' Prints and exports a trial balance from the saldo_bmp table, and manages the account filters
' that narrow the printed report. ImprimirAntigo reads the form's period, book type, grade and
' account controls. It builds one WHERE clause that both a debit/credit totals query and the main
' report query use, then hands the recordset to the relBMP.rpt Crystal report. The account filter
' has two modes toggled by rbFaixa/rbLista: a numeric range typed into
' txtContaInicial/txtContaFinal, or a list in lvConta filled through LocalizarConta and AddConta.
' The Localizar routines fill those inputs from plano_contas by id, and btExportar_Click decides
' whether balances are reprocessed before exporting.
Imports ADODB
Imports CrystalDecisions.CrystalReports.Engine
Imports Modulos

Partial Public Class frmBalancete_novo
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

    Private Sub ImprimirAntigo()
        Dim strSQL As String = "SELECT COUNT(`id`) AS `qtde` FROM `saldo_bmp` WHERE `anomes` = " & Format(dtpMesAno.Value, "yyyyMM") & " "

        If rbRegulatorio.Checked Then
            strSQL &= "AND `tipo` = 'R' "
        ElseIf rbSocietario.Checked Then
            strSQL &= "AND `tipo` = 'S' "
        ElseIf rbFiscal.Checked Then
            strSQL &= "AND `tipo` = 'F' "
        Else
            strSQL &= "AND `tipo` = '2' "
        End If

        Dim rs As New Recordset, dblVlrC2007 As Double = 0, dblVlrD2007 As Double = 0
        Dim strCondicao As String = "", strCondicaoGrau As String = ""
        Dim intDiferenca As Integer = 0
        Dim intGrau As Integer = 7
        ' The wait form shown here stays open while both queries and the report load run, and is
        ' closed at the end of the routine.
        Dim frm As New Apoio.UI.frmAguarde("Aguarde! Imprimindo...")
        frm.Show(Me)
        ' The report query adds each row's account type from plano_contas in the strBD_PlanoContas
        ' schema, matched on id_conta. strCondicao is kept apart from the grade clause because the
        ' totals query below reuses it without the grade filter.
        strSQL = "select *, (select tipo from `" & strBD_PlanoContas & "`.plano_contas pc where pc.id=id_conta) as tipo_conta from saldo_bmp"
        If Not chkSemEncerramento.Checked Then
            strCondicao = " where anomes=" & Format(dtpMesAno.Value, "yyyyMM")
        Else
            ' When chkSemEncerramento is checked, the period is the four-digit year with 13
            ' appended instead of the selected yyyyMM month.
            strCondicao = " where anomes=" & Year(dtpMesAno.Value) & "13"
        End If
        If chkSaldoZero.Checked = False Then
            ' Unless chkSaldoZero is checked, rows whose four values are all zero are dropped,
            ' except rows flagged imprimir=1.
            strCondicao &= " and (saldo_anterior<>0 or debito<>0 or credito<>0 or saldo_atual<>0 or imprimir=1)"
        End If

        If rbRegulatorio.Checked Then
            strCondicao &= " and tipo='R'"
        ElseIf rbFiscal.Checked Then
            strCondicao &= " and tipo='F'"
        ElseIf rbSocietario.Checked Then
            strCondicao &= " and tipo='S'"
        Else
            ' Any selection other than Regulatório, Fiscal or Societário falls through to type
            ' '2'.
            strCondicao &= " and tipo='2'"
        End If

        strCondicaoGrau &= " and  grau IN ("
        If chkGrau1.Checked Then
            strCondicaoGrau &= "1,"
            intGrau = 1
        End If
        If chkGrau2.Checked Then
            strCondicaoGrau &= "2,"
            intGrau = 2
        End If
        If chkGrau3.Checked Then
            strCondicaoGrau &= "3,"
            intGrau = 3
        End If
        If chkGrau4.Checked Then
            strCondicaoGrau &= "4,"
            intGrau = 4
        End If
        If chkGrau5.Checked Then
            strCondicaoGrau &= "5,"
            intGrau = 5
        End If
        If chkGrau6.Checked Then
            strCondicaoGrau &= "6,"
            intGrau = 6
        End If
        If chkGrau7.Checked Then
            strCondicaoGrau &= "7"
            intGrau = 7
        End If
        ' Grade 7 is the only one appended without a comma, so a trailing comma is stripped when
        ' grade 7 is unchecked. For example, grades 1 and 3 give " and  grau IN (1,3)".
        If Strings.Right(strCondicaoGrau, 1) = "," Then
            strCondicaoGrau = Strings.Left(strCondicaoGrau, strCondicaoGrau.Length - 1)
        End If
        ' With no grade checked the list is empty and becomes IN (NULL), which matches no row, so
        ' the report query returns nothing.
        If Strings.Right(strCondicaoGrau, 1) = "(" Then strCondicaoGrau &= "NULL"
        strCondicaoGrau &= ")"

        Dim cryRptSaldo As ReportDocument, strLivro As String, strTitulo As String
        If chkConta.Checked Then
            If rbFaixa.Checked Then
                ' Excluding prompts and literals makes Text hold only the typed digits. Both the
                ' column and the bound are then compared as unsigned integers with dots removed.
                txtContaInicial.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
                txtContaFinal.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals

                ' An empty bound adds no limit on that side of the range.
                If txtContaInicial.Text.Length > 0 Then
                    strCondicao &= " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)>=" & Replace(txtContaInicial.Text, ".", "")
                End If
                If txtContaFinal.Text.Length > 0 Then
                    strCondicao &= " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)<=" & Replace(txtContaFinal.Text, ".", "")
                End If

                ' The masks are switched back so the fields display their literals again after the
                ' query is built.
                txtContaInicial.TextMaskFormat = MaskFormat.IncludeLiterals
                txtContaFinal.TextMaskFormat = MaskFormat.IncludeLiterals
            Else
                If lvConta.Items.Count > 0 Then
                    Dim strConta As String, strAux() As String
                    strCondicao &= " AND `conta_impressao` IN ("
                    For Each li As ListViewItem In lvConta.Items
                        strConta = ""
                        ' Each listed account also brings in all its ancestor levels. For example,
                        ' "1.2.3" adds '1', '1.2' and '1.2.3' to the IN list, each followed by ",
                        ' ".
                        strAux = Split(li.SubItems(1).Text, ".")
                        For Each s As String In strAux
                            strConta &= s & "."
                            strCondicao &= "'" & Strings.Left(strConta, strConta.Length - 1) & "', "
                        Next
                    Next
                    ' Drops the ", " left after the last entry. When lvConta is empty, no IN
                    ' clause is added at all.
                    strCondicao = Strings.Left(strCondicao, strCondicao.Length - 2)
                    strCondicao &= ")"
                End If
            End If

            ' -1 marks an account-filtered report. The totals check below never overwrites it, and
            ' it becomes 0 afterwards, so a filtered report never flags a debit/credit difference.
            intDiferenca = -1
        End If
        strSQL &= strCondicao & strCondicaoGrau
        strSQL &= " ORDER BY conta_formatada"

        ' Totals use only grade-7 rows under the same conditions, ignoring the grade checkboxes.
        ' The sums are compared after rounding to two decimals, and unequal sums set the flag to
        ' 1. If either sum is NULL, both totals stay 0 and the flag keeps its earlier value.
        If classMySQL.Consultar("select sum(debito) deb, sum(credito) cred from saldo_bmp " & strCondicao & " and grau=7", rs, True, True) Then
            If rs.RecordCount > 0 Then
                If Not IsDBNull(rs.Fields("deb").Value) And Not IsDBNull(rs.Fields("cred").Value) Then
                    If Math.Round(rs.Fields("deb").Value, 2) <> Math.Round(rs.Fields("cred").Value, 2) Then
                        If intDiferenca <> -1 Then
                            intDiferenca = 1
                        End If
                    Else
                        If intDiferenca <> -1 Then
                            intDiferenca = 0
                        End If
                    End If
                    dblVlrC2007 = rs.Fields("cred").Value
                    dblVlrD2007 = rs.Fields("deb").Value
                End If
            End If
            rs.Close()
        End If
        If intDiferenca = -1 Then intDiferenca = 0

        cryRptSaldo = New ReportDocument
        strLivro = ""

        ' The regulatory title is the default, and it stays for any selection other than
        ' Societário, Fiscal or Fiscal 2.
        strTitulo = "Balancete Regulatório Mensal Padronizado"
        If txtLivro.Text.Length > 0 Then
            Try
                strLivro = "Livro N.º " & Format(Convert.ToDouble(txtLivro.Text), "00000")
            Catch ex As Exception
                strLivro = "Livro N.º " & txtLivro.Text
            End Try
        End If
        If rbSocietario.Checked Then
            strTitulo = "Balancete Societário Mensal Padronizado"
        ElseIf rbFiscal.Checked Then
            strTitulo = "Balancete Fiscal Mensal Padronizado"
        ElseIf rbFiscal2.Checked Then
            strTitulo = "Balancete Fiscal 2 Mensal Padronizado"
        End If

        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                ' The report file is read from the Rel folder under the application directory. Its
                ' header subreport receives the title and the competence month.
                If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\Rel\relBMP.rpt") Then
                    cryRptSaldo.Load(My.Application.Info.DirectoryPath & "\Rel\relBMP.rpt")
                    cryRptSaldo.SetDataSource(rs)

                    cryRptSaldo.Subreports("cab_retrato.rpt").SetDataSource(classPrincipal.GetCabecalhoRelatorio(strTitulo, "Competência: " & Format(dtpMesAno.Value, "MM/yyyy"), "BMP"))
                    cryRptSaldo.SetParameterValue("pLivro", strLivro, "cab_retrato.rpt")
                    ' pPagina is 0 when txtPagina is empty. pDiferenca and the two totals come
                    ' from the grade-7 check above.
                    cryRptSaldo.SetParameterValue("pPagina", IIf(txtPagina.Text.Length <> 0, txtPagina.Text, 0))
                    cryRptSaldo.SetParameterValue("pDiferenca", intDiferenca)
                    cryRptSaldo.SetParameterValue("pTTCredito", dblVlrC2007)
                    cryRptSaldo.SetParameterValue("pTTDebito", dblVlrD2007)

                    Dim frm2 As New Apoio.UI.frmRelatorio
                    frm2.cryRpt = cryRptSaldo
                    frm2.Show(Me)
                Else
                    MsgBox("O arquivo `relBMP.rpt` não foi encontrado!", MsgBoxStyle.Exclamation)
                End If
            Else
                MsgBox("Sem registros para imprimir!", MsgBoxStyle.Exclamation)
            End If
        Else
            MsgBox("Ocorreu um erro ao imprimir!", MsgBoxStyle.Critical)
        End If
        ' Reached after whichever report or message branch ran, so the wait form closes in each of
        ' them.
        frm.Close()
    End Sub

    Private Sub chkConta_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkConta.CheckStateChanged
        ' Enabling the account filter puts focus on the input of whichever mode is active.
        If chkConta.Checked Then
            grpConta.Enabled = True
            If rbFaixa.Checked Then
                txtContaInicial.Select()
                txtContaInicial.SelectAll()
            Else
                txtConta.Select()
                txtConta.SelectAll()
            End If
        Else
            grpConta.Enabled = False
        End If
    End Sub

    Private Sub btLimparContaInicial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btLimparContaInicial.Click
        txtContaInicial.Text = ""
    End Sub

    Private Sub btLimparContaFinal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btLimparContaFinal.Click
        txtContaFinal.Text = ""
    End Sub

    ''' <summary>
    ''' Clears the single-account inputs of list mode; entries already in lvConta are left
    ''' untouched.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btLimparConta.Click
        txtConta.Text = ""
        txtCodigoConta.Text = ""
        txtDescricao.Text = ""
    End Sub

    Private Sub txtContaInicial_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtContaInicial.GotFocus, txtContaFinal.GotFocus
        sender.SelectAll()
    End Sub

    Private Sub txtContaInicial_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtContaInicial.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                e.SuppressKeyPress = True

                ' Enter expands the typed prefix into a full range. For example, digits "12" give
                ' a start of "120000000000000" and an end of "129999999999999", 15 digits each,
                ' and focus then moves to the end field.
                Dim strC As String = classPrincipal.GetNumericFromString(txtContaInicial.Text)

                txtContaInicial.Text = strC.PadRight(15, "0"c)
                txtContaFinal.Text = strC.PadRight(15, "9"c)
                txtContaFinal.Select()
            Case Keys.F3
                btPesqContaInicial.PerformClick()
        End Select
    End Sub

    Private Sub txtContaFinal_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtContaFinal.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                e.SuppressKeyPress = True

                ' The print button is clicked only when both fields' Text is exactly 21 characters
                ' long under their current mask format.
                If Len(txtContaInicial.Text) = 21 And Len(txtContaFinal.Text) = 21 Then btImprimir.PerformClick()
            Case Keys.F3
                e.SuppressKeyPress = True

                btPesqContaFinal.PerformClick()
        End Select
    End Sub

    ''' <summary>
    ''' id is the account's own id (plano_contas.id). The fields are cleared first, so a failed
    ''' lookup leaves them empty and AddConta then refuses to add.
    ''' </summary>
    Public Sub LocalizarConta(ByVal id As Double)
        ' The id is concatenated into the SQL as a number.
        Dim strSQL As String = "select conta,descricao from `" & strBD_PlanoContas & "`.plano_contas where id=" & id
        Dim rs As New Recordset

        txtConta.Text = ""
        txtCodigoConta.Text = ""
        txtDescricao.Text = ""

        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                txtConta.Text = rs.Fields("conta").Value.ToString
                txtCodigoConta.Text = Format(id, "00000")
                txtDescricao.Text = Trim(rs.Fields("descricao").Value.ToString)

                ' Column 0 holds the id padded to five digits, and CDbl compares it numerically
                ' with id. A list entry already holding this account is removed, so adding it
                ' again with AddConta does not duplicate it.
                For Each li As ListViewItem In lvConta.Items
                    If CDbl(li.SubItems(0).Text) = id Then
                        li.Remove()
                    End If
                Next

                btADDConta.Focus()
            End If
        End If
    End Sub

    Public Sub LocalizarContaInicial(ByVal id As Double)
        Dim strSQL As String = "select conta from `" & strBD_PlanoContas & "`.plano_contas where id=" & id
        Dim rs As New Recordset

        txtContaInicial.Text = ""

        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                txtContaInicial.Text = rs.Fields("conta").Value.ToString
            End If
        End If
    End Sub

    Public Sub LocalizarContaFinal(ByVal id As Double)
        Dim strSQL As String = "select conta from `" & strBD_PlanoContas & "`.plano_contas where id=" & id
        Dim rs As New Recordset

        txtContaFinal.Text = ""

        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                txtContaFinal.Text = rs.Fields("conta").Value.ToString
            End If
        End If
    End Sub

    Private Sub btPesqContaInicial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btPesqContaInicial.Click
        ' The string is the name of one of this form's public Localizar routines, each of which
        ' takes an account id.
        PesquisarConta(Me, "LocalizarContaInicial", "")
    End Sub

    Private Sub btPesqContaFinal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btPesqContaFinal.Click
        PesquisarConta(Me, "LocalizarContaFinal", "")
    End Sub

    Private Sub btPesqConta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btPesqConta.Click
        PesquisarConta(Me, "LocalizarConta", "")
    End Sub

    Private Sub txtConta_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtConta.KeyDown
        ' Text length is counted with literals and prompts excluded, so Enter on an empty mask
        ' does nothing. Every branch restores IncludePromptAndLiterals before Text is used or the
        ' handler returns.
        txtConta.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals

        If e.KeyCode = Keys.F3 Then
            e.SuppressKeyPress = True

            txtConta.TextMaskFormat = MaskFormat.IncludePromptAndLiterals
            btPesqConta.PerformClick()
        ElseIf e.KeyCode = Keys.Enter And txtConta.Text.Length > 0 Then
            e.SuppressKeyPress = True

            txtConta.TextMaskFormat = MaskFormat.IncludePromptAndLiterals
            ' getIDConta turns the formatted account code into an id, which LocalizarConta then
            ' looks up and loads into the three fields.
            LocalizarConta(getIDConta(txtConta.Text, True))
        Else
            txtConta.TextMaskFormat = MaskFormat.IncludePromptAndLiterals
        End If
    End Sub

    Private Sub btADDConta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btADDConta.Click
        AddConta()
    End Sub

    Private Sub AddConta()
        Dim Campos(2) As Control, Teste As String

        Campos(0) = txtCodigoConta
        Campos(1) = txtConta
        Campos(2) = txtDescricao
        ' TestarCampos returns a non-empty message when one of the three fields fails its check.
        ' LocalizarConta clears all three on a failed lookup, so only a found account passes.
        Teste = classPrincipal.TestarCampos(Campos)

        If Teste.Length > 0 Then
            MsgBox(Teste, MsgBoxStyle.Exclamation, "Informação requerida")
        Else
            Dim Item As New ListViewItem

            ' Column 0 is the five-digit id, column 1 the account code that ImprimirAntigo splits
            ' into prefixes, and column 2 the description. txtConta keeps its text and is
            ' reselected for the next entry.
            Item = lvConta.Items.Add(Format(CDbl(txtCodigoConta.Text), "00000"))
            Item.SubItems.Add(txtConta.Text)
            Item.SubItems.Add(txtDescricao.Text)

            txtCodigoConta.Text = ""
            txtDescricao.Text = ""
            txtConta.Select()
            txtConta.SelectAll()
        End If
    End Sub

    Private Sub rbFaixa_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbFaixa.CheckedChanged
        ' This handles only rbFaixa's change event but reads rbLista to pick the mode. List mode
        ' enables the single-account inputs and lvConta, while range mode enables the two bounds;
        ' each mode disables the other's controls.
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

    Private Sub btExcluirConta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluirConta.Click
        ' Removes each selected entry from the account list, which narrows the IN clause built
        ' when printing.
        For Each li As ListViewItem In lvConta.SelectedItems
            li.Remove()
        Next
    End Sub

    Private Sub btExportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExportar.Click
        ' strTipo stays empty when none of the four single-book options is checked. The combined
        ' option uses fixed types further down instead.
        Dim strTipo As String = "", blnSemEnc As Boolean = False
        If rbRegulatorio.Checked Then
            strTipo = "R"
        ElseIf rbSocietario.Checked Then
            strTipo = "S"
        ElseIf rbFiscal.Checked Then
            strTipo = "F"
        ElseIf rbFiscal2.Checked Then
            strTipo = "2"
        End If
        If chkSemEncerramento.Checked Then blnSemEnc = True

        ' Accumulated and annual exports take precedence over the monthly path and are not
        ' reprocessed here.
        If chkAcumulado.Checked Then
            If chkSemEncerramento.Checked Then
                ExportarAcumuladoSemEncerramento()
            Else
                ExportarAcumulado()
            End If
        ElseIf chkAnual.Checked Then
            ProcessarBMPAnual(2)
        Else
            ' A month at or after intAnoMesAberto is reprocessed before export; earlier months are
            ' exported from the balances already stored.
            If Format(dtpMesAno.Value, "yyyyMM") >= (intAnoMesAberto) Then
                If rbRegSocFis.Checked = False Then
                    Dim frm As Apoio.UI.frmAguarde
                    ' Autocommit is off while ProcessarBalancete runs and is switched back on
                    ' before the export starts.
                    classMySQL.Executar("SET autocommit=0;", True, True, 0)
                    frm = New Apoio.UI.frmAguarde("Aguarde! Processando Balancete...")
                    frm.Show(Me)
                    ProcessarBalancete(strTipo, Format(dtpMesAno.Value, "yyyyMM"), pgb, blnSemEnc)
                    frm.Close()
                    classMySQL.Executar("SET autocommit=1;", True, True, 0)
                    Exportar()
                Else
                    Dim frm As Apoio.UI.frmAguarde
                    classMySQL.Executar("SET autocommit=0;", True, True, 0)
                    frm = New Apoio.UI.frmAguarde("Aguarde! Processando Balancete...")
                    frm.Show(Me)
                    ' The combined option reprocesses the R, S and F books in that order, then
                    ' exports the balances with ExportarSaldos instead of Exportar.
                    ProcessarBalancete("R", Format(dtpMesAno.Value, "yyyyMM"), pgb, blnSemEnc)
                    ProcessarBalancete("S", Format(dtpMesAno.Value, "yyyyMM"), pgb, blnSemEnc)
                    ProcessarBalancete("F", Format(dtpMesAno.Value, "yyyyMM"), pgb, blnSemEnc)
                    frm.Close()
                    classMySQL.Executar("SET autocommit=1;", True, True, 0)
                    ExportarSaldos()
                End If
            Else
                If rbRegSocFis.Checked = False Then
                    Exportar()
                Else
                    ExportarSaldos()
                End If
            End If
        End If
    End Sub
End Class
