' Writes the signatory record J932 and the Block J total, the FCONT-only Block M, and the opening
' of Block 9 of a pipe-delimited SPED/FCONT export. Each routine builds a line in the shared
' lstrLayout, registers its record type with AdicionaLinhaRegistro, writes the line through the
' shared arquivo writer and bumps its block's line counter. The closing records J990 and M990 bump
' their counter before writing, so each total counts itself. Block M reads balances and journal
' entries from the database named by integracaoContabil. Block 9 has to run last, because 9900
' lists the record tallies gathered by all earlier calls.
Imports Modulos.classPrincipal
Imports Modulos.classMySQL

Partial Public Class frmExportacaoSPEDContab
    Inherits System.Windows.Forms.Form

#Region "BLOCO J"

    ''' <summary>
    ''' Builds one J932 line from the ECD form's signatory fields. For versions 5.00 and 6.00 it
    ''' also builds a second J932 line for the accountant. It returns the last line built.
    ''' </summary>
    Private Function RegistroJ932() As String
        'Dados do Contador/Procurador da Pessoa Jurídica
        lstrLayout = "|J932"

        ' An empty signatory name falls back to the director's name. A name of only spaces is not
        ' empty, so it is trimmed to an empty field instead of falling back.
        lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtNomeSignatario_J932.Text), Trim(txtNomeDiretor.Text), Trim(frmExportacaoECD.txtNomeSignatario_J932.Text))

        lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtCpfCnpj_J932.Text), Trim(txtCpfDiretor.Text), Trim(frmExportacaoECD.txtCpfCnpj_J932.Text))

        lstrLayout &= "|" & Trim(frmExportacaoECD.txtQualificacao_J932.Text)

        ' A blank qualification code is written as "910".
        lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtCodQualifAssinante_J932.Text), "910", Trim(frmExportacaoECD.txtCodQualifAssinante_J932.Text))

        lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtNumInscrCRC_J932.Text), "", Trim(frmExportacaoECD.txtNumInscrCRC_J932.Text))

        lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtEmail_J932.Text), "", Trim(frmExportacaoECD.txtEmail_J932.Text))

        If pTipoArquivo = "SPED" Then

            ' IIf evaluates both branches, so the company phone is looked up even when the form
            ' has one. Both values lose "()-. " characters, so "(12) 3456-7890" becomes
            ' "1234567890".
            lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtTelefone_J932.Text), RetirarCaracter(BuscarDadosEmpresa("fone"), "()-. "), RetirarCaracter(Trim(frmExportacaoECD.txtTelefone_J932.Text), "()-. "))

            ' Versions 2.00 and 3.00 write a literal "SC" and four empty fields. Versions 5.00 to
            ' 8.00 write the company UF, two empty fields and "N". Any other version takes the CRC
            ' UF, sequence number and validity date from the form.
            If pVersaoArquivo = "2.00" Then
                lstrLayout &= "|SC"
                lstrLayout &= "|"
                lstrLayout &= "|"
                lstrLayout &= "|"
                lstrLayout &= "|"
            ElseIf pVersaoArquivo = "3.00" Then
                lstrLayout &= "|SC"
                lstrLayout &= "|"
                lstrLayout &= "|"
                lstrLayout &= "|"
                lstrLayout &= "|"
            ElseIf pVersaoArquivo = "5.00" Then
                lstrLayout &= "|" & BuscarDadosEmpresa("uf")
                lstrLayout &= "|"
                lstrLayout &= "|"
                lstrLayout &= "|N|"
            ElseIf pVersaoArquivo = "6.00" Then
                lstrLayout &= "|" & BuscarDadosEmpresa("uf")
                lstrLayout &= "|"
                lstrLayout &= "|"
                lstrLayout &= "|N|"
            ElseIf pVersaoArquivo = "7.00" Then
                lstrLayout &= "|" & BuscarDadosEmpresa("uf")
                lstrLayout &= "|"
                lstrLayout &= "|"
                lstrLayout &= "|N|"
            ElseIf pVersaoArquivo = "8.00" Then
                lstrLayout &= "|" & BuscarDadosEmpresa("uf")
                lstrLayout &= "|"
                lstrLayout &= "|"
                lstrLayout &= "|N|"
            Else
                lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.cboUFCRC_J932.SelectedItem), "", Trim(frmExportacaoECD.cboUFCRC_J932.SelectedItem))
                lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtNumSeqCRC_J932.Text), "", Trim(frmExportacaoECD.txtNumSeqCRC_J932.Text))
                ' The date is written as day, month and four-digit year with no separators.
                lstrLayout &= "|" & Format(frmExportacaoECD.dtpDataValCRC_J932.Value, "ddMMyyyy")
                lstrLayout &= "|"
            End If
        Else
            ' Outside SPED, nothing follows the e-mail field except the closing pipe.
            lstrLayout &= "|"
        End If

        ' Each line is registered, then written, then counted. J990 later reports this counter.
        AdicionaLinhaRegistro("J932")
        arquivo.WriteLine(lstrLayout)
        pintQtdlinhasBlocoJ += 1

        ' The extra accountant line carries the company CNPJ stripped of ".-/" and the fixed
        ' qualification "CONTADOR" with code "001".
        If pVersaoArquivo = "5.00" Or pVersaoArquivo = "6.00" Then
            lstrLayout = "|J932"
            lstrLayout &= "|" & txtNomeContador.Text
            lstrLayout &= "|" & RetirarCaracter(BuscarDadosEmpresa("cnpj"), ".-/")
            lstrLayout &= "|" & "CONTADOR"
            lstrLayout &= "|" & "001"
            lstrLayout &= "|"
            lstrLayout &= "|" & txtEmail.Text
            lstrLayout &= "|" & RetirarCaracter(BuscarDadosEmpresa("fone"), "()-. ")
            lstrLayout &= "|"
            lstrLayout &= "|"
            lstrLayout &= "|"
            lstrLayout &= "|"
            AdicionaLinhaRegistro("J932")
            arquivo.WriteLine(lstrLayout)
            pintQtdlinhasBlocoJ += 1
        End If

        Return lstrLayout

    End Function

    ''' <summary>
    ''' The counter is incremented before the line is written, so the total includes J990 itself. If
    ''' Block J held 4 lines, J990 reports 5.
    ''' </summary>
    Private Function RegistroJ990() As String
        'Totalizacao do Bloco J
        pintQtdlinhasBlocoJ += 1

        lstrLayout = "|J990"
        lstrLayout &= "|" & pintQtdlinhasBlocoJ
        lstrLayout &= "|"

        AdicionaLinhaRegistro("J990")
        arquivo.WriteLine(lstrLayout)

        Return lstrLayout
    End Function

