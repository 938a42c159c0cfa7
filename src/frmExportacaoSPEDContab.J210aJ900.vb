' Writes the block J records of a SPED accounting export to the shared writer arquivo. These are
' J210 lines with prior-year and current balances per referential DMPL group, J215 lines with each
' group's diary entries of tipo R or S for the year, and the J900 closing term. Every method
' writes only when pTipoArquivo is SPED. The J210 and J215 methods walk the DMPL rows of
' plano_contas_referencial in id order, query balances or diary entries through consultar into
' ADODB recordsets, and build pipe-delimited lines, taking the year from dtpDataFinal and
' qualifying tables with strBD_PlanoContas. Each written line is preceded by a call to
' AdicionaLinhaRegistro with its record name, raises pintQtdlinhasBlocoJ and is left in the shared
' field lstrLayout. RegistroJ210 gets each prior-year balance from BuscaSaldoAnterior.
Imports Modulos
Imports System.Data.SqlClient
Imports Apoio.UI.CSharp.GeradorSQL.Comandos
Imports Modulos.classMySQL
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Text.RegularExpressions
Imports System.Security.Cryptography
Imports Modulos.classValidacao
Imports ADODB
Imports System.IO.Path
Imports Apoio.UI.CSharp.GeradorSQL

Partial Public Class frmExportacaoSPEDContab
    Inherits System.Windows.Forms.Form

    '/************************************************************************************
    'OBJETIVO: Gerar o registro J210 do arquivo SPED
    '/************************************************************************************

    Private Function RegistroJ210() As String

        Dim lstrSQL As String = ""
        Dim rsConsulta As New ADODB.Recordset
        Dim rsLinhas As New ADODB.Recordset
        Dim strCodAgl As String = ""
        Dim vlrDebCred As Double = 0
        Dim vlrCred As Double = 0
        Dim strCodAglLP As String = ""
        Dim vlrSaldoAntDevedor As Double = 0

        '/************************************************************************************
        '*Leitura das contas referenciais da DMPL e gravação do registro J210 no 
        '*arquivo sped.
        '/************************************************************************************

        If pTipoArquivo = "SPED" Then


            ' Each DMPL row drives one pass of the loop, and rows come back ordered by id, so the
            ' J210 lines are written in that order.
            lstrSQL = "Select DISTINCT * FROM " & "" & strBD_PlanoContas & "" & ".plano_contas_referencial WHERE tipo = 'DMPL'  ORDER BY id  "
            consultar(lstrSQL, rsConsulta, True, True)

            ' With no DMPL rows nothing is written and the progress bar is never started.
            If rsConsulta.RecordCount > 0 Then
                pstrMsgImportacao = "(J210: Demonstração do Resultado do Exercício)"

                ' The progress bar is started with the DMPL row count and then advanced with 1, 0
                ' once per row, including rows skipped further down.
                Call AtualizarBarraProg(0, rsConsulta.RecordCount)

                Do While rsConsulta.EOF = False

                    ' A somatorio of S together with a non-empty calculo makes the row total the
                    ' groups listed in calculo. Any other combination, including S with an empty
                    ' calculo, makes the row stand for its own id.
                    Dim pstrCodContaRef As String = classPrincipal.ValidarCampo(rsConsulta![id], "")
                    Dim pstrDscContaRef As String = classPrincipal.ValidarCampo(rsConsulta![descricao], "")
                    Dim pstrSomatorio As String = classPrincipal.ValidarCampo(rsConsulta![somatorio], "")
                    Dim pstrCalculo As String = classPrincipal.ValidarCampo(rsConsulta![calculo], "")

                    vlrDebCred = 0
                    vlrCred = 0

                    ' Current balances come from bmp_s at grau 7, summed per DMPL group, for
                    ' December of the final date's year. A final date in any month of year N gives
                    ' anomes N followed by 12.
                    lstrSQL = "SELECT GRUPO_DMPL, SUM(SALDO_ATUAL) AS SALDOGRUPO"
                    lstrSQL = lstrSQL & " FROM bmp_s S, `" & strBD_PlanoContas & "`.plano_contas C"
                    lstrSQL = lstrSQL & " WHERE S.CONTA_formatada = C.CONTA"
                    lstrSQL = lstrSQL & " AND anomes = '" & Format(dtpDataFinal.Value, "yyyy") & "12'"
                    lstrSQL = lstrSQL & " and s.`grau` = 7"

                    If pstrSomatorio = "S" And pstrCalculo <> "" Then
                        ' Replace turns the comma list into a quoted SQL list, so calculo 3,5,8
                        ' becomes IN ('3','5','8'). Any spaces after the commas stay inside the
                        ' quotes and must match the stored codes exactly.
                        lstrSQL = lstrSQL & " AND GRUPO_DMPL IN ('" & Replace(pstrCalculo, ",", "','") & "')"
                    Else
                        lstrSQL = lstrSQL & " AND GRUPO_DMPL = '" & pstrCodContaRef & "'"
                    End If

                    ' When blnPlanoUnico is False, only balances of intIdEmpresa are summed.
                    ' Otherwise no company filter is added.
                    If Not blnPlanoUnico Then lstrSQL = lstrSQL & " AND id_empresa=" & intIdEmpresa

                    lstrSQL = lstrSQL & " GROUP BY GRUPO_DMPL"

                    consultar(lstrSQL, rsLinhas, True, True)

                    '********************************************************************
                    'Soma os saldos do grupo
                    '********************************************************************
                    If rsLinhas.RecordCount > 0 Then
                        ' A summing row can return one result row per listed group, so their
                        ' totals are added together. A single-group row yields at most one row.
                        Do While rsLinhas.EOF = False

                            vlrDebCred = vlrDebCred + classPrincipal.ValidarCampo(rsLinhas![SALDOGRUPO], "")

                            If pstrSomatorio = "N" Then
                                vlrCred = vlrCred + classPrincipal.ValidarCampo(rsLinhas![SALDOGRUPO], "")
                            End If

                            rsLinhas.MoveNext()

                        Loop
                    End If

                    rsLinhas.Close()

                    '*****************************************************************
                    'Caso as contas patrimoniais tenham sido zeradas (encerramento), 
                    'verifica-se apenas os lançamentos da DRE no diário
                    '*****************************************************************
                    If vlrDebCred = 0 Then

                        ' A zero balance leads to a search for diary entries of tipo R or S in
                        ' this group for the year. The row is skipped only when that query
                        ' succeeds and finds nothing. If the query fails or finds entries, the
                        ' line is still written with a zero current balance.
                        lstrSQL = "SELECT "
                        lstrSQL = lstrSQL & " deb_cred,descricao_historico_padrao,valor "
                        lstrSQL = lstrSQL & " FROM"
                        lstrSQL = lstrSQL & " diario c,"
                        lstrSQL = lstrSQL & " diario_det d,"
                        lstrSQL = lstrSQL & " " & strBD_PlanoContas & ".`plano_contas` pc"
                        lstrSQL = lstrSQL & " WHERE c.id = d.`id_diario` "
                        lstrSQL = lstrSQL & " AND pc.`grupo_dmpl`='" & pstrCodContaRef & "'"
                        lstrSQL = lstrSQL & " AND d.`id_conta` = pc.`id`"
                        lstrSQL = lstrSQL & " AND c.`tipo` IN ('R', 'S') "
                        lstrSQL = lstrSQL & " AND LEFT(c.`anomes`,4)=" & Format(dtpDataFinal.Value, "yyyy")

                        If consultar(lstrSQL, rsLinhas, True, True) Then
                            If rsLinhas.RecordCount <= 0 Then
                                'poderia ser o código direto, porém a descrição do grupo é uma só
                                'então optei por manter dessa maneira

                                pstrDscContaRef = "Lucro (Prejuízo) antes da Reversão de Juros"

                                ' Continue Do bypasses the normal end of the loop, so this branch
                                ' must advance the recordset and the progress bar itself. Without
                                ' MoveNext the loop would revisit the same row forever.
                                rsConsulta.MoveNext()

                                System.Windows.Forms.Application.DoEvents()

                                Call AtualizarBarraProg(1, 0)
                                rsLinhas.Close()

                                Continue Do
                            Else
                                rsLinhas.Close()
                            End If
                        End If
                    End If

                    ' nem sempre existerá saldo anteiror, se não existir ele deve ser ZERO
                    vlrSaldoAntDevedor = BuscaSaldoAnterior("GRUPO_DMPL", pstrCalculo, pstrCodContaRef, strCodAglLP, pstrSomatorio)

                    ' The prior balance fetched just above uses the same single-group or summing
                    ' filter as the current balance. If it finds no balance it is 0, and 0 is
                    ' written with D.
                    If pstrSomatorio <> "S" Then


                        ' After the record name come the constant 1, the DMPL code and its
                        ' description, then the prior-year balance as an absolute value with D
                        ' when zero or positive and C when negative, then the current balance
                        ' formatted the same way. A prior balance of -1500.5 is passed to
                        ' FormatValorSped as 1500.5 and marked C.
                        lstrLayout = "|J210"
                        lstrLayout &= "|1"
                        lstrLayout &= "|" & pstrCodContaRef
                        lstrLayout &= "|" & pstrDscContaRef
                        lstrLayout &= "|" & FormatValorSped(IIf(vlrSaldoAntDevedor < 0, vlrSaldoAntDevedor * -1, vlrSaldoAntDevedor))
                        lstrLayout &= "|" & IIf(vlrSaldoAntDevedor >= 0, "D", "C")
                        lstrLayout &= "|" & FormatValorSped(IIf(vlrDebCred < 0, vlrDebCred * -1, vlrDebCred))

                        lstrLayout &= "|" & IIf(vlrDebCred >= 0, "D", "C")
                    Else

                        lstrLayout = "|J210"
                        lstrLayout &= "|1"
                        lstrLayout &= "|" & pstrCodContaRef
                        lstrLayout &= "|" & pstrDscContaRef
                        lstrLayout &= "|" & FormatValorSped(IIf(vlrSaldoAntDevedor < 0, vlrSaldoAntDevedor * -1, vlrSaldoAntDevedor))
                        lstrLayout &= "|" & IIf(vlrSaldoAntDevedor >= 0, "D", "C")
                        lstrLayout &= "|" & FormatValorSped(IIf(vlrDebCred < 0, vlrDebCred * -1, vlrDebCred))

                        lstrLayout &= "|" & IIf(vlrDebCred >= 0, "D", "C")
                    End If

                    ' The two extra pipes add one empty field after the current indicator and
                    ' close the line.
                    lstrLayout &= "||"

                    ' AdicionaLinhaRegistro is called with the record name before each write, and
                    ' the block-J counter is raised once per written line.
                    AdicionaLinhaRegistro("J210")

                    arquivo.WriteLine(lstrLayout)

                    pintQtdlinhasBlocoJ += 1

                    ' DoEvents lets the form repaint and respond during a long export.
                    System.Windows.Forms.Application.DoEvents()

                    Call AtualizarBarraProg(1, 0)

                    rsConsulta.MoveNext()

                Loop

            End If

            ' An exception raised by Close, such as one from a recordset that never opened, is
            ' caught and ignored.
            Try
                rsConsulta.Close()
            Catch ex As Exception

            End Try

        End If

        ' lstrLayout is a class field that this function never clears. When no line is written, it
        ' returns whatever earlier code left there.
        Return lstrLayout
    End Function

    '/************************************************************************************
    'OBJETIVO: Gerar o registro J215 do arquivo SPED
    '/************************************************************************************

    Private Function RegistroJ215() As String
        Dim lstrSQL As String = ""
        Dim rsConsulta As New ADODB.Recordset
        Dim rsLinhas As New ADODB.Recordset
        Dim strCodAgl As String = ""
        Dim vlrDebCred As Double = 0
        Dim vlrCred As Double = 0
        Dim strCodAglLP As String = ""
        Dim vlrDebCredLP As Double = 0
        Dim vlrDebCredCalcDRE As Double = 0
        Dim vlrCredCalcDRE As Double = 0

        ' Clearing the shared field first makes the function return an empty string when no J215
        ' line is written.
        lstrLayout = ""

        '/************************************************************************************
        '*Leitura das contas referenciais da DMPL e gravação do registro J215 no 
        '*arquivo sped.
        '/************************************************************************************

        If pTipoArquivo = "SPED" Then


            lstrSQL = "SELECT * FROM " & "" & strBD_PlanoContas & "" & ".plano_contas_referencial WHERE tipo = 'DMPL'  ORDER BY id  "
            consultar(lstrSQL, rsConsulta, True, True)

            If rsConsulta.RecordCount > 0 Then
                pstrMsgImportacao = "(J215: Demonstração do Resultado do Exercício)"

                Call AtualizarBarraProg(0, rsConsulta.RecordCount)

                Do While rsConsulta.EOF = False

                    Dim pstrCodContaRef As String = classPrincipal.ValidarCampo(rsConsulta![id], "")
                    Dim pstrDscContaRef As String = classPrincipal.ValidarCampo(rsConsulta![descricao], "")
                    Dim pstrSomatorio As String = classPrincipal.ValidarCampo(rsConsulta![somatorio], "")
                    Dim pstrCalculo As String = classPrincipal.ValidarCampo(rsConsulta![calculo], "")

                    vlrDebCred = 0
                    vlrCred = 0
                    vlrDebCredCalcDRE = 0
                    vlrCredCalcDRE = 0

                    ' Diary entries of tipo R or S for the final date's year are joined to their
                    ' account's DMPL group and summed per debit/credit side. The inner join to
                    ' plano_contas_referencial keeps only accounts whose group exists there as a
                    ' DMPL row.
                    lstrSQL = " SELECT "
                    lstrSQL = lstrSQL & "	deb_cred,pcr.descricao, SUM(valor) valor, pc.`grupo_dmpl` "
                    lstrSQL = lstrSQL & " FROM 	diario c "
                    lstrSQL = lstrSQL & " INNER JOIN diario_det d ON c.id = d.`id_diario` "
                    lstrSQL = lstrSQL & " INNER JOIN " & strBD_PlanoContas & ".`plano_contas` pc ON d.`id_conta` = pc.`id`  "
                    lstrSQL = lstrSQL & " INNER JOIN " & strBD_PlanoContas & ".plano_contas_referencial PCR ON pcr.id = pc.`grupo_dmpl` AND pcr.tipo = 'DMPL' "
                    lstrSQL = lstrSQL & " WHERE pc.`grupo_dmpl` = '" & pstrCodContaRef & "'"
                    lstrSQL = lstrSQL & " AND  c.`tipo` IN ('R', 'S') "
                    lstrSQL = lstrSQL & " AND LEFT(c.`anomes`,4) =" & Format(dtpDataFinal.Value, "yyyy")
                    lstrSQL = lstrSQL & " GROUP BY deb_cred,pcr.descricao, pc.`grupo_dmpl` "

                    ' When consultar reports failure, the recordset is neither read nor closed,
                    ' and no line is written for the row.
                    If consultar(lstrSQL, rsLinhas, True, True) Then

                        If rsLinhas.RecordCount > 0 Then

                            Do While rsLinhas.EOF = False

                                ' Each side's total replaces rather than adds to the earlier
                                ' value, so if grouping yields several rows for the same side, the
                                ' last one read is kept. The value passes through FormatValorSped
                                ' before it is stored.
                                If rsLinhas.Fields("deb_cred").Value.ToString = "C" Then
                                    vlrCredCalcDRE = FormatValorSped(rsLinhas.Fields("valor").Value)
                                End If

                                If rsLinhas.Fields("deb_cred").Value.ToString = "D" Then
                                    vlrDebCredCalcDRE = FormatValorSped(rsLinhas.Fields("valor").Value)
                                End If

                                rsLinhas.MoveNext()
                            Loop

                            ' The net is debit minus credit. Debits of 1000 and credits of 2500
                            ' give -1500, which is written as 1500 with C, and a net of exactly
                            ' zero is written with D.
                            vlrDebCred = vlrDebCredCalcDRE - vlrCredCalcDRE

                            ' A J215 line has no constant field and ends with a single pipe. A
                            ' group with no matching diary entries for the year produces no line.
                            lstrLayout = "|J215"
                            lstrLayout &= "|" & pstrCodContaRef
                            lstrLayout &= "|" & pstrDscContaRef
                            lstrLayout &= "|" & FormatValorSped(IIf(vlrDebCred < 0, vlrDebCred * -1, vlrDebCred))
                            lstrLayout &= "|" & IIf(vlrDebCred < 0, "C", "D")
                            lstrLayout &= "|"

                            AdicionaLinhaRegistro("J215")
                            arquivo.WriteLine(lstrLayout)
                            pintQtdlinhasBlocoJ += 1

                        End If

                        rsLinhas.Close()

                    End If


                    System.Windows.Forms.Application.DoEvents()

                    Call AtualizarBarraProg(1, 0)


                    rsConsulta.MoveNext()
                Loop

            End If
            Try
                rsConsulta.Close()
            Catch ex As Exception

            End Try

        End If

        Return lstrLayout
    End Function

    ''' <summary>
    ''' Writes one J215 line per individual diary entry instead of one per group. Each entry's
    ''' standard history description becomes the description field, its absolute value becomes the
    ''' amount, and its own deb_cred column becomes the indicator. Entries are neither summed nor
    ''' netted. The query has no ORDER BY, so lines follow the order the database returns.
    ''' </summary>
    Private Function RegistroJ215_BKP() As String
        Dim lstrSQL As String = ""
        Dim rsConsulta As New ADODB.Recordset
        Dim rsLinhas As New ADODB.Recordset
        Dim strCodAgl As String = ""
        Dim vlrDebCred As Double = 0
        Dim vlrCred As Double = 0
        Dim strCodAglLP As String = ""
        Dim vlrDebCredLP As Double = 0

        lstrLayout = ""

        '/************************************************************************************
        '*Leitura das contas referenciais da DMPL e gravação dos lançamentos do diário 
        '*no registro J215 do arquivo sped.
        '/************************************************************************************

        If pTipoArquivo = "SPED" Then


            lstrSQL = "SELECT * FROM " & "" & strBD_PlanoContas & "" & ".plano_contas_referencial WHERE tipo = 'DMPL'  ORDER BY id  "
            consultar(lstrSQL, rsConsulta, True, True)

            If rsConsulta.RecordCount > 0 Then
                pstrMsgImportacao = "(J215: Demonstração do Resultado do Exercício)"

                Call AtualizarBarraProg(0, rsConsulta.RecordCount)

                Do While rsConsulta.EOF = False

                    Dim pstrCodContaRef As String = classPrincipal.ValidarCampo(rsConsulta![id], "")
                    Dim pstrDscContaRef As String = classPrincipal.ValidarCampo(rsConsulta![descricao], "")
                    Dim pstrSomatorio As String = classPrincipal.ValidarCampo(rsConsulta![somatorio], "")
                    Dim pstrCalculo As String = classPrincipal.ValidarCampo(rsConsulta![calculo], "")

                    vlrDebCred = 0
                    vlrCred = 0

                    lstrSQL = "SELECT "
                    lstrSQL = lstrSQL & " deb_cred,descricao_historico_padrao,valor "
                    lstrSQL = lstrSQL & " FROM"
                    lstrSQL = lstrSQL & " diario c,"
                    lstrSQL = lstrSQL & " diario_det d,"
                    lstrSQL = lstrSQL & " " & strBD_PlanoContas & ".`plano_contas` pc"
                    lstrSQL = lstrSQL & " WHERE c.id = d.`id_diario` "
                    lstrSQL = lstrSQL & " AND pc.`grupo_dmpl`='" & pstrCodContaRef & "'"
                    lstrSQL = lstrSQL & " AND d.`id_conta` = pc.`id`"
                    lstrSQL = lstrSQL & " AND c.`tipo` IN ('R', 'S') "
                    lstrSQL = lstrSQL & " AND LEFT(c.`anomes`,4)=" & Format(dtpDataFinal.Value, "yyyy")

                    If consultar(lstrSQL, rsLinhas, True, True) Then

                        If rsLinhas.RecordCount > 0 Then

                            Do While rsLinhas.EOF = False

                                ' A negative stored value is written as its absolute amount, while
                                ' the indicator still comes from deb_cred, not from the sign.
                                vlrDebCred = rsLinhas.Fields("valor").Value

                                lstrLayout = "|J215"
                                lstrLayout &= "|" & pstrCodContaRef
                                lstrLayout &= "|" & rsLinhas.Fields("descricao_historico_padrao").Value.ToString
                                lstrLayout &= "|" & FormatValorSped(IIf(vlrDebCred < 0, vlrDebCred * -1, vlrDebCred))
                                lstrLayout &= "|" & rsLinhas.Fields("deb_cred").Value.ToString
                                lstrLayout &= "|"

                                AdicionaLinhaRegistro("J215")

                                arquivo.WriteLine(lstrLayout)

                                pintQtdlinhasBlocoJ += 1

                                rsLinhas.MoveNext()

                            Loop
                        End If
                        rsLinhas.Close()

                    End If


                    System.Windows.Forms.Application.DoEvents()

                    Call AtualizarBarraProg(1, 0)


                    rsConsulta.MoveNext()
                Loop

            End If
            Try
                rsConsulta.Close()
            Catch ex As Exception

            End Try

        End If

        Return lstrLayout
    End Function
    '/************************************************************************************
    'OBJETIVO: Busca saldo anterior do relatório para o estudo técnico
    '/************************************************************************************

    Function BuscaSaldoAnterior(ByVal grupo As String, ByVal calculo As String, ByVal id As String, ByVal tabela As String, ByVal somatorio As String) As Double

        ' Sums the December balance of the year before the final date for one DMPL group or a list
        ' of groups, with the same grau 7, calculo list and company rules as the current balance
        ' in RegistroJ210. grupo is inserted between backticks as a column name, so it must name
        ' an existing column.
        Dim strSQLSaldo As String = ""
        Dim rsConsultaSaldo As New ADODB.Recordset
        Dim vlrSaldoAntAtual As Double = 0

        ' When chkSaldosV1 is checked, saldo_bmp is read and later restricted to tipo S; otherwise
        ' bmp_s is read. In both cases a final date in year N reads anomes N-1 followed by 12.
        If chkSaldosV1.Checked Then
            strSQLSaldo = "SELECT `" & grupo & "`, SUM(`saldo_atual`) AS `saldo_grupo` "
            strSQLSaldo = strSQLSaldo & "FROM `saldo_bmp` `s`, `" & strBD_PlanoContas & "`.`plano_contas` `c` "
            strSQLSaldo = strSQLSaldo & "WHERE `s`.`conta_formatada` = `c`.`conta` "
            strSQLSaldo = strSQLSaldo & "AND `anomes` = '" & Format(dtpDataFinal.Value.AddYears(-1), "yyyy") & "12' "
        Else
            strSQLSaldo = "SELECT `" & grupo & "`, SUM(`saldo_atual`) AS `saldo_grupo` "
            strSQLSaldo = strSQLSaldo & "FROM `bmp_s` `s`, `" & strBD_PlanoContas & "`.`plano_contas` `c` "
            strSQLSaldo = strSQLSaldo & "WHERE `s`.`conta_formatada` = `c`.`conta` "
            strSQLSaldo = strSQLSaldo & "AND `anomes` = '" & Format(dtpDataFinal.Value.AddYears(-1), "yyyy") & "12' "
        End If

        'Carrega caso a conta do bmp_s seja totalizadora
        If somatorio = "S" And calculo <> "" Then
            strSQLSaldo = strSQLSaldo & "AND `" & grupo & "` IN ('" & Replace(calculo, ",", "','") & "') "
        Else
            strSQLSaldo = strSQLSaldo & "AND `" & grupo & "` = '" & id & "' "
        End If

        strSQLSaldo = strSQLSaldo & "AND `s`.`grau` = 7 "

        If Not blnPlanoUnico Then strSQLSaldo = strSQLSaldo & "AND `id_empresa` = " & intIdEmpresa & " "

        If chkSaldosV1.Checked Then strSQLSaldo = strSQLSaldo & "AND `s`.`tipo` = 'S' "

        ' Grouping by grupo_dmpl gives one row per listed group, and the loop below adds those
        ' rows together.
        strSQLSaldo = strSQLSaldo & "GROUP BY `grupo_dmpl` "

        ' If the query fails or returns no rows, the function returns 0.
        If consultar(strSQLSaldo, rsConsultaSaldo, True, True) Then

            If rsConsultaSaldo.RecordCount > 0 Then
                Do While rsConsultaSaldo.EOF = False
                    vlrSaldoAntAtual += classPrincipal.ValidarCampo(rsConsultaSaldo![saldo_grupo], "")
                    rsConsultaSaldo.MoveNext()
                Loop
            End If

            rsConsultaSaldo.Close()

        End If

        BuscaSaldoAnterior = vlrSaldoAntAtual

    End Function


    ''' <summary>
    ''' Writes the J900 closing-term line, but only for SPED exports. Each text field is taken,
    ''' trimmed, from the frmExportacaoECD form when filled, and falls back to a default when empty.
    ''' </summary>
    Private Function RegistroJ900() As String

        If pTipoArquivo = "SPED" Then


            ' The block-J counter is raised before the write, so the J900 line itself is included
            ' in the count.
            pintQtdlinhasBlocoJ = pintQtdlinhasBlocoJ + 1

            ' The fallbacks are, in order: the fixed title TERMO DE ENCERRAMENTO, the book number
            ' from txtNumeroLivro, a fixed book nature, the razao_social returned by
            ' BuscarDadosEmpresa, and the literal token [QTDE_TOTAL_LINHA] for the line count.
            ' Both dates are parsed from the pickers' text and written as ddMMyyyy, so the fifth
            ' of March becomes 0503 followed by the four-digit year.
            lstrLayout = "|J900" _
           & "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.lblDNRC_Encer_J900.Text), "TERMO DE ENCERRAMENTO", Trim(frmExportacaoECD.lblDNRC_Encer_J900.Text)) _
           & "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtNumOrdem_J900.Text), Trim(txtNumeroLivro.Text), Trim(frmExportacaoECD.txtNumOrdem_J900.Text)) _
           & "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtNatLivro_J900.Text), "Escrituração Contábil Digital do Livro Diário Geral", Trim(frmExportacaoECD.txtNatLivro_J900.Text)) _
           & "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtNome_J900.Text), BuscarDadosEmpresa("razao_social"), Trim(frmExportacaoECD.txtNome_J900.Text)) _
           & "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtQtdeLinha_J900.Text), "[QTDE_TOTAL_LINHA]", Trim(frmExportacaoECD.txtQtdeLinha_J900.Text)) _
           & "|" & Format(CDate(dtpDataInicial.Text), "ddMMyyyy") & "|" & Format(CDate(dtpDataFinal.Text), "ddMMyyyy") _
           & "|"

            AdicionaLinhaRegistro("J900")

            arquivo.WriteLine(lstrLayout)


        End If

        ' When pTipoArquivo is not SPED, nothing is written and the previous value of lstrLayout
        ' is returned.
        Return lstrLayout

    End Function

End Class
