Imports Modulos

Partial Public Class frmExportacaoSPEDContab
    Inherits System.Windows.Forms.Form

#Region "Métodos Privados"

    ''' <summary>
    ''' Emits records in a fixed order: I001, I010, I030, then the accounts, then I150/I055,
    ''' I200/I250, I350/I355 and I990. If the chart query returns no rows, the jump to sair skips
    ''' everything up to the account lines but still commits and runs the later generators.
    ''' </summary>
    Private Sub BlocoI()
        Dim strSQL As String = ""
        Dim rs As New ADODB.Recordset
        Dim rs_diario As New ADODB.Recordset
        Dim rs_grupos_contas As New ADODB.Recordset
        Dim strIndOperador As String = ""
        Dim strGrauConta As String = ""
        Dim intNivelSuperior As Integer = 0
        Dim strCtaSuperior As String = ""
        Dim strTpoImporta As String = ""
        Dim blnVerGrupo As Boolean = True
        Dim strDreCodigo As String = ""
        Dim strContaRefRec As String = ""
        Dim dtFimPeriodo As Date

        ' The transaction spans the whole account loop, which may rewrite grades through
        ' AtualizaGrauConta; it is committed at sair.
        classMySQL.Executar("START TRANSACTION;", True, True, 0)

        ' FCONT leaves out accounts whose first digit is 4 or 5. SPED keeps them, but outside a
        ' unified plan it takes the company's own accounts plus any account of grade 5 or lower.
        If pTipoArquivo = "FCONT" Then
            strSQL = _
            "Select cpc.* " & _
            "FROM `" & strBD_PlanoContas & "`.plano_contas cpc " & _
            "WHERE LEFT(CONTA, 1) Not In (4, 5) " & _
            IIf(Not blnPlanoUnico, " And id_empresa=" & intIdEmpresa, "")

        Else
            strSQL = _
            "Select cpc.* " & _
            "FROM `" & strBD_PlanoContas & "`.plano_contas cpc" & _
            IIf(Not blnPlanoUnico, " where (id_empresa=" & intIdEmpresa & " Or grau<=5)", "")
        End If


        ' Ordering by the formatted code puts each parent before its children, because a parent
        ' code is the child's prefix padded with zeros.
        strSQL = strSQL & " ORDER BY cpc.conta"
        classMySQL.Consultar(strSQL, rs, True, True)

        If rs.RecordCount <= 0 Then
            GoTo sair
        End If

        RegistroI001()

        RegistroI010()

        RegistroI030()

        pstrMsgImportacao = "(I050: Plano de Contas)"

        ' The bar is sized to the row count and advanced by one per account, including skipped
        ' accounts.
        AtualizarBarraProg(0, rs.RecordCount)

        While Not rs.EOF

            ' Keeps the form responsive during the long loop.
            Application.DoEvents()

            AtualizarBarraProg(1, 0)

            Dim strConta As String = rs.Fields("conta").Value
            Dim strGrau As String = rs.Fields("grau").Value
            Dim intNumGrau As Integer = RetornaGrauConta(strConta)

            If pTipoArquivo = "FCONT" Then
                ' The reference account column depends on the file type and feeds I051, I052 and
                ' VerificaContaReceita.
                strContaRefRec = classPrincipal.SetStringMySql(rs.Fields("conta_receita_fcont").Value.ToString(), False)
            Else
                strContaRefRec = classPrincipal.SetStringMySql(rs.Fields("conta_receita_ecd").Value.ToString(), False)
            End If

            'Normalizar o grau da conta para ficar igual a prórpria conta, contra erro de banco de dados
            If CDbl(strGrau) <> intNumGrau Then
                ' The corrected grade drives parent derivation below for this row and is also
                ' written back to the plan.
                strGrau = CStr(intNumGrau)
                AtualizaGrauConta(strConta, intNumGrau)
            End If

            ' Looks for diary entries on this account dated up to the final date.
            strSQL = _
            "SELECT D.* " & _
            "FROM diario H, diario_det D "
            strSQL = strSQL & _
            " WHERE H.id = D.id_diario"
            strSQL = strSQL & _
            " AND D.conta_formatada = '" & strConta & "'"
            strSQL = strSQL & _
            " AND H.data <= '" & Format(dtpDataFinal.Value, "yyyy-MM-dd") & "'"
            'Não listar contas que não possuam lançamentos no diário ou Bmp
            classMySQL.Consultar(strSQL, rs_diario, True, True)
            ' Accounts without diary entries are still exported unless they are grade 7. A grade 7
            ' account is also checked against bmp_s, and it is skipped with no I050 only if both
            ' sources are empty.
            If rs_diario.RecordCount = 0 Then
                'Não existindo Diário, ver se o BMP possui lançamentos
                If intNumGrau = 7 Then
                    strSQL = _
                    "SELECT * " & _
                    "FROM bmp_s " & _
                    "WHERE conta_formatada = '" & strConta & "'"
                    ' anomes is compared as a fixed-width yyyyMM string, so text order matches
                    ' month order.
                    strSQL = strSQL & _
                    " AND anomes <= '" & CStr(Format(dtpDataFinal.Value, "yyyyMM")) & "'"
                    classMySQL.Consultar(strSQL, rs_grupos_contas, True, True)
                    If rs_grupos_contas.RecordCount = 0 Then
                        rs_grupos_contas.Close()
                        rs_diario.Close()
                        ' Both recordsets are closed before skipping because they are reopened on
                        ' the next account.
                        rs.MoveNext()
                        Continue While
                    Else
                        rs_grupos_contas.Close()
                    End If
                End If
            End If
            rs_diario.Close()

            ' The indicator comes from the code's first digit: 1 gives 01, 2 gives 02 (03 when the
            ' second digit is 4), 6 or 7 gives 04, and 4 or 5 gives 05. Any other first digit
            ' leaves the previous account's value in place.
            If Mid(strConta, 1, 1) = "1" Then
                strIndOperador = "01"
            ElseIf Mid(strConta, 1, 1) = "2" Then
                If Mid(strConta, 2, 1) = "4" Then
                    strIndOperador = "03"
                Else
                    strIndOperador = "02"
                End If
            ElseIf Mid(strConta, 1, 1) = "6" Or Mid(strConta, 1, 1) = "7" Then
                strIndOperador = "04"
            ElseIf Mid(strConta, 1, 1) = "4" Or Mid(strConta, 1, 1) = "5" Then
                strIndOperador = "05"
            End If

            ' Codes use the 21-character pattern DDDD.D.DD.DD.DD.D.DDD. The parent keeps the
            ' prefix and zeros the segment of this grade. Grade 1 nests inside the first four
            ' digits, so 1120.0.00.00.00.0.000 has parent 1100.0.00.00.00.0.000, while
            ' 1000.0.00.00.00.0.000 has no parent.
            If CDbl(strGrau) = 1 Then
                strCtaSuperior = strConta
                If strCtaSuperior <> "" Then
                    If Mid(strCtaSuperior, 4, 1) <> "0" Then
                        strCtaSuperior = Mid(strConta, 1, 3) & "0.0.00.00.00.0.000"
                    ElseIf Mid(strCtaSuperior, 3, 2) <> "00" Then
                        strCtaSuperior = Mid(strConta, 1, 2) & "00.0.00.00.00.0.000"
                    ElseIf Mid(strCtaSuperior, 2, 3) <> "000" Then
                        strCtaSuperior = Mid(strConta, 1, 1) & "000.0.00.00.00.0.000"
                    Else
                        strCtaSuperior = ""
                    End If
                End If
            ElseIf CDbl(strGrau) = 2 Then
                strCtaSuperior = Mid(strConta, 1, 5) & "0.00.00.00.0.000"
            ElseIf CDbl(strGrau) = 3 Then
                strCtaSuperior = Mid(strConta, 1, 7) & "00.00.00.0.000"
            ElseIf CDbl(strGrau) = 4 Then
                strCtaSuperior = Mid(strConta, 1, 10) & "00.00.0.000"
            ElseIf CDbl(strGrau) = 5 Then
                strCtaSuperior = Mid(strConta, 1, 13) & "00.0.000"
            ElseIf CDbl(strGrau) = 6 Then
                strCtaSuperior = Mid(strConta, 1, 16) & "0.000"
            ElseIf CDbl(strGrau) = 7 Then
                strCtaSuperior = Mid(strConta, 1, 18) & "000"
            End If

            intNivelSuperior = RetornaNivelConta(strConta, strGrau)

            ' I050 fields are start date, indicator, tipo, level, code, parent code and trimmed
            ' description.
            lstrLayout = "|I050"
            lstrLayout += "|" & Format(CDate(dtpDataInicial.Text), "ddMMyyyy")
            lstrLayout += "|" & strIndOperador
            lstrLayout += "|" & rs.Fields("tipo").Value
            lstrLayout += "|" & CStr(intNivelSuperior)
            lstrLayout += "|" & strConta
            lstrLayout += "|" & strCtaSuperior
            lstrLayout += "|" & Trim(rs.Fields("descricao").Value)
            lstrLayout += "|"

            AdicionaLinhaRegistro("I050")

            arquivo.WriteLine(lstrLayout)
            pintQtdlinhasBlocoI += 1

            strGrauConta = strGrau
            strTpoImporta = CStr(intNivelSuperior)
            ' Top-level accounts have an empty parent, so nothing is checked for them.
            If strCtaSuperior <> "" Then VerificaContaSuperior(strCtaSuperior)

            VerificaContaReceita(strConta, strContaRefRec, rs.Fields("tipo").Value)

            ' I051 is written only for analytic accounts (tipo A) with a reference account. For
            ' layout 8.00 or a reference year from 2020 on, the line is |I051||ref|. Earlier files
            ' insert an entity code, 1 for SPED and 10 for FCONT, giving |I051|1||ref|.
            If rs.Fields("tipo").Value = "A" And strContaRefRec <> "" Then
                lstrLayout = "|I051"
                If pVersaoArquivo = "8.00" Or CDate(dtpAnoRef.Value).Year >= 2020 Then
                    lstrLayout = lstrLayout & _
                        "|"
                    lstrLayout = lstrLayout & _
                        "|" & strContaRefRec
                    lstrLayout = lstrLayout & _
                        "|"
                Else
                    If pTipoArquivo = "SPED" Then
                        lstrLayout = lstrLayout & _
                            "|1"
                    Else
                        lstrLayout = lstrLayout & _
                            "|10"
                    End If
                    lstrLayout = lstrLayout & _
                        "|"
                    lstrLayout = lstrLayout & _
                        "|" & strContaRefRec
                    lstrLayout = lstrLayout & _
                        "|"
                End If

                AdicionaLinhaRegistro("I051")

                arquivo.WriteLine(lstrLayout)
                pintQtdlinhasBlocoI += 1
                blnVerGrupo = False
            Else
                blnVerGrupo = True
            End If

            'Registro I052
            If classPrincipal.ValidarCampo(rs.Fields("grupo_bp"), "") <> "" And _
             pTipoArquivo = "SPED" And _
             rs.Fields("tipo").Value = "A" And strContaRefRec <> "" Then
                ' I052 from the balance-sheet group applies to SPED analytic accounts with a
                ' reference account. Line breaks are stripped so the record stays on one output
                ' line.
                lstrLayout = "|I052"
                lstrLayout = lstrLayout & _
                   "|"
                lstrLayout = lstrLayout & _
                    "|" & Replace(rs.Fields("grupo_bp").Value, vbNewLine, "")
                lstrLayout = lstrLayout & _
                    "|"

                AdicionaLinhaRegistro("I052")

                arquivo.WriteLine(lstrLayout)
                pintQtdlinhasBlocoI += 1
            End If

            'Registro I052
            If classPrincipal.ValidarCampo(rs.Fields("grupo_dre"), "") <> "" And _
             pTipoArquivo = "SPED" And _
             rs.Fields("TIPO").Value = "A" And strContaRefRec <> "" Then
                ' A second I052 uses the income-statement group, so one account can produce two
                ' I052 lines.
                lstrLayout = "|I052"
                lstrLayout = lstrLayout & _
                   "|"
                lstrLayout = lstrLayout & _
                    "|" & Replace(rs.Fields("grupo_dre").Value, vbNewLine, "")
                lstrLayout = lstrLayout & _
                    "|"

                AdicionaLinhaRegistro("I052")

                arquivo.WriteLine(lstrLayout)
                pintQtdlinhasBlocoI += 1
            End If

            rs.MoveNext()

        End While

' Reached both after the loop and when the chart is empty; the COMMIT always runs here.
sair:
        rs.Close()
        classMySQL.Executar("COMMIT;", True, True, 0)

        If pTipoArquivo = "FCONT" Then
            ' With SelectedIndex 1 the loop runs four times, once per quarter. Otherwise it runs
            ' once, and only index 0 takes the full start-to-end period.
            Dim intQtdPeriodos As Integer = 0
            If cmbApuracao.SelectedIndex = 1 Then intQtdPeriodos = 3

            For intPeriodo As Integer = 0 To intQtdPeriodos
                lstrLayout = "|I150"
                If cmbApuracao.SelectedIndex = 0 Then
                    lstrLayout += "|" & Format(dtpDataInicial.Value, "ddMMyyyy")
                    lstrLayout += "|" & Format(dtpDataFinal.Value, "ddMMyyyy")
                Else
                    lstrLayout += "|" & Format(dtpDataInicial.Value.AddMonths(3 * intPeriodo), "ddMMyyyy")
                    ' The quarter end is the period start plus two months, then one more month
                    ' less a day. For a start on the first of month M, quarter 1 runs from the
                    ' first of M+3 to the last day of M+5.
                    dtFimPeriodo = dtpDataInicial.Value.AddMonths(3 * intPeriodo)
                    dtFimPeriodo = dtFimPeriodo.AddMonths(2)
                    dtFimPeriodo = dtFimPeriodo.AddMonths(1).AddDays(-1)
                    lstrLayout += "|" & Format(dtFimPeriodo, "ddMMyyyy")
                End If
                lstrLayout += "|"

                AdicionaLinhaRegistro("I150")

                arquivo.WriteLine(lstrLayout)
                pintQtdlinhasBlocoI += 1

                ' I055 receives the 1-based period number, matching the I150 just written.
                GerarArquivoI055(intPeriodo + 1)
            Next
        Else
            GerarArquivoI055_SPED()
        End If

        If pTipoArquivo = "FCONT" Then
            GerarArquivoI200_I250()
        Else
            ' The SPED generator runs twice, with argument 1 and then 2.
            GerarArquivoI200_I250_SPED(1)
            GerarArquivoI200_I250_SPED(2)
        End If

        GerarArquivoI350_I355()

        RegistroI990()

    End Sub

    ''' <summary>
    ''' Counts its own line before writing. The movement indicator is the first character of the
    ''' selection on frmExportacaoECD, or 0 when nothing is selected. Returns the written line.
    ''' </summary>
    Private Function RegistroI001() As String

        pintQtdlinhasBlocoI += 1

        lstrLayout = "|I001"
        lstrLayout += "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.cboIndMov_I001.SelectedItem), "0", Microsoft.VisualBasic.Left(Trim(frmExportacaoECD.cboIndMov_I001.SelectedItem), 1))
        lstrLayout += "|"

        AdicionaLinhaRegistro("I001")

        arquivo.WriteLine(lstrLayout)

        RegistroI001 = lstrLayout

    End Function

    ''' <summary>
    ''' Writes only for SPED. The bookkeeping indicator defaults to G and the layout version to
    ''' pVersaoArquivo when the fields are empty. For FCONT nothing is written, and the return value
    ''' is whatever lstrLayout already held.
    ''' </summary>
    Private Function RegistroI010() As String

        If pTipoArquivo = "SPED" Then

            pintQtdlinhasBlocoI += 1

            lstrLayout = "|I010"
            lstrLayout += "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.cbpIndEscrit_I010.SelectedItem), "G", Microsoft.VisualBasic.Left(Trim(frmExportacaoECD.cbpIndEscrit_I010.SelectedItem), 1))
            lstrLayout += "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtCodVersLeiaute_I010.Text), pVersaoArquivo, Trim(frmExportacaoECD.txtCodVersLeiaute_I010.Text))
            lstrLayout += "|"

            AdicionaLinhaRegistro("I010")

            arquivo.WriteLine(lstrLayout)

        End If

        Return lstrLayout

    End Function

#End Region

End Class