#End Region

#Region "BLOCO M - (Para FCONT)"

    ''' <summary>
    ''' Runs only for FCONT. The order matters because M990 totals pintQtdlinhasBlocoM, which each
    ''' earlier call increments.
    ''' </summary>
    Private Sub BlocoM()
        If pTipoArquivo = "FCONT" Then
            'Abertura do Bloco M
            RegistroM001()

            'Regime de apropriacao da Receita e dos Custos - FCONT linha 17
            RegistroM020()

            'Saldos antes da apuração do Resultado - FCONT linha 18
            RegistroM025()

            'Apuração do Resultado (Originais) - FCONT linha 19
            RegistroM030()

            'Totalizacao do Bloco M
            RegistroM990()
        End If
    End Sub

    ''' <summary>
    ''' Writes "0" in the indicator field and counts the line.
    ''' </summary>
    Private Function RegistroM001() As String
        'Abertura do Bloco M
        pintQtdlinhasBlocoM += 1

        lstrLayout = "|M001"
        lstrLayout &= "|0"
        lstrLayout &= "|"

        AdicionaLinhaRegistro("M001")
        arquivo.WriteLine(lstrLayout)

        Return lstrLayout
    End Function

    ''' <summary>
    ''' Every field is a constant, with no form or database input.
    ''' </summary>
    Private Function RegistroM020() As String
        'Regime de apropriacao da Receita e dos Custos
        lstrLayout = "|M020"
        lstrLayout &= "|10"
        lstrLayout &= "|0"
        lstrLayout &= "|"
        lstrLayout &= "|"
        lstrLayout &= "|"
        lstrLayout &= "|"
        lstrLayout &= "|A"
        lstrLayout &= "|1"
        lstrLayout &= "|"
        lstrLayout &= "|"
        lstrLayout &= "|"

        AdicionaLinhaRegistro("M020")
        arquivo.WriteLine(lstrLayout)
        pintQtdlinhasBlocoM += 1

        Return lstrLayout
    End Function

    ''' <summary>
    ''' Writes one M025 line per grade-7 account below 400 that has any movement or balance in the
    ''' selected period.
    ''' </summary>
    Private Function RegistroM025() As String
        Dim pstrSQL As String = ""
        Dim rstDados As New ADODB.Recordset
        Dim rstSaldos As New ADODB.Recordset
        Dim pvlDebito As Double = 0
        Dim pvlCredito As Double = 0
        Dim pSaldoAnt As Double = 0
        Dim pconta, pcontaimp As String
        pconta = ""

        ' The reads run inside one transaction, which is committed after the account loop.
        pstrSQL = "START TRANSACTION;"
        Executar(pstrSQL, True, True)
        ' GROUP BY gives one row per account, and the order by account fixes the order of the
        ' output lines.
        pstrSQL = "SELECT * FROM `" & integracaoContabil & "`.ctb_plano_contas where conta < 400 GROUP BY CONTA ORDER BY conta  "

        Consultar(pstrSQL, rstDados, True, True)
        If rstDados.RecordCount > 0 Then
            pstrMsgImportacao = "(M025: Saldos Iniciais das Contas Patrimoniais)"
            AtualizarBarraProg(0, rstDados.RecordCount)
            Do While rstDados.EOF = False
                pSaldoAnt = 0
                pvlDebito = 0
                pvlCredito = 0

                pconta = ValidarCampo(rstDados.Fields("conta"))
                ' The reference account comes from the FCONT column or the ECD column, depending
                ' on the file type.
                If pTipoArquivo = "FCONT" Then
                    pcontaimp = rstDados.Fields("conta_receita_fcont").Value.ToString
                Else
                    pcontaimp = rstDados.Fields("conta_receita_ecd").Value.ToString
                End If

                pstrSQL = "SELECT * FROM `" & integracaoContabil & "`.ctb_saldos_societario"
                pstrSQL &= " WHERE periodo BETWEEN '" & Format(dtpDataInicial.Value, "yyyy-MM-dd") & "' AND '" & Format(dtpDataFinal.Value, "yyyy-MM-dd") & "'"
                pstrSQL &= " AND conta = '" & pconta & "'"
                pstrSQL &= " ORDER BY periodo"
                Consultar(pstrSQL, rstSaldos, True, True)
                ' Rows are ordered by period, so the opening balance comes from the earliest
                ' period. Debits and credits are summed over all rows.
                If rstSaldos.RecordCount > 0 Then
                    pSaldoAnt = ValidarCampo(rstSaldos.Fields("saldoanterior"))
                    Do While rstSaldos.EOF = False

                        pvlDebito = pvlDebito + ValidarCampo(rstSaldos.Fields("debito"))
                        pvlCredito = pvlCredito + ValidarCampo(rstSaldos.Fields("credito"))

                        rstSaldos.MoveNext()
                    Loop
                End If

                ' rstSaldos is reused for the next query, so it must be closed first.
                rstSaldos.Close()

                ' Lines are written only for accounts at grade "7". The sums above are still
                ' computed for the other grades.
                If ValidarCampo(rstDados.Fields("grau")) = "7" Then
                    Dim pSaldoAtu As Double = 0
                    pSaldoAtu = 0

                    pstrSQL = "SELECT * FROM `" & integracaoContabil & "`.ctb_saldos_societario"
                    pstrSQL &= " WHERE periodo BETWEEN '" & Format(dtpDataInicial.Value, "yyyy-MM-dd") & "' AND '" & Format(dtpDataFinal.Value, "yyyy-MM-dd") & "'"
                    pstrSQL &= " AND conta = '" & pconta & "'"
                    ' The closing balance comes from the latest period only.
                    pstrSQL &= " ORDER BY periodo DESC LIMIT 1"
                    Consultar(pstrSQL, rstSaldos, True, True)
                    If rstSaldos.RecordCount > 0 Then
                        pSaldoAtu = ValidarCampo(rstSaldos.Fields("saldoatual"))
                    End If

                    rstSaldos.Close()

                    ' The debit and credit sums are used only in this test and are never written.
                    If pvlDebito <> 0 Or pvlCredito <> 0 Or pSaldoAnt <> 0 Or pSaldoAtu <> 0 Then
                        If pconta = "113.01.4.1.08.00.017" Then
                            'passou por aqui, se for para gerar 400 no FCONT, verificar @ valor da depreciação acumulada

                            pconta = pconta
                        End If

                        lstrLayout = "|M025"
                        lstrLayout = lstrLayout & "|" & pconta 'COD_CTA_REF - a conta ficara como no arquivo ctb_plano_contas_aux (qdo for FCONT conta na 7a. linha e qdo SPED nas colunas ECD_COD_CTA, ECD_COD_CTA_ANaux)
                        lstrLayout = lstrLayout & "|" 'COD_CCUS - Codigo da tabela de Centro de Custos
                        lstrLayout = lstrLayout & "|" & pcontaimp 'COD_CTA_B - Demonstracao Resultado Antes de Tributos, conta na 17a. linha para FCONT, na ECD nao ha
                        ' Balances are written unsigned, with the sign in the indicator. An
                        ' opening balance of -1500.5 is written as 1500.5 with "C". Zero or
                        ' positive gives "D".
                        lstrLayout = lstrLayout & "|" & FormatValorSped(IIf(pSaldoAnt < 0, pSaldoAnt * -1, pSaldoAnt)) 'VL_SLD_INI
                        lstrLayout = lstrLayout & "|" & IIf(pSaldoAnt >= 0, "D", "C") 'IND_DC_INI
                        lstrLayout = lstrLayout & "|" & FormatValorSped(IIf(pSaldoAtu < 0, pSaldoAtu * -1, pSaldoAtu)) 'VL_SLD_FIN
                        lstrLayout = lstrLayout & "|" & IIf(pSaldoAtu >= 0, "D", "C") 'IND_DC_FIN
                        lstrLayout = lstrLayout & "|" 'REF_SPED
                        AdicionaLinhaRegistro("M025")
                        arquivo.WriteLine(lstrLayout)
                        pintQtdlinhasBlocoM += 1
                    End If
                End If

                ' DoEvents keeps the form responsive during the long loop.
                Application.DoEvents()
                AtualizarBarraProg(1, 0)

                rstDados.MoveNext()
            Loop
        End If

        ' A failure to close is ignored, so the COMMIT still runs.
        Try
            rstDados.Close()
        Catch ex As Exception

        End Try
        pstrSQL = "COMMIT;"
        Executar(pstrSQL, True, True)

        Return lstrLayout
    End Function

    ''' <summary>
    ''' Writes one M030 result line per period: a single line for annual, four lines for quarterly.
    ''' </summary>
    Private Function RegistroM030() As String
        Dim pstr As String = ""
        Dim rstCTB As New ADODB.Recordset
        Dim pLucroPrejuizo As Double = 0
        Dim pvlDebito As Double = 0
        Dim pvlCredito As Double = 0
        Dim pNumVezesgeraM030 As Integer = 0
        'fcont linha 19

        If cmbApuracao.SelectedIndex = 1 Then
            'Houve trimestres
            pNumVezesgeraM030 = 3
        Else
            'Anual
        End If

        Dim pdataini As Date = dtpDataInicial.Value
        Dim pdatafin As Date = dtpDataFinal.Value


        ' SelectedIndex 1 sets the upper bound to 3, giving passes 0 to 3. Any other index gives a
        ' single pass.
        For i As Integer = 0 To pNumVezesgeraM030

            'ajusto a data ini e fim p/ cada trimestre
            pdataini = CDate(dtpDataInicial.Text).AddMonths(3 * i)
            ' Each window spans three months minus one day. With a start of 1 January, pass 0 runs
            ' from 01/01 to 31/03 and pass 1 from 01/04 to 30/06.
            pdatafin = pdataini.AddMonths(2)
            'peguei o ultimo dia do trimestre, passei para o primeiro dia do mês seguinte e desconto 1 dia
            pdatafin = pdatafin.AddMonths(1).AddDays(-1)

            ' Debits count positive and credits negative. The separate D and C sums decide the
            ' indicator.
            pstr = "SELECT SUM(IF(D.tipo_lcto = 'D', 1, -1) * D.valor) AS VALOR_TOTAL, "
            pstr = pstr & " SUM(IF(D.tipo_lcto = 'D', D.valor, 0)) AS VALOR_D,"
            pstr = pstr & " SUM(IF(D.tipo_lcto = 'C', D.valor, 0)) AS VALOR_C"
            pstr = pstr & " FROM `" & integracaoContabil & "`.CTB_DIARIO_HEADER H, `" & integracaoContabil & "`.CTB_DIARIO_DETAILS D"
            pstr = pstr & " WHERE H.ID_HEADER = D.ID_HEADER "
            ' Only entries on accounts starting with 6 are summed. Entries whose history text
            ' contains the year-end closing phrase are excluded.
            pstr = pstr & " AND LEFT(D.nr_conta, 1) = 6"
            pstr = pstr & " AND H.DATA_LCTO BETWEEN '" & Format(pdataini, "yyyy-MM-dd") & "' AND '" & Format(pdatafin, "yyyy-MM-dd") & "'"
            pstr = pstr & " AND INSTR(D.desc_hp, 'ENCERRAMENTO DO EXERCÍCIO') = 0"
            Consultar(pstr, rstCTB, True, True)
            If rstCTB.RecordCount > 0 Then
                pLucroPrejuizo = ValidarCampo(rstCTB.Fields("VALOR_TOTAL"))
                pvlDebito = ValidarCampo(rstCTB.Fields("VALOR_D"))
                pvlCredito = ValidarCampo(rstCTB.Fields("VALOR_C"))
                ' The total is written unsigned. Its direction comes from comparing debits with
                ' credits.
                If pLucroPrejuizo < 0 Then
                    pLucroPrejuizo = pLucroPrejuizo * -1
                End If
            End If
            rstCTB.Close()

            pintQtdlinhasBlocoM += 1

            lstrLayout = "|M030"
            If cmbApuracao.SelectedIndex = 0 Then
                lstrLayout = lstrLayout & "|A00" 'Apuração anual
            Else
                ' In VB, + binds tighter than &, so pass 0 gives "T01" and pass 3 gives "T04".
                lstrLayout = lstrLayout & "|T0" & i + 1 'Apuração do T0 "I+1"
            End If

            lstrLayout = lstrLayout & "|" & FormatValorSped(pLucroPrejuizo)
            ' Equal debit and credit totals give "C".
            lstrLayout = lstrLayout & "|" & IIf(pvlDebito > pvlCredito, "D", "C")
            lstrLayout = lstrLayout & "|" 'ORIGEM
            AdicionaLinhaRegistro("M030")
            arquivo.WriteLine(lstrLayout)

        Next

        Return lstrLayout
    End Function

    ''' <summary>
    ''' The total counts M990 itself. For example, M001, M020, three M025 lines and four M030 lines
    ''' give 9, and M990 reports 10.
    ''' </summary>
    Private Function RegistroM990() As String
        pintQtdlinhasBlocoM += 1

        lstrLayout = "|M990"
        lstrLayout = lstrLayout & "|" & pintQtdlinhasBlocoM
        lstrLayout = lstrLayout & "|"

        AdicionaLinhaRegistro("M990")
        arquivo.WriteLine(lstrLayout)

        Return lstrLayout
    End Function

#End Region

#Region "BLOCO 9 - Linha 82 do Layout FCONT"

    ''' <summary>
    ''' 9900 must run before 9990 and 9999, since it lists the tallies of every record, including
    ''' those two.
    ''' </summary>
    Private Sub Bloco9()
        Registro9001()
        Registro9900()
        Registro9990()
        Registro9999()
    End Sub

    ''' <summary>
    ''' Writes "0" in the indicator field and counts the line.
    ''' </summary>
    Private Function Registro9001() As String
        pintQtdlinhasBloco9 += 1

        lstrLayout = "|9001"
        lstrLayout &= "|" & 0
        lstrLayout &= "|"

        AdicionaLinhaRegistro("9001")
        arquivo.WriteLine(lstrLayout)

        Return lstrLayout
    End Function

    ''' <summary>
    ''' Writes one 9900 line per record type tallied in tmp_registro, ordered by id, then a closing
    ''' 9900 line for the 9900 records themselves.
    ''' </summary>
    Private Sub Registro9900()
        Dim pstrSQL As String = ""
        Dim pstrWhere As String = ""
        Dim rst As New ADODB.Recordset
        Dim pintQtdLinhasRegistro9900 As Integer = 0


        ' The Block 9 counter rises once here before any line is written, in addition to the
        ' per-line increments below.
        pintQtdlinhasBloco9 += 1
        ' 9990 and 9999 are registered now, before the tally is read, because their lines are
        ' written only after this listing.
        AdicionaLinhaRegistro("9990")
        AdicionaLinhaRegistro("9999")

        pstrWhere &= "SELECT id, qtdade"
        pstrWhere &= " FROM tmp_registro"
        pstrWhere &= " ORDER BY id"
        Consultar(pstrWhere, rst, True, True)
        If rst.RecordCount > 0 Then
            Do While rst.EOF = False
                ' These registrations happen after the query has been read, so the listing holds
                ' no 9900 row. The closing line below supplies that count.
                AdicionaLinhaRegistro("9900")
                pintQtdLinhasRegistro9900 += 1

                lstrLayout = "|9900"
                lstrLayout = lstrLayout & "|" & ValidarCampo(rst.Fields("id"))
                lstrLayout = lstrLayout & "|" & ValidarCampo(rst.Fields("qtdade"))
                lstrLayout = lstrLayout & "|"

                arquivo.WriteLine(lstrLayout)
                pintQtdlinhasBloco9 += 1

                rst.MoveNext()
            Loop

            '9900
            AdicionaLinhaRegistro("9900")
            ' The count includes the closing line itself. If 25 rows were listed, the line is
            ' "|9900|9900|26|". When tmp_registro is empty, no 9900 line is written at all.
            pintQtdLinhasRegistro9900 += 1

            lstrLayout = "|9900"
            lstrLayout = lstrLayout & "|" & "9900"
            lstrLayout = lstrLayout & "|" & pintQtdLinhasRegistro9900
            lstrLayout = lstrLayout & "|"

            arquivo.WriteLine(lstrLayout)
            pintQtdlinhasBloco9 += 1
        End If
    End Sub

#End Region


End Class
