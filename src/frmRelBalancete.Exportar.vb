' Exports trial-balance data from this form to Excel workbooks saved in a folder the user picks.
' ExportarSaldos prepares the balances through ProcessarRelSaldos, builds a query on tmp_bmp_saldo
' from the form's filters and hands it to GemBox-based GravarPlanilhaSaldos. Exportar queries
' saldo_bmp for a single balance type and writes the sheet itself, cell by cell. Both share the
' account filter: a masked range pair (txtContaInicial/txtContaFinal) or the lvConta list. The
' remaining handlers keep that filter area usable: enabling, clearing, selecting text and filling
' the range from one typed prefix.
Imports ADODB
Imports Modulos

Partial Public Class frmRelBalancete
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every filter fragment it builds starts with " and", so the fragments can be appended in any
    ''' order after the fixed WHERE condition on anomes and tipo.
    ''' </summary>
    Private Sub ExportarSaldos()

        Dim strSufixoFile As String = ""
        Dim strLocalArquivoExcel As String = ""
        'Escolhe o local do arquivo
        If fbd.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        ' Cancelling the dialog leaves the method before anything is processed, so the empty-path
        ' branch below only runs if the dialog returns OK with no path.
        strLocalArquivoExcel = fbd.SelectedPath
        Dim strSQLFiltros As String = "", strSQLTpconta As String = ""

        If strLocalArquivoExcel.Length > 0 Then

            Dim strSQL As String = ""

            strSufixoFile = "_SALDOSRFS_"
            'Inicio do processo de exportaçao
            ProcessarRelSaldos()

            'facilitar a leitura somente os que contem saldos
            strSQL = ""
            strSQL = "select * from tmp_bmp_saldo where "
            ' The month picker is formatted as yyyyMM and compared unquoted. All three balance
            ' types F, R and S go into one result.
            strSQL &= "`anomes`=" & Format(dtpMesAno.Value, "yyyyMM") & " AND (`tipo`='F' or `tipo`='R' or `tipo`='S') "

            If chkSaldoZero.Checked = False Then
                ' With chkSaldoZero unchecked, a row is kept if any of the three balances is
                ' non-zero or the row is flagged imprimir=1.
                strSQLFiltros = strSQLFiltros & " and (`saldo_reg`<>0 or `saldo_fisc`<>0 or `saldo_soc`<>0 or imprimir=1)"
            End If

            ' Built separately from strSQLFiltros and appended last. Each checked grade adds "n,"
            ' and grade 7 adds "7" with no comma.
            strSQLTpconta = strSQLTpconta & " and  grau IN ("
            If chkGrau1.Checked = True Then
                strSQLTpconta = strSQLTpconta & "1,"
            End If

            If chkGrau2.Checked = True Then
                strSQLTpconta = strSQLTpconta & "2,"
            End If
            If chkGrau3.Checked = True Then
                strSQLTpconta = strSQLTpconta & "3,"
            End If
            If chkGrau4.Checked = True Then
                strSQLTpconta = strSQLTpconta & "4,"
            End If
            If chkGrau5.Checked = True Then
                strSQLTpconta = strSQLTpconta & "5,"
            End If
            If chkGrau6.Checked = True Then
                strSQLTpconta = strSQLTpconta & "6,"
            End If
            If chkGrau7.Checked = True Then
                strSQLTpconta = strSQLTpconta & "7"
            End If


            ' Strips the trailing comma left when grade 7 is unchecked. For example, only 2 and 5
            ' checked gives " and  grau IN (2,5" before the closing parenthesis.
            If Strings.Right(strSQLTpconta, 1) = "," Then
                strSQLTpconta = Strings.Left(strSQLTpconta, strSQLTpconta.Length - 1)
            End If
            ' If no grade is checked, the string still ends at the opening parenthesis. The export
            ' stops here, after ProcessarRelSaldos has already run.
            If Strings.Right(strSQLTpconta, 1) = "(" Then
                MsgBox("Selecione ao menos um grau antes de continuar.", MsgBoxStyle.Exclamation, "Atenção!")
                Exit Sub
            End If
            strSQLTpconta = strSQLTpconta & ")"

            If chkConta.Checked Then
                'Filtro por faixa de contas
                If rbFaixa.Checked Then
                    ' Excluding prompts and literals makes Text return only the typed digits. The
                    ' dot removal and digit filter then guarantee a bare number for the unquoted
                    ' comparison.
                    txtContaInicial.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
                    txtContaFinal.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals

                    If txtContaInicial.Text.Length > 0 Then
                        ' Both sides are compared as unsigned integers with dots removed. For
                        ' example, an initial value 1.2.03 becomes 1203 and matches accounts whose
                        ' dotless code is at least 1203.
                        strSQLFiltros = strSQLFiltros & " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)>=" & String.Concat(Replace(txtContaInicial.Text, ".", "").Where(AddressOf Char.IsDigit))
                    End If
                    If txtContaFinal.Text.Length > 0 Then
                        strSQLFiltros = strSQLFiltros & " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)<=" & String.Concat(Replace(txtContaFinal.Text, ".", "").Where(AddressOf Char.IsDigit))
                    End If
                    ' Restores the display format so the boxes show their dots again after the
                    ' query text has been read.
                    txtContaInicial.TextMaskFormat = MaskFormat.IncludeLiterals
                    txtContaFinal.TextMaskFormat = MaskFormat.IncludeLiterals


                Else
                    'Filtro por listview de contas
                    If lvConta.Items.Count > 0 Then
                        ' Unlike Exportar, this filters on conta_impressao text, not on the
                        ' account id, so every value is quoted.
                        strSQLFiltros = strSQLFiltros & " AND `conta_impressao` IN ("
                        For Each item As ListViewItem In lvConta.Items
                            'Captura o grau da conta
                            'destaca as contas superiores
                            Dim strContaGrau As String = ""
                            ' Adds every ancestor of each listed account. For example, 1.2.03
                            ' contributes '1', '1.2' and '1.2.03', so parent totals appear above
                            ' the chosen account. Repeated prefixes across items are harmless
                            ' inside IN.
                            Dim astrContas() As String = Split(item.SubItems(1).Text, ".")
                            For Each strContaAux As String In astrContas
                                strContaGrau = strContaGrau & strContaAux & "."
                                strSQLFiltros = strSQLFiltros & "'" & Strings.Left(strContaGrau, strContaGrau.Length - 1) & "', "
                            Next

                        Next
                        ' Removes the final ", " (two characters) left by the loop before closing
                        ' the list.
                        strSQLFiltros = Strings.Left(strSQLFiltros, strSQLFiltros.Length - 2)
                        strSQLFiltros = strSQLFiltros & ")"
                    End If

                End If

            End If

            'concatena valores
            strSQL = strSQL & strSQLFiltros & strSQLTpconta

            ' Sorting by conta_formatada keeps parents ahead of their children, because a prefix
            ' sorts before longer codes that start with it.
            strSQL = strSQL & " ORDER BY conta_formatada"
            'Fim da elaboração da consulta
            GravarPlanilhaSaldos(strSQL, dtpMesAno.Value, strLocalArquivoExcel, strSufixoFile)
        Else

            MsgBox("Selecione o local onde será salvo o arquivo antes de continuar.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Atenção!")
        End If
    End Sub

    Private Sub Exportar()

        Dim strSufixoFile As String = ""
        Dim strLocalArquivoExcel As String = ""
        'Escolhe o local do arquivo
        If fbd.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        strLocalArquivoExcel = fbd.SelectedPath

        If strLocalArquivoExcel.Length > 0 Then

            Dim strSQL As String
            ' With chkSemEncerramento checked, the period becomes the year followed by 13 instead
            ' of the picked month. For example, a picker year Y yields anomes=Y13.
            strSQL = "select * from saldo_bmp where anomes=" & IIf(chkSemEncerramento.Checked = False, Format(dtpMesAno.Value, "yyyyMM"), Year(dtpMesAno.Value) & "13")
            If chkSaldoZero.Checked = False Then
                ' Keeps a row if any of its four amounts is non-zero or it is flagged imprimir=1.
                ' Checking chkSaldoZero includes all rows.
                strSQL = strSQL & " and (saldo_anterior<>0 or debito<>0 or credito<>0 or saldo_atual<>0 or imprimir=1)"
            End If

            If rbRegulatorio.Checked = True Then
                strSQL = strSQL & " and tipo='R'"
                strSufixoFile = "_REGULATORIO_"
            ElseIf rbFiscal.Checked = True Then
                strSQL = strSQL & " and tipo='F'"
                strSufixoFile = "_FISCAL_"
            ElseIf rbSocietario.Checked = True Then
                strSQL = strSQL & " and tipo='S'"
                strSufixoFile = "_SOCIETARIO_"
            Else
                ' When none of the three named types is selected, it falls back to tipo '2' with
                ' its own file suffix.
                strSQL = strSQL & " and tipo='2'"
                strSufixoFile = "_FISCAL2_"
            End If

            If chkConta.Checked Then
                'Filtro por faixa de contas
                If rbFaixa.Checked Then
                    txtContaInicial.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
                    txtContaFinal.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals

                    If txtContaInicial.Text.Length > 0 Then
                        strSQL = strSQL & " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)>=" & String.Concat(Replace(txtContaInicial.Text, ".", "").Where(AddressOf Char.IsDigit))
                    End If
                    If txtContaFinal.Text.Length > 0 Then
                        strSQL = strSQL & " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)<=" & String.Concat(Replace(txtContaFinal.Text, ".", "").Where(AddressOf Char.IsDigit))
                    End If
                    txtContaInicial.TextMaskFormat = MaskFormat.IncludeLiterals
                    txtContaFinal.TextMaskFormat = MaskFormat.IncludeLiterals


                Else
                    'Filtro por listview de contas
                    If lvConta.Items.Count > 0 Then
                        ' Column 0 of each list item is joined unquoted, so the IN list holds bare
                        ' id_conta values. The trailing comma is cut right after the loop.
                        strSQL = strSQL & " and id_conta IN("
                        For Each item As ListViewItem In lvConta.Items
                            strSQL = strSQL & item.SubItems(0).Text & ","
                        Next
                        strSQL = Strings.Left(strSQL, strSQL.Length - 1)
                        strSQL = strSQL & ")"
                    End If

                End If

            End If

            strSQL = strSQL & " ORDER BY conta_formatada"


            Dim rstMovCont As New Recordset

            'BALANCETE VERIFICACAO (TODAS AS CONTAS - ANALITICAS E SINTETICAS)
            'verificar se existe lançamentos nas contas analiticas que nao estao no balancete
            Dim celina As Double = 4
            ' Running totals of debit and credit for grade 7 rows only, written below the data.
            Dim dblDebito As Double = 0, dblCredito As Double = 0
            Dim strTitulo As String = ""

            strTitulo = "BALANCETE "
            If rbFiscal.Checked Then strTitulo = strTitulo & "FISCAL "
            If rbRegulatorio.Checked Then strTitulo = strTitulo & "REGULATÓRIO "
            If rbSocietario.Checked Then strTitulo = strTitulo & "SOCIETÁRIO "
            ' If the fourth balance type is selected, no type word is added, and the title reads
            ' "BALANCETE MENSAL ANALÍTICO - MM/yyyy".
            strTitulo = strTitulo & "MENSAL ANALÍTICO - " & Format(dtpMesAno.Value, "MM/yyyy")

            ' Adds a backslash only if the chosen folder lacks one. The current timestamp makes
            ' each run produce a new file name, for example
            ' Balancete_MMyyyy_COMPANY_yyyyMMdd_HHmmss_FISCAL_.xlsx.
            strLocalArquivoExcel = strLocalArquivoExcel & IIf(Strings.Right(strLocalArquivoExcel, 1) = "\", "", "\") & "Balancete_" & Format(dtpMesAno.Value, "MMyyyy") & "_" & UCase(classPrincipal.strNomeEmpresa) & "_" & Format(Now(), "yyyyMMdd_HHmmss") & strSufixoFile & ".xlsx"

            Dim objEX As New GemBox.Spreadsheet.ExcelFile

            ' Only one sheet is added, so Worksheets(0) below always refers to it.
            objEX.Worksheets.Add("MESANO_" & Format(dtpMesAno.Value, "MMyyyy"))

            'Merge celulas
            objEX.Worksheets(0).Cells.GetSubrange("A1", "F1").Merged = True
            ' Rows 1 and 2 span the six data columns A to F, so the company name and the title
            ' center over the whole table.
            objEX.Worksheets(0).Cells.GetSubrange("A2", "F2").Merged = True

            'configura os estilos de tipos da celula
            objEX.Worksheets(0).Cells("A1").Style.Font.Size = 250
            objEX.Worksheets(0).Cells("A1").Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Center
            objEX.Worksheets(0).Cells("A1").Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight

            'Insere o nome da empresa mesclando as duas celulas
            objEX.Worksheets(0).Cells("A1").Value = modLocal.BuscarDadosEmpresa("razao_social")

            objEX.Worksheets(0).Cells("A2").Style.Font.Size = 300
            objEX.Worksheets(0).Cells("A2").Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Center
            objEX.Worksheets(0).Cells("A2").Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
            objEX.Worksheets(0).Cells("A2").Style.FillPattern.SetSolid(Color.Black)
            objEX.Worksheets(0).Cells("A2").Style.Font.Color = Color.White

            'Insere titulo do relatório
            objEX.Worksheets(0).Cells("A2").Value = strTitulo

            'MONTAR CABEÇALHO
            objEX.Worksheets(0).Cells("A4").Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Center
            objEX.Worksheets(0).Cells("A4").Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
            objEX.Worksheets(0).Cells("A4").Style.FillPattern.SetSolid(Color.Black)
            objEX.Worksheets(0).Cells("A4").Style.Font.Color = Color.White

            objEX.Worksheets(0).Cells("B4").Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Center
            objEX.Worksheets(0).Cells("B4").Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
            objEX.Worksheets(0).Cells("B4").Style.FillPattern.SetSolid(Color.Black)
            objEX.Worksheets(0).Cells("B4").Style.Font.Color = Color.White

            objEX.Worksheets(0).Cells("C4").Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Center
            objEX.Worksheets(0).Cells("C4").Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
            objEX.Worksheets(0).Cells("C4").Style.FillPattern.SetSolid(Color.Black)
            objEX.Worksheets(0).Cells("C4").Style.Font.Color = Color.White

            objEX.Worksheets(0).Cells("D4").Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Center
            objEX.Worksheets(0).Cells("D4").Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
            objEX.Worksheets(0).Cells("D4").Style.FillPattern.SetSolid(Color.Black)
            objEX.Worksheets(0).Cells("D4").Style.Font.Color = Color.White

            objEX.Worksheets(0).Cells("E4").Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Center
            objEX.Worksheets(0).Cells("E4").Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
            objEX.Worksheets(0).Cells("E4").Style.FillPattern.SetSolid(Color.Black)
            objEX.Worksheets(0).Cells("E4").Style.Font.Color = Color.White

            objEX.Worksheets(0).Cells("F4").Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Center
            objEX.Worksheets(0).Cells("F4").Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
            objEX.Worksheets(0).Cells("F4").Style.FillPattern.SetSolid(Color.Black)
            objEX.Worksheets(0).Cells("F4").Style.Font.Color = Color.White


            ' Columns A and B share the same label: A holds the printable account code and B the
            ' account description.
            objEX.Worksheets(0).Cells("A4").Value = "CONTA CONTÁBIL"
            objEX.Worksheets(0).Cells("B4").Value = "CONTA CONTÁBIL"
            objEX.Worksheets(0).Cells("C4").Value = "SALDO ANTERIOR"
            objEX.Worksheets(0).Cells("D4").Value = "DÉBITO"
            objEX.Worksheets(0).Cells("E4").Value = "CRÉDITO"
            objEX.Worksheets(0).Cells("F4").Value = "SALDO ATUAL"

            'Ajuste do tamanho das colunas
            objEX.Worksheets(0).Columns(0).Width = 6000
            objEX.Worksheets(0).Columns(1).Width = 15000
            objEX.Worksheets(0).Columns(2).Width = 3900
            objEX.Worksheets(0).Columns(3).Width = 3900
            objEX.Worksheets(0).Columns(4).Width = 3900
            objEX.Worksheets(0).Columns(5).Width = 3900

            ' If the query fails, the loop and totals are skipped, and the workbook is still saved
            ' with only the title and header rows.
            If classMySQL.Consultar(strSQL, rstMovCont, True, True) = True Then

                While rstMovCont.EOF = False

                    'verifica grau da conta para geração em negrito
                    If rstMovCont.Fields("grau").Value < 6 Then
                        objEX.Worksheets(0).Rows(Convert.ToInt16(celina)).Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
                    End If

                    celina = celina + 1
                    objEX.Worksheets(0).Cells("A" & celina).Value = rstMovCont.Fields("conta_impressao").Value
                    objEX.Worksheets(0).Cells("B" & celina).Value = rstMovCont.Fields("descricao_conta").Value
                    objEX.Worksheets(0).Cells("C" & celina).Value = rstMovCont.Fields("saldo_anterior").Value
                    objEX.Worksheets(0).Cells("C" & celina).Style.NumberFormat = "#,##0.00"
                    objEX.Worksheets(0).Cells("D" & celina).Value = rstMovCont.Fields("debito").Value
                    objEX.Worksheets(0).Cells("D" & celina).Style.NumberFormat = "#,##0.00"
                    objEX.Worksheets(0).Cells("E" & celina).Value = rstMovCont.Fields("credito").Value
                    objEX.Worksheets(0).Cells("E" & celina).Style.NumberFormat = "#,##0.00"
                    objEX.Worksheets(0).Cells("F" & celina).Value = rstMovCont.Fields("saldo_atual").Value
                    objEX.Worksheets(0).Cells("F" & celina).Style.NumberFormat = "#,##0.00"

                    ' Only grade 7 amounts are added. Rows of grades 1 to 6 in the same listing
                    ' are shown but not summed again.
                    If rstMovCont.Fields("grau").Value = 7 Then
                        dblDebito = dblDebito + rstMovCont.Fields("debito").Value
                        dblCredito = dblCredito + rstMovCont.Fields("credito").Value
                    End If

                    rstMovCont.MoveNext()
                End While

                'Fim dos lançamentos, apenas imprime os valores de verificação
                celina = celina + 1
                objEX.Worksheets(0).Cells("D" & celina).Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
                objEX.Worksheets(0).Cells("D" & celina).Value = dblDebito
                objEX.Worksheets(0).Cells("D" & celina).Style.NumberFormat = "#,##0.00"
                objEX.Worksheets(0).Cells("E" & celina).Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
                objEX.Worksheets(0).Cells("E" & celina).Value = dblCredito
                objEX.Worksheets(0).Cells("E" & celina).Style.NumberFormat = "#,##0.00"
            End If

            Try
                ' A save failure, such as a locked or unwritable path, is reported with only the
                ' file name. The exception detail is not shown.
                objEX.SaveXlsx(strLocalArquivoExcel)
                MsgBox("Arquivo " & strLocalArquivoExcel & " exportado com sucesso.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Exportado")
            Catch ex As Exception
                MsgBox("Erro ao exportar o arquivo " & strLocalArquivoExcel & ".", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Atenção")
            End Try
        Else

            MsgBox("Selecione o local onde será salvo o arquivo antes de continuar.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Atenção!")
        End If
    End Sub

    Private Sub chkConta_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkConta.CheckStateChanged
        ' Enabling the group also puts the cursor in the input that matches the chosen filter
        ' mode, with its text selected for overwriting.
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

    Private Sub btLimparContaInicial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparContaInicial.Click
        'Limpar os elementos relativos à conta contábil no case inicial
        txtContaInicial.Text = ""
    End Sub

    Private Sub btLimparContaFinal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparContaFinal.Click
        'Limpar os elementos relativos à conta contábil no case final
        txtContaFinal.Text = ""
    End Sub

    ''' <summary>
    ''' Clears the three fields tied to the single-account lookup. The accounts already added to
    ''' lvConta stay in the list.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimparConta.Click
        'Limpar os elementos relativos à conta contábil
        txtConta.Text = ""
        txtCodigoConta.Text = ""
        txtDescricao.Text = ""
    End Sub

    Private Sub txtContaInicial_GotFocus(sender As Object, e As System.EventArgs) Handles txtContaInicial.GotFocus, txtContaFinal.GotFocus
        ' Shared by both range boxes. sender is an Object, so SelectAll is resolved at run time on
        ' whichever box got focus.
        sender.SelectAll()
    End Sub

    Private Sub txtContaInicial_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtContaInicial.KeyDown
        Select Case e.KeyCode

            Case Keys.Enter
                ' Suppressing the key stops Enter from reaching the masked box as input once the
                ' range has been filled.
                e.SuppressKeyPress = True
                Dim strValor As String = classPrincipal.GetNumericFromString(txtContaInicial.Text)
                ' One typed prefix fills the whole 15-digit range. For example, 1203 gives
                ' 120300000000000 as the start and 120399999999999 as the end, so the range covers
                ' every account under that prefix.
                txtContaInicial.Text = strValor.PadRight(15, "0")
                txtContaFinal.Text = strValor.PadRight(15, "9")
                txtContaFinal.Select()
            Case Keys.F3
                ' F3 opens the same lookup as the search button by clicking it in code.
                btPesqContaInicial.PerformClick()
        End Select
    End Sub

End Class
