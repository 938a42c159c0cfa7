' Builds and prints a trial balance in the BMP layout from the saldo_bmp table, and routes the
' export button. ImprimirBMP turns the form's choices into one WHERE clause: period or closing
' period, balance type, account levels, account range or list, and zero-balance rows. It reuses
' that clause to total level-7 debits and credits, then feeds the filtered rows, title and totals
' into the relBMP.rpt Crystal report shown in a frmRelatorio window. ProcessarRelSaldos merges the
' selected month's R, S and F balances into tmp_bmp_saldo, one row per account, in that order. All
' SQL is concatenated text, with string values passed through EscaparTextoSQL.
Imports Apoio.UI.frmAguarde
Imports Apoio.UI

Imports ADODB
Imports GemBox.Spreadsheet
Imports CrystalDecisions.CrystalReports.Engine
Imports Modulos

Partial Public Class frmRelBalancete
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares text for a single-quoted MySQL literal by doubling backslashes and single quotes,
    ''' so d'agua becomes d''agua. Nothing and DBNull both give an empty string, so nullable columns
    ''' don't throw here.
    ''' </summary>
    Private Function EscaparTextoSQL(ByVal valor As Object) As String
        If valor Is Nothing OrElse IsDBNull(valor) Then Return ""
        Return valor.ToString().Replace("\", "\\").Replace("'", "''")
    End Function

    ''' <summary>
    ''' Processa os saldos para impressão do Balancete
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcessarRelSaldos()
        Dim strSQL As String
        Dim intRes As Double = 0
        Dim rst As New Recordset

        ' Clearing the month's rows first lets the procedure be rerun without duplicates. Every
        ' later insert and update is keyed by the same yyyyMM value taken from the picker.
        strSQL = "delete from tmp_bmp_saldo where anomes=" & _
        Format$(dtpMesAno.Value, "yyyyMM")

        classMySQL.Executar(strSQL, True, True, 0)

        'Inserir o balancete encerramento em saldo_bmp com tipo R
        strSQL = "insert into tmp_bmp_saldo (anomes,id_conta,conta_formatada,descricao_conta,saldo_reg,conta_impressao,tipo,grau,imprimir) "
        ' The R rows seed the table: their saldo_atual lands in saldo_reg, and they supply the
        ' descriptive columns. The later passes fill those columns only for accounts absent here.
        strSQL = strSQL & "select " & Format$(dtpMesAno.Value, "yyyyMM") & ",id_conta,conta_formatada,descricao_conta,saldo_atual,conta_impressao,tipo,grau,imprimir from saldo_bmp where anomes=" & Format$(dtpMesAno.Value, "yyyyMM") & " and tipo='R'"

        classMySQL.Executar(strSQL, True, (intRes <> 0), 0)

        'Pesquisar o saldo contabil e caso não exista no bmp, inserir.
        strSQL = "select * from saldo_bmp where anomes=" & Format$(dtpMesAno.Value, "yyyyMM") & " and tipo='S'"
        ' Second pass: each S balance goes into saldo_soc of the existing row with the same
        ' id_conta and month. The code reads an intRes of zero after the update as no matching
        ' row, and then inserts a full row carrying only saldo_soc.
        If classMySQL.Consultar(strSQL, rst, True, True) Then
            If rst.RecordCount > 0 Then
                ' The progress bar is rescaled for each pass, so it restarts at zero for the S
                ' rows and again for the F rows.
                pgb.Minimum = 0
                pgb.Maximum = rst.RecordCount
                pgb.Value = 0
                While Not rst.EOF
                    strSQL = "update tmp_bmp_saldo set "
                    strSQL = strSQL & "saldo_soc=" & SetDoubleMySQL(rst.Fields("saldo_atual").Value)
                    strSQL = strSQL & " where id_conta=" & rst.Fields("id_conta").Value
                    strSQL = strSQL & " and anomes=" & Format$(dtpMesAno.Value, "yyyyMM")
                    classMySQL.Executar(strSQL, True, True, intRes)
                    If intRes = 0 Then
                        strSQL = "insert into tmp_bmp_saldo set "
                        strSQL = strSQL & "anomes=" & Format$(dtpMesAno.Value, "yyyyMM") & ","
                        strSQL = strSQL & "id_conta=" & rst.Fields("id_conta").Value & ","
                        strSQL = strSQL & "conta_formatada='" & EscaparTextoSQL(rst.Fields("conta_formatada").Value) & "',"
                        strSQL = strSQL & "descricao_conta='" & EscaparTextoSQL(rst.Fields("descricao_conta").Value) & "',"
                        strSQL = strSQL & "saldo_soc=" & SetDoubleMySQL(rst.Fields("saldo_atual").Value) & ","
                        strSQL = strSQL & "conta_impressao='" & EscaparTextoSQL(rst.Fields("conta_impressao").Value) & "',"
                        strSQL = strSQL & "tipo='" & EscaparTextoSQL(rst.Fields("tipo").Value.ToString.Trim) & "',"
                        strSQL = strSQL & "grau=" & rst.Fields("grau").Value & ","
                        strSQL = strSQL & "imprimir=" & rst.Fields("imprimir").Value
                        classMySQL.Executar(strSQL, True, True, 0)
                    End If
                    pgb.Value += 1
                    rst.MoveNext()
                End While
            End If
            rst.Close()
        End If

        'Pesquisar o saldo contábil do tipo fiscal
        strSQL = "select * from saldo_bmp where anomes=" & Format$(dtpMesAno.Value, "yyyyMM") & " and tipo='F'"
        If classMySQL.Consultar(strSQL, rst, True, True) Then
            If rst.RecordCount > 0 Then
                pgb.Minimum = 0
                pgb.Maximum = rst.RecordCount
                pgb.Value = 0
                While Not rst.EOF
                    strSQL = "update tmp_bmp_saldo set "
                    strSQL = strSQL & "saldo_fisc=" & SetDoubleMySQL(rst.Fields("saldo_atual").Value)
                    strSQL = strSQL & " where id_conta=" & rst.Fields("id_conta").Value
                    strSQL = strSQL & " and anomes=" & Format$(dtpMesAno.Value, "yyyyMM")
                    classMySQL.Executar(strSQL, True, True, intRes)
                    If intRes = 0 Then
                        strSQL = "insert into tmp_bmp_saldo set "
                        strSQL = strSQL & "anomes=" & Format$(dtpMesAno.Value, "yyyyMM") & ","
                        strSQL = strSQL & "id_conta=" & rst.Fields("id_conta").Value & ","
                        strSQL = strSQL & "conta_formatada='" & EscaparTextoSQL(rst.Fields("conta_formatada").Value) & "',"
                        strSQL = strSQL & "descricao_conta='" & EscaparTextoSQL(rst.Fields("descricao_conta").Value) & "',"
                        strSQL = strSQL & "saldo_fisc=" & SetDoubleMySQL(rst.Fields("saldo_atual").Value) & ","
                        strSQL = strSQL & "conta_impressao='" & EscaparTextoSQL(rst.Fields("conta_impressao").Value) & "',"
                        strSQL = strSQL & "tipo='" & EscaparTextoSQL(rst.Fields("tipo").Value.ToString.Trim) & "',"
                        strSQL = strSQL & "grau=" & rst.Fields("grau").Value & ","
                        strSQL = strSQL & "imprimir=" & rst.Fields("imprimir").Value
                        classMySQL.Executar(strSQL, True, True, 0)
                    End If
                    pgb.Value += 1
                    rst.MoveNext()
                End While
            End If
            rst.Close()
        End If
    End Sub
    ''' <summary>
    ''' Imprimir Balancete de Maior em Formato BMP (Novo Padrão Aneel)
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ImprimirBMP()
        ' Counts the stored rows for the selected month and chosen type before printing. This
        ' check uses the plain month even when the closing-period option later switches the report
        ' query to another anomes.
        Dim strSQL As String = "SELECT COUNT(`id`) AS `qtde` FROM `saldo_bmp` WHERE `anomes` = " & Format$(dtpMesAno.Value, "yyyyMM") & " "
        If rbRegulatorio.Checked = True Then
            strSQL &= "AND `tipo` = 'R' "
        ElseIf rbSocietario.Checked = True Then
            strSQL &= "AND `tipo` = 'S' "
        ElseIf rbFiscal.Checked = True Then
            strSQL &= "AND `tipo` = 'F' "
        Else
            strSQL &= "AND `tipo` = '2' "
        End If
        Dim rst As New Recordset
        Dim dblTotalDebito As Double = 0.0
        Dim dblTotalCredito As Double = 0.0
        Dim strWhere As String = ""
        Dim strWhereGrau As String = ""
        Dim intDiferenca As Integer = 0
        Dim intGrau As Integer = 7
        If classMySQL.Consultar(strSQL, rst, True, True) = True Then
            ' When the month and type have no rows, ProcessarRelatorio(True) runs before the
            ' report query is built.
            If rst.Fields("qtde").Value = 0 Then ProcessarRelatorio(True)
            rst.Close()
        End If
        ' The wait window stays open until the end and is closed after whichever message or report
        ' path is taken.
        Dim frmA As New Apoio.UI.frmAguarde("Aguarde! Imprimindo...")
        frmA.Show(Me)

        ' tipo_conta is looked up per row from plano_contas, in the database named by
        ' strBD_PlanoContas, matching on id_conta.
        strSQL = "select *, (select tipo from `" & strBD_PlanoContas & "`.plano_contas pc where pc.id=id_conta) as tipo_conta from saldo_bmp"
        If chkSemEncerramento.Checked = False Then
            strWhere = " where anomes=" & Format$(dtpMesAno.Value, "yyyyMM")
        Else
            ' The closing-period option replaces the month with the year followed by 13, so a
            ' picker year YYYY queries anomes YYYY13.
            strWhere = " where anomes=" & Year(dtpMesAno.Value) & "13"
        End If

        If chkSaldoZero.Checked = False Then
            ' Unless zero rows are wanted, a row is kept if any of its four amounts is non-zero or
            ' it is flagged imprimir=1.
            strWhere &= " and (saldo_anterior<>0 or debito<>0 or credito<>0 or saldo_atual<>0 or imprimir=1)"
        End If

        ' When none of the three radio buttons is checked, the type falls back to '2'. The title
        ' below changes for that case only when rbFiscal2 is checked.
        If rbRegulatorio.Checked = True Then
            strWhere &= " and tipo='R'"
        ElseIf rbFiscal.Checked = True Then
            strWhere &= " and tipo='F'"
        ElseIf rbSocietario.Checked = True Then
            strWhere &= " and tipo='S'"
        Else
            strWhere &= " and tipo='2'"
        End If

        ' The level list is built apart from strWhere so the totals query can reuse strWhere
        ' without it. Checking levels 1 and 3 gives " and  grau IN (1,3)" once the trailing comma
        ' is cut. Checking nothing gives IN (NULL), which matches no row. intGrau ends as the
        ' highest checked level.
        strWhereGrau &= " and  grau IN ("
        If chkGrau1.Checked = True Then
            strWhereGrau &= "1,"
            intGrau = 1
        End If
        If chkGrau2.Checked = True Then
            strWhereGrau &= "2,"
            intGrau = 2
        End If
        If chkGrau3.Checked = True Then
            strWhereGrau &= "3,"
            intGrau = 3
        End If
        If chkGrau4.Checked = True Then
            strWhereGrau &= "4,"
            intGrau = 4
        End If
        If chkGrau5.Checked = True Then
            strWhereGrau &= "5,"
            intGrau = 5
        End If
        If chkGrau6.Checked = True Then
            strWhereGrau &= "6,"
            intGrau = 6
        End If
        If chkGrau7.Checked = True Then
            strWhereGrau &= "7"
            intGrau = 7
        End If
        If Microsoft.VisualBasic.Right(strWhereGrau, 1) = "," Then
            strWhereGrau = Microsoft.VisualBasic.Left(strWhereGrau, strWhereGrau.Length - 1)
        End If
        If Microsoft.VisualBasic.Right(strWhereGrau, 1) = "(" Then
            strWhereGrau &= "NULL"
        End If
        strWhereGrau &= ")"

        If chkConta.Checked = True Then
            If rbFaixa.Checked = True Then
                ' Switching the mask format strips literals, so Text holds digits only; 1.1.01 is
                ' read as 1101. That value is compared with conta_formatada after its dots are
                ' removed and it is cast to unsigned. The masks are set back to IncludeLiterals
                ' afterwards.
                txtContaInicial.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
                txtContaFinal.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals

                If txtContaInicial.Text.Length > 0 Then
                    strWhere &= " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)>='" & EscaparTextoSQL(Replace(txtContaInicial.Text, ".", "")) & "'"
                End If

                If txtContaFinal.Text.Length > 0 Then
                    strWhere &= " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)<='" & EscaparTextoSQL(Replace(txtContaFinal.Text, ".", "")) & "'"
                End If

                txtContaInicial.TextMaskFormat = MaskFormat.IncludeLiterals
                txtContaFinal.TextMaskFormat = MaskFormat.IncludeLiterals
            Else
                ' Each listed account adds itself and every parent prefix, so 1.2.03 adds '1',
                ' '1.2' and '1.2.03' to the IN list. The final trailing ", " is cut before the
                ' parenthesis is closed.
                If lvConta.Items.Count > 0 Then
                    strWhere &= " AND `conta_impressao` IN ("
                    For Each item As ListViewItem In lvConta.Items
                        Dim strConta As String = ""
                        Dim partes() As String = Split(item.SubItems(1).Text, ".")
                        For Each parte As String In partes
                            strConta &= parte & "."
                            strWhere &= "'" & EscaparTextoSQL(Microsoft.VisualBasic.Left(strConta, strConta.Length - 1)) & "', "
                        Next
                    Next
                    strWhere = Microsoft.VisualBasic.Left(strWhere, strWhere.Length - 2)
                    strWhere &= ")"
                End If

            End If

            ' -1 marks that an account filter was applied, which stops the balance check below
            ' from setting the difference flag.
            intDiferenca = -1
        End If

        strSQL &= strWhere & strWhereGrau
        strSQL &= " ORDER BY conta_formatada"

        ' The totals use the same period, type and account filters as the report, but only level 7
        ' rows. They ignore the level checkboxes, so they reflect the full leaf-level movement of
        ' the selection.
        If classMySQL.Consultar("select sum(debito) deb, sum(credito) cred from saldo_bmp " & strWhere & " and grau=7", rst, True, True) = True Then
            If rst.RecordCount > 0 Then
                If Not IsDBNull(rst.Fields("deb").Value) And Not IsDBNull(rst.Fields("cred").Value) Then
                    ' Sums are compared after rounding to two decimals, so 100.004 against 100.001
                    ' counts as balanced and the flag becomes 0. A mismatch sets it to 1 unless an
                    ' account filter was applied. Both totals are copied whenever neither sum is
                    ' null.
                    If Math.Round(rst.Fields("deb").Value, 2) <> Math.Round(rst.Fields("cred").Value, 2) Then
                        If intDiferenca <> -1 Then
                            intDiferenca = 1
                        End If
                    Else
                        If intDiferenca <> -1 Then
                            intDiferenca = 0
                        End If
                    End If
                    dblTotalCredito = rst.Fields("cred").Value
                    dblTotalDebito = rst.Fields("deb").Value
                End If
            End If
            rst.Close()
        End If

        ' Ensures pDiferenca receives only 0 or 1.
        If intDiferenca = -1 Then intDiferenca = 0

        Dim cryPadrao As New ReportDocument

        Dim txtLiv As String = ""
        Dim strTitulo As String = "Balancete Regulatório Mensal Padronizado"
        If txtLivro.Text.Length > 0 Then
            Try
                ' A numeric book number is zero-padded to five digits, so 42 becomes Livro N.º
                ' 00042. Text that fails conversion is used as typed.
                txtLiv = "Livro N.º " & Format(Convert.ToDouble(txtLivro.Text), "00000")
            Catch ue As Exception
                txtLiv = "Livro N.º " & txtLivro.Text
            End Try
        End If
        If rbSocietario.Checked = True Then
            strTitulo = "Balancete Societário Mensal Padronizado"
        ElseIf rbFiscal.Checked = True Then
            strTitulo = "Balancete Fiscal Mensal Padronizado"
        ElseIf rbFiscal2.Checked = True Then
            strTitulo = "Balancete Fiscal 2 Mensal Padronizado"
        End If
        If classMySQL.Consultar(strSQL, rst, True, True) = True Then
            If rst.RecordCount > 0 Then
                ' The report file is read from the Rel folder under the application directory. The
                ' header subreport cab_retrato.rpt gets its own data source and the book
                ' parameter, and pPagina falls back to 0 when the page box is empty.
                If System.IO.File.Exists(My.Application.Info.DirectoryPath & "\Rel\relBMP.rpt") = True Then
                    cryPadrao.Load(My.Application.Info.DirectoryPath & "\Rel\relBMP.rpt")
                    cryPadrao.SetDataSource(rst)
                    cryPadrao.Subreports("cab_retrato.rpt").SetDataSource(classPrincipal.GetCabecalhoRelatorio(strTitulo, "Competência: " & Format(dtpMesAno.Value, "MM/yyyy"), "BMP"))
                    cryPadrao.SetParameterValue("pLivro", txtLiv, "cab_retrato.rpt")
                    cryPadrao.SetParameterValue("pPagina", IIf(txtPagina.Text.Length <> 0, txtPagina.Text, 0))
                    cryPadrao.SetParameterValue("pDiferenca", intDiferenca)
                    cryPadrao.SetParameterValue("pTTCredito", dblTotalCredito)
                    cryPadrao.SetParameterValue("pTTDebito", dblTotalDebito)
                    Dim frmR As New frmRelatorio
                    frmR.cryRpt = cryPadrao
                    frmR.Show(Me)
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
    Private Sub chkTipoLancto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub txtPagina_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPagina.KeyPress
        ' Each keystroke in the page box is passed to classPrincipal.SomenteInteger together with
        ' the box itself.
        classPrincipal.SomenteInteger(e.KeyChar, txtPagina, False)
    End Sub
    Private Sub btExportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExportar.Click
        ' Model index 0 picks between the monthly and accumulated exports according to
        ' chkAcumulado. Any other model runs ExportarSaldos.
        If cmbModelo.SelectedIndex = 0 Then
            If chkAcumulado.Checked = False Then
                Exportar()
            Else
                ExportarAcumulado()
            End If
        Else
            ExportarSaldos()
        End If
    End Sub

End Class
