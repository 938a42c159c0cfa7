' Writes the balance sheet (J100) and income statement (J150) lines of the SPED accounting J
' block. Each method reads the reference chart rows of one type in id order and sums the grau-7
' balances of each group from bmp_s for the final date's year. Groups whose sum is zero are
' skipped. Every other group becomes one pipe-delimited line on the shared writer arquivo and is
' counted in pintQtdlinhasBlocoJ and through AdicionaLinhaRegistro. RegistroJ100 calls
' RegistroJ005 once before its first line, and RegistroJ150 takes prior-year figures from
' GetSaldoDreExercicioAnterior and parents from GetParentId. Both methods do nothing unless
' pTipoArquivo is "SPED", and both return the form-level lstrLayout.
Imports Modulos

Partial Public Class frmExportacaoSPEDContab
    Inherits System.Windows.Forms.Form

    ' variaveis para o arquivo

    Private Function RegistroJ100() As String

        Dim lstrSQL As String = ""
        Dim lrecRegistros As New ADODB.Recordset
        Dim lrecRegs05 As New ADODB.Recordset

        ' lstrNivelSped and lintNumeroParent are declared outside the loop, so a code that matches
        ' none of the level rules below keeps the level and parent number of the previous row.
        Dim lstrNivelSped As String = ""
        Dim ldblSaldoNivel As Double
        Dim ldblSaldoGrupo As Double
        ' Makes sure RegistroJ005 is called at most once per call, just before the first J100 line
        ' is written.
        Dim lblnCriarRegistroJ005 As Boolean = True
        Dim ldblSaldoAnterior As Double
        Dim lintNumeroParent As Integer = 0
        ' Holds the last code classified as level 3. Level-4 rows take it as their parent, so the
        ' result depends on rows arriving in id order, as the query below sorts them.
        Dim lstrParentNivel3 As String = ""

        If pTipoArquivo = "SPED" Then

            lstrSQL = "SELECT * FROM `" & strBD_PlanoContas & "`.`plano_contas_referencial` WHERE tipo = 'BP' ORDER BY id  "
            Call Consultar(lstrSQL, lrecRegistros)

            If lrecRegistros.RecordCount > 0 Then


                pstrMsgImportacao = "(J100: Balanço Patrimonial)"
                AtualizarBarraProg(0, lrecRegistros.RecordCount)

                While Not lrecRegistros.EOF

                    Dim lstrCod, lstrParentCod, lstrDescr, lstrSomat As String
                    Dim lstrGruposCalc As String

                    lstrCod = ValidarCampo(lrecRegistros.Fields("id"))
                    lstrParentCod = ""
                    lstrDescr = ValidarCampo(lrecRegistros.Fields("descricao"))
                    lstrSomat = ValidarCampo(lrecRegistros.Fields("somatorio"))
                    lstrGruposCalc = ValidarCampo(lrecRegistros.Fields("calculo"))

                    ldblSaldoNivel = 0
                    ldblSaldoGrupo = 0

                    If Mid(lstrCod, 1, 1) = "1" Then

                        ' lintNumeroParent mirrors the level number. It later picks the parent
                        ' code and the T/D indicator.
                        If lstrCod = "1.0.00.0" Then lstrNivelSped = "1|" : lintNumeroParent = 1
                        If Mid(lstrCod, 1, 3) = "1.1" Then
                            If lstrCod = "1.1.00.0" Then
                                lstrNivelSped = "2|"
                                lintNumeroParent = 2
                            ElseIf lstrCod > "1.1.00.0" Then
                                lstrNivelSped = "3|"
                                lintNumeroParent = 3
                            End If
                        ElseIf Mid(lstrCod, 1, 3) = "1.2" Then
                            If lstrCod = "1.2.00.0" Then
                                lstrNivelSped = "2|"
                                lintNumeroParent = 2
                            ElseIf lstrCod = "1.2.01.0" Then
                                lstrNivelSped = "3|"
                                lintNumeroParent = 3
                            ElseIf lstrCod > "1.2.01.0" Then
                                lstrNivelSped = "4|"
                                lintNumeroParent = 4
                            End If
                        End If
                        If lstrCod = "1.2.03.0" Then lstrNivelSped = "3|" : lintNumeroParent = 3

                    End If

                    ' Liability codes follow the same pattern, except that "2.3" groups have only
                    ' levels 2 and 3.
                    If Mid(lstrCod, 1, 1) = "2" Then

                        If lstrCod = "2.0.00.0" Then lstrNivelSped = "1|" : lintNumeroParent = 1
                        If Mid(lstrCod, 1, 3) = "2.1" Then
                            If lstrCod = "2.1.00.0" Then
                                lstrNivelSped = "2|"
                                lintNumeroParent = 2
                            ElseIf lstrCod > "2.1.00.0" Then
                                lstrNivelSped = "3|"
                                lintNumeroParent = 3
                            End If
                        ElseIf Mid(lstrCod, 1, 3) = "2.2" Then
                            If lstrCod = "2.2.00.0" Then
                                lstrNivelSped = "2|"
                                lintNumeroParent = 2
                            ElseIf lstrCod = "2.2.01.0" Then
                                lstrNivelSped = "3|"
                                lintNumeroParent = 3
                            ElseIf lstrCod > "2.2.01.0" Then
                                lstrNivelSped = "4|"
                                lintNumeroParent = 4
                            End If
                        ElseIf Mid(lstrCod, 1, 3) = "2.3" Then
                            If lstrCod = "2.3.00.0" Then
                                lstrNivelSped = "2|"
                                lintNumeroParent = 2
                            ElseIf lstrCod > "2.3.00.0" Then
                                lstrNivelSped = "3|"
                                lintNumeroParent = 3
                            End If
                        End If

                    End If

                    ' This runs before the zero-balance check. A level-3 row that is skipped for
                    ' having no balance still becomes the parent of the level-4 rows after it.
                    If lstrNivelSped = "3|" Then lstrParentNivel3 = lstrCod

                    ' Buscando os valores
                    lstrSQL = "SELECT grupo_bp, SUM(saldo_atual) AS saldo_grupo "
                    ' Sums the grau-7 balances of December of the final date's year (anomes
                    ' "yyyy12", e.g. "202312") per grupo_bp. The company filter is added only when
                    ' blnPlanoUnico is False.
                    lstrSQL = lstrSQL & "FROM bmp_s S, `" & strBD_PlanoContas & "`.plano_contas C "
                    lstrSQL = lstrSQL & "WHERE S.conta_formatada = C.CONTA "
                    lstrSQL = lstrSQL & "AND anomes = '" & Format(Me.dtpDataFinal.Value, "yyyy") & "12' "
                    If lstrSomat = "S" And lstrGruposCalc <> "" Then
                        lstrSQL = lstrSQL & "AND grupo_bp IN ('" & Replace(lstrGruposCalc, ",", "','") & "') "
                    Else
                        lstrSQL = lstrSQL & "AND grupo_bp = '" & lstrCod & "' "
                    End If
                    lstrSQL = lstrSQL & "AND s.`grau` = 7 "
                    If Not blnPlanoUnico Then lstrSQL = lstrSQL & "AND id_empresa = " & intIdEmpresa & " "
                    lstrSQL = lstrSQL & "GROUP BY grupo_bp "
                    If Consultar(lstrSQL, lrecRegs05) Then

                        If lrecRegs05.RecordCount > 0 Then
                            While Not lrecRegs05.EOF
                                ' ldblSaldoNivel adds up every returned group and is the balance
                                ' that gets written. ldblSaldoGrupo is only summed for "N" rows.
                                ldblSaldoNivel = ldblSaldoNivel + ValidarCampo(lrecRegs05.Fields("saldo_grupo"))
                                If lstrSomat = "N" Then
                                    ldblSaldoGrupo = ldblSaldoGrupo + ValidarCampo(lrecRegs05.Fields("saldo_grupo"))
                                End If
                                lrecRegs05.MoveNext()
                            End While
                            lrecRegs05.Close()
                        End If

                    End If

                    ' A row whose summed balance is exactly zero produces no line, but the
                    ' recordset and progress bar still advance. The MoveNext in each branch is
                    ' what stops the loop from repeating a row.
                    If ldblSaldoNivel = 0 Then
                        lrecRegistros.MoveNext()
                        Application.DoEvents()
                        AtualizarBarraProg(1)
                    Else

                        If lblnCriarRegistroJ005 Then
                            ' responsável para imprimir o registro J005
                            Me.RegistroJ005()
                            lblnCriarRegistroJ005 = False
                        End If

                        lstrParentCod = lstrCod

                        If lintNumeroParent = 2 Then
                            lstrParentCod = Mid(lstrCod, 1, 1) & ".0.00.0"
                        ElseIf lintNumeroParent = 4 Then
                            lstrParentCod = lstrParentNivel3
                        ElseIf lintNumeroParent > 2 Then
                            lstrParentCod = Mid(lstrCod, 1, 3) & ".00.0"
                        Else
                            lstrParentCod = ""
                        End If

                        ' BuscaSaldoAnterior receives the group column, the calculo list, the
                        ' code, the balance table and the summation flag. Its result fills the
                        ' first amount field.
                        ldblSaldoAnterior = BuscaSaldoAnterior("grupo_bp", lstrGruposCalc, lstrCod, "bmp_s", lstrSomat)

                        lstrLayout = "|J100"
                        lstrLayout = lstrLayout & "|" & lstrCod
                        lstrLayout = lstrLayout & "|" & IIf(lintNumeroParent < 3, "T", "D")
                        lstrLayout = lstrLayout & "|" & lstrNivelSped
                        lstrLayout = lstrLayout & lstrParentCod
                        lstrLayout = lstrLayout & "|" & IIf(Mid(lstrCod, 1, 1) = "1", "A", "P")
                        lstrLayout = lstrLayout & "|" & lstrDescr
                        ' Amounts are written as absolute values with a separate indicator: -1500
                        ' is written as 1500 with C, and zero counts as D.
                        lstrLayout = lstrLayout & "|" & FormatValorSped(IIf(ldblSaldoAnterior < 0, ldblSaldoAnterior * (-1), ldblSaldoAnterior))
                        lstrLayout = lstrLayout & "|" & IIf(ldblSaldoAnterior >= 0, "D", "C")
                        lstrLayout = lstrLayout & "|" & FormatValorSped(IIf(ldblSaldoNivel < 0, ldblSaldoNivel * (-1), ldblSaldoNivel)) & "|"
                        lstrLayout = lstrLayout & IIf(ldblSaldoNivel >= 0, "D", "C") & "||"
                        ' Each written line is registered under its record type and counted in
                        ' pintQtdlinhasBlocoJ, which keeps both counts in step with the lines in
                        ' arquivo.
                        Call AdicionaLinhaRegistro("J100")

                        arquivo.WriteLine(lstrLayout)

                        pintQtdlinhasBlocoJ += 1

                        Application.DoEvents()
                        Call AtualizarBarraProg(1)
                        lrecRegistros.MoveNext()

                    End If

                End While

            End If

            ' An error while closing the reference recordset is ignored, so it cannot stop the
            ' export.
            Try
                lrecRegistros.Close()
            Catch ex As Exception
            End Try

        End If

        ' lstrLayout is not local. The method returns the last line it wrote, or whatever
        ' lstrLayout held before if it wrote none.
        Return lstrLayout

    End Function

    Private Function RegistroJ150() As String
        ' Numbers only the J150 lines that are written; skipped zero-balance rows do not use up a
        ' number.
        Dim lintNumRegJ150 As Integer = 0
        Dim lstrSQL As String = ""
        Dim lrecRegistros As New ADODB.Recordset
        Dim lrecRegs05 As New ADODB.Recordset

        Dim lstrNivelSped As String = ""
        Dim ldblSaldoNivel As Double
        Dim ldblSaldoGrupo As Double
        Dim lstrTabelaSaldoEscolhida As String = ""

        If pTipoArquivo = "SPED" Then

            ' DRE rows have no level rules. Their indicator and level come from the summation flag
            ' alone.
            lstrSQL = "SELECT * FROM `" & strBD_PlanoContas & "`.`plano_contas_referencial` WHERE tipo = 'DRE'  ORDER BY id  "
            Call Consultar(lstrSQL, lrecRegistros)

            If lrecRegistros.RecordCount > 0 Then

                lstrTabelaSaldoEscolhida = "bmp_s"

                pstrMsgImportacao = "(J150: Demonstração do Resultado do Exercício)"
                AtualizarBarraProg(0, lrecRegistros.RecordCount)

                While Not lrecRegistros.EOF

                    Dim lstrCod, lstrDescr, lstrSomat As String
                    Dim lstrGruposCalc As String
                    Dim ldblSaldoAnterior As Double

                    lstrCod = ValidarCampo(lrecRegistros.Fields("id"))
                    lstrDescr = ValidarCampo(lrecRegistros.Fields("descricao"))
                    lstrSomat = ValidarCampo(lrecRegistros.Fields("somatorio"))
                    lstrGruposCalc = ValidarCampo(lrecRegistros.Fields("calculo"))

                    ldblSaldoNivel = 0
                    ldblSaldoGrupo = 0

                    ' Buscando os valores

                    lstrSQL = "SELECT grupo_dre, SUM(saldo_atual) AS saldo_grupo"
                    ' Same aggregation as J100, but grouped by grupo_dre and using the period key
                    ' "yyyy13" of the final date's year, e.g. "202313".
                    lstrSQL = lstrSQL & " FROM " & lstrTabelaSaldoEscolhida & " S, `" & strBD_PlanoContas & "`.plano_contas C"
                    lstrSQL = lstrSQL & " WHERE S.conta_formatada = C.CONTA"
                    lstrSQL = lstrSQL & " AND anomes = '" & Format(Me.dtpDataFinal.Value, "yyyy") & "13'"
                    lstrSQL = lstrSQL & " AND s.`grau` = 7"
                    If lstrSomat = "S" And lstrGruposCalc <> "" Then
                        lstrSQL = lstrSQL & " AND grupo_dre IN ('" & Replace(lstrGruposCalc, ",", "','") & "')"
                    Else
                        lstrSQL = lstrSQL & " AND grupo_dre = '" & lstrCod & "'"
                    End If
                    If Not blnPlanoUnico Then lstrSQL = lstrSQL & " AND id_empresa=" & intIdEmpresa
                    lstrSQL = lstrSQL & " GROUP BY grupo_dre"
                    ' The result of Consultar is not checked here. lrecRegs05 is closed after
                    ' every row, whether or not it returned rows.
                    Consultar(lstrSQL, lrecRegs05)

                    If lrecRegs05.RecordCount > 0 Then
                        While Not lrecRegs05.EOF
                            ldblSaldoNivel = ldblSaldoNivel + ValidarCampo(lrecRegs05.Fields("saldo_grupo"))
                            If lstrSomat = "N" Then
                                ldblSaldoGrupo = ldblSaldoGrupo + ValidarCampo(lrecRegs05.Fields("saldo_grupo"))
                            End If
                            lrecRegs05.MoveNext()
                        End While
                    End If

                    lrecRegs05.Close()

                    ' As in J100, a zero sum writes nothing but still advances the recordset and
                    ' the progress bar.
                    If ldblSaldoNivel = 0 Then
                        lrecRegistros.MoveNext()
                        Application.DoEvents()
                        AtualizarBarraProg(1)
                    Else

                        ' The prior year is taken from the final date minus one year. For example,
                        ' 2023 gives "202213". Summation rows add up the prior balances of their
                        ' component groups; other rows use their own code.
                        If lstrSomat = "S" And lstrGruposCalc <> "" Then
                            ldblSaldoAnterior = 0
                            For Each lstrGrupoCalc As String In Split(lstrGruposCalc, ",")
                                ldblSaldoAnterior += Me.GetSaldoDreExercicioAnterior(lstrGrupoCalc, Format(Me.dtpDataFinal.Value.AddYears(-1), "yyyy") & "13")
                            Next
                        Else
                            ldblSaldoAnterior = Me.GetSaldoDreExercicioAnterior(lstrCod, Format(Me.dtpDataFinal.Value.AddYears(-1), "yyyy") & "13")
                        End If

                        lintNumRegJ150 += 1

                        ' The newer layout is used when pVersaoArquivo is "8.00" or the reference
                        ' year is 2020 or later. It adds the sequence number, a parent from
                        ' GetParentId, and the prior-year balance with its indicator.
                        If pVersaoArquivo = "8.00" Or Me.dtpAnoRef.Value.Year >= 2020 Then

                            lstrLayout = "|J150"
                            lstrLayout = lstrLayout & "|" & lintNumRegJ150
                            lstrLayout = lstrLayout & "|" & lstrCod
                            ' Summation rows are written as totals (T, level 2) and all others as
                            ' details (D, level 3).
                            lstrLayout = lstrLayout & "|" & IIf(lstrSomat = "S", "T", "D")
                            lstrLayout = lstrLayout & "|" & IIf(lstrSomat = "S", "2", "3")
                            lstrLayout = lstrLayout & "|" & GetParentId(lstrCod)
                            lstrLayout = lstrLayout & "|" & lstrDescr
                            lstrLayout = lstrLayout & "|" & FormatValorSped(IIf(ldblSaldoAnterior < 0, ldblSaldoAnterior * (-1), ldblSaldoAnterior))
                            lstrLayout = lstrLayout & "|" & IIf(ldblSaldoAnterior < 0, "C", "D")
                            lstrLayout = lstrLayout & "|" & FormatValorSped(IIf(ldblSaldoNivel < 0, ldblSaldoNivel * (-1), ldblSaldoNivel))
                            lstrLayout = lstrLayout & "|" & IIf(ldblSaldoNivel < 0, "C", "D")
                            ' The last field is D for a zero or positive balance and R for a
                            ' negative one. It is set independently of the C/D indicator before
                            ' it.
                            lstrLayout = lstrLayout & "|" & IIf(ldblSaldoNivel >= 0, "D", "R") & "||"

                        Else
                            ' The older layout leaves the parent field empty and writes no
                            ' prior-year balance, so the value computed above is not output.
                            lstrLayout = "|J150"
                            lstrLayout = lstrLayout & "|" & lstrCod
                            lstrLayout = lstrLayout & "|" & IIf(lstrSomat = "S", "T", "D")
                            lstrLayout = lstrLayout & "|" & IIf(lstrSomat = "S", "2", "3")
                            lstrLayout = lstrLayout & "|"
                            lstrLayout = lstrLayout & "|" & lstrDescr
                            lstrLayout = lstrLayout & "|" & FormatValorSped(IIf(ldblSaldoNivel < 0, ldblSaldoNivel * (-1), ldblSaldoNivel))
                            lstrLayout = lstrLayout & "|" & IIf(ldblSaldoNivel < 0, "C", "D")
                            lstrLayout = lstrLayout & "|" & IIf(ldblSaldoNivel >= 0, "D", "R") & "||"
                        End If

                        Call AdicionaLinhaRegistro("J150")

                        arquivo.WriteLine(lstrLayout)

                        pintQtdlinhasBlocoJ += 1

                        Application.DoEvents()
                        Call AtualizarBarraProg(1)
                        lrecRegistros.MoveNext()

                    End If

                End While

            End If

            Try
                lrecRegistros.Close()
            Catch ex As Exception
            End Try

        End If

        ' Like RegistroJ100, returns the form-level lstrLayout: the last J150 line written, or its
        ' earlier content if none was written.
        Return lstrLayout

    End Function

    ''' <summary>
    ''' Builds the parent of a DRE code from its first three dot-separated parts: "3.01.0" gives
    ''' "3.00.0" and "3.01.2" gives "3.01.0". A code with fewer than three parts raises an index
    ''' error.
    ''' </summary>
    Function GetParentId(ByVal pId As String)

        Dim arrID = Split(pId, ".")

        If arrID(2) = "0" Then
            Return arrID(0) & ".00.0"
        Else
            Return arrID(0) & "." & arrID(1) & ".0"
        End If

    End Function

    ''' <summary>
    ''' Returns the summed grau-7 balance of one grupo_dre for the given anomes. It returns 0 when
    ''' the query fails or returns no rows.
    ''' </summary>
    Function GetSaldoDreExercicioAnterior(ByVal grupoDre As String, ByVal anomes As String) As Double

        Dim lstrSQL As String = ""
        Dim lrecSaldos As New ADODB.Recordset

        ' When chkSaldosV1 is checked, balances come from saldo_bmp limited to tipo 'S'; otherwise
        ' from bmp_s. Both queries always filter by intIdEmpresa, whatever blnPlanoUnico holds.
        If chkSaldosV1.Checked Then

            lstrSQL = lstrSQL & "SELECT `grupo_dre`, SUM(`saldo_atual`) AS `saldo_grupo` "
            lstrSQL = lstrSQL & "FROM `saldo_bmp` `s`, `" & strBD_PlanoContas & "`.`plano_contas` `c` "
            lstrSQL = lstrSQL & "WHERE `s`.`conta_formatada` = `c`.`conta` "
            lstrSQL = lstrSQL & "AND `anomes` = '" & anomes & "' "
            lstrSQL = lstrSQL & "AND `s`.`grau` = 7 "
            lstrSQL = lstrSQL & "AND `grupo_dre` = '" & grupoDre & "' "
            lstrSQL = lstrSQL & "AND `id_empresa` = " & intIdEmpresa & " "
            lstrSQL = lstrSQL & "AND `s`.`tipo` = 'S' "
            lstrSQL = lstrSQL & "GROUP BY `grupo_dre` "

        Else

            lstrSQL = lstrSQL & "SELECT `grupo_dre`, SUM(`saldo_atual`) AS `saldo_grupo` "
            lstrSQL = lstrSQL & "FROM `bmp_s` `s`, `" & strBD_PlanoContas & "`.`plano_contas` `c` "
            lstrSQL = lstrSQL & "WHERE `s`.`conta_formatada` = `c`.`conta` "
            lstrSQL = lstrSQL & "AND `anomes` = '" & anomes & "' "
            lstrSQL = lstrSQL & "AND `s`.`grau` = 7 "
            lstrSQL = lstrSQL & "AND `grupo_dre` = '" & grupoDre & "' "
            lstrSQL = lstrSQL & "AND `id_empresa` = " & intIdEmpresa & " "
            lstrSQL = lstrSQL & "GROUP BY `grupo_dre` "

        End If

        If Consultar(lstrSQL, lrecSaldos) Then
            If lrecSaldos.RecordCount > 0 Then
                ' Grouping on a single grupo_dre gives at most one row, so the first row's sum is
                ' the whole result. The recordset is closed before the value is returned.
                Dim ldblSaldo As Double = lrecSaldos.Fields("saldo_grupo").Value
                lrecSaldos.Close()
                Return ldblSaldo
            End If
            lrecSaldos.Close()
        End If

        Return 0

    End Function
End Class
