' Writes pipe-delimited I200 entry records, each followed by its I250 line records, to the shared
' arquivo writer for the period set in dtpDataInicial and dtpDataFinal. GerarArquivoI200_I250
' reads the CTB_DIARIO tables in the integracaoContabil schema and splits each header by the tipo
' of its ctb_apuracao accounts. For each split it writes an entry and a matching EF entry, and
' leaves the line records to GerarArquivoI250. GerarArquivoI200_I250_SPED reads diario and
' diario_det and writes its lines itself. Each record is built in lstrLayout, passed to
' AdicionaLinhaRegistro before being written and counted in pintQtdlinhasBlocoI.
Imports Modulos.classMySQL
Imports Modulos.classPrincipal

Partial Public Class frmExportacaoSPEDContab
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' For each header and apuracao tipo, writes an I200 with the tipo mapped to X or F and then
    ''' its lines. It then writes a second I200 typed EF and its lines, passing the original type
    ''' along so GerarArquivoI250 can reverse them.
    ''' </summary>
    Private Sub GerarArquivoI200_I250()
        Dim lstrSQL As String = ""
        Dim lrsBalancoSPED As New ADODB.Recordset
        Dim ldblValor As Double = 0
        Dim ldblTotallancamento As Double = 0
        Dim ldblValorPorTipo As Double = 0
        Dim ldblContaCredito As Double = 0

        ' The queries run inside a transaction that is opened here and committed after the loop.
        Executar("START TRANSACTION;", True, True, 0)

        ' VALOR_TOTAL counts debits as negative and credits as positive, so D 100 and C 30 give
        ' -70, while VALOR_TOTAL_BRUTO ignores sign. totalHeader is the signed total of the
        ' header's apuracao accounts across all tipos, totalcontrapartida sums its non-apuracao
        ' details, and contaContrapartida is its lowest-numbered non-apuracao account.
        lstrSQL = "SELECT COUNT(D.nr_conta) as QtdConta, H.ID_HEADER, H.DATA_LCTO, SUM(IF(D.tipo_lcto = 'D', -1, 1) * D.valor) AS VALOR_TOTAL, SUM(D.VALOR) AS VALOR_TOTAL_BRUTO, A.tipo, H.lcto_societario,"
        lstrSQL = lstrSQL & "    (SELECT SUM(IF(D1.tipo_lcto = 'D', -1, 1) * D1.valor)"
        lstrSQL = lstrSQL & "     FROM `" & integracaoContabil & "`.CTB_DIARIO_DETAILS D1"
        lstrSQL = lstrSQL & "     WHERE D1.id_header = d.id_header"
        lstrSQL = lstrSQL & "     AND EXISTS (SELECT * FROM `" & integracaoContabil & "`.ctb_apuracao A1 WHERE A1.conta = d1.nr_conta )) as totalHeader,"
        lstrSQL = lstrSQL & "    (SELECT SUM(D2.valor)"
        lstrSQL = lstrSQL & "     FROM `" & integracaoContabil & "`.CTB_DIARIO_DETAILS D2"
        lstrSQL = lstrSQL & "     WHERE D2.id_header = d.id_header"
        lstrSQL = lstrSQL & "     AND D2.nr_conta <> D.nr_conta"
        lstrSQL = lstrSQL & "     AND NOT EXISTS (SELECT * FROM `" & integracaoContabil & "`.ctb_apuracao A2 WHERE A2.conta = d2.nr_conta )) as totalcontrapartida,"
        lstrSQL = lstrSQL & "    (SELECT D3.nr_conta"
        lstrSQL = lstrSQL & "     FROM `" & integracaoContabil & "`.CTB_DIARIO_DETAILS D3 "
        lstrSQL = lstrSQL & "     WHERE D3.id_header = d.id_header"
        lstrSQL = lstrSQL & "     AND NOT EXISTS (SELECT * FROM `" & integracaoContabil & "`.ctb_apuracao A3 WHERE A3.conta = d3.nr_conta ) order by D3.nr_conta LIMIT 1) as contaContrapartida"
        lstrSQL = lstrSQL & " FROM `" & integracaoContabil & "`.CTB_DIARIO_HEADER H, `" & integracaoContabil & "`.CTB_DIARIO_DETAILS D, `" & integracaoContabil & "`.ctb_apuracao A "
        lstrSQL = lstrSQL & " WHERE H.ID_HEADER = D.ID_HEADER"
        lstrSQL = lstrSQL & " AND A.conta = D.nr_conta"
        lstrSQL = lstrSQL & " AND H.DATA_LCTO BETWEEN '" & Format(dtpDataInicial.Value, "yyyy-MM-dd") & "' AND '" & Format(dtpDataFinal.Value, "yyyy-MM-dd") & "'"
        ' Details whose history contains the closing-of-year text are left out of this export.
        lstrSQL = lstrSQL & " AND INSTR(D.desc_hp, 'ENCERRAMENTO DO EXERCÍCIO') = 0"
        ' Grouping by tipo can give two rows for one header, and ORDER BY A.tipo writes all groups
        ' of one tipo before the other.
        lstrSQL = lstrSQL & " GROUP BY H.ID_HEADER, A.tipo "
        lstrSQL = lstrSQL & " ORDER BY A.tipo"
        Consultar(lstrSQL, lrsBalancoSPED, True, True)

        If lrsBalancoSPED.RecordCount > 0 Then
            pstrMsgImportacao = "(I200: Lançamento Contábil)"
            Call AtualizarBarraProg(0, lrsBalancoSPED.RecordCount)

            While Not lrsBalancoSPED.EOF
                Dim lintQtdLcto As Double
                Dim lintQtdConta As Double
                Dim lintSomaLctoPorTipo As Double
                Dim ldblTotalLctoBruto As Double
                Dim lstrTipoLcto As String
                Dim totalContrapartida As Double
                Dim lstrContaContrapartida As String
                Dim lstrTipoLancamentoAnterior As String
                Dim lstrCodLancamento As String
                Dim lstrLctoSocietario As String

                lintSomaLctoPorTipo = ValidarCampo(lrsBalancoSPED.Fields("VALOR_TOTAL"))
                ldblTotalLctoBruto = ValidarCampo(lrsBalancoSPED.Fields("VALOR_TOTAL_BRUTO"))
                lintQtdConta = ValidarCampo(lrsBalancoSPED.Fields("QtdConta"))
                lintQtdLcto = ValidarCampo(lrsBalancoSPED.Fields("totalHeader"))
                totalContrapartida = ValidarCampo(lrsBalancoSPED.Fields("totalcontrapartida"))
                lstrContaContrapartida = ValidarCampo(lrsBalancoSPED.Fields("contaContrapartida"))
                lstrCodLancamento = ValidarCampo(lrsBalancoSPED.Fields("ID_HEADER"))
                lstrLctoSocietario = ValidarCampo(lrsBalancoSPED.Fields("lcto_societario"))
                lstrTipoLancamentoAnterior = ""

                lstrTipoLcto = ValidarCampo(lrsBalancoSPED.Fields("tipo"))
                ' Tipo E becomes X and any other tipo becomes F. This letter decides which
                ' apuracao tipo GerarArquivoI250 selects and whether the EF lines are reversed.
                lstrTipoLcto = IIf(lstrTipoLcto = "E", "X", "F")

                ' The entry value is the absolute net. When debits and credits cancel to 0, the
                ' gross sum is used instead, so D 40 and C 40 give 80.
                If lintSomaLctoPorTipo < 0 Then lintSomaLctoPorTipo = lintSomaLctoPorTipo * -1
                If lintSomaLctoPorTipo = 0 Then lintSomaLctoPorTipo = ldblTotalLctoBruto
                ' totalHeader is made non-negative so GerarArquivoI250 can compare it with the
                ' positive value and the counterpart total.
                If lintQtdLcto < 0 Then lintQtdLcto = lintQtdLcto * -1

                lstrLayout = "|I200"
                lstrLayout &= "|" & lstrCodLancamento
                lstrLayout &= "|" & Format(ValidarCampo(lrsBalancoSPED.Fields("DATA_LCTO")), "ddMMyyyy")
                lstrLayout &= "|" & FormatValorSped(lintSomaLctoPorTipo)
                lstrLayout &= "|" & lstrTipoLcto
                lstrLayout &= "|"
                Call AdicionaLinhaRegistro("I200")
                arquivo.WriteLine(lstrLayout)

                pintQtdlinhasBlocoI += 1
                ' Writes the lines for the F or X entry; no previous type is passed, so their D/C
                ' is kept as computed.
                GerarArquivoI250(lstrCodLancamento, lstrTipoLcto, lintSomaLctoPorTipo, lintQtdLcto, totalContrapartida, lstrContaContrapartida, lstrLctoSocietario, lintQtdConta)

                lstrLayout = "|I200"
                lstrLayout &= "|" & lstrCodLancamento
                lstrLayout &= "|" & Format(ValidarCampo(lrsBalancoSPED.Fields("DATA_LCTO")), "ddMMyyyy")
                lstrLayout &= "|" & FormatValorSped(lintSomaLctoPorTipo)
                lstrLayout &= "|" & "EF"
                lstrLayout &= "|"
                Call AdicionaLinhaRegistro("I200")
                arquivo.WriteLine(lstrLayout)

                pintQtdlinhasBlocoI += 1
                ' Same header, date and value, but typed EF. Passing lstrTipoLcto as the previous
                ' type makes GerarArquivoI250 pick the same apuracao tipo and, when it was F, flip
                ' each line's D/C.
                GerarArquivoI250(lstrCodLancamento, "EF", lintSomaLctoPorTipo, lintQtdLcto, totalContrapartida, lstrContaContrapartida, lstrLctoSocietario, lintQtdConta, lstrTipoLcto)

                ' DoEvents keeps the form responsive while the loop runs.
                System.Windows.Forms.Application.DoEvents()
                Call AtualizarBarraProg(1)
                lrsBalancoSPED.MoveNext()
            End While
        End If

        lrsBalancoSPED.Close()

        Executar("COMMIT;", True, True, 0)
    End Sub

    ''' <summary>
    ''' Writes the I250 lines for one header. When the header's apuracao total matches both the
    ''' counterpart total and the group value, each detail is written as stored. Otherwise the lines
    ''' are netted per account, and each one is followed by a balancing counterpart line.
    ''' </summary>
    Private Sub GerarArquivoI250(ByVal pCodLancamento As Integer, ByVal pTipoLancamento As String, ByVal pValorPorTipo As Double, ByVal pValorOriginal As Double, ByVal pTotalContrapartida As Double, ByVal pContaContrapartida As String, ByVal lpLctoSocietario As String, ByVal lQtdConta As Integer, Optional ByVal pTipoLancamentoAnterior As String = "")
        Dim lstrSQL As String = ""
        Dim lrsBalancoSPED As New ADODB.Recordset
        Dim lblnTemContrapartida As Boolean = False

        ' For example, value 70, apuracao total 70 and counterpart 70 keep the plain mode, while a
        ' counterpart of 50 switches to netted mode.
        If pValorOriginal <> pTotalContrapartida Or pValorOriginal <> pValorPorTipo Then lblnTemContrapartida = True

        lstrSQL = "SELECT D.nr_conta,"

        If lblnTemContrapartida Then
            lstrSQL = lstrSQL & " SUM(if(D.tipo_lcto = 'C', D.valor, 0)) as totalCredito, SUM(if(D.tipo_lcto = 'D', D.valor, 0))  as totalDebito,"
        Else
            lstrSQL = lstrSQL & " D.VALOR,"
        End If

        lstrSQL = lstrSQL & " REPLACE(trim(D.DESC_HP), '\r\n', '') as DESC_HP, D.TIPO_LCTO, A.conta"
        lstrSQL = lstrSQL & " FROM `" & integracaoContabil & "`.CTB_DIARIO_DETAILS D "
        ' The LEFT JOIN keeps details without an apuracao account in plain mode. In netted mode
        ' the A.tipo filter below limits the rows to apuracao accounts of one tipo.
        lstrSQL = lstrSQL & " LEFT JOIN `" & integracaoContabil & "`.ctb_apuracao A ON (D.nr_conta = A.conta)"
        lstrSQL &= " WHERE D.ID_HEADER = " & pCodLancamento

        'Contas Inibem a Chave Lcto Societário (Caso tenha no Header)
        If lpLctoSocietario = "S" Then
            ' For these two accounts the IF returns id_header = -1, which is false for a real
            ' header, so their rows are dropped when lcto_societario is S. Every other account
            ' gets true.
            lstrSQL = lstrSQL & " AND IF(D.nr_conta = '615.02.1.1.53.00.001' or D.nr_conta = '611.02.1.1.03.00.001', d.id_header = -1, true)"
        End If

        If lblnTemContrapartida Then
            If pTipoLancamento = "F" Or pTipoLancamentoAnterior = "F" Then
                lstrSQL = lstrSQL & " AND A.tipo = 'I'"
            Else
                lstrSQL = lstrSQL & " AND A.tipo = 'E'"
            End If

            lstrSQL = lstrSQL & " GROUP BY D.NR_CONTA"
        End If

        Consultar(lstrSQL, lrsBalancoSPED, True, True)

        If lrsBalancoSPED.RecordCount > 0 Then
            While Not lrsBalancoSPED.EOF
                Dim lstrNrConta As String
                Dim lstrCodConta As String
                Dim lstrTipoLcto As String
                Dim lintValor As Double

                lstrNrConta = ValidarCampo(lrsBalancoSPED.Fields("NR_CONTA"))
                lstrCodConta = ValidarCampo(lrsBalancoSPED.Fields("conta"))
                lstrTipoLcto = ValidarCampo(lrsBalancoSPED.Fields("tipo_lcto"))
                lintValor = 0
                If lblnTemContrapartida Then
                    Dim totalDebito As Double
                    Dim totalCredito As Double

                    totalDebito = ValidarCampo(lrsBalancoSPED.Fields("totalDebito"))
                    totalCredito = ValidarCampo(lrsBalancoSPED.Fields("totalCredito"))

                    ' Each account is netted to one side: credit 50 and debit 80 give D 30, and
                    ' equal totals give D 0.
                    If totalCredito > totalDebito Then
                        lintValor = totalCredito - totalDebito
                        lstrTipoLcto = "C"
                    Else
                        lintValor = totalDebito - totalCredito
                        lstrTipoLcto = "D"
                    End If

                    If lintValor < 0 Then lintValor = lintValor * -1
                Else
                    lintValor = ValidarCampo(lrsBalancoSPED.Fields("valor"))
                End If

                ' On EF entries, a row whose apuracao account comes back empty is written against
                ' the account typed in txtContrapartidaExpurgo.
                If pTipoLancamento = "EF" And lstrCodConta = "" Then
                    lstrNrConta = txtContrapartidaExpurgo.Text
                End If

                ' EF lines built from an F entry swap D and C, so they reverse the original lines.
                If pTipoLancamentoAnterior = "F" Then
                    If lstrTipoLcto = "D" Then
                        lstrTipoLcto = "C"
                    Else
                        lstrTipoLcto = "D"
                    End If
                End If

                lstrLayout = "|I250"
                lstrLayout &= "|" & lstrNrConta
                lstrLayout &= "|"
                lstrLayout &= "|" & FormatValorSped(IIf(lintValor < 0, lintValor * -1, lintValor))
                lstrLayout &= "|" & lstrTipoLcto
                lstrLayout &= "|"
                lstrLayout &= "|"
                lstrLayout &= "|" & Trim(lrsBalancoSPED.Fields("desc_hp").Value.ToString)
                lstrLayout &= "|"
                lstrLayout &= "|"
                AdicionaLinhaRegistro("I250")
                arquivo.WriteLine(lstrLayout)
                pintQtdlinhasBlocoI += 1

                'I250 - PARTIDA DO LCTO
                If lblnTemContrapartida Then
                    ' The balancing line carries the same amount on the opposite side, so each
                    ' pair nets to zero.
                    lstrTipoLcto = IIf(lstrTipoLcto = "D", "C", "D")

                    ' pContaContrapartida is a by-value parameter. Once it is replaced by the text
                    ' box account, it stays replaced for the remaining rows of this call.
                    If pTipoLancamento = "EF" Or pContaContrapartida = "" Then
                        pContaContrapartida = txtContrapartidaExpurgo.Text
                    End If

                    lstrLayout = "|I250"
                    lstrLayout &= "|" & pContaContrapartida
                    lstrLayout &= "|"
                    lstrLayout &= "|" & FormatValorSped(IIf(lintValor < 0, lintValor * -1, lintValor))
                    lstrLayout &= "|" & lstrTipoLcto
                    lstrLayout &= "|"
                    lstrLayout &= "|"
                    lstrLayout &= "|" & Trim(ValidarCampo(lrsBalancoSPED.Fields("desc_hp")))
                    lstrLayout &= "|"
                    lstrLayout &= "|"
                    AdicionaLinhaRegistro("I250")
                    arquivo.WriteLine(lstrLayout)
                    pintQtdlinhasBlocoI += 1
                End If

                lrsBalancoSPED.MoveNext()
            End While
        End If

        lrsBalancoSPED.Close()
    End Sub

    ''' <summary>
    ''' Exports from diario and diario_det. pTipo 1 writes ordinary entries typed N, one I200 per
    ''' diario id. Any other value writes the closing-of-year entries typed E under a single I200
    ''' for the whole period. Every detail row becomes one I250.
    ''' </summary>
    Private Sub GerarArquivoI200_I250_SPED(ByVal pTipo As Integer)
        Dim lstrSQL As String = ""
        Dim lrsBalancoSPED As New ADODB.Recordset
        Dim lrsLancamentoEnc As New ADODB.Recordset
        Dim ldblValor As Double = 0
        Dim ldblTotallancamento As Double = 0
        Dim ldblValorPorTipo As Double = 0
        Dim ldblContaCredito As Double = 0
        Dim lstrCodlancamentoAnterior As String = ""

        Executar("START TRANSACTION;", True, True, 0)

        ' totalLancamento sums every detail of the diario, whatever history text or account
        ' filters apply to the outer rows.
        lstrSQL = "select d.valor, c.id, data, deb_cred, descricao_historico_padrao, conta_formatada as conta, "
        lstrSQL &= "(SELECT SUM(d1.VALOR) "
        lstrSQL &= "FROM diario_det d1 "
        lstrSQL &= "WHERE d1.id_diario = c.id) AS totalLancamento "
        lstrSQL &= "FROM diario c, diario_det d "
        lstrSQL &= "WHERE c.id=d.`id_diario` "
        lstrSQL &= "AND DATA BETWEEN '" & Format(dtpDataInicial.Value, "yyyy-MM-dd") & "' AND '" & Format(dtpDataFinal.Value, "yyyy-MM-dd") & "' "
        lstrSQL &= "AND `c`.`tipo` IN ('R', 'S') "

        If pTipo = 1 Then
            lstrSQL &= "AND INSTR(d.`descricao_historico_padrao`, 'ENCERRAMENTO DO EXERCÍCIO') = 0 "
        Else
            lstrSQL &= "AND INSTR(d.`descricao_historico_padrao`, 'ENCERRAMENTO DO EXERCÍCIO') > 0 "
        End If

        If chkIgnorarContas4e5.Checked Then
            ' The checkbox drops accounts starting with 4 or 5 from the lines, but not from
            ' totalLancamento or the closing total.
            lstrSQL &= "AND LEFT(`conta_formatada`, 1) NOT IN ('4', '5') "
        End If
        ' Ordering by id keeps each entry's details together, which the change-of-id check below
        ' needs in order to write one header per entry.
        lstrSQL &= "ORDER BY c.id "

        Consultar(lstrSQL, lrsBalancoSPED, True, True)

        If lrsBalancoSPED.RecordCount > 0 Then
            pstrMsgImportacao = "(I200: Lançamento Contábil)"
            Call AtualizarBarraProg(0, lrsBalancoSPED.RecordCount)

            While Not lrsBalancoSPED.EOF
                Dim lintQtdLcto As Double
                Dim lstrCodLancamento As String
                Dim lstrTipoLancamento As String
                Dim lintValor As Double
                Dim lstrCodConta As String
                Dim lstrTipoHeader As String

                lintQtdLcto = ValidarCampo(lrsBalancoSPED.Fields("totalLancamento"))
                lstrCodLancamento = ValidarCampo(lrsBalancoSPED.Fields("id"))
                lstrTipoLancamento = ValidarCampo(lrsBalancoSPED.Fields("deb_cred"))
                lintValor = ValidarCampo(lrsBalancoSPED.Fields("valor"))
                lstrCodConta = ValidarCampo(lrsBalancoSPED.Fields("conta"))
                lstrTipoHeader = IIf(pTipo = 1, "N", "E")

                If lstrCodLancamento <> lstrCodlancamentoAnterior Then
                    ' With pTipo 2 only the first id gets a header, so all closing details of the
                    ' period are listed under it.
                    If pTipo = 1 Or lstrCodlancamentoAnterior = "" Then
                        'Buscar Valor de Encerramento do Exercício
                        If pTipo = 2 Then
                            ' For that single header, the value is recomputed over all closing
                            ' details in the period rather than taken from one diario.
                            lstrSQL = "SELECT SUM(`d`.`valor`) AS totalLancamento "
                            lstrSQL &= "FROM `diario` `c`, `diario_det` `d` "
                            lstrSQL &= "WHERE `c`.`id` = `d`.`id_diario` "
                            lstrSQL &= "AND `data` BETWEEN '" & Format(dtpDataInicial.Value, "yyyy-MM-dd") & "' AND '" & Format(dtpDataFinal.Value, "yyyy-MM-dd") & "' "
                            lstrSQL &= "AND `c`.`tipo` IN ('R', 'S') "
                            lstrSQL &= "AND INSTR(`d`.`descricao_historico_padrao`, 'ENCERRAMENTO DO EXERCÍCIO') > 0 "

                            Consultar(lstrSQL, lrsLancamentoEnc, True, True)

                            If lrsLancamentoEnc.RecordCount > 0 Then
                                lintQtdLcto = ValidarCampo(lrsLancamentoEnc.Fields("totalLancamento"))
                            End If
                            lrsLancamentoEnc.Close()
                        End If

                        lstrLayout = "|I200"
                        lstrLayout &= "|" & lstrCodLancamento
                        lstrLayout &= "|" & Format(ValidarCampo(lrsBalancoSPED.Fields("data")), "ddMMyyyy")
                        ' The total includes both sides, so half of it is the entry value: debits
                        ' 500 plus credits 500 give 1000, written as 500.
                        lstrLayout &= "|" & FormatValorSped(lintQtdLcto / 2)
                        lstrLayout &= "|" & lstrTipoHeader
                        lstrLayout &= "|"
                        ' This I200 ends with one more empty field than those written by
                        ' GerarArquivoI200_I250.
                        lstrLayout &= "|"
                        Call AdicionaLinhaRegistro("I200")
                        arquivo.WriteLine(lstrLayout)
                        pintQtdlinhasBlocoI += 1
                    End If

                    ' This is updated even when no header is written, which is how pTipo 2 avoids
                    ' writing a second header.
                    lstrCodlancamentoAnterior = lstrCodLancamento
                End If

                'I250
                lstrLayout = "|I250"
                lstrLayout &= "|" & lstrCodConta
                lstrLayout &= "|"
                lstrLayout &= "|" & FormatValorSped(IIf(lintValor < 0, lintValor * -1, lintValor))
                ' deb_cred is written as stored, and the amount is written as its absolute value.
                lstrLayout &= "|" & lstrTipoLancamento
                lstrLayout &= "|"
                lstrLayout &= "|"
                lstrLayout &= "|" & Trim(ValidarCampo(lrsBalancoSPED.Fields("descricao_historico_padrao")))
                lstrLayout &= "|"
                lstrLayout &= "|"
                AdicionaLinhaRegistro("I250")
                arquivo.WriteLine(lstrLayout)
                pintQtdlinhasBlocoI += 1

                System.Windows.Forms.Application.DoEvents()
                Call AtualizarBarraProg(1)
                lrsBalancoSPED.MoveNext()
            End While
        End If

        lrsBalancoSPED.Close()

        ' Closes the transaction opened before the query.
        Executar("COMMIT;", True, True, 0)
    End Sub
End Class
