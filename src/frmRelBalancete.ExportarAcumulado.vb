' Builds an accumulated trial-balance spreadsheet for the months between two dates and saves it as
' an .xlsx file in a folder the user picks. It first rebuilds the tmp_saldo_bmp rows for the start
' month and the chosen balance type. It does this in a fixed order: delete, copy the opening
' balances, add up the debits and credits over the range, then overwrite the current balance from
' saldo_bmp. It then reads those rows back through the grade, zero-balance and account filters and
' writes them with GemBox.Spreadsheet. Every step keys its rows on the start month in yyyyMM form
' plus the type letter, so all the SQL must agree on that key.
Imports Modulos.classPrincipal
Imports CTB.NET.modLocal
Imports Modulos.classMySQL

Partial Public Class frmRelBalancete
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Works synchronously on the form's controls and reports the outcome only through message
    ''' boxes. The grade check further down can exit after tmp_saldo_bmp has already been rebuilt,
    ''' so that table can change even when no file is written.
    ''' </summary>
    Private Sub ExportarAcumulado()
        Dim strArquivo As String = ""
        Dim strLocalArquivo As String = ""
        ' Only an OK result goes on; a cancelled folder dialog leaves without any message.
        If fbd.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        strLocalArquivo = fbd.SelectedPath

        ' A cancelled dialog or an empty path stops the export.
        If strLocalArquivo.Length <= 0 Then
            MsgBox("Selecione o local onde será salvo o arquivo antes de continuar.", MsgBoxStyle.Exclamation, "Atenção!")
            Exit Sub
        End If

        Dim rst As New ADODB.Recordset
        Dim strConsulta As String
        Dim vNumLinhas As Double
        Dim strTipo As String

        strTipo = ""
        vNumLinhas = 0

        ' The type letter is used in two ways: it fills the tipo column, and in lower case it
        ' names the source table. For example, Societário gives "S" and reads bmp_s. When no radio
        ' button is checked, "2" is used and the table is bmp_2.
        If rbRegulatorio.Checked = True Then
            strTipo = "R"
        ElseIf rbSocietario.Checked Then
            strTipo = "S"
        ElseIf rbFiscal.Checked Then
            strTipo = "F"
        Else
            strTipo = "2"
        End If

        'Limpa tabela temporária do saldo acumulado
        strConsulta = "delete from tmp_saldo_bmp where anomes=" & Format(dtpAcumuladoInicial.Value, "yyyyMM") & " and tipo='" & strTipo & "'"
        ' Clearing the rows first matters because the accumulation below adds to whatever debito
        ' and credito are already stored. Running the export twice without this delete would
        ' double every movement.
        Executar(strConsulta, True, True, 0)

        'Copia o saldo anterior da pasta anterior para o acumulado
        strConsulta = "insert into tmp_saldo_bmp (anomes,id_conta,conta_formatada,conta_impressao, descricao_conta,grau,saldo_anterior,tipo) ("
        strConsulta = strConsulta & "select anomes,id_conta,conta_formatada,conta_impressao, descricao_conta,grau,saldo_anterior,'" & strTipo & "' from bmp_" & LCase(strTipo) & " where anomes=" & Format(dtpAcumuladoInicial.Value, "yyyyMM")
        strConsulta = strConsulta & ")"
        ' Seeds one row per account with the start month's opening balance. Debit and credit are
        ' not copied, which is why the update below wraps them in coalesce before adding.
        Executar(strConsulta, True, True, 0)

        'Busca somatória do debito e credito de cada conta do BMP nas pastas de trabalho do periodo
        strConsulta = "select id_conta,sum(debito) debito,sum(credito) credito,conta_formatada,conta_impressao,descricao_conta,grau,saldo_anterior,saldo_atual from bmp_" & LCase(strTipo) & " where anomes>=" & Format(dtpAcumuladoInicial.Value, "yyyyMM") & " and anomes<=" & Format(dtpAcumuladoFinal.Value, "yyyyMM") & ""
        strConsulta = strConsulta & " group by id_conta"

        If Consultar(strConsulta, rst, True, True) Then
            If rst.RecordCount > 0 Then
                pgb.Minimum = 0
                pgb.Value = pgb.Minimum
                ' The progress bar maximum is the number of accounts returned, with one step per
                ' row. The second loop resets it for its own record count.
                pgb.Maximum = rst.RecordCount

                Do While Not rst.EOF
                    strConsulta = "update tmp_saldo_bmp set "
                    strConsulta = strConsulta & "debito=coalesce(debito,0)+" & SetDoubleMySQL(rst.Fields("debito").Value) & ","
                    strConsulta = strConsulta & "credito=coalesce(credito,0)+" & SetDoubleMySQL(rst.Fields("credito").Value)
                    strConsulta = strConsulta & " where id_conta=" & rst.Fields("id_conta").Value & " and anomes=" & Format(dtpAcumuladoInicial.Value, "yyyyMM") & " and tipo='" & strTipo & "'"
                    ' The code reads vNumLinhas after this call to decide whether the update found
                    ' a seeded row. Zero leads to the insert below.
                    Executar(strConsulta, True, True, vNumLinhas)

                    pgb.Value += 1

                    ' An account that has movement in the range but no row in the start month gets
                    ' a new row. Its balances come from the grouped query instead of the copied
                    ' opening balance.
                    If vNumLinhas = 0 Then
                        strConsulta = "insert into tmp_saldo_bmp set "
                        strConsulta = strConsulta & "anomes=" & Format(dtpAcumuladoInicial.Value, "yyyyMM") & ","

                        strConsulta = strConsulta & "id_conta=" & rst.Fields("id_conta").Value & ","
                        ' Backslashes are doubled and single quotes doubled so the text can sit
                        ' inside a MySQL string literal. For example, a description containing
                        ' it's is sent as it''s.
                        strConsulta = strConsulta & "conta_formatada='" & Replace(Replace(rst.Fields("conta_formatada").Value.ToString, "\", "\\"), "'", "''") & "',"
                        strConsulta = strConsulta & "conta_impressao='" & Replace(Replace(rst.Fields("conta_impressao").Value.ToString, "\", "\\"), "'", "''") & "',"
                        strConsulta = strConsulta & "descricao_conta='" & Replace(Replace(rst.Fields("descricao_conta").Value.ToString, "\", "\\"), "'", "''") & "',"
                        strConsulta = strConsulta & "grau=" & rst.Fields("grau").Value & ","
                        strConsulta = strConsulta & "saldo_anterior=" & SetDoubleMySQL(rst.Fields("saldo_anterior").Value) & ","
                        strConsulta = strConsulta & "debito=" & SetDoubleMySQL(rst.Fields("debito").Value) & ","
                        strConsulta = strConsulta & "credito=" & SetDoubleMySQL(rst.Fields("credito").Value) & ","
                        strConsulta = strConsulta & "saldo_atual=" & SetDoubleMySQL(rst.Fields("saldo_atual").Value) & ","
                        strConsulta = strConsulta & "tipo='" & strTipo & "'"
                        Executar(strConsulta, True, True, 0)
                    End If

                    rst.MoveNext()
                Loop
            End If

            rst.Close()
        End If

        'Pega o saldo de encerramento caso não seja passado para a próxima pasta o ultimo saldo
        strConsulta = "select id_conta,saldo_atual,tipo from saldo_bmp"
        ' Unchecked, the closing balance comes from the final month. Checked, the anomes used is
        ' the final year followed by 13, a value no calendar month can give in yyyyMM form.
        If Not chkSemEncerramento.Checked Then
            strConsulta = strConsulta & " where anomes=" & Format(dtpAcumuladoFinal.Value, "yyyyMM")
        Else
            strConsulta = strConsulta & " where anomes=" & Year(dtpAcumuladoFinal.Value) & "13"
        End If


        strConsulta = strConsulta & " and tipo='" & strTipo & "'"

        If Consultar(strConsulta, rst, True, True) Then
            If rst.RecordCount > 0 Then
                pgb.Minimum = 0
                pgb.Value = pgb.Minimum
                pgb.Maximum = rst.RecordCount

                Do While Not rst.EOF
                    strConsulta = "update tmp_saldo_bmp set "
                    strConsulta = strConsulta & "saldo_atual=" & SetDoubleMySQL(rst.Fields("saldo_atual").Value)
                    ' Only rows that already exist in tmp_saldo_bmp for the start month are
                    ' overwritten. A saldo_bmp account with no such row leaves the table
                    ' unchanged.
                    strConsulta = strConsulta & " where id_conta=" & rst.Fields("id_conta").Value & " and anomes=" & Format(dtpAcumuladoInicial.Value, "yyyyMM") & " and tipo='" & strTipo & "'"
                    Executar(strConsulta, True, True, 0)

                    pgb.Value += 1

                    rst.MoveNext()
                Loop
            End If

            rst.Close()
        End If


        Dim vTotalDebito As Double = 0
        Dim vTotalCredito As Double = 0
        Dim strCondCad As String = ""
        Dim strCondGrau As String = ""
        Dim c As Integer = 0
        ' Ends up as the highest grade checked, with 7 as the default. Only rows of exactly that
        ' grade feed the debit and credit totals. For example, checking grades 1, 3 and 5 gives 5.
        Dim vGrauCons As Integer = 7

        strConsulta = "select *, (select tipo from `" & strBD_PlanoContas & "`.plano_contas pc where pc.id=id_conta) as tipo_conta" _
            & " from tmp_saldo_bmp"

        strCondCad = " where anomes=" & Format(dtpAcumuladoInicial.Value, "yyyyMM")
        ' With zero balances hidden, a row is kept if any of its four amounts is non-zero or if
        ' imprimir is 1.
        If chkSaldoZero.Checked = False Then
            strCondCad = strCondCad & " and (saldo_anterior<>0 or debito<>0 or credito<>0 or saldo_atual<>0 or imprimir=1)"
        End If

        If rbRegulatorio.Checked = True Then
            strCondCad = strCondCad & " and tipo='R'"
        ElseIf rbFiscal.Checked Then
            strCondCad = strCondCad & " and tipo='F'"
        ElseIf rbSocietario.Checked Then
            strCondCad = strCondCad & " and tipo='S'"
        Else
            strCondCad = strCondCad & " and tipo='2'"
        End If

        ' Each checked grade appends "n," to the list, then the last comma is trimmed. Checking
        ' grades 2 and 4 gives " and  grau IN (2,4)". If no grade is checked, the string still
        ' ends in "(", which triggers the warning and the exit.
        strCondGrau = strCondGrau & " and  grau IN ("
        If chkGrau1.Checked Then
            strCondGrau = strCondGrau & "1,"
            vGrauCons = 1
        End If
        If chkGrau2.Checked Then
            strCondGrau = strCondGrau & "2,"
            vGrauCons = 2
        End If
        If chkGrau3.Checked Then
            strCondGrau = strCondGrau & "3,"
            vGrauCons = 3
        End If
        If chkGrau4.Checked Then
            strCondGrau = strCondGrau & "4,"
            vGrauCons = 4
        End If
        If chkGrau5.Checked Then
            strCondGrau = strCondGrau & "5,"
            vGrauCons = 5
        End If
        If chkGrau6.Checked Then
            strCondGrau = strCondGrau & "6,"
            vGrauCons = 6
        End If
        If chkGrau7.Checked Then
            strCondGrau = strCondGrau & "7"
            vGrauCons = 7
        End If
        If Strings.Right(strCondGrau, 1) = "," Then
            strCondGrau = Strings.Left(strCondGrau, strCondGrau.Length - 1)
        End If
        If Strings.Right(strCondGrau, 1) = "(" Then
            MsgBox("Selecione ao menos um grau antes de continuar.", MsgBoxStyle.Exclamation, "Atenção!")
            Exit Sub
        End If
        strCondGrau = strCondGrau & ")"

        If chkConta.Checked = True Then
            If rbFaixa.Checked = True Then
                ' Turning off the mask literals makes Text return only the typed digits. The mask
                ' is restored afterwards so the controls still show their separators. The
                ' comparison is numeric on conta_formatada with its dots removed, so "1.1.01"
                ' becomes 1101.
                txtContaInicial.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
                txtContaFinal.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals

                If txtContaInicial.Text.Length > 0 Then
                    strCondCad = strCondCad & " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)>=" & Replace(txtContaInicial.Text, ".", "")
                End If

                If txtContaFinal.Text.Length > 0 Then
                    strCondCad = strCondCad & " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)<=" & Replace(txtContaFinal.Text, ".", "")
                End If

                txtContaInicial.TextMaskFormat = MaskFormat.IncludeLiterals
                txtContaFinal.TextMaskFormat = MaskFormat.IncludeLiterals
            Else
                Dim strContas() As String
                Dim strPartContas As String
                ' Every dotted prefix of each listed account is added to the IN list, which brings
                ' its parent accounts into the report as well. For example, "1.2.3" adds '1',
                ' '1.2' and '1.2.3'. The trailing ", " is cut off before the list is closed.
                If lvConta.Items.Count > 0 Then
                    strCondCad = strCondCad & " AND `conta_impressao` IN ("
                    For Each item As ListViewItem In lvConta.Items
                        strPartContas = ""
                        strContas = Split(item.SubItems(1).Text, ".")
                        For Each s As String In strContas
                            strPartContas = strPartContas & s & "."

                            strCondCad = strCondCad & "'" & Replace(Replace(Strings.Left(strPartContas, strPartContas.Length - 1), "\", "\\"), "'", "''") & "', "
                        Next
                    Next
                    strCondCad = Strings.Left(strCondCad, strCondCad.Length - 2)
                    strCondCad = strCondCad & ")"
                End If
            End If

            c = -1
        End If

        ' The filters must follow the FROM clause in this order: the fixed conditions in
        ' strCondCad start with " where", and strCondGrau only adds an " and" clause.
        strConsulta = strConsulta & strCondCad & strCondGrau

        strConsulta = strConsulta & " ORDER BY conta_formatada"

        ' Starts on the header row, 4. Because the counter is incremented before each write, the
        ' first account lands on row 5.
        Dim vLinha As Double = 4
        Dim strTitulo As String

        strTitulo = "BALANCETE ACUMULADO "

        If rbFiscal.Checked = True Then
            strTitulo = strTitulo & "FISCAL "
        End If

        If rbRegulatorio.Checked = True Then
            strTitulo = strTitulo & "REGULATÓRIO "
        End If

        If rbSocietario.Checked = True Then
            strTitulo = strTitulo & "SOCIETÁRIO "
        End If

        strTitulo = strTitulo & " - " & Format(dtpAcumuladoInicial.Value, "MM/yyyy") & " À " & Format(dtpAcumuladoFinal.Value, "MM/yyyy")

        ' A backslash is added only if the chosen path lacks one. The timestamp down to the second
        ' keeps repeated exports from overwriting each other.
        strLocalArquivo = strLocalArquivo & IIf(Strings.Right(strLocalArquivo, 1) = "\", "", "\") & "Balancete_Acumulado_" & Format(dtpAcumuladoInicial.Value, "MMyyyy") & "_" & UCase(strNomeEmpresa) & "_" & Format(Now(), "yyyyMMdd_HHmmss") & strArquivo & ".xlsx"

        Dim Arquivo As New GemBox.Spreadsheet.ExcelFile

        ' The sheet name comes from dtpMesAno, not from the range dates.
        Arquivo.Worksheets.Add("MESANO_" & Format(dtpMesAno.Value, "MMyyyy"))

        ' The company name and the report title each span columns A to F.
        Arquivo.Worksheets(0).Cells.GetSubrange("A1", "F1").Merged = True
        Arquivo.Worksheets(0).Cells.GetSubrange("A2", "F2").Merged = True

        ' GemBox font sizes are in twentieths of a point, so 250 is 12.5 points and 300 is 15
        ' points.
        Arquivo.Worksheets(0).Cells("A1").Style.Font.Size = 250
        Arquivo.Worksheets(0).Cells("A1").Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Center
        Arquivo.Worksheets(0).Cells("A1").Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
        Arquivo.Worksheets(0).Cells("A1").Value = BuscarDadosEmpresa("razao_social")

        Arquivo.Worksheets(0).Cells("A2").Style.Font.Size = 300
        Arquivo.Worksheets(0).Cells("A2").Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Center
        Arquivo.Worksheets(0).Cells("A2").Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
        Arquivo.Worksheets(0).Cells("A2").Style.FillPattern.SetSolid(Color.Black)
        Arquivo.Worksheets(0).Cells("A2").Style.Font.Color = Color.White
        Arquivo.Worksheets(0).Cells("A2").Value = strTitulo

        Arquivo.Worksheets(0).Cells("A4").Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Center
        Arquivo.Worksheets(0).Cells("A4").Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
        Arquivo.Worksheets(0).Cells("A4").Style.FillPattern.SetSolid(Color.Black)
        Arquivo.Worksheets(0).Cells("A4").Style.Font.Color = Color.White

        Arquivo.Worksheets(0).Cells("B4").Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Center
        Arquivo.Worksheets(0).Cells("B4").Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
        Arquivo.Worksheets(0).Cells("B4").Style.FillPattern.SetSolid(Color.Black)
        Arquivo.Worksheets(0).Cells("B4").Style.Font.Color = Color.White

        Arquivo.Worksheets(0).Cells("C4").Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Center
        Arquivo.Worksheets(0).Cells("C4").Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
        Arquivo.Worksheets(0).Cells("C4").Style.FillPattern.SetSolid(Color.Black)
        Arquivo.Worksheets(0).Cells("C4").Style.Font.Color = Color.White

        Arquivo.Worksheets(0).Cells("D4").Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Center
        Arquivo.Worksheets(0).Cells("D4").Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
        Arquivo.Worksheets(0).Cells("D4").Style.FillPattern.SetSolid(Color.Black)
        Arquivo.Worksheets(0).Cells("D4").Style.Font.Color = Color.White

        Arquivo.Worksheets(0).Cells("E4").Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Center
        Arquivo.Worksheets(0).Cells("E4").Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
        Arquivo.Worksheets(0).Cells("E4").Style.FillPattern.SetSolid(Color.Black)
        Arquivo.Worksheets(0).Cells("E4").Style.Font.Color = Color.White

        Arquivo.Worksheets(0).Cells("F4").Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Center
        Arquivo.Worksheets(0).Cells("F4").Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
        Arquivo.Worksheets(0).Cells("F4").Style.FillPattern.SetSolid(Color.Black)
        Arquivo.Worksheets(0).Cells("F4").Style.Font.Color = Color.White

        Arquivo.Worksheets(0).Cells("A4").Value = "CONTA CONTÁBIL"
        Arquivo.Worksheets(0).Cells("B4").Value = "CONTA CONTÁBIL"
        Arquivo.Worksheets(0).Cells("C4").Value = "SALDO ANTERIOR"
        Arquivo.Worksheets(0).Cells("D4").Value = "DÉBITO"
        Arquivo.Worksheets(0).Cells("E4").Value = "CRÉDITO"
        Arquivo.Worksheets(0).Cells("F4").Value = "SALDO ATUAL"

        ' GemBox column widths are in 1/256 of a character width, so 6000 is about 23 characters
        ' and 3900 is about 15.
        Arquivo.Worksheets(0).Columns(0).Width = 6000
        Arquivo.Worksheets(0).Columns(1).Width = 15000
        Arquivo.Worksheets(0).Columns(2).Width = 3900
        Arquivo.Worksheets(0).Columns(3).Width = 3900
        Arquivo.Worksheets(0).Columns(4).Width = 3900
        Arquivo.Worksheets(0).Columns(5).Width = 3900

        If Consultar(strConsulta, rst, True, True) Then
            Do While Not rst.EOF
                'Define a fonte como negrito se o grau for igual ou menor a 5
                If rst.Fields("grau").Value < 6 Then
                    Arquivo.Worksheets(0).Rows(CShort(vLinha)).Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
                End If

                vLinha += 1
                Arquivo.Worksheets(0).Cells("A" & vLinha).Value = rst.Fields("conta_impressao").Value
                Arquivo.Worksheets(0).Cells("B" & vLinha).Value = rst.Fields("descricao_conta").Value

                Arquivo.Worksheets(0).Cells("C" & vLinha).Value = rst.Fields("saldo_anterior").Value
                Arquivo.Worksheets(0).Cells("C" & vLinha).Style.NumberFormat = "#,##0.00"
                Arquivo.Worksheets(0).Cells("D" & vLinha).Value = rst.Fields("debito").Value
                Arquivo.Worksheets(0).Cells("D" & vLinha).Style.NumberFormat = "#,##0.00"
                Arquivo.Worksheets(0).Cells("E" & vLinha).Value = rst.Fields("credito").Value
                Arquivo.Worksheets(0).Cells("E" & vLinha).Style.NumberFormat = "#,##0.00"
                Arquivo.Worksheets(0).Cells("F" & vLinha).Value = rst.Fields("saldo_atual").Value
                Arquivo.Worksheets(0).Cells("F" & vLinha).Style.NumberFormat = "#,##0.00"

                ' Only rows at the deepest checked grade are added into the totals, so amounts are
                ' summed at a single level of the account tree.
                If rst.Fields("grau").Value = vGrauCons Then
                    vTotalDebito += rst.Fields("debito").Value
                    vTotalCredito += rst.Fields("credito").Value
                End If

                rst.MoveNext()
            Loop

            ' The totals go one row below the last account. If the query returns no rows, they are
            ' written as zeros on row 5. If the query fails, the saved file holds only the
            ' headers.
            vLinha += 1
            Arquivo.Worksheets(0).Cells("D" & vLinha).Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
            Arquivo.Worksheets(0).Cells("D" & vLinha).Value = vTotalDebito
            Arquivo.Worksheets(0).Cells("D" & vLinha).Style.NumberFormat = "#,##0.00"
            Arquivo.Worksheets(0).Cells("E" & vLinha).Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight

            Arquivo.Worksheets(0).Cells("E" & vLinha).Value = vTotalCredito
            Arquivo.Worksheets(0).Cells("E" & vLinha).Style.NumberFormat = "#,##0.00"

        End If

        ' This is the only point where the file is written. Any exception here produces a generic
        ' warning that names the path but not the cause.
        Try
            Arquivo.SaveXlsx(strLocalArquivo)
            MsgBox("Arquivo " & strLocalArquivo & " exportado com sucesso.", MsgBoxStyle.Information, "Exportado")
        Catch ex As Exception
            MsgBox("Erro ao exportar o arquivo " & strLocalArquivo & ".", MsgBoxStyle.Exclamation, "Atenção")
        End Try
    End Sub
End Class
