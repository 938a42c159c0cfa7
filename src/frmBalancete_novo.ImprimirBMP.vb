' Builds and shows a trial-balance report from the "bmp_" tables, or exports the `saldo_bmp`
' balances to an Excel workbook, depending on which method is called. Both methods build a SQL
' string from the form's period, report-type, grade and account controls, run it through
' classMySQL.Consultar, and walk the ADODB recordset it fills. ImprimirBMP also sums grade-7
' debits and credits to flag an unbalanced ledger, then binds everything to the Crystal report
' relBMP.rpt. If that query returns no rows, it hands over to ImprimirAntigo. ExportarAntigo
' writes one sheet with a styled header, one row per account and a final debit/credit total row.
Imports Modulos, Modulos.classMySQL
Imports System.IO
Imports GemBox
Imports GemBox.Spreadsheet
Partial Public Class frmBalancete_novo
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' pTipo picks the table, for example "Fiscal" gives bmp_fiscal, and AnoMes is the period as a
    ''' yyyyMM number such as 202405. The SQL text, totals and parameters are all derived from the
    ''' form's controls before the report is loaded.
    ''' </summary>
    Private Sub ImprimirBMP(ByVal pTipo As String, ByVal AnoMes As Double)
        Dim tabela As String = "bmp_" & LCase(pTipo)
        Dim sql As String = ""
        Dim rs As New ADODB.Recordset
        Dim ttDeb As Double = 0
        Dim ttCre As Double = 0
        Dim filtro As String = ""
        Dim filtro_grau As String = ""
        ' Sent to the report as pDiferenca. It is 1 when the rounded grade-7 debit and credit
        ' totals differ and 0 otherwise; -1 is only a temporary marker meaning an account filter
        ' is active.
        Dim Diferenca As Integer = 0
        Dim somaGrau As Integer = 7


        ' The wait form is shown modeless, owned by this form, and closed at the end of the method
        ' after whichever branch runs.
        Dim frmAguarde As New Apoio.UI.frmAguarde("Aguarde! Imprimindo...")
        frmAguarde.Show(Me)

        sql = "select * from " & tabela

        'filtro *****************************************
        If Not chkSemEncerramento.Checked Then
            filtro = " where anomes=" & AnoMes
        Else
            ' With the closing option checked, the period becomes the year's thirteenth month,
            ' e.g. 202405 gives "2024" & "13" = 202413.
            filtro = " where anomes=" & Microsoft.VisualBasic.Left(AnoMes, 4) & "13"
        End If

        ' Each checked grade adds its number, so grades 1, 3 and 7 produce " and  grau IN
        ' (1,3,7)".
        filtro_grau = " and  grau IN ("
        If chkGrau1.Checked Then
            filtro_grau += "1,"
            somaGrau = 1
        End If
        If chkGrau2.Checked Then
            filtro_grau += "2,"
            somaGrau = 2
        End If
        If chkGrau3.Checked Then
            filtro_grau += "3,"
            somaGrau = 3
        End If
        If chkGrau4.Checked Then
            filtro_grau += "4,"
            somaGrau = 4
        End If
        If chkGrau5.Checked Then
            filtro_grau += "5,"
            somaGrau = 5
        End If
        If chkGrau6.Checked Then
            filtro_grau += "6,"
            somaGrau = 6
        End If
        If chkGrau7.Checked Then
            filtro_grau += "7"
            somaGrau = 7
        End If
        ' Grade 7 is appended without a comma, so only a list ending in grades 1-6 leaves a
        ' trailing comma to strip.
        If Microsoft.VisualBasic.Right(filtro_grau, 1) = "," Then
            filtro_grau = Microsoft.VisualBasic.Left(filtro_grau, filtro_grau.Length - 1)
        End If
        ' With no grade checked the clause becomes IN (NULL), which matches no rows, so the main
        ' query comes back empty and the fallback below runs.
        If Microsoft.VisualBasic.Right(filtro_grau, 1) = "(" Then filtro_grau &= "NULL"
        filtro_grau += ")"


        If chkConta.Checked Then
            If rbFaixa.Checked Then
                ' Excluding literals makes Text return only the typed digits, without the mask's
                ' dots, for the numeric comparison below.
                txtContaInicial.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
                txtContaFinal.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals

                If txtContaInicial.Text.Length > 0 Then
                    ' Accounts are compared as whole numbers with dots removed, e.g. "1.1.01"
                    ' becomes 1101.
                    filtro += " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)>=" & Replace(txtContaInicial.Text, ".", "")
                End If
                If txtContaFinal.Text.Length > 0 Then
                    filtro += " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)<=" & Replace(txtContaFinal.Text, ".", "")
                End If

                ' Restores the mask format so the text boxes show the dotted account again.
                txtContaInicial.TextMaskFormat = MaskFormat.IncludeLiterals
                txtContaFinal.TextMaskFormat = MaskFormat.IncludeLiterals
            Else
                'filtro por Lista
                If lvConta.Items.Count > 0 Then

                    filtro += " AND `conta_impressao` IN ("
                    For Each row As ListViewItem In lvConta.Items

                        Dim contNumeroAno As String = ""
                        ' Every prefix of the chosen account is added to the IN list, e.g. "1.2.3"
                        ' adds '1', '1.2' and '1.2.3', so its parent levels print too.
                        Dim splitNumeroAno() As String = Split(row.SubItems(1).Text, ".")
                        For Each item As String In splitNumeroAno
                            contNumeroAno += item & "."
                            filtro += "'" & Microsoft.VisualBasic.Left(contNumeroAno, contNumeroAno.Length - 1) & "', "
                        Next
                    Next
                    ' Drops the final ", " left by the loop before closing the list.
                    filtro = Microsoft.VisualBasic.Left(filtro, filtro.Length - 2)
                    filtro += ")"
                End If
            End If
            ' Marks that an account filter is in use so the balance check below cannot set
            ' Diferenca.
            Diferenca = -1
        End If
        sql += filtro & filtro_grau


        'ORDENAR****************************************
        sql += " ORDER BY conta_formatada"

        'se verifica o total de débito=total de credito
        If classMySQL.Consultar("select sum(debito) deb, sum(credito) cred from `" & tabela & "`" & filtro & " and grau=7", rs, True, True) Then
            If rs.RecordCount > 0 Then
                If Not IsDBNull(rs.Fields("deb").Value) And Not IsDBNull(rs.Fields("cred").Value) Then
                    'calcular se houve diferença.
                    If Math.Round(rs.Fields("deb").Value, 2) <> Math.Round(rs.Fields("cred").Value, 2) Then
                        If Diferenca <> -1 Then
                            Diferenca = 1
                        End If
                    Else
                        If Diferenca <> -1 Then
                            Diferenca = 0
                        End If
                    End If
                    ' When either sum is NULL (no grade-7 rows), these assignments are skipped and
                    ' both totals stay 0.
                    ttCre = rs.Fields("cred").Value
                    ttDeb = rs.Fields("deb").Value
                End If
            End If
            rs.Close()
        End If
        ' With an account filter, the report therefore always receives pDiferenca = 0.
        If Diferenca = -1 Then
            Diferenca = 0
        End If


        'montar a conta pra impressão
        Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim livro As String = ""
        Dim tipoRelatorio As String = "Balancete Regulatório Mensal Padronizado"
        If txtLivro.Text.Length > 0 Then
            Try
                ' A numeric book number is zero-padded to five digits, e.g. "42" gives "Livro N.º
                ' 00042". Text that fails conversion is used as typed.
                livro = "Livro N.º " & Format(Convert.ToDouble(txtLivro.Text), "00000")
            Catch ex As Exception
                livro = "Livro N.º " & txtLivro.Text
            End Try
        End If
        If rbSocietario.Checked Then
            tipoRelatorio = "Balancete Societário Mensal Padronizado"

        ElseIf rbFiscal.Checked Then
            tipoRelatorio = "Balancete Fiscal Mensal Padronizado"
        ElseIf rbFiscal2.Checked Then
            tipoRelatorio = "Balancete Fiscal 2 Mensal Padronizado"
        End If

        'ver se tem dados para imprimir.
        If classMySQL.Consultar(sql, rs, True, True) Then
            If rs.RecordCount > 0 Then
                If File.Exists(My.Application.Info.DirectoryPath & "\Rel\relBMP.rpt") Then
                    rpt.Load(My.Application.Info.DirectoryPath & "\Rel\relBMP.rpt")
                    rpt.SetDataSource(rs)

                    ' The header subreport gets its own data source built from the report title,
                    ' the competence month (e.g. "Competência: 05/2024") and "BMP".
                    rpt.Subreports("cab_retrato.rpt").SetDataSource(classPrincipal.GetCabecalhoRelatorio(tipoRelatorio, "Competência: " & Format(dtpMesAno.Value, "MM/yyyy"), "BMP"))

                    rpt.SetParameterValue("pLivro", livro, "cab_retrato.rpt")
                    ' An empty page box sends 0 as the starting page.
                    rpt.SetParameterValue("pPagina", IIf(txtPagina.Text.Length <> 0, txtPagina.Text, 0))
                    rpt.SetParameterValue("pDiferenca", Diferenca)
                    rpt.SetParameterValue("pTTCredito", ttCre)
                    rpt.SetParameterValue("pTTDebito", ttDeb)
                    rpt.SetParameterValue("pAcumuladoMesAberto", 0)

                    Dim frmRelatorio As New Apoio.UI.frmRelatorio
                    frmRelatorio.cryRpt = rpt
                    frmRelatorio.Show(Me)
                Else
                    MsgBox("O arquivo `relBMP.rpt` não foi encontrado!", MsgBoxStyle.Exclamation)
                End If
            Else
                ' An empty result, including the no-grade case above, falls back to
                ' ImprimirAntigo.
                ImprimirAntigo()
            End If
        Else
            MsgBox("Ocorreu um erro ao imprimir!", MsgBoxStyle.Critical)
        End If
        frmAguarde.Close()
    End Sub


    ''' <summary>
    ''' arquivo is the target .xlsx path. An empty path stops with a warning before any query runs.
    ''' </summary>
    Private Sub ExportarAntigo(ByVal arquivo As String)
        Dim tipo As String = ""

        If arquivo.Length <= 0 Then
            MsgBox("Selecione o local onde será salvo o arquivo antes de continuar.", MsgBoxStyle.Exclamation, "Atenção!")
            Exit Sub
        End If

        ' The period comes from dtpMesAno, e.g. May 2024 gives 202405, or 202413 when the closing
        ' option is checked.
        Dim cmdGRE As String = "select * from saldo_bmp where anomes=" & IIf(Not chkSemEncerramento.Checked, Format(dtpMesAno.Value, "yyyyMM"), Year(dtpMesAno.Value) & "13")
        If Not chkSaldoZero.Checked Then
            ' Unless zero balances are wanted, a row is kept only if any amount is non-zero or it
            ' is flagged imprimir=1.
            cmdGRE += " and (saldo_anterior<>0 or debito<>0 or credito<>0 or saldo_atual<>0 or imprimir=1)"
        End If

        'filtrar por tipo
        If rbRegulatorio.Checked Then
            cmdGRE += " and tipo='R'"
            tipo = "_REGULATORIO_"
        ElseIf rbFiscal.Checked Then
            cmdGRE += " and tipo='F'"
            tipo = "_FISCAL_"
        ElseIf rbSocietario.Checked Then
            cmdGRE += " and tipo='S'"
            tipo = "_SOCIETARIO_"
        Else
            cmdGRE += " and tipo='2'"
            tipo = "_FISCAL2_"
        End If

        If chkConta.Checked Then

            'ver como esta a conta
            If rbFaixa.Checked Then
                txtContaInicial.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
                txtContaFinal.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
                'Conta normal
                If txtContaInicial.Text.Length > 0 Then
                    cmdGRE += " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)>=" & Replace(txtContaInicial.Text, ".", "")
                End If
                If txtContaFinal.Text.Length > 0 Then
                    cmdGRE += " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)<=" & Replace(txtContaFinal.Text, ".", "")
                End If

                txtContaInicial.TextMaskFormat = MaskFormat.IncludeLiterals
                txtContaFinal.TextMaskFormat = MaskFormat.IncludeLiterals
            Else
                'filtro por Lista
                If lvConta.Items.Count > 0 Then
                    ' Here the list filters by the numeric ids in SubItems(0), unquoted and
                    ' without the parent-prefix expansion used in ImprimirBMP.
                    cmdGRE += " and id_conta IN("
                    For Each row As ListViewItem In lvConta.Items
                        cmdGRE += row.SubItems(0).Text & ","
                    Next
                    cmdGRE = Microsoft.VisualBasic.Left(cmdGRE, cmdGRE.Length - 1)
                    cmdGRE += ")"
                End If
            End If
        End If

        cmdGRE &= " ORDER BY conta_formatada"

        Dim Rst As New ADODB.Recordset
        ' lin holds the last written one-based sheet row. The column headers sit on row 4, so the
        ' first account lands on row 5.
        Dim lin As Double = 4
        Dim debito As Double = 0
        Dim credito As Double = 0
        Dim tipoBMP As String = "BALANCETE "
        If rbFiscal.Checked Then
            tipoBMP += "FISCAL "
        End If
        If rbRegulatorio.Checked Then
            tipoBMP += "REGULATÓRIO "
        End If
        If rbSocietario.Checked Then
            tipoBMP += "SOCIETÁRIO "
        End If
        If rbFiscal2.Checked Then
            tipoBMP += "FISCAL 2 "
        End If

        tipoBMP += "MENSAL ANALÍTICO - " & Format(dtpMesAno.Value, "MM/yyyy")
        Dim excel As New GemBox.Spreadsheet.ExcelFile
        ' The sheet is named after the month, e.g. "MESANO_052024".
        excel.Worksheets.Add("MESANO_" & Format(dtpMesAno.Value, "MMyyyy"))
        excel.Worksheets(0).Cells.GetSubrange("A1", "G1").Merged = True
        excel.Worksheets(0).Cells.GetSubrange("A2", "G2").Merged = True
        ' GemBox font sizes are in twentieths of a point, so 250 is 12.5 pt and 300 below is 15
        ' pt.
        excel.Worksheets(0).Cells("A1").Style.Font.Size = 250
        excel.Worksheets(0).Cells("A1").Style.HorizontalAlignment = Spreadsheet.HorizontalAlignmentStyle.Center
        excel.Worksheets(0).Cells("A1").Style.Font.Weight = ExcelFont.BoldWeight
        excel.Worksheets(0).Cells("A1").Value = modLocal.BuscarDadosEmpresa("razao_social")
        excel.Worksheets(0).Cells("A2").Style.Font.Size = 300
        excel.Worksheets(0).Cells("A2").Style.HorizontalAlignment = Spreadsheet.HorizontalAlignmentStyle.Center
        excel.Worksheets(0).Cells("A2").Style.Font.Weight = ExcelFont.BoldWeight
        excel.Worksheets(0).Cells("A2").Style.FillPattern.SetSolid(System.Drawing.Color.Black)
        excel.Worksheets(0).Cells("A2").Style.Font.Color = System.Drawing.Color.White
        excel.Worksheets(0).Cells("A2").Value = tipoBMP
        excel.Worksheets(0).Cells("A4").Style.HorizontalAlignment = Spreadsheet.HorizontalAlignmentStyle.Center
        excel.Worksheets(0).Cells("A4").Style.Font.Weight = ExcelFont.BoldWeight
        excel.Worksheets(0).Cells("A4").Style.FillPattern.SetSolid(System.Drawing.Color.Black)
        excel.Worksheets(0).Cells("A4").Style.Font.Color = System.Drawing.Color.White

        excel.Worksheets(0).Cells("B4").Style.HorizontalAlignment = Spreadsheet.HorizontalAlignmentStyle.Center
        excel.Worksheets(0).Cells("B4").Style.Font.Weight = ExcelFont.BoldWeight
        excel.Worksheets(0).Cells("B4").Style.FillPattern.SetSolid(System.Drawing.Color.Black)
        excel.Worksheets(0).Cells("B4").Style.Font.Color = System.Drawing.Color.White

        excel.Worksheets(0).Cells("C4").Style.HorizontalAlignment = Spreadsheet.HorizontalAlignmentStyle.Center
        excel.Worksheets(0).Cells("C4").Style.Font.Weight = ExcelFont.BoldWeight
        excel.Worksheets(0).Cells("C4").Style.FillPattern.SetSolid(System.Drawing.Color.Black)
        excel.Worksheets(0).Cells("C4").Style.Font.Color = System.Drawing.Color.White

        excel.Worksheets(0).Cells("D4").Style.HorizontalAlignment = Spreadsheet.HorizontalAlignmentStyle.Center
        excel.Worksheets(0).Cells("D4").Style.Font.Weight = ExcelFont.BoldWeight
        excel.Worksheets(0).Cells("D4").Style.FillPattern.SetSolid(System.Drawing.Color.Black)
        excel.Worksheets(0).Cells("D4").Style.Font.Color = System.Drawing.Color.White

        excel.Worksheets(0).Cells("E4").Style.HorizontalAlignment = Spreadsheet.HorizontalAlignmentStyle.Center
        excel.Worksheets(0).Cells("E4").Style.Font.Weight = ExcelFont.BoldWeight
        excel.Worksheets(0).Cells("E4").Style.FillPattern.SetSolid(System.Drawing.Color.Black)
        excel.Worksheets(0).Cells("E4").Style.Font.Color = System.Drawing.Color.White

        excel.Worksheets(0).Cells("F4").Style.HorizontalAlignment = Spreadsheet.HorizontalAlignmentStyle.Center
        excel.Worksheets(0).Cells("F4").Style.Font.Weight = ExcelFont.BoldWeight
        excel.Worksheets(0).Cells("F4").Style.FillPattern.SetSolid(System.Drawing.Color.Black)
        excel.Worksheets(0).Cells("F4").Style.Font.Color = System.Drawing.Color.White

        excel.Worksheets(0).Cells("G4").Style.HorizontalAlignment = Spreadsheet.HorizontalAlignmentStyle.Center
        excel.Worksheets(0).Cells("G4").Style.Font.Weight = ExcelFont.BoldWeight
        excel.Worksheets(0).Cells("G4").Style.FillPattern.SetSolid(System.Drawing.Color.Black)
        excel.Worksheets(0).Cells("G4").Style.Font.Color = System.Drawing.Color.White

        excel.Worksheets(0).Cells("A4").Value = "CONTA CONTÁBIL"
        excel.Worksheets(0).Cells("B4").Value = "GRAU"
        excel.Worksheets(0).Cells("C4").Value = "NOME DA CONTA CONTÁBIL"
        excel.Worksheets(0).Cells("D4").Value = "SALDO ANTERIOR"
        excel.Worksheets(0).Cells("E4").Value = "DÉBITO"
        excel.Worksheets(0).Cells("F4").Value = "CRÉDITO"
        excel.Worksheets(0).Cells("G4").Value = "SALDO ATUAL"
        ' GemBox column widths are in 1/256 of a character width, so 6000 is about 23 characters.
        excel.Worksheets(0).Columns(0).Width = 6000
        excel.Worksheets(0).Columns(1).Width = 2000
        excel.Worksheets(0).Columns(2).Width = 15000
        excel.Worksheets(0).Columns(3).Width = 3900
        excel.Worksheets(0).Columns(4).Width = 3900
        excel.Worksheets(0).Columns(5).Width = 3900
        excel.Worksheets(0).Columns(6).Width = 3900

        If classMySQL.Consultar(cmdGRE, Rst, True, True) Then
            ' Each record becomes one sheet row in conta_formatada order. Amount columns get a
            ' thousands format with two decimals.
            Do While Not Rst.EOF
                ' Rows() is zero-based, so Rows(lin) taken before the increment is the same row
                ' about to be written at "A" & (lin + 1). Grades below 6 are bolded.
                If Rst.Fields("grau").Value < 6 Then
                    excel.Worksheets(0).Rows(Convert.ToInt16(lin)).Style.Font.Weight = ExcelFont.BoldWeight
                End If
                lin += 1
                excel.Worksheets(0).Cells("A" & lin).Value = (Rst.Fields("conta_impressao").Value)
                excel.Worksheets(0).Cells("B" & lin).Value = (Rst.Fields("grau").Value)
                excel.Worksheets(0).Cells("C" & lin).Value = (Rst.Fields("descricao_conta").Value)
                excel.Worksheets(0).Cells("D" & lin).Value = (Rst.Fields("saldo_anterior").Value)
                excel.Worksheets(0).Cells("D" & lin).Style.NumberFormat = "#,##0.00"
                excel.Worksheets(0).Cells("E" & lin).Value = (Rst.Fields("debito").Value)
                excel.Worksheets(0).Cells("E" & lin).Style.NumberFormat = "#,##0.00"
                excel.Worksheets(0).Cells("F" & lin).Value = (Rst.Fields("credito").Value)
                excel.Worksheets(0).Cells("F" & lin).Style.NumberFormat = "#,##0.00"
                excel.Worksheets(0).Cells("G" & lin).Value = (Rst.Fields("saldo_atual").Value)
                excel.Worksheets(0).Cells("G" & lin).Style.NumberFormat = "#,##0.00"

                ' Only grade-7 rows feed the totals, matching the balance check in ImprimirBMP.
                If Rst.Fields("grau").Value = 7 Then
                    debito += Rst.Fields("debito").Value
                    credito += Rst.Fields("credito").Value
                End If

                Rst.MoveNext()
            Loop
            ' Totals go one row below the last account. With no records they land on row 5 as
            ' zeros.
            lin += 1
            excel.Worksheets(0).Cells("E" & lin).Style.Font.Weight = ExcelFont.BoldWeight
            excel.Worksheets(0).Cells("E" & lin).Value = debito
            excel.Worksheets(0).Cells("E" & lin).Style.NumberFormat = "#,##0.00"
            excel.Worksheets(0).Cells("F" & lin).Style.Font.Weight = ExcelFont.BoldWeight
            excel.Worksheets(0).Cells("F" & lin).Value = credito
            excel.Worksheets(0).Cells("F" & lin).Style.NumberFormat = "#,##0.00"
        End If


        Try
            ' The workbook is saved even when the query failed, leaving only the title and header
            ' rows. A save error only shows a warning.
            excel.SaveXlsx(arquivo)
            MsgBox("Arquivo " & arquivo & " exportado com sucesso.", vbInformation, "Exportado")
        Catch ex As Exception
            MsgBox("Erro ao exportar o arquivo " & arquivo & ".", vbExclamation, "Atenção")
        End Try
    End Sub

End Class
