' Builds and prints balancete reports for one of four book types chosen by radio button, coded R,
' S, F or 2. The print click picks a path: accumulated ranges go to the accumulated printers, the
' annual option goes to ProcessarBMPAnual, and a single month first reprocesses data from the open
' month intAnoMesAberto up to the chosen month, then calls ImprimirBMP. The accumulated variant
' without closing rebuilds the open month if it lies in the range, runs ProcessarAumulado, filters
' tmp_saldo_bmp by month, type, grade and account, totals grade-7 debits and credits, and passes
' rows and totals to the relBMP.rpt Crystal report.
Imports ADODB.Recordset
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO
Imports System.Text.RegularExpressions
Imports Modulos

Partial Public Class frmBalancete_novo
    Inherits System.Windows.Forms.Form

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The no-closing option only applies to December; for any other month it is disabled and also
    ''' unchecked, so a leftover check cannot reach the processing in btImprimir_Click.
    ''' </summary>
    Private Sub dtpMesAno_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dtpMesAno.ValueChanged
        If Month(Me.dtpMesAno.Value) = 12 Then
            Me.chkSemEncerramento.Enabled = True
        Else
            Me.chkSemEncerramento.Enabled = False
            Me.chkSemEncerramento.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Maps the chosen book to its type code before dispatching; if no radio button is checked,
    ''' strTipo stays empty and is passed on as it is.
    ''' </summary>
    Private Sub btImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btImprimir.Click
        Dim strTipo As String = ""

        If Me.rbRegulatorio.Checked Then
            strTipo = "R"
            FluxoManutencaoPosicaoMensal_Reg = True
        ElseIf Me.rbSocietario.Checked Then
            strTipo = "S"
            FluxoManutencaoPosicaoMensal_Soc = True
        ElseIf Me.rbFiscal.Checked Then
            strTipo = "F"
        ElseIf Me.rbFiscal2.Checked Then
            strTipo = "2"
        End If

        '  Os saldos são processados encerrando a conta anterior à de resultado. Já nas contas de resultado, não
        '  deverá efetuar o encerramento para ser reiniciada a contagem. P.ex., ao processar o Balancete
        '  Regulatório do ano de 2015, as contas de classe 1, 2 e 3 do ano de 2015 serão reiniciadas com o saldo da
        '  dezembro de 2014, porém as contas de resultado (classes 4,5,6,7 e 8) prosseguirão a partir de janeiro
        '  de 2015.
        If chkAcumulado.Checked Then
            If chkSemEncerramento.Checked Then
                ImprimirBMPAcumuladoSemEncerramento()
            Else
                ImprimirBMPAcumulado()
            End If

        ElseIf Me.chkAnual.Checked Then
            ProcessarBMPAnual(1)
        Else
            ' The yyyyMM string is compared with intAnoMesAberto by implicit conversion. If the
            ' chosen month is later than the open month, every month from the open one through the
            ' chosen one is reprocessed. If they are equal, only that month's balancete is
            ' rebuilt. If it is earlier, nothing is reprocessed and the stored data is printed.
            If Format(dtpMesAno.Value, "yyyyMM") > intAnoMesAberto Then
                ' With autocommit off, all processing writes stay in one transaction; setting
                ' autocommit back to 1 afterwards makes MySQL commit them.
                classMySQL.Executar("SET autocommit=0;", True, True)

                'processa desde o mês aberto até o mês selecionado
                Dim objFrmAguarde As New Apoio.UI.frmAguarde("Aguarde! Processando Balancete...")
                objFrmAguarde.Show(Me)

                Dim dtEntre1 As Date, dtEntre2 As Date, dtEntre3 As Date
                ' Builds the first day of the open month from the digits of intAnoMesAberto; for
                ' example, 201811 gives 1 Nov 2018. With a chosen date in Feb 2019, the loop
                ' handles 201811, 201812, 201901 and 201902, and it stops when 1 Mar 2019 passes
                ' dtEntre2.
                dtEntre1 = New Date(Microsoft.VisualBasic.Left(intAnoMesAberto, 4), Microsoft.VisualBasic.Right(intAnoMesAberto, 2), 1)
                dtEntre2 = dtpMesAno.Value
                dtEntre3 = dtEntre1
                Do Until dtEntre3 > dtEntre2
                    ' In December, the no-closing box decides the flag passed to both calls; when
                    ' it is checked, result accounts are not closed.
                    If Month(dtEntre3) = 12 Then
                        If chkSemEncerramento.Checked Then
                            ProcessarSaldoFechamento(strTipo, Format(dtEntre3, "yyyyMM"), pgb_saldo, True)
                            ProcessarBalancete(strTipo, Format(dtEntre3, "yyyyMM"), pgb, True) 'sem encerrar o resultado
                        Else
                            ProcessarSaldoFechamento(strTipo, Format(dtEntre3, "yyyyMM"), pgb_saldo, False)
                            ProcessarBalancete(strTipo, Format(dtEntre3, "yyyyMM"), pgb, False) 'encerrar o resultado
                        End If
                        ' This test repeats the outer condition, so it holds on every pass here.
                        ' Each December is therefore processed a second time, with the
                        ' closing-balance step zeroing result accounts and the balancete not
                        ' closed.
                        If Format(dtEntre2, "yyyyMM") > intAnoMesAberto Then
                            ProcessarSaldoFechamento(strTipo, Format(dtEntre3, "yyyyMM"), pgb_saldo, False) 'conta de resultado será zerada
                            ProcessarBalancete(strTipo, Format(dtEntre3, "yyyyMM"), pgb, True) 'sem encerrar o resultado
                        End If
                    Else
                        ProcessarSaldoFechamento(strTipo, Format(dtEntre3, "yyyyMM"), pgb_saldo, False) 'conta de resultado será zerada
                        ProcessarBalancete(strTipo, Format(dtEntre3, "yyyyMM"), pgb, False) 'conta de resultado será zerada
                    End If

                    dtEntre3 = dtEntre3.AddMonths(1)
                Loop
                objFrmAguarde.Close()
                classMySQL.Executar("SET autocommit=1;", True, True)
            ElseIf Format(dtpMesAno.Value, "yyyyMM") = intAnoMesAberto Then
                classMySQL.Executar("SET autocommit=0;", True, True)

                Dim objFrmAguarde As New Apoio.UI.frmAguarde("Aguarde! Processando Balancete...")
                objFrmAguarde.Show(Me)
                ' A lone open month skips ProcessarSaldoFechamento. The no-closing flag is used
                ' only when the box is checked and the month is December.
                If chkSemEncerramento.Checked And Month(Me.dtpMesAno.Value) = 12 Then
                    ProcessarBalancete(strTipo, Format(Me.dtpMesAno.Value, "yyyyMM"), pgb, True) 'sem encerrar o resultado
                Else
                    ProcessarBalancete(strTipo, Format(Me.dtpMesAno.Value, "yyyyMM"), pgb, False) 'encerrar o resultado
                End If

                objFrmAguarde.Close()
                classMySQL.Executar("SET autocommit=1;", True, True)
            End If

            ' Reached in all three monthly cases, including a month earlier than the open one.
            ImprimirBMP(strTipo, Format(Me.dtpMesAno.Value, "yyyyMM")) 'strTipo, anoMes

        End If

    End Sub

    ''' <summary>
    ''' The wait form opened here is closed only at the very end, after the viewer opens or an error
    ''' message is shown.
    ''' </summary>
    Private Sub ImprimirBMPAcumuladoSemEncerramento()
        Dim strSQL As String = ""
        Dim objFrmAguarde As New Apoio.UI.frmAguarde("Aguarde! Imprimindo...")
        objFrmAguarde.Show(Me)

        '--------------------------------
        Dim objRS As New ADODB.Recordset
        Dim strTipo As String = ""
        Dim dblNumeroAnoMesInicio As Double = 0
        Dim dblNumeroAnomesIni As Double = 0
        Dim intAcumuladoMesAberto As Integer = 0

        '---------------------------------------------------------
        If Me.rbRegulatorio.Checked Then
            strTipo = "R"
        ElseIf Me.rbSocietario.Checked Then
            strTipo = "S"
        ElseIf Me.rbFiscal.Checked Then
            strTipo = "F"
        Else
            ' Here the fallback is type 2, so strTipo is never empty.
            strTipo = "2"
        End If

        'processar de 01/01/2018 a 31/12/2018, se 01/01/2019 estiver aberto
        'processar de 16/02/2018 a 31/12/2018, se 16/02/2019 estiver aberto
        'processar de 01/01/2018 a 31/03/2018 se de 01/01/2019 a 31/03/2019 estas datas estiverem abertas.
        For dblNumeroAnomesIni = Format(Me.dtpAcumuladoInicial.Value, "yyyyMM") To Format(Me.dtpAcumuladoFinal.Value, "yyyyMM")
            ' The loop counts yyyyMM numbers one by one, so a range that crosses years also visits
            ' values such as 201813. Only an exact match with the open month matters. On a match,
            ' that month is rebuilt without closing, and intAcumuladoMesAberto = 1 later reaches
            ' the report.
            If dblNumeroAnomesIni = Format(DataInicialAberto, "yyyyMM") Then
                classMySQL.Executar("SET autocommit=0;", True, True)
                ProcessarBalancete(strTipo, Format(DataInicialAberto, "yyyyMM"), pgb, True) 'sem o encerramento: período 13, que a soma abaixo lê
                classMySQL.Executar("SET autocommit=1;", True, True)
                intAcumuladoMesAberto = 1
            End If
        Next
        ' Called after the optional rebuild of the open month, with the same type code.
        ProcessarAumulado(strTipo)


        Dim sngTotalCredito As Double = 0
        Dim sngTotalDebito As Double = 0

        Dim strWhere As String = ""
        Dim strAndSQL As String = ""
        Dim intDiferenca As Integer = 0
        Dim intGrau As Integer = 7
        '------------------------------------------------------------
        strSQL = "select *, (select tipo from `" & strBD_PlanoContas & "`.plano_contas pc where pc.id=id_conta) as tipo_conta from tmp_saldo_bmp"

        '------------------------------------------------------------
        '..........Montar o WHERE principal
        '------------------------------------------------------------
        strWhere = " where anomes" & "=" & Format(Me.dtpAcumuladoInicial.Value, "yyyyMM")
        '------------------------------------------------------------

        If Not Me.chkSaldoZero.Checked Then
            ' Without the zero-balance option, rows whose four amounts are all zero are dropped
            ' unless they have imprimir=1.
            strWhere = strWhere & " and (saldo_anterior<>0 or debito<>0 or credito<>0 or saldo_atual<>0 or imprimir=1)"
        End If


        '------------------------------------------------------------
        If Me.rbRegulatorio.Checked Then
            strWhere = strWhere & " and tipo='R'"
        ElseIf Me.rbFiscal.Checked Then
            strWhere = strWhere & " and tipo='F'"
        ElseIf Me.rbSocietario.Checked Then
            strWhere = strWhere & " and tipo='S'"
        Else
            strWhere = strWhere & " and tipo='2'"
        End If

        '------------------------------------------------------------
        strAndSQL = strAndSQL & " and  grau IN ("
        ' For example, checking grades 1 and 3 gives " and  grau IN (1,3)" once the trailing comma
        ' is removed.
        If Me.chkGrau1.Checked Then
            strAndSQL = strAndSQL & "1,"
            intGrau = 1
        End If
        If Me.chkGrau2.Checked Then
            strAndSQL = strAndSQL & "2,"
            intGrau = 2
        End If
        If Me.chkGrau3.Checked Then
            strAndSQL = strAndSQL & "3,"
            intGrau = 3
        End If
        If Me.chkGrau4.Checked Then
            strAndSQL = strAndSQL & "4,"
            intGrau = 4
        End If
        If Me.chkGrau5.Checked Then
            strAndSQL = strAndSQL & "5,"
            intGrau = 5
        End If
        If Me.chkGrau6.Checked Then
            strAndSQL = strAndSQL & "6,"
            intGrau = 6
        End If
        If Me.chkGrau7.Checked Then
            strAndSQL = strAndSQL & "7"
            intGrau = 7
        End If
        If Microsoft.VisualBasic.Right(strAndSQL, 1) = "," Then
            strAndSQL = Microsoft.VisualBasic.Left(strAndSQL, strAndSQL.Length - 1)
        End If
        ' With no grade checked the list becomes IN (NULL), which matches no row, so the user gets
        ' the no-records message.
        If Microsoft.VisualBasic.Right(strAndSQL, 1) = "(" Then strAndSQL &= "NULL"
        strAndSQL = strAndSQL & ")"

        '-------------------------------------------------------------
        If Me.chkConta.Checked = True Then
            If rbFaixa.Checked = True Then
                ' Excluding literals makes Text return only the typed characters, and the regex
                ' keeps only the digits. The column is also compared with its dots removed, so
                ' 1.2.3 is compared as 123. The masks are restored afterwards.
                Me.txtContaInicial.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
                Me.txtContaFinal.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
                If txtContaInicial.Text.Length > 0 Then strWhere = strWhere & " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)>=" & Regex.Replace(txtContaInicial.Text, "[^0-9]", "")
                If txtContaFinal.Text.Length > 0 Then strWhere = strWhere & " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)<=" & Regex.Replace(txtContaFinal.Text, "[^0-9]", "")
                Me.txtContaInicial.TextMaskFormat = MaskFormat.IncludeLiterals
                Me.txtContaFinal.TextMaskFormat = MaskFormat.IncludeLiterals
            Else
                If lvConta.Items.Count > 0 Then
                    strWhere = strWhere & " AND `conta_impressao` IN ("

                    'incluir todas as sub-contas
                    For Each item As ListViewItem In lvConta.Items
                        Dim Item1 As String = ""
                        ' Every prefix of each listed account is added, so 1.2.3 contributes '1',
                        ' '1.2' and '1.2.3'. Single quotes are doubled for the SQL literal.
                        Dim conta2() As String = Split(item.SubItems(1).Text, ".")
                        For Each item2 As String In conta2
                            Item1 = Item1 & item2 & "."
                            strWhere = strWhere & "'" & Replace(Microsoft.VisualBasic.Left(Item1, Item1.Length - 1), "'", "''") & "', "
                        Next
                    Next

                    strWhere = Microsoft.VisualBasic.Left(strWhere, strWhere.Length - 2)
                    strWhere = strWhere & ")"
                End If
            End If

            'selecionar contas que não estejam `imprimir`=1
            intDiferenca = -1
        End If

        strSQL = strSQL & strWhere & strAndSQL
        strSQL = strSQL & " ORDER BY conta_formatada"

        '------------------------------------------------------------
        '..............Somar o débito e credito de todas as contas
        '------------------------------------------------------------
        If classMySQL.Consultar("select sum(debito) deb, sum(credito) cred from tmp_saldo_bmp " & strWhere & " and grau=7", objRS, True, True) Then
            If objRS.RecordCount > 0 Then
                If Not IsDBNull(objRS.Fields("deb").Value) And Not IsDBNull(objRS.Fields("cred").Value) Then
                    If Math.Round(objRS.Fields("deb").Value, 2) <> Math.Round(objRS.Fields("cred").Value, 2) Then
                        If intDiferenca <> -1 Then intDiferenca = 1
                    Else
                        If intDiferenca <> -1 Then intDiferenca = 0
                    End If
                    sngTotalCredito = objRS.Fields("cred").Value
                    sngTotalDebito = objRS.Fields("deb").Value
                End If
            End If

            ' Closing here lets the same Recordset be reopened by the main query; it is closed
            ' only when the totals query succeeded.
            objRS.Close()
        End If

        If intDiferenca = -1 Then intDiferenca = 0

        '------------------------------------------------------------
        '..............Imprimir Balancete Mensal
        '------------------------------------------------------------
        Dim objRelatorio As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim strLivro As String = ""
        Dim strSubTitulo As String = "Balancete Regulatório Mensal Padronizado (Acumulado)"
        If Me.txtLivro.Text.Length > 0 Then
            Try
                ' A numeric book number is padded to five digits; for example, 12 gives "Livro N.º
                ' 00012". Text that does not convert is used as typed.
                strLivro = "Livro N.º " & Format(Convert.ToDouble(Me.txtLivro.Text), "00000")
            Catch ex As Exception
                strLivro = "Livro N.º " & Me.txtLivro.Text
            End Try
        End If

        If Me.rbSocietario.Checked Then
            strSubTitulo = "Balancete Societário Mensal Padronizado (Acumulado)"
        ElseIf Me.rbFiscal.Checked Then
            strSubTitulo = "Balancete Fiscal Mensal Padronizado (Acumulado)"
        ElseIf Me.rbFiscal2.Checked Then
            strSubTitulo = "Balancete Fiscal 2 Mensal Padronizado (Acumulado)"
        End If

        If classMySQL.Consultar(strSQL, objRS, True, True) Then
            If objRS.RecordCount > 0 Then
                ' The report is loaded from the Rel folder under the application directory. The
                ' main report reads the filtered rows, and the header subreport gets the subtitle
                ' and the competence range.
                If File.Exists(My.Application.Info.DirectoryPath & "\Rel\relBMP.rpt") Then
                    objRelatorio.Load(My.Application.Info.DirectoryPath & "\Rel\relBMP.rpt")
                    objRelatorio.SetDataSource(objRS)

                    objRelatorio.Subreports("cab_retrato.rpt").SetDataSource(classPrincipal.GetCabecalhoRelatorio(strSubTitulo, "Competências de: " & Format(Me.dtpAcumuladoInicial.Value, "MM/yyyy") & " até " & Format(Me.dtpAcumuladoFinal.Value, "MM/yyyy"), "BMP"))
                    objRelatorio.SetParameterValue("pLivro", strLivro, "cab_retrato.rpt")
                    objRelatorio.SetParameterValue("pPagina", IIf(txtPagina.Text.Length <> 0, txtPagina.Text, 0))

                    objRelatorio.SetParameterValue("pDiferenca", intDiferenca)
                    objRelatorio.SetParameterValue("pTTCredito", sngTotalCredito)
                    objRelatorio.SetParameterValue("pTTDebito", sngTotalDebito)
                    objRelatorio.SetParameterValue("pAcumuladoMesAberto", intAcumuladoMesAberto)

                    ' The viewer opens modeless with this form as owner, and the wait form is
                    ' closed right after.
                    Dim frmRelatorio As New Apoio.UI.frmRelatorio
                    frmRelatorio.cryRpt = objRelatorio
                    frmRelatorio.Show(Me)
                Else
                    MsgBox("O arquivo `relBMP.rpt` não foi encontrado!", MsgBoxStyle.Exclamation)
                End If
            Else
                MsgBox("Sem registros para imprimir!", MsgBoxStyle.Exclamation)
            End If
        Else
            MsgBox("Ocorreu um erro ao imprimir!", MsgBoxStyle.Critical)
        End If

        objFrmAguarde.Close()
    End Sub

End Class
