' Produces account balance reports (opening balance, debits, credits and closing balance per
' account) and hands them to Crystal Reports for display. The print button picks one of three
' report paths from cmbModelo and chkAcumulado. The accumulated and balances paths each fill a
' temporary table with SQL sent through Executar and Consultar. Both then apply the same level and
' account filters to the query that feeds the report. The form's controls are the only shared
' state: radio buttons pick the type letter (R, F, S or 2), check boxes pick levels and filters,
' and date pickers pick the periods.
Imports System.IO
Imports Modulos.classPrincipal
Imports Modulos.classMySQL
Imports CrystalDecisions.CrystalReports.Engine
Imports ADODB

Partial Public Class frmRelBalancete
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The owner is brought forward and the form disposed only when an owner exists; a form shown
    ''' without an owner skips both steps.
    ''' </summary>
    Private Sub frmRelBalancete_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If Not Me.Owner Is Nothing Then
            Me.Owner.BringToFront()
            MyBase.Dispose()
        End If
    End Sub
    Private Sub frmRelBalancete_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Suppressing the key press stops Escape from also reaching the focused control before
            ' the form closes.
            e.SuppressKeyPress = True
            Me.Close()
        End If
    End Sub
    Private Sub frmRelBalancete_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The accumulated range below starts and ends on the same date, so it covers a single
        ' month until the user widens it.
        Me.dtpMesAno.Value = DataInicialAberto

        ' The account mask goes on all three account boxes only when the configured mask is
        ' non-empty; otherwise the boxes keep their existing mask.
        Dim sMascara As String = GetConfig("conta.Mascara", Nothing, "", "")
        If sMascara.Length > 0 Then
            Me.txtContaInicial.Mask = sMascara
            Me.txtContaFinal.Mask = sMascara
            Me.txtConta.Mask = sMascara
        End If

        Me.dtpInicial.Value = DataInicialAberto
        Me.dtpFinal.Value = DataFinalAberto

        Me.dtpAcumuladoInicial.Value = DataInicialAberto
        Me.dtpAcumuladoFinal.Value = DataInicialAberto

        ' Index 0 is the model that btImprimir_Click sends to the accumulated or monthly report;
        ' any other index goes to the balances report.
        Me.cmbModelo.SelectedIndex = 0
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub
#Region "Balancete Regulatório/Societário Mensal"
    Private Sub ProcessarRelatorio(Optional processamento_anterior As Boolean = False)
        Dim oFrm As New Apoio.UI.frmAguarde
        Me.Enabled = False
        oFrm.Show(Me)
        ' Defaults to R, so a state with no type radio checked still processes as R.
        Dim sTIPO As String = "R"
        If Me.rbRegulatorio.Checked = True Then
            sTIPO = "R"
        ElseIf Me.rbFiscal.Checked = True Then
            sTIPO = "F"
        ElseIf Me.rbSocietario.Checked = True Then
            sTIPO = "S"
        ElseIf Me.rbFiscal2.Checked = True Then
            sTIPO = "2"
        End If
        ' Builds the first and last day of the chosen month: March 2024 gives 01/03/2024, and
        ' AddMonths(1).AddDays(-1) gives 31/03/2024; February 2024 gives 29/02/2024.
        Dim dtInicial As Date = CDate("01/" & Format(Me.dtpMesAno.Value, "MM/yyyy"))
        Dim dtFinal As Date = dtInicial.AddMonths(1).AddDays(-1)
        ' An explicit date range replaces the whole-month period built above.
        If Me.chkLanctosEntre.Checked = True Then
            dtInicial = Me.dtpInicial.Value
            dtFinal = Me.dtpFinal.Value
        End If

        ' Autocommit stays off across all the processing calls below and is switched back on only
        ' after the last one.
        Executar("SET autocommit=0;", True, True, 0)


        Dim ano_mes As Double = GetConfig("ano_mes", Nothing, "", "")
        ProcessarSaldoMensal(ano_mes, pgb, sTIPO, dtInicial, dtFinal, False)
        ProcessarBMP(GetConfig("ano_mes", Nothing, "", ""), pgb, sTIPO)

        ' When the configured ano_mes ends in 12, a second pass runs with the final flag True, and
        ' BMP is processed for month 13 of that year, e.g. 202312 leads to 202313.
        If Strings.Right(GetConfig("ano_mes", Nothing, "", ""), 2) = 12 Then
            ano_mes = GetConfig("ano_mes", Nothing, "", "")
            ProcessarSaldoMensal(ano_mes, pgb, sTIPO, dtInicial, dtFinal, True)
            ano_mes = Strings.Left(GetConfig("ano_mes", Nothing, "", ""), 4) & "13"
            ProcessarBMP(ano_mes, pgb, sTIPO)
        End If

        Executar("SET autocommit=1;", True, True, 0)

        Me.Enabled = True
        oFrm.Close()
    End Sub
    Private Sub btImprimir_Click(sender As Object, e As EventArgs) Handles btImprimir.Click
        ' Model 0 prints either the single-month or the accumulated layout, depending on
        ' chkAcumulado.
        If Me.cmbModelo.SelectedIndex = 0 Then
            If Me.chkAcumulado.Checked = False Then
                ImprimirBMP()
            Else
                ImprimirBMPAcumulado()
            End If
        Else
            ImprimirBmpSaldos()
        End If
    End Sub
    ''' <summary>
    ''' Doubles backslashes, then doubles single quotes, so O'Neil\A becomes O''Neil\\A inside a
    ''' quoted SQL literal.
    ''' </summary>
    Private Function EscaparSQL(sValor As String) As String
        Return Replace(Replace(sValor, "\", "\\"), "'", "''")
    End Function
    ''' <summary>
    ''' Rebuilds the start month's rows in tmp_saldo_bmp for the chosen type so they hold debits and
    ''' credits summed over the whole range and the closing balance of the range end. It then
    ''' filters those rows and prints them with relBMP.rpt.
    ''' </summary>
    Private Sub ImprimirBMPAcumulado()
        Dim oFrm As New Apoio.UI.frmAguarde("Aguarde! Imprimindo...")
        oFrm.Show(Me)

        Dim rsTEMP As New ADODB.Recordset
        Dim sTipo As String = ""
        Dim iRes As Double = 0
        Dim sSQL As String = ""

        If Me.rbRegulatorio.Checked = True Then
            sTipo = "R"
        ElseIf Me.rbSocietario.Checked = True Then
            sTipo = "S"
        ElseIf Me.rbFiscal.Checked = True Then
            sTipo = "F"
        Else
            sTipo = "2"
        End If

        'APAGAR REGISTROS DO SALDO_BMP 
        sSQL = "delete from tmp_saldo_bmp where anomes=" & Format(Me.dtpAcumuladoInicial.Value, "yyyyMM") & " and tipo='" & sTipo & "'"
        ' Deleting first means a rerun for the same start month and type replaces its rows instead
        ' of adding duplicates.
        Executar(sSQL, True, True, 0)

        'INSERE INFORMACOES EM SALDO BMP
        sSQL = "insert into tmp_saldo_bmp (anomes,id_conta,conta_formatada,conta_impressao, descricao_conta,grau,saldo_anterior,tipo) ("
        ' The source table is bmp_ plus the lowercase type letter (bmp_r, bmp_s, bmp_f, bmp_2).
        ' Only the start month is copied, so saldo_anterior is the opening balance of the range.
        ' Debito, credito and saldo_atual are left for the steps below.
        sSQL &= "select anomes,id_conta,conta_formatada,conta_impressao, descricao_conta,grau,saldo_anterior,'" & sTipo & "' from bmp_" & LCase(sTipo) & " where anomes=" & Format(Me.dtpAcumuladoInicial.Value, "yyyyMM")
        sSQL &= ")"
        Executar(sSQL, True, True, 0)

        ' anomes is compared as a yyyyMM number, so a range such as 202311 to 202402 crosses the
        ' year end. Any month-13 rows for that year in the book's table fall inside it too.
        sSQL = "select id_conta,sum(debito) debito,sum(credito) credito,conta_formatada,conta_impressao,descricao_conta,grau,saldo_anterior,saldo_atual from bmp_" & LCase(sTipo) & " where anomes>=" & Format(Me.dtpAcumuladoInicial.Value, "yyyyMM") & " and anomes<=" & Format(Me.dtpAcumuladoFinal.Value, "yyyyMM") & ""
        sSQL &= " group by id_conta"
        ' One row per account, with debito and credito summed over every month in the range.
        If Consultar(sSQL, rsTEMP, True, True) Then
            If rsTEMP.RecordCount > 0 Then
                Me.pgb.Minimum = 0
                Me.pgb.Value = Me.pgb.Minimum
                Me.pgb.Maximum = rsTEMP.RecordCount

                Do Until rsTEMP.EOF
                    sSQL = "update tmp_saldo_bmp set "
                    ' Coalesce treats the not-yet-filled debit or credit of a copied row as zero,
                    ' so an account with 100 debited in January and 50 in February ends with
                    ' debito 150.
                    sSQL &= "debito=coalesce(debito,0)+" & SetDoubleMySQL(rsTEMP.Fields("debito").Value) & ","
                    sSQL &= "credito=coalesce(credito,0)+" & SetDoubleMySQL(rsTEMP.Fields("credito").Value)
                    sSQL &= " where id_conta=" & rsTEMP.Fields("id_conta").Value & " and anomes=" & Format(Me.dtpAcumuladoInicial.Value, "yyyyMM") & " and tipo='" & sTipo & "'"
                    Executar(sSQL, True, True, iRes)

                    ' The progress bar was reset to this query's row count above and advances once
                    ' per account.
                    Me.pgb.Value += 1

                    ' iRes receives the number of rows the update touched. Zero means the account
                    ' had no start-month row, only later activity, so a full row is inserted with
                    ' the summed values and the other columns as returned for that group.
                    If iRes = 0 Then
                        sSQL = "insert into tmp_saldo_bmp set "
                        sSQL &= "anomes=" & Format(Me.dtpAcumuladoInicial.Value, "yyyyMM") & ","
                        sSQL &= "id_conta=" & rsTEMP.Fields("id_conta").Value & ","
                        sSQL &= "conta_formatada='" & EscaparSQL(rsTEMP.Fields("conta_formatada").Value.ToString()) & "',"
                        sSQL &= "conta_impressao='" & EscaparSQL(rsTEMP.Fields("conta_impressao").Value.ToString()) & "',"
                        sSQL &= "descricao_conta='" & EscaparSQL(rsTEMP.Fields("descricao_conta").Value.ToString()) & "',"
                        sSQL &= "grau=" & rsTEMP.Fields("grau").Value & ","
                        sSQL &= "saldo_anterior=" & SetDoubleMySQL(rsTEMP.Fields("saldo_anterior").Value) & ","
                        sSQL &= "debito=" & SetDoubleMySQL(rsTEMP.Fields("debito").Value) & ","
                        sSQL &= "credito=" & SetDoubleMySQL(rsTEMP.Fields("credito").Value) & ","
                        sSQL &= "saldo_atual=" & SetDoubleMySQL(rsTEMP.Fields("saldo_atual").Value) & ","
                        sSQL &= "tipo='" & sTipo & "'"
                        Executar(sSQL, True, True, 0)
                    End If
                    rsTEMP.MoveNext()
                Loop
            End If
            rsTEMP.Close()
        End If

        'PARA ATUALIZAR O SALDO_ATUAL DO MÊS 13 (ULTIMO MÊS)
        sSQL = "select id_conta,saldo_atual,tipo from saldo_bmp"
        ' With chkSemEncerramento unchecked, the closing balance comes from the final month's row;
        ' checked, it comes from month 13 of the final date's year, e.g. 2024 gives 202413.
        If Me.chkSemEncerramento.Checked = False Then
            sSQL &= " where anomes=" & Format(Me.dtpAcumuladoFinal.Value, "yyyyMM")
        Else : sSQL &= " where anomes=" & Year(Me.dtpAcumuladoFinal.Value) & "13"
        End If
        sSQL &= " and tipo='" & sTipo & "'"
        If Consultar(sSQL, rsTEMP, True, True) Then
            If rsTEMP.RecordCount > 0 Then
                Me.pgb.Minimum = 0
                Me.pgb.Value = Me.pgb.Minimum
                Me.pgb.Maximum = rsTEMP.RecordCount

                Do Until rsTEMP.EOF
                    sSQL = "update tmp_saldo_bmp set "
                    sSQL &= "saldo_atual=" & SetDoubleMySQL(rsTEMP.Fields("saldo_atual").Value)
                    ' Closing balances are written onto the start-month rows, because those are
                    ' the only rows the report query reads.
                    sSQL &= " where id_conta=" & rsTEMP.Fields("id_conta").Value & " and anomes=" & Format(Me.dtpAcumuladoInicial.Value, "yyyyMM") & " and tipo='" & sTipo & "'"
                    Executar(sSQL, True, True, 0)
                    Me.pgb.Value += 1
                    rsTEMP.MoveNext()
                Loop
            End If
            rsTEMP.Close()
        End If


        Dim dTTDebito As Double = 0
        Dim dTTCredito As Double = 0
        Dim sCondicaoGrau22 As String = ""
        Dim sCondicaoGrau As String = ""
        Dim iDiferenca As Integer = 0
        Dim iGrauContaRelatorio As Integer = 7

        ' tipo_conta is looked up per row in the plano_contas table of the database named by
        ' strBD_PlanoContas.
        sSQL = "select *, (select tipo from `" & strBD_PlanoContas & "`.plano_contas pc where pc.id=id_conta) as tipo_conta from tmp_saldo_bmp"
        sCondicaoGrau22 = " where anomes=" & Format(Me.dtpAcumuladoInicial.Value, "yyyyMM")
        ' Unless zero balances are requested, rows whose four amounts are all zero are dropped,
        ' except those flagged imprimir=1.
        If Me.chkSaldoZero.Checked = False Then
            sCondicaoGrau22 &= " and (saldo_anterior<>0 or debito<>0 or credito<>0 or saldo_atual<>0 or imprimir=1)"
        End If

        If Me.rbRegulatorio.Checked = True Then
            sCondicaoGrau22 &= " and tipo='R'"
        ElseIf Me.rbFiscal.Checked = True Then
            sCondicaoGrau22 &= " and tipo='F'"
        ElseIf Me.rbSocietario.Checked = True Then
            sCondicaoGrau22 &= " and tipo='S'"
        Else
            sCondicaoGrau22 &= " and tipo='2'"
        End If

        ' If no level box is checked this ends as "grau IN (NULL)", which matches no row.
        sCondicaoGrau &= " and  grau IN ("

        ' Checking levels 1 and 3 yields "1,3,", which is trimmed below to grau IN (1,3).
        ' iGrauContaRelatorio ends as the highest checked level.
        If Me.chkGrau1.Checked = True Then
            sCondicaoGrau &= "1,"
            iGrauContaRelatorio = 1
        End If
        If Me.chkGrau2.Checked = True Then
            sCondicaoGrau &= "2,"
            iGrauContaRelatorio = 2
        End If
        If Me.chkGrau3.Checked = True Then
            sCondicaoGrau &= "3,"
            iGrauContaRelatorio = 3
        End If
        If Me.chkGrau4.Checked = True Then
            sCondicaoGrau &= "4,"
            iGrauContaRelatorio = 4
        End If
        If Me.chkGrau5.Checked = True Then
            sCondicaoGrau &= "5,"
            iGrauContaRelatorio = 5
        End If
        If Me.chkGrau6.Checked = True Then
            sCondicaoGrau &= "6,"
            iGrauContaRelatorio = 6
        End If
        If Me.chkGrau7.Checked = True Then
            sCondicaoGrau &= "7"
            iGrauContaRelatorio = 7
        End If
        If Strings.Right(sCondicaoGrau, 1) = "," Then
            sCondicaoGrau = Strings.Left(sCondicaoGrau, sCondicaoGrau.Length - 1)
        End If

        If Strings.Right(sCondicaoGrau, 1) = "(" Then sCondicaoGrau &= "NULL"
        sCondicaoGrau &= ")"

        If Me.chkConta.Checked = True Then
            If Me.rbFaixa.Checked = True Then
                ' ExcludePromptAndLiterals makes Text return only the digits, which are compared
                ' with the account number stripped of dots (1.1.02 becomes 1102). The literal
                ' format is restored afterwards.
                Me.txtContaInicial.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
                Me.txtContaFinal.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
                If Me.txtContaInicial.Text.Length > 0 Then
                    sCondicaoGrau22 &= " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)>='" & EscaparSQL(Replace(Me.txtContaInicial.Text, ".", "")) & "'"
                End If
                If Me.txtContaFinal.Text.Length > 0 Then
                    sCondicaoGrau22 &= " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)<='" & EscaparSQL(Replace(Me.txtContaFinal.Text, ".", "")) & "'"
                End If
                Me.txtContaInicial.TextMaskFormat = MaskFormat.IncludeLiterals
                Me.txtContaFinal.TextMaskFormat = MaskFormat.IncludeLiterals
            Else
                If Me.lvConta.Items.Count > 0 Then
                    sCondicaoGrau22 &= " AND `conta_impressao` IN ("

                    Dim sDB As String = ""
                    For Each oCta As ListViewItem In Me.lvConta.Items
                        Dim sCta_array As String()
                        sDB = ""
                        ' Each listed account adds itself and every prefix, so "1.2.3" adds '1',
                        ' '1.2' and '1.2.3' and its parent accounts print too; repeated prefixes
                        ' are harmless inside IN.
                        sCta_array = Split(oCta.SubItems(1).Text, ".")
                        For Each sCta As String In sCta_array
                            sDB &= sCta & "."
                            sCondicaoGrau22 &= "'" & EscaparSQL(Strings.Left(sDB, sDB.Length - 1)) & "', "
                        Next
                    Next
                    ' Drops the trailing ", " left by the last account before the list is closed.
                    sCondicaoGrau22 = Strings.Left(sCondicaoGrau22, sCondicaoGrau22.Length - 2)
                    sCondicaoGrau22 &= ")"
                End If
            End If
            ' -1 marks an active account filter: the balance check below leaves the flag
            ' unchanged, and it is then reset to 0, so a filtered report never shows a difference.
            iDiferenca = -1
        End If

        sSQL &= sCondicaoGrau22 & sCondicaoGrau
        sSQL &= " ORDER BY conta_formatada"

        ' Totals use only level 7 rows with the same type, period, zero and account filters,
        ' ignoring the level check boxes. Rounding to cents means 1000.004 against 1000.001 counts
        ' as balanced.
        If Consultar("select sum(debito) deb, sum(credito) cred from tmp_saldo_bmp " & sCondicaoGrau22 & " and grau=7", rsTEMP, True, True) = True Then
            If rsTEMP.RecordCount > 0 Then
                ' If either sum is null, as when no level 7 row matches, the totals stay 0 and the
                ' difference flag is not touched.
                If IsDBNull(rsTEMP.Fields("deb").Value) = False And IsDBNull(rsTEMP.Fields("cred").Value) = False Then
                    If Math.Round(rsTEMP.Fields("deb").Value, 2) <> Math.Round(rsTEMP.Fields("cred").Value, 2) Then
                        If iDiferenca <> -1 Then iDiferenca = 1
                    Else
                        If iDiferenca <> -1 Then iDiferenca = 0
                    End If
                    dTTCredito = rsTEMP.Fields("cred").Value
                    dTTDebito = rsTEMP.Fields("deb").Value
                End If
            End If
            rsTEMP.Close()
        End If

        If iDiferenca = -1 Then iDiferenca = 0

        Dim cryRpt As New ReportDocument
        Dim sLivro As String = ""
        Dim sTitulo As String = "Balancete Regulatório Mensal Padronizado (Acumulado)"
        If Me.txtLivro.Text.Length > 0 Then
            Try
                ' A numeric book number is zero-padded, so 42 gives "Livro N.º 00042"; text that
                ' does not convert is used as typed.
                sLivro = "Livro N.º " & Format(Convert.ToDouble(Me.txtLivro.Text), "00000")
            Catch ex As Exception
                sLivro = "Livro N.º " & Me.txtLivro.Text
            End Try
        End If
        If Me.rbSocietario.Checked = True Then
            sTitulo = "Balancete Societário Mensal Padronizado (Acumulado)"
        ElseIf Me.rbFiscal.Checked = True Then
            sTitulo = "Balancete Fiscal Mensal Padronizado (Acumulado)"
        ElseIf Me.rbFiscal2.Checked = True Then
            sTitulo = "Balancete Fiscal 2 Mensal Padronizado (Acumulado)"
        End If

        If Consultar(sSQL, rsTEMP, True, True) = True Then
            If rsTEMP.RecordCount > 0 Then
                ' The layout file is looked up in the Rel folder under the application directory,
                ' and a missing file only raises a message.
                If File.Exists(My.Application.Info.DirectoryPath & "\Rel\relBMP.rpt") Then
                    cryRpt.Load(My.Application.Info.DirectoryPath & "\Rel\relBMP.rpt")
                    cryRpt.SetDataSource(rsTEMP)
                    cryRpt.Subreports("cab_retrato.rpt").SetDataSource(Modulos.classPrincipal.GetCabecalhoRelatorio(sTitulo, "Competências de: " & Format(Me.dtpAcumuladoInicial.Value, "MM/yyyy") & " até " & Format(Me.dtpAcumuladoFinal.Value, "MM/yyyy"), "BMP"))
                    cryRpt.SetParameterValue("pLivro", sLivro, "cab_retrato.rpt")
                    ' IIf treats a non-zero text length as True, so an empty page box sends 0 and
                    ' anything else is sent as typed.
                    cryRpt.SetParameterValue("pPagina", IIf(Me.txtPagina.Text.Length, Me.txtPagina.Text, 0))
                    cryRpt.SetParameterValue("pDiferenca", iDiferenca)
                    cryRpt.SetParameterValue("pTTCredito", dTTCredito)
                    cryRpt.SetParameterValue("pTTDebito", dTTDebito)
                    Dim oFrm2 As New Apoio.UI.frmRelatorio
                    oFrm2.cryRpt = cryRpt
                    ' The viewer is shown without blocking, and the recordset stays as the
                    ' report's data source after this method returns.
                    oFrm2.Show(Me)

                Else
                    MsgBox("O arquivo `relBMP.rpt` não foi encontrado!", MsgBoxStyle.Exclamation)
                End If
            Else
                MsgBox("Sem registros para imprimir!", MsgBoxStyle.Exclamation)
            End If
        Else
            MsgBox("Ocorreu um erro ao imprimir!", MsgBoxStyle.Critical)
        End If

        ' Every path that reaches this line closes the wait form, whether the report opened or a
        ' message was shown.
        oFrm.Close()
    End Sub
    ''' <summary>
    ''' Prints the per-type balances for the month in dtpMesAno from tmp_bmp_saldo, after
    ''' ProcessarRelSaldos runs. It uses the same level and account filters as the accumulated
    ''' report but has no debit and credit totals.
    ''' </summary>
    Private Sub ImprimirBmpSaldos()
        Dim sSQL As String
        Dim rsTEMP As New ADODB.Recordset
        Dim dTTDebito As Double = 0
        Dim dTTCredito As Double = 0
        Dim sCondicaoGrau22 As String = ""
        Dim sCondicaoGrau As String = ""
        Dim iDiferenca As Integer = 0
        Dim iGrauContaRelatorio As Integer = 7

        Dim oFrm As New Apoio.UI.frmAguarde("Aguarde! Imprimindo...")
        oFrm.Show(Me)

        ProcessarRelSaldos()

        sSQL = "select * from tmp_bmp_saldo where "
        ' The base query already has its WHERE clause, so every filter below starts with "and".
        ' Only types F, R and S are read here, never 2.
        sSQL &= "`anomes`=" & Format(Me.dtpMesAno.Value, "yyyyMM") & " AND (`tipo`='F' or `tipo`='R' or `tipo`='S') "
        If Me.chkSaldoZero.Checked = False Then
            ' The zero test uses the three per-type balance columns; a row is kept if any of them
            ' is non-zero or it is flagged imprimir=1.
            sCondicaoGrau22 &= " and (`saldo_reg`<>0 or `saldo_fisc`<>0 or `saldo_soc`<>0 or imprimir=1)"
        End If

        sCondicaoGrau &= " and  grau IN ("

        If Me.chkGrau1.Checked = True Then
            sCondicaoGrau &= "1,"
            iGrauContaRelatorio = 1
        End If
        If Me.chkGrau2.Checked = True Then
            sCondicaoGrau &= "2,"
            iGrauContaRelatorio = 2
        End If
        If Me.chkGrau3.Checked = True Then
            sCondicaoGrau &= "3,"
            iGrauContaRelatorio = 3
        End If
        If Me.chkGrau4.Checked = True Then
            sCondicaoGrau &= "4,"
            iGrauContaRelatorio = 4
        End If
        If Me.chkGrau5.Checked = True Then
            sCondicaoGrau &= "5,"
            iGrauContaRelatorio = 5
        End If
        If Me.chkGrau6.Checked = True Then
            sCondicaoGrau &= "6,"
            iGrauContaRelatorio = 6
        End If
        If Me.chkGrau7.Checked = True Then
            sCondicaoGrau &= "7"
            iGrauContaRelatorio = 7
        End If
        If Strings.Right(sCondicaoGrau, 1) = "," Then
            sCondicaoGrau = Strings.Left(sCondicaoGrau, sCondicaoGrau.Length - 1)
        End If

        ' With no level checked, the list becomes grau IN (NULL) and the query returns no rows,
        ' which ends in the "no records" message.
        If Strings.Right(sCondicaoGrau, 1) = "(" Then sCondicaoGrau &= "NULL"
        sCondicaoGrau &= ")"

        If Me.chkConta.Checked = True Then
            If Me.rbFaixa.Checked = True Then
                Me.txtContaInicial.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
                Me.txtContaFinal.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
                If Me.txtContaInicial.Text.Length > 0 Then
                    sCondicaoGrau22 &= " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)>='" & EscaparSQL(Replace(Me.txtContaInicial.Text, ".", "")) & "'"
                End If
                If Me.txtContaFinal.Text.Length > 0 Then
                    sCondicaoGrau22 &= " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)<='" & EscaparSQL(Replace(Me.txtContaFinal.Text, ".", "")) & "'"
                End If
                Me.txtContaInicial.TextMaskFormat = MaskFormat.IncludeLiterals
                Me.txtContaFinal.TextMaskFormat = MaskFormat.IncludeLiterals
            Else
                If Me.lvConta.Items.Count > 0 Then
                    sCondicaoGrau22 &= " AND `conta_impressao` IN ("

                    Dim sDB As String = ""
                    For Each oCta As ListViewItem In Me.lvConta.Items
                        Dim sCta_array As String()
                        sDB = ""
                        sCta_array = Split(oCta.SubItems(1).Text, ".")
                        For Each sCta As String In sCta_array
                            sDB &= sCta & "."
                            sCondicaoGrau22 &= "'" & EscaparSQL(Strings.Left(sDB, sDB.Length - 1)) & "', "
                        Next
                    Next
                    sCondicaoGrau22 = Strings.Left(sCondicaoGrau22, sCondicaoGrau22.Length - 2)
                    sCondicaoGrau22 &= ")"
                End If
            End If
            iDiferenca = -1
        End If

        sSQL &= sCondicaoGrau22 & sCondicaoGrau
        sSQL &= " ORDER BY conta_formatada"

        Dim cryRpt As New ReportDocument
        Dim sLivro As String = ""
        Dim sTitulo As String = "Balancete  de Saldos Regulatório/Societário/Fiscal Mensal Padronizado"
        If Me.txtLivro.Text.Length > 0 Then
            Try
                sLivro = "Livro N.º " & Format(Convert.ToDouble(Me.txtLivro.Text), "00000")
            Catch ex As Exception
                sLivro = "Livro N.º " & Me.txtLivro.Text
            End Try
        End If

        If Consultar(sSQL, rsTEMP, True, True) = True Then
            If rsTEMP.RecordCount > 0 Then
                ' Uses the relBMPSaldo.rpt layout from the same Rel folder, with the header
                ' subreport filled as in the accumulated report.
                If File.Exists(My.Application.Info.DirectoryPath & "\Rel\relBMPSaldo.rpt") Then
                    cryRpt.Load(My.Application.Info.DirectoryPath & "\Rel\relBMPSaldo.rpt")
                    cryRpt.SetDataSource(rsTEMP)
                    cryRpt.Subreports("cab_retrato.rpt").SetDataSource(Modulos.classPrincipal.GetCabecalhoRelatorio(sTitulo, "Competência: " & Format(Me.dtpMesAno.Value, "MM/yyyy"), "BMP"))
                    cryRpt.SetParameterValue("pLivro", sLivro, "cab_retrato.rpt")
                    cryRpt.SetParameterValue("pPagina", IIf(Me.txtPagina.Text.Length, Me.txtPagina.Text, 0))
                    Dim oFrm2 As New Apoio.UI.frmRelatorio
                    oFrm2.cryRpt = cryRpt
                    oFrm2.Show(Me)

                Else
                    MsgBox("O arquivo `relBMPSaldo.rpt` não foi encontrado!", MsgBoxStyle.Exclamation)
                End If
            Else
                MsgBox("Sem registros para imprimir!", MsgBoxStyle.Exclamation)
            End If
        Else
            MsgBox("Ocorreu um erro ao imprimir!", MsgBoxStyle.Critical)
        End If

        oFrm.Close()
    End Sub
#End Region

End Class
