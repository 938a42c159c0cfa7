' Exports an accumulated trial balance for a month range to an .xlsx workbook in a folder the user
' picks. It refuses ranges that contain the open month, calls ProcessarAumulado with a one-letter
' book code, then builds a query on tmp_saldo_bmp from the form's book, grau, zero-balance and
' account filters. The rows go under a styled title and header block, starting at row 5. A closing
' row sums debit and credit over grau 7 rows only. The wait form is closed before each early
' return that follows its display and before saving, and a failed save is reported by message box
' instead of being thrown.
Imports GemBox.Spreadsheet
Imports Modulos

Partial Public Class frmBalancete_novo
    Inherits System.Windows.Forms.Form

#Region "Procedimentos"

#Region "Acumulado"

    ''' <summary>
    ''' Reads all its options from the form's controls and from shared values (fbd,
    ''' DataInicialAberto, strBD_PlanoContas, classMySQL, classPrincipal), so those must be set
    ''' before the export button can reach it.
    ''' </summary>
    Private Sub ExportarAcumulado()
        Dim strSQL As String = ""
        Dim strSufixo As String = ""
        Dim strArquivo As String = ""
        Dim fAguarde As Apoio.UI.frmAguarde

        ' A cancelled dialog or an empty path stops the export.
        If fbd.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        strArquivo = fbd.SelectedPath

        ' A second guard after the dialog: an OK result with an empty SelectedPath still aborts,
        ' before the wait form is shown.
        If strArquivo.Length = 0 Then
            MsgBox("Selecione o local onde será salvo o arquivo antes de continuar.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Atenção!")
            Exit Sub
        Else
            fAguarde = New Apoio.UI.frmAguarde("Aguarde! Exportando...")
            fAguarde.Show(Me)

            Dim rsAcumulado As New ADODB.Recordset
            Dim strTable As String = ""
            ' Holds the last row number written, not a count. As a Double it joins straight into
            ' cell addresses, e.g. "A" & 5 gives "A5".
            Dim intCount As Double = 0.0
            Dim intProcessaMes As Double = 0.0
            Dim dblTotalDebito As Double = 0
            Dim dblTotalCredito As Double = 0
            Dim strWhereA As String = ""
            Dim strWhereB As String = ""
            Dim intSaldoZero As Integer = 0
            Dim intPulaLinhaExcell As Integer = 7
            Dim intMesInicial As Double
            Dim intMesFinal As Double

            ' Months become plain numbers so they can be compared, e.g. March 2024 gives 202403.
            intMesInicial = CDbl(Format(dtpAcumuladoInicial.Value, "yyyyMM"))
            intMesFinal = CDbl(Format(dtpAcumuladoFinal.Value, "yyyyMM"))

            ' The loop steps by 1 over the numbers, so a range crossing a year also visits values
            ' that are not months. For 202311 to 202402 it visits 202313 to 202400 too, but none
            ' of them can equal a real yyyyMM. The net effect is to stop whenever the open month
            ' lies inside the range.
            For intProcessaMes = intMesInicial To intMesFinal
                If intProcessaMes = CDbl(Format(DataInicialAberto, "yyyyMM")) Then
                    MsgBox("Existe mês aberto no periodo!", MsgBoxStyle.Exclamation)
                    fAguarde.Close()
                    Exit Sub
                End If
            Next

            ' When none of the three book options is checked, the code "2" is used. The tipo
            ' filter below makes the same choice, so both stay in step.
            If rbRegulatorio.Checked Then
                strTable = "R"
            ElseIf rbSocietario.Checked Then
                strTable = "S"
            ElseIf rbFiscal.Checked Then
                strTable = "F"
            Else
                strTable = "2"
            End If

            ' Must run before the query is built, because the query reads tmp_saldo_bmp. It gets
            ' the same book code as the tipo filter.
            ProcessarAumulado(strTable)

            ' tipo_conta comes from the plan-of-accounts table in the database named by
            ' strBD_PlanoContas. The backticks let that name be used as a qualifier.
            strSQL = "select *, (select tipo from `" & strBD_PlanoContas & "`.plano_contas pc where pc.id=id_conta) as tipo_conta from tmp_saldo_bmp"

            ' Only rows for the first month of the range are selected. The final month is used
            ' only in the title and file name.
            strWhereA = " where anomes=" & Format(dtpAcumuladoInicial.Value, "yyyyMM")

            ' Unless chkSaldoZero is checked, rows whose four amounts are all zero are dropped,
            ' except rows flagged imprimir=1.
            If chkSaldoZero.Checked = False Then
                strWhereA = strWhereA & " and (saldo_anterior<>0 or debito<>0 or credito<>0 or saldo_atual<>0 or imprimir=1)"
            End If

            If rbRegulatorio.Checked Then
                strWhereA = strWhereA & " and tipo='R'"
            ElseIf rbFiscal.Checked Then
                strWhereA = strWhereA & " and tipo='F'"
            ElseIf rbSocietario.Checked Then
                strWhereA = strWhereA & " and tipo='S'"
            Else
                strWhereA = strWhereA & " and tipo='2'"
            End If

            ' Each checked grau appends its digit and a comma, and 7 appends no comma. Checking 1
            ' and 3 yields " and  grau IN (1,3,", which is trimmed and closed to "(1,3)".
            strWhereB = strWhereB & " and  grau IN ("

            If chkGrau1.Checked Then
                strWhereB = strWhereB & "1,"
                intPulaLinhaExcell = 1
            End If
            If chkGrau2.Checked Then
                strWhereB = strWhereB & "2,"
                intPulaLinhaExcell = 2
            End If
            If chkGrau3.Checked Then
                strWhereB = strWhereB & "3,"
                intPulaLinhaExcell = 3
            End If
            If chkGrau4.Checked Then
                strWhereB = strWhereB & "4,"
                intPulaLinhaExcell = 4
            End If
            If chkGrau5.Checked Then
                strWhereB = strWhereB & "5,"
                intPulaLinhaExcell = 5
            End If
            If chkGrau6.Checked Then
                strWhereB = strWhereB & "6,"
                intPulaLinhaExcell = 6
            End If
            If chkGrau7.Checked Then
                strWhereB = strWhereB & "7"
                intPulaLinhaExcell = 7
            End If

            ' If the text still ends in "(", no grau was checked and the query would be invalid,
            ' so the export stops here.
            If Strings.Right(strWhereB, 1) = "(" Then
                MsgBox("Selecione ao menos um grau antes de continuar.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Atenção!")
                fAguarde.Close()
                Exit Sub
            End If

            If Strings.Right(strWhereB, 1) = "," Then
                strWhereB = Strings.Left(strWhereB, strWhereB.Length - 1)
            End If
            strWhereB = strWhereB & ")"

            If chkConta.Checked Then
                If rbFaixa.Checked Then
                    ' With ExcludePromptAndLiterals, Text gives only the typed characters while
                    ' the range is read. The regex then strips anything non-numeric, e.g. "1.2.03"
                    ' becomes 1203. That value is compared with conta_formatada with its dots
                    ' removed and cast to a number. The mask format is restored afterwards so the
                    ' boxes display normally.
                    txtContaInicial.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
                    txtContaFinal.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals

                    If txtContaInicial.Text.Length > 0 Then
                        strWhereA = strWhereA & " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)>=" & System.Text.RegularExpressions.Regex.Replace(txtContaInicial.Text, "[^0-9]", "")
                    End If

                    If txtContaFinal.Text.Length > 0 Then
                        strWhereA = strWhereA & " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)<=" & System.Text.RegularExpressions.Regex.Replace(txtContaFinal.Text, "[^0-9]", "")
                    End If

                    txtContaInicial.TextMaskFormat = MaskFormat.IncludeLiterals
                    txtContaFinal.TextMaskFormat = MaskFormat.IncludeLiterals
                Else
                    Dim strWhereTemp As String = ""
                    Dim arrConta2 As String
                    Dim i2 As ListViewItem
                    Dim txt1 As String
                    Dim arrConta() As String

                    If lvConta.Items.Count > 0 Then
                        strWhereA = strWhereA & " AND `conta_impressao` IN ("

                        ' Every dotted prefix of each listed account is added to the IN list. For
                        ' "1.2.3" this adds '1', '1.2' and '1.2.3', so the parent accounts print
                        ' with it. Backslashes and single quotes are doubled to keep each value a
                        ' valid MySQL string literal.
                        For Each i2 In lvConta.Items
                            strWhereTemp = ""
                            arrConta2 = i2.SubItems(1).Text
                            arrConta = Split(arrConta2, ".")

                            For Each txt1 In arrConta
                                strWhereTemp = strWhereTemp & txt1 & "."
                                strWhereA = strWhereA & "'" & Replace(Replace(Strings.Left(strWhereTemp, strWhereTemp.Length - 1), "\", "\\"), "'", "''") & "', "
                            Next
                        Next

                        ' Removes the ", " left after the last value before the list is closed.
                        strWhereA = Strings.Left(strWhereA, strWhereA.Length - 2)
                        strWhereA = strWhereA & ")"
                    End If
                End If

                intSaldoZero = -1
            End If

            ' strWhereA must come first because it holds the WHERE keyword. strWhereB begins with
            ' " and", so it can only follow.
            strSQL = strSQL & strWhereA & strWhereB

            strSQL = strSQL & " ORDER BY conta_formatada"

            ' Row 4 holds the header. Since intCount is increased before each write, the first
            ' data row is 5.
            intCount = 4

            ' In the "2" case no suffix is added, and below no book word goes into the title.
            If rbRegulatorio.Checked = True Then
                strSufixo = "_REGULATORIO_"
            ElseIf rbSocietario.Checked Then
                strSufixo = "_SOCIETARIO_"
            ElseIf rbFiscal.Checked Then
                strSufixo = "_FISCAL_"
            End If

            Dim strTitulo As String = "BALANCETE ACUMULADO "

            If rbFiscal.Checked Then
                strTitulo = strTitulo & "FISCAL "
            End If
            If rbRegulatorio.Checked Then
                strTitulo = strTitulo & "REGULATÓRIO "
            End If
            If rbSocietario.Checked Then
                strTitulo = strTitulo & "SOCIETÁRIO "
            End If

            strTitulo = strTitulo & " - " & Format(dtpAcumuladoInicial.Value, "MM/yyyy") & " À " & Format(dtpAcumuladoFinal.Value, "MM/yyyy")

            ' Adds a backslash only when the folder does not already end with one. The timestamp
            ' to the second gives repeated exports different names.
            strArquivo = strArquivo & IIf(Strings.Right(strArquivo, 1) = "\", "", "\") & "Balancete_Acumulado_" & Format(dtpAcumuladoInicial.Value, "MMyyyy") & "_" & Format(dtpAcumuladoFinal.Value, "MMyyyy") & "_" & UCase(classPrincipal.strNomeEmpresa) & "_" & Format(Now, "yyyyMMdd_HHmmss") & strSufixo & ".xlsx"

            '   arquivo excell
            Dim exArquivo As New ExcelFile

            '   crio uma aba
            exArquivo.Worksheets.Add(Format(dtpAcumuladoInicial.Value, "MMyyyy") & "_" & Format(dtpAcumuladoFinal.Value, "MMyyyy"))

            ' The title rows span the seven data columns A to G.
            exArquivo.Worksheets(0).Cells.GetSubrange("A1", "G1").Merged = True
            exArquivo.Worksheets(0).Cells.GetSubrange("A2", "G2").Merged = True

            ' GemBox font sizes are in twentieths of a point, so 250 is 12.5 pt and 300 is 15 pt.
            exArquivo.Worksheets(0).Cells("A1").Style.Font.Size = 250
            exArquivo.Worksheets(0).Cells("A1").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
            exArquivo.Worksheets(0).Cells("A1").Style.Font.Weight = ExcelFont.BoldWeight
            exArquivo.Worksheets(0).Cells("A1").Value = BuscarDadosEmpresa("razao_social")

            exArquivo.Worksheets(0).Cells("A2").Style.Font.Size = 300
            exArquivo.Worksheets(0).Cells("A2").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
            exArquivo.Worksheets(0).Cells("A2").Style.Font.Weight = ExcelFont.BoldWeight
            exArquivo.Worksheets(0).Cells("A2").Style.FillPattern.SetSolid(Drawing.Color.Black)
            exArquivo.Worksheets(0).Cells("A2").Style.Font.Color = Drawing.Color.White
            exArquivo.Worksheets(0).Cells("A2").Value = strTitulo

            exArquivo.Worksheets(0).Cells("A4").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
            exArquivo.Worksheets(0).Cells("A4").Style.Font.Weight = ExcelFont.BoldWeight
            exArquivo.Worksheets(0).Cells("A4").Style.FillPattern.SetSolid(Drawing.Color.Black)
            exArquivo.Worksheets(0).Cells("A4").Style.Font.Color = Drawing.Color.White

            exArquivo.Worksheets(0).Cells("B4").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
            exArquivo.Worksheets(0).Cells("B4").Style.Font.Weight = ExcelFont.BoldWeight
            exArquivo.Worksheets(0).Cells("B4").Style.FillPattern.SetSolid(Drawing.Color.Black)
            exArquivo.Worksheets(0).Cells("B4").Style.Font.Color = Drawing.Color.White

            exArquivo.Worksheets(0).Cells("C4").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
            exArquivo.Worksheets(0).Cells("C4").Style.Font.Weight = ExcelFont.BoldWeight
            exArquivo.Worksheets(0).Cells("C4").Style.FillPattern.SetSolid(Drawing.Color.Black)
            exArquivo.Worksheets(0).Cells("C4").Style.Font.Color = Drawing.Color.White

            exArquivo.Worksheets(0).Cells("D4").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
            exArquivo.Worksheets(0).Cells("D4").Style.Font.Weight = ExcelFont.BoldWeight
            exArquivo.Worksheets(0).Cells("D4").Style.FillPattern.SetSolid(Drawing.Color.Black)
            exArquivo.Worksheets(0).Cells("D4").Style.Font.Color = Drawing.Color.White

            exArquivo.Worksheets(0).Cells("E4").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
            exArquivo.Worksheets(0).Cells("E4").Style.Font.Weight = ExcelFont.BoldWeight
            exArquivo.Worksheets(0).Cells("E4").Style.FillPattern.SetSolid(Drawing.Color.Black)
            exArquivo.Worksheets(0).Cells("E4").Style.Font.Color = Drawing.Color.White

            exArquivo.Worksheets(0).Cells("F4").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
            exArquivo.Worksheets(0).Cells("F4").Style.Font.Weight = ExcelFont.BoldWeight
            exArquivo.Worksheets(0).Cells("F4").Style.FillPattern.SetSolid(Drawing.Color.Black)
            exArquivo.Worksheets(0).Cells("F4").Style.Font.Color = Drawing.Color.White

            exArquivo.Worksheets(0).Cells("G4").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
            exArquivo.Worksheets(0).Cells("G4").Style.Font.Weight = ExcelFont.BoldWeight
            exArquivo.Worksheets(0).Cells("G4").Style.FillPattern.SetSolid(Drawing.Color.Black)
            exArquivo.Worksheets(0).Cells("G4").Style.Font.Color = Drawing.Color.White

            '   crio o cabecalho
            exArquivo.Worksheets(0).Cells("A4").Value = "CONTA CONTÁBIL"
            exArquivo.Worksheets(0).Cells("B4").Value = "GRAU"
            exArquivo.Worksheets(0).Cells("C4").Value = "NOME DA CONTA CONTÁBIL"
            exArquivo.Worksheets(0).Cells("D4").Value = "SALDO ANTERIOR"
            exArquivo.Worksheets(0).Cells("E4").Value = "DÉBITO"
            exArquivo.Worksheets(0).Cells("F4").Value = "CRÉDITO"
            exArquivo.Worksheets(0).Cells("G4").Value = "SALDO ATUAL"

            '   formatacao das colunas
            exArquivo.Worksheets(0).Columns(0).Width = 6000
            ' GemBox column widths are in 1/256 of a character width, so 6000 is about 23
            ' characters and 15000 about 58.
            exArquivo.Worksheets(0).Columns(1).Width = 2000
            exArquivo.Worksheets(0).Columns(2).Width = 15000
            exArquivo.Worksheets(0).Columns(3).Width = 3900
            exArquivo.Worksheets(0).Columns(4).Width = 3900
            exArquivo.Worksheets(0).Columns(5).Width = 3900
            exArquivo.Worksheets(0).Columns(6).Width = 3900

            ' If the query fails, no data or totals rows are written, but the workbook with its
            ' headers is still saved below.
            If classMySQL.Consultar(strSQL, rsAcumulado, True, True) Then
                Do Until rsAcumulado.EOF

                    '   negrito nas contas totalizadoras
                    If rsAcumulado.Fields("grau").Value < 6 Then
                        ' Rows is zero-based while cell addresses are one-based. Before the
                        ' increment, Rows(intCount) is the row about to be filled: with intCount
                        ' at 4, Rows(4) is sheet row 5.
                        exArquivo.Worksheets(0).Rows(Convert.ToInt16(intCount)).Style.Font.Weight = ExcelFont.BoldWeight
                    End If

                    intCount = intCount + 1

                    exArquivo.Worksheets(0).Cells("A" & intCount) _
                        .Value = rsAcumulado.Fields("conta_impressao").Value

                    exArquivo.Worksheets(0).Cells("B" & intCount) _
                        .Value = rsAcumulado.Fields("grau").Value

                    exArquivo.Worksheets(0).Cells("C" & intCount) _
                        .Value = rsAcumulado.Fields("descricao_conta").Value

                    exArquivo.Worksheets(0).Cells("D" & intCount) _
                        .Value = rsAcumulado.Fields("saldo_anterior").Value
                    exArquivo.Worksheets(0).Cells("D" & intCount).Style.NumberFormat = "#,##0.00"

                    exArquivo.Worksheets(0).Cells("E" & intCount) _
                        .Value = rsAcumulado.Fields("debito").Value
                    exArquivo.Worksheets(0).Cells("E" & intCount).Style.NumberFormat = "#,##0.00"

                    exArquivo.Worksheets(0).Cells("F" & intCount) _
                        .Value = rsAcumulado.Fields("credito").Value
                    exArquivo.Worksheets(0).Cells("F" & intCount).Style.NumberFormat = "#,##0.00"

                    exArquivo.Worksheets(0).Cells("G" & intCount) _
                        .Value = rsAcumulado.Fields("saldo_atual").Value
                    exArquivo.Worksheets(0).Cells("G" & intCount).Style.NumberFormat = "#,##0.00"

                    ' Only grau 7 rows are summed, so the totals do not also count the parent rows
                    ' built from them. If grau 7 is not selected, both totals stay 0.
                    If rsAcumulado.Fields("grau").Value = 7 Then
                        dblTotalDebito = dblTotalDebito + rsAcumulado.Fields("debito").Value
                        dblTotalCredito = dblTotalCredito + rsAcumulado.Fields("credito").Value
                    End If

                    rsAcumulado.MoveNext()
                Loop

                rsAcumulado.Close()

                ' The totals go one row below the last data row, in the debit and credit columns
                ' only.
                intCount = intCount + 1

                exArquivo.Worksheets(0).Cells("E" & intCount).Style.Font.Weight = ExcelFont.BoldWeight
                exArquivo.Worksheets(0).Cells("E" & intCount).Value = dblTotalDebito
                exArquivo.Worksheets(0).Cells("E" & intCount).Style.NumberFormat = "#,##0.00"

                exArquivo.Worksheets(0).Cells("F" & intCount).Style.Font.Weight = ExcelFont.BoldWeight
                exArquivo.Worksheets(0).Cells("F" & intCount).Value = dblTotalCredito
                exArquivo.Worksheets(0).Cells("F" & intCount).Style.NumberFormat = "#,##0.00"

            End If

            ' Closed before saving so the result message is not shown behind the wait form.
            fAguarde.Close()

            Try
                ' Any save error, such as a locked or unwritable file, ends in the message below.
                ' The exception details are not shown.
                exArquivo.SaveXlsx(strArquivo)
                MsgBox("Arquivo " & strArquivo & " exportado com sucesso.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Exportado")
            Catch ex As Exception
                MsgBox("Erro ao exportar o arquivo " & strArquivo & ".", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Atenção")
            End Try

        End If

    End Sub

#End Region

#End Region

End Class
