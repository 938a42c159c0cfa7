' Builds and prints an accumulated balance report covering several months for the ledger type
' picked by the radio buttons (R, S, F or 2). ImprimirBMPAcumulado first reruns ProcessarBalancete
' for the open month if it falls in the range. It then calls ProcessarAumulado, which rebuilds
' tmp_saldo_bmp with one row per account, all stored under the initial month's anomes. That row
' holds the opening balance of the first month, the summed debits and credits of the range and the
' closing balance of the last month. The print method then filters that table, checks the debit
' and credit totals and passes the rows to a Crystal Reports document; the load handler seeds the
' date pickers and account masks.
Imports ADODB
Imports Modulos.classPrincipal
Imports Modulos.classMySQL
Imports Apoio.UI
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Convert
Imports System.Math
Imports System.IO

Partial Public Class frmBalancete_novo
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Doubles backslashes and single quotes so text can sit inside a single-quoted MySQL literal,
    ''' e.g. O'Brien\x becomes O''Brien\\x.
    ''' </summary>
    Private Function EscaparSQL(ByVal valor As String) As String
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

    Private Sub ImprimirBMPAcumulado()
        Dim frmA As New frmAguarde("Aguarde! Imprimindo...")
        frmA.Show(Me)
        Dim sSQL As String = ""
        Dim rst As New Recordset
        Dim tipo As String = ""
        Dim totCred As Double = 0
        Dim mes As Double = 0
        Dim acumuladoMes As Integer = 0

        If rbRegulatorio.Checked Then
            tipo = "R"
        ElseIf rbSocietario.Checked Then
            tipo = "S"
        ElseIf rbFiscal.Checked Then
            tipo = "F"
        Else
            tipo = "2" 'fiscal2
        End If

        ' The yyyyMM text is converted to a number, e.g. 01/2024 becomes 202401, so the loop below
        ' can step through it.
        Dim mesInicial As Double = Format(dtpAcumuladoInicial.Value, "yyyyMM")
        Dim mesFinal As Double = Format(dtpAcumuladoFinal.Value, "yyyyMM")

        ' Steps by 1 over the yyyyMM numbers, so a range crossing a year also visits values like
        ' 202413 that match no month. The loop only tests whether the open month lies inside the
        ' range.
        For mes = mesInicial To mesFinal
            ' When the open month is in range it is processed again with autocommit off, then
            ' autocommit is turned back on. acumuladoMes=1 reaches the report as
            ' pAcumuladoMesAberto.
            If mes = Format(DataInicialAberto, "yyyyMM") Then
                Executar("SET autocommit=0;")
                ProcessarBalancete(tipo, Format(DataInicialAberto, "yyyyMM"), pgb, False)
                Executar("SET autocommit=1;")
                acumuladoMes = 1
            End If
        Next

        ' Must run before any query below, because it empties and refills tmp_saldo_bmp for this
        ' tipo.
        ProcessarAumulado(tipo)

        Dim vlrTTCredito As Double = 0
        Dim vlrTTDebito As Double = 0

        'carrega listview com os saldos
        Dim wheresql As String = ""
        Dim wheresql2 As String = ""
        Dim acumula As Integer = 0

        ' Ends as the highest grade whose box is checked, and stays 7 if none is.
        Dim grauSelecionado As Integer = 7

        ' tipo_conta is looked up per row in the plan of accounts held in the database named by
        ' strBD_PlanoContas.
        sSQL = "select *, " & _
                    "(select tipo from `" & strBD_PlanoContas & "`.plano_contas pc where pc.id=id_conta) as tipo_conta " & _
                    "from tmp_saldo_bmp"

        ' ProcessarAumulado stores every accumulated row under the initial month, so only that
        ' anomes is selected.
        wheresql = " where anomes=" & Format(dtpAcumuladoInicial.Value, "yyyyMM")

        'sem saldo
        If chkSaldoZero.Checked = False Then
            ' Unless zero balances are requested, a row is kept only if one of its amounts is
            ' nonzero or it is flagged imprimir=1.
            wheresql = wheresql & " and (saldo_anterior<>0 or debito<>0 or credito<>0 or saldo_atual<>0 or imprimir=1)"
        End If

        If rbRegulatorio.Checked Then
            wheresql = wheresql & " and tipo='R'"
        ElseIf rbFiscal.Checked Then
            wheresql = wheresql & " and tipo='F'"
        ElseIf rbSocietario.Checked Then
            wheresql = wheresql & " and tipo='S'"
        Else
            wheresql = wheresql & " and tipo='2'"
        End If

        ' The grade filter is kept apart from wheresql so the balance check below can use grau=7
        ' instead. With grades 1 and 3 checked it becomes " and  grau IN (1,3)". With none checked
        ' it becomes "IN (NULL)", which matches no row, so "Sem registros" is shown.
        wheresql2 = wheresql2 & " and  grau IN ("
        If chkGrau1.Checked Then
            wheresql2 = wheresql2 & "1,"
            grauSelecionado = 1
        End If
        If chkGrau2.Checked Then
            wheresql2 = wheresql2 & "2,"
            grauSelecionado = 2
        End If
        If chkGrau3.Checked Then
            wheresql2 = wheresql2 & "3,"
            grauSelecionado = 3
        End If
        If chkGrau4.Checked Then
            wheresql2 = wheresql2 & "4,"
            grauSelecionado = 4
        End If
        If chkGrau5.Checked Then
            wheresql2 = wheresql2 & "5,"
            grauSelecionado = 5
        End If
        If chkGrau6.Checked Then
            wheresql2 = wheresql2 & "6,"
            grauSelecionado = 6
        End If
        If chkGrau7.Checked Then
            wheresql2 = wheresql2 & "7"
            grauSelecionado = 7
        End If
        If Microsoft.VisualBasic.Right(wheresql2, 1) = "," Then
            wheresql2 = Microsoft.VisualBasic.Left(wheresql2, wheresql2.Length - 1)
        End If
        If Microsoft.VisualBasic.Right(wheresql2, 1) = "(" Then wheresql2 &= "NULL"
        wheresql2 = wheresql2 & ")"

        ' -1 marks an active account filter, so the balance check below leaves acumula alone; it
        ' is reset to 0 afterwards.
        If chkConta.Checked Then
            acumula = -1
            If rbFaixa.Checked Then 'range
                'ignora pontos e faz conversão
                txtContaInicial.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
                txtContaFinal.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals

                If txtContaInicial.Text.Length > 0 Then
                    ' Accounts are compared as numbers with the dots removed, e.g. 1.1.01 compares
                    ' as 1101 against the typed bound.
                    wheresql = wheresql & " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)>=" & Replace(txtContaInicial.Text, ".", "")
                End If

                If txtContaFinal.Text.Length > 0 Then
                    wheresql = wheresql & " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)<=" & Replace(txtContaFinal.Text, ".", "")
                End If

                txtContaInicial.TextMaskFormat = MaskFormat.IncludeLiterals
                txtContaFinal.TextMaskFormat = MaskFormat.IncludeLiterals
            Else
                ' Each listed account adds itself and all its parent prefixes, e.g. 1.2.03 adds
                ' '1', '1.2' and '1.2.03', so the parent totals print too.
                If lvConta.Items.Count > 0 Then
                    wheresql = wheresql & " AND `conta_impressao` IN ("
                    For Each itm As ListViewItem In lvConta.Items
                        Dim valor_str2 As String = ""
                        For Each i As String In Split(itm.SubItems(1).Text, ".")
                            valor_str2 = valor_str2 & i & "."
                            wheresql = wheresql & "'" & EscaparSQL(Microsoft.VisualBasic.Left(valor_str2, valor_str2.Length - 1)) & "', "
                        Next
                    Next
                    ' Drops the trailing ", " left by the last item before closing the list.
                    wheresql = Microsoft.VisualBasic.Left(wheresql, wheresql.Length - 2) & ")"
                End If
            End If
        End If

        sSQL = sSQL & wheresql & wheresql2

        sSQL &= " ORDER BY conta_formatada"

        'checagem de saldo não zerado
        If Consultar("select sum(debito) deb, sum(credito) cred from tmp_saldo_bmp " & wheresql & " and grau=7", rst) Then
            If rst.RecordCount > 0 Then
                If Not IsDBNull(rst.Fields("deb").Value) And Not IsDBNull(rst.Fields("cred").Value) Then
                    If Math.Round(rst.Fields("deb").Value, 2) <> Math.Round(rst.Fields("cred").Value, 2) Then
                        If acumula <> -1 Then
                            acumula = 1
                        End If
                    Else
                        If acumula <> -1 Then
                            acumula = 0
                        End If
                    End If

                    ' The totals are set only when both sums are non-null; otherwise they stay 0
                    ' for pTTCredito and pTTDebito.
                    vlrTTCredito = rst.Fields("cred").Value
                    vlrTTDebito = rst.Fields("deb").Value
                End If
            End If
            rst.Close()
        End If

        If acumula = -1 Then
            acumula = 0
        End If

        Dim myRD As New ReportDocument
        Dim sLivro As String = ""
        Dim sNomeRel As String = "Balancete Regulatório Mensal Padronizado (Acumulado)"

        If txtLivro.Text.Length > 0 Then
            Try
                ' A numeric book number is padded to five digits, e.g. "12" gives "Livro N.º
                ' 00012"; text that fails conversion is used as typed.
                sLivro = "Livro N.º " & Format(ToDouble(txtLivro.Text), "00000")
            Catch ex As Exception
                sLivro = "Livro N.º " & txtLivro.Text
            End Try
        End If

        ' The title defaults to the regulatory name and is replaced when another ledger type is
        ' selected.
        If rbSocietario.Checked Then
            sNomeRel = "Balancete Societário Mensal Padronizado (Acumulado)"
        ElseIf rbFiscal.Checked Then
            sNomeRel = "Balancete Fiscal Mensal Padronizado (Acumulado)"
        ElseIf rbFiscal2.Checked Then
            sNomeRel = "Balancete Fiscal 2 Mensal Padronizado (Acumulado)"
        End If

        ' Runs the filtered query sorted by conta_formatada and binds the recordset to relBMP.rpt
        ' from the Rel folder beside the executable.
        If Consultar(sSQL, rst) Then
            If rst.RecordCount > 0 Then
                If File.Exists(My.Application.Info.DirectoryPath & "\Rel\relBMP.rpt") = True Then
                    myRD.Load(My.Application.Info.DirectoryPath & "\Rel\relBMP.rpt")
                    myRD.SetDataSource(rst)
                    ' The cab_retrato.rpt header subreport gets its own data source, built from
                    ' the title and the range of competence months.
                    myRD.Subreports.Item("cab_retrato.rpt").SetDataSource(GetCabecalhoRelatorio(sNomeRel, "Competências de: " & Format(dtpAcumuladoInicial.Value, "MM/yyyy") & " até " & _
                                    Format(dtpAcumuladoFinal.Value, "MM/yyyy"), "BMP"))

                    myRD.SetParameterValue("pLivro", sLivro, "cab_retrato.rpt")
                    ' An empty page field sends 0 as the starting page.
                    myRD.SetParameterValue("pPagina", IIf(txtPagina.Text.Length = 0, 0, txtPagina.Text))
                    myRD.SetParameterValue("pDiferenca", acumula)
                    myRD.SetParameterValue("pTTCredito", vlrTTCredito)
                    myRD.SetParameterValue("pTTDebito", vlrTTDebito)
                    myRD.SetParameterValue("pAcumuladoMesAberto", acumuladoMes)

                    Dim objR As New frmRelatorio
                    objR.cryRpt = myRD
                    objR.Show(Me)
                Else
                    MsgBox("O arquivo `relBMP.rpt` não foi encontrado!", MsgBoxStyle.Exclamation)
                End If
            Else
                MsgBox("Sem registros para imprimir!", MsgBoxStyle.Exclamation)
            End If
        Else
            MsgBox("Ocorreu um erro ao imprimir!", MsgBoxStyle.Critical)
        End If
        frmA.Close()
    End Sub

    Private Sub ProcessarAumulado(ByVal tipo As String)
        Dim rstSaldo As New Recordset
        Dim ultimoCodCusto As Double = 0
        ' Clears the whole table, every tipo included, before it is rebuilt.
        Dim sSQL As String = "delete from tmp_saldo_bmp"

        Executar(sSQL)

        'inserir
        sSQL = "insert into tmp_saldo_bmp (anomes,id_conta,conta_formatada,conta_impressao, descricao_conta,grau,saldo_anterior,tipo) ("
        ' Seeds one row per account from the initial month of the selected type's table, which
        ' carries that month's saldo_anterior as the opening balance.
        sSQL &= "select anomes,id_conta,conta_formatada,conta_impressao, descricao_conta,grau,saldo_anterior,'" & tipo & "'"

        If tipo = "R" Then
            sSQL &= " from bmp_r "
        End If
        If tipo = "S" Then
            sSQL &= " from bmp_s "
        End If
        If tipo = "F" Then
            sSQL = sSQL & " from bmp_f "
        End If
        If tipo = "2" Then
            sSQL &= " from bmp_2 "
        End If

        sSQL &= " where anomes=" & Format(dtpAcumuladoInicial.Value, "yyyyMM")

        sSQL &= ")"

        Executar(sSQL)

        ' Totals debits and credits per account across the whole range; the rows are grouped by
        ' id_conta only.
        sSQL = "select id_conta,sum(debito) debito,sum(credito) credito,conta_formatada,conta_impressao,descricao_conta,grau,saldo_anterior,saldo_atual"

        If tipo = "R" Then
            sSQL &= " from bmp_r "
        End If
        If tipo = "S" Then
            sSQL &= " from bmp_s "
        End If
        If tipo = "F" Then
            sSQL &= " from bmp_f "
        End If
        If tipo = "2" Then
            sSQL &= " from bmp_2 "
        End If

        If chkSemEncerramento.Checked And dtpAcumuladoFinal.Value.Month = 12 Then
            ' With this option and a December final month the range runs to period 13 of the final
            ' year and skips month 12 of that year. For example, 01/2024 to 12/2024 sums anomes
            ' 202401 to 202413 except 202412.
            sSQL &= " where anomes >=" & Format(dtpAcumuladoInicial.Value, "yyyyMM") & " And anomes <= " & _
                    Year(dtpAcumuladoFinal.Value) & "13"

            sSQL &= " and anomes <> " & Year(dtpAcumuladoFinal.Value) & "12"
        Else
            sSQL &= " where anomes >=" & Format(dtpAcumuladoInicial.Value, "yyyyMM") & " And anomes <= " & _
                    Format(dtpAcumuladoFinal.Value, "yyyyMM")
        End If

        sSQL &= " group by id_conta"

        ' The progress bar is reset to count the accounts returned.
        If Consultar(sSQL, rstSaldo) Then
            If rstSaldo.RecordCount > 0 Then
                pgb.Minimum = 0
                pgb.Value = pgb.Minimum
                pgb.Maximum = rstSaldo.RecordCount

                Do While Not rstSaldo.EOF

                    'se o saldo existe, atualiza
                    sSQL = "update tmp_saldo_bmp Set "
                    sSQL = sSQL & "debito=coalesce(debito,0)+" & SetDoubleMySQL(rstSaldo.Fields("debito").Value) & ","

                    sSQL &= "credito=coalesce(credito,0)+" & SetDoubleMySQL(rstSaldo.Fields("credito").Value)

                    sSQL &= " where id_conta=" & rstSaldo.Fields("id_conta").Value & _
                            " And anomes=" & Format(dtpAcumuladoInicial.Value, "yyyyMM") & _
                            " And tipo='" & tipo & "'"
                    ' Adds this range's totals to the account's seeded row. ultimoCodCusto is
                    ' filled by Executar, and a zero there is taken below to mean no row existed.
                    Executar(sSQL, True, True, ultimoCodCusto)

                    pgb.Value += 1

                    ' Accounts that have movement in the range but no row in the initial month are
                    ' inserted, still under the initial anomes, so the report filter finds them.
                    If ultimoCodCusto = 0 Then
                        'caso não exista entra o saldo regulatorio no SEGUNDO MÊS em diante
                        sSQL = "insert into tmp_saldo_bmp set "
                        sSQL &= "anomes=" & Format(dtpAcumuladoInicial.Value, "yyyyMM") & ","
                        sSQL &= "id_conta=" & rstSaldo.Fields("id_conta").Value & ","
                        sSQL &= "conta_formatada='" & EscaparSQL(rstSaldo.Fields("conta_formatada").Value.ToString) & "',"
                        sSQL &= "conta_impressao='" & EscaparSQL(rstSaldo.Fields("conta_impressao").Value.ToString) & "',"
                        sSQL &= "descricao_conta='" & EscaparSQL(rstSaldo.Fields("descricao_conta").Value.ToString) & "',"
                        sSQL &= "grau=" & rstSaldo.Fields("grau").Value & ","

                        sSQL &= "saldo_anterior=" & SetDoubleMySQL(rstSaldo.Fields("saldo_anterior").Value) & ","
                        sSQL &= "debito=" & SetDoubleMySQL(rstSaldo.Fields("debito").Value) & ","
                        sSQL &= "credito=" & SetDoubleMySQL(rstSaldo.Fields("credito").Value) & ","

                        sSQL &= "tipo='" & tipo & "'"

                        Executar(sSQL)
                    End If

                    rstSaldo.MoveNext()
                Loop

            End If
            rstSaldo.Close()
        End If

        'atualiza o saldo acumulado
        sSQL = "select id_conta,saldo_atual"

        If tipo = "R" Then
            sSQL &= " from bmp_r "
        End If
        If tipo = "S" Then
            sSQL &= " from bmp_s "
        End If
        If tipo = "F" Then
            sSQL &= " from bmp_f "
        End If
        If tipo = "2" Then
            sSQL &= " from bmp_2 "
        End If

        'pega o ultimo mês
        If dtpAcumuladoFinal.Value.Month = 12 Then
            If chkSemEncerramento.Checked Then
                sSQL &= " where anomes=" & dtpAcumuladoFinal.Value.Year & "13"
            Else
                sSQL &= " where anomes=" & Format(dtpAcumuladoFinal.Value, "yyyyMM")
            End If
        Else
            sSQL &= " where anomes=" & Format(dtpAcumuladoFinal.Value, "yyyyMM")
        End If

        If Consultar(sSQL, rstSaldo) Then
            If rstSaldo.RecordCount > 0 Then
                pgb.Minimum = 0
                pgb.Value = pgb.Minimum
                pgb.Maximum = rstSaldo.RecordCount

                Do While Not rstSaldo.EOF
                    ' Overwrites saldo_atual on the row kept under the initial month. An account
                    ' with no row in tmp_saldo_bmp matches nothing and gets no closing balance.
                    sSQL = "update tmp_saldo_bmp set "
                    sSQL &= "saldo_atual=" & SetDoubleMySQL(rstSaldo.Fields("saldo_atual").Value)

                    sSQL &= " where id_conta=" & rstSaldo.Fields("id_conta").Value & _
                            " and anomes=" & Format(dtpAcumuladoInicial.Value, "yyyyMM") & _
                            " and tipo='" & tipo & "'"

                    Executar(sSQL)

                    pgb.Value += 1

                    rstSaldo.MoveNext()
                Loop

            End If
            rstSaldo.Close()
        End If
    End Sub

    Private Sub frmBalancete_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The monthly picker starts at the open date, and the configured account mask is applied
        ' to all three account fields when one is set.
        dtpMesAno.Value = DataInicialAberto
        Dim mascara As String = GetConfig("conta.Mascara")
        If mascara.Length > 0 Then
            txtContaInicial.Mask = mascara
            txtContaFinal.Mask = mascara
            txtConta.Mask = mascara
        End If

        ' The annual range is set to the whole calendar year before the open date's year, e.g. an
        ' open date in 2024 gives 2023-01-01 to 2023-12-31.
        dtpAnualInicio.Value = (dtpMesAno.Value.AddYears(-1)).Year & "-01-01"
        dtpAnualFinal.Value = (dtpMesAno.Value.AddYears(-1)).Year & "-12-31"

        ' The accumulated range starts and ends on the open month, so ImprimirBMPAcumulado
        ' reprocesses that month by default.
        dtpAcumuladoInicial.Value = DataInicialAberto
        dtpAcumuladoFinal.Value = DataInicialAberto
    End Sub

End Class
