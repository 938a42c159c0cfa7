' Exports the selected monthly trial balance to an .xlsx workbook, starts the XML export, and
' fills a temporary table that puts each account's regulatory, corporate and tax balances side by
' side. All three routines read the period from dtpMesAno and chkSemEncerramento, and two of them
' read the demonstration type from the rbRegulatorio/rbSocietario/rbFiscal/rbFiscal2 radio
' buttons. Exportar asks for a folder, builds a query against the chosen bmp_ table, writes a
' header block and one row per account, then appends debit and credit totals and saves. When that
' query succeeds with no rows, Exportar hands the path to ExportarAntigo instead.
' ProcessarRelSaldos first deletes and reseeds the month's tmp_bmp_saldo rows from bmp_r, then
' merges bmp_s and bmp_f into them row by row.
Imports Modulos.classMySQL
Imports Modulos.classPrincipal

Imports ADODB

Imports GemBox.Spreadsheet

Imports Apoio.UI

Partial Public Class frmBalancete_novo
    Inherits System.Windows.Forms.Form

    Private Sub Exportar()

        Dim bitModelo As Byte = 1

        Dim caminho_planilha As String
        Dim texto_caminho_planilha As String
        ' The radio buttons append one character to this prefix to give the source table name,
        ' such as bmp_r for regulatory. If no button is checked, the bare prefix is queried and
        ' the file name gets no type suffix.
        Dim localArquivo As String = "bmp_"
        Dim extensaoArquivo As String = ""
        Dim objRs As ADODB.Recordset
        ' Row 4 holds the column headers, and contador is incremented before each data row is
        ' written, so the first account lands on row 5.
        Dim contador As Double = 4
        Dim totalDebito As Double = 0
        Dim totalCredito As Double = 0
        Dim titulo As String

        ' Cancelling the folder dialog aborts the export before any query runs or wait form is
        ' shown.
        If fbd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            texto_caminho_planilha = fbd.SelectedPath
        Else
            MsgBox("Selecione o local onde será salvo o arquivo antes de continuar.", MsgBoxStyle.Exclamation, "Atenção!")
            Exit Sub
        End If

        Dim se As New Apoio.UI.frmAguarde("Aguarde! Exportando...")
        se.Show(Me)

        If rbRegulatorio.Checked Then
            localArquivo &= "r"
            extensaoArquivo = "_REGULATORIO_"
        ElseIf rbSocietario.Checked Then
            localArquivo &= "s"
            extensaoArquivo = "_SOCIETARIO_"
        ElseIf rbFiscal.Checked Then
            localArquivo &= "f"
            extensaoArquivo = "_FISCAL_"
        ElseIf rbFiscal2.Checked Then
            localArquivo &= "2"
            extensaoArquivo = "_FISCAL2_"
        End If

        ' The period key is yyyyMM. When chkSemEncerramento is checked, it is the year followed by
        ' 13 instead, so a March date selects the year's 13 period rather than its 03 period.
        Dim strSQL As String = "select * from " & localArquivo & " where anomes=" & IIf(Not chkSemEncerramento.Checked, Format(dtpMesAno.Value, "yyyyMM"), Year(dtpMesAno.Value) & "13")
        If chkConta.Checked Then
            If rbFaixa.Checked Then
                txtContaInicial.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
                txtContaFinal.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
                ' The dotted account code is stripped of dots and cast to an unsigned number, so
                ' the bounds compare numerically. An empty bound leaves that side of the range
                ' open.
                If txtContaInicial.Text.Length > 0 Then strSQL &= " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)>=" & Replace(txtContaInicial.Text, ".", "")
                If txtContaFinal.Text.Length > 0 Then strSQL &= " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)<=" & Replace(txtContaFinal.Text, ".", "")
                txtContaInicial.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludeLiterals
                txtContaFinal.TextMaskFormat = System.Windows.Forms.MaskFormat.IncludeLiterals
            Else
                ' Each list item's first column is taken as an id_conta. The loop leaves a
                ' trailing comma, which the Left call removes before the closing parenthesis. An
                ' empty list adds no account filter at all.
                If (lvConta.Items.Count > 0) Then
                    strSQL &= " and id_conta IN("
                    For Each item As Windows.Forms.ListViewItem In lvConta.Items
                        strSQL &= item.SubItems(0).Text & ","
                    Next
                    strSQL = Strings.Left(strSQL, strSQL.Length - 1)
                    strSQL &= ")"
                End If
            End If
        End If
        strSQL &= " ORDER BY conta_formatada"
        objRs = New ADODB.RecordsetClass

        titulo = "BALANCETE "
        ' Only the fiscal, regulatory and corporate buttons add a qualifier, so a Fiscal2 export
        ' gets a title with no type word.
        If rbFiscal.Checked Then titulo &= "FISCAL "
        If rbRegulatorio.Checked Then titulo &= "REGULATÓRIO "
        If rbSocietario.Checked Then titulo &= "SOCIETÁRIO "
        titulo &= "MENSAL ANALÍTICO - " & Format(dtpMesAno.Value, "MM/yyyy")

        ' A backslash is inserted only when the chosen folder lacks one. The name combines the
        ' MMyyyy period, the upper-cased company name, a yyyyMMdd_HHmmss timestamp and the type
        ' suffix, so repeated exports do not overwrite each other.
        caminho_planilha = texto_caminho_planilha & IIf(Strings.Right(texto_caminho_planilha, 1) = "\", "", "\") & "Balancete_" & Format(dtpMesAno.Value, "MMyyyy") & "_" & UCase(strNomeEmpresa) & "_" & Format(Now, "yyyyMMdd_HHmmss") & extensaoArquivo & ".xlsx"

        Dim workbook As New ExcelFile()
        workbook.Worksheets.Add("MESANO_" & Format(dtpMesAno.Value, "MMyyyy"))
        ' Merging A1:G1 and A2:G2 lets the company name and the title span all seven data columns.
        workbook.Worksheets(0).Cells.GetSubrange("A1", "G1").Merged = True
        workbook.Worksheets(0).Cells.GetSubrange("A2", "G2").Merged = True

        workbook.Worksheets(0).Cells("A1").Style.Font.Size = 250
        workbook.Worksheets(0).Cells("A1").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
        workbook.Worksheets(0).Cells("A1").Style.Font.Weight = 700
        workbook.Worksheets(0).Cells("A1").Value = BuscarDadosEmpresa("razao_social")

        workbook.Worksheets(0).Cells("A2").Style.Font.Size = 300
        workbook.Worksheets(0).Cells("A2").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
        workbook.Worksheets(0).Cells("A2").Style.Font.Weight = 700

        workbook.Worksheets(0).Cells("A2").Style.FillPattern.SetSolid(Color.Black)
        workbook.Worksheets(0).Cells("A2").Style.Font.Color = Color.White
        workbook.Worksheets(0).Cells("A2").Value = titulo

        workbook.Worksheets(0).Cells("A4").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
        workbook.Worksheets(0).Cells("A4").Style.Font.Weight = 700
        workbook.Worksheets(0).Cells("A4").Style.FillPattern.SetSolid(Color.Black)
        workbook.Worksheets(0).Cells("A4").Style.Font.Color = Color.White
        workbook.Worksheets(0).Cells("B4").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
        workbook.Worksheets(0).Cells("B4").Style.Font.Weight = 700
        workbook.Worksheets(0).Cells("B4").Style.FillPattern.SetSolid(Color.Black)
        workbook.Worksheets(0).Cells("B4").Style.Font.Color = Color.White
        workbook.Worksheets(0).Cells("C4").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
        workbook.Worksheets(0).Cells("C4").Style.Font.Weight = 700
        workbook.Worksheets(0).Cells("C4").Style.FillPattern.SetSolid(Color.Black)
        workbook.Worksheets(0).Cells("C4").Style.Font.Color = Color.White
        workbook.Worksheets(0).Cells("D4").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
        workbook.Worksheets(0).Cells("D4").Style.Font.Weight = 700
        workbook.Worksheets(0).Cells("D4").Style.FillPattern.SetSolid(Color.Black)
        workbook.Worksheets(0).Cells("D4").Style.Font.Color = Color.White
        workbook.Worksheets(0).Cells("E4").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
        workbook.Worksheets(0).Cells("E4").Style.Font.Weight = 700
        workbook.Worksheets(0).Cells("E4").Style.FillPattern.SetSolid(Color.Black)
        workbook.Worksheets(0).Cells("E4").Style.Font.Color = Color.White
        workbook.Worksheets(0).Cells("F4").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
        workbook.Worksheets(0).Cells("F4").Style.Font.Weight = 700
        workbook.Worksheets(0).Cells("F4").Style.FillPattern.SetSolid(Color.Black)
        workbook.Worksheets(0).Cells("F4").Style.Font.Color = Color.White
        workbook.Worksheets(0).Cells("G4").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
        workbook.Worksheets(0).Cells("G4").Style.Font.Weight = 700
        workbook.Worksheets(0).Cells("G4").Style.FillPattern.SetSolid(Color.Black)
        workbook.Worksheets(0).Cells("G4").Style.Font.Color = Color.White


        ' Columns A to G of row 4 are the headers. Each data row below follows the same order:
        ' printed account code, grade, description, previous balance, debit, credit, current
        ' balance.
        workbook.Worksheets(0).Cells("A4").Value = "CONTA CONTÁBIL"
        workbook.Worksheets(0).Cells("B4").Value = "GRAU"
        workbook.Worksheets(0).Cells("C4").Value = "NOME DA CONTA CONTÁBIL"
        workbook.Worksheets(0).Cells("D4").Value = "SALDO ANTERIOR"
        workbook.Worksheets(0).Cells("E4").Value = "DÉBITO"
        workbook.Worksheets(0).Cells("F4").Value = "CRÉDITO"
        workbook.Worksheets(0).Cells("G4").Value = "SALDO ATUAL"

        workbook.Worksheets(0).Columns(0).Width = 6000
        workbook.Worksheets(0).Columns(1).Width = 2000
        workbook.Worksheets(0).Columns(2).Width = 15000
        workbook.Worksheets(0).Columns(3).Width = 3900
        workbook.Worksheets(0).Columns(4).Width = 3900
        workbook.Worksheets(0).Columns(5).Width = 3900
        workbook.Worksheets(0).Columns(6).Width = 3900

        ' If Consultar returns False, both branches are skipped, and the workbook is still saved
        ' with only the header block.
        If Consultar(strSQL, objRs, True, True) Then
            If objRs.RecordCount > 0 Then

                While Not objRs.EOF

                    ' Rows is zero-based while the A1 addresses are one-based. Before the
                    ' increment, contador 4 targets Rows(4), which is sheet row 5, the row about
                    ' to be written. Accounts with grade below 6 are therefore shown in bold.
                    If objRs.Fields("grau").Value < 6 Then workbook.Worksheets(0).Rows(Convert.ToInt16(contador)).Style.Font.Weight = 700

                    contador += 1
                    workbook.Worksheets(0).Cells("A" & contador).Value = objRs.Fields("conta_impressao").Value
                    workbook.Worksheets(0).Cells("B" & contador).Value = objRs.Fields("grau").Value
                    workbook.Worksheets(0).Cells("C" & contador).Value = objRs.Fields("descricao_conta").Value
                    workbook.Worksheets(0).Cells("D" & contador).Value = objRs.Fields("saldo_anterior").Value
                    workbook.Worksheets(0).Cells("D" & contador).Style.NumberFormat = "#,##0.00"
                    workbook.Worksheets(0).Cells("E" & contador).Value = objRs.Fields("debito").Value
                    workbook.Worksheets(0).Cells("E" & contador).Style.NumberFormat = "#,##0.00"
                    workbook.Worksheets(0).Cells("F" & contador).Value = objRs.Fields("credito").Value
                    workbook.Worksheets(0).Cells("F" & contador).Style.NumberFormat = "#,##0.00"
                    workbook.Worksheets(0).Cells("G" & contador).Value = objRs.Fields("saldo_atual").Value
                    workbook.Worksheets(0).Cells("G" & contador).Style.NumberFormat = "#,##0.00"

                    ' Only grade 7 rows feed the totals. Rows of other grades are written to the
                    ' sheet but add nothing to the debit and credit sums.
                    If objRs.Fields("grau").Value = 7 Then
                        totalDebito += objRs.Fields("debito").Value
                        totalCredito += objRs.Fields("credito").Value
                    End If

                    objRs.MoveNext()
                End While
                objRs.Close()
                ' The totals go one row below the last account. For example, three accounts fill
                ' rows 5 to 7, and the bold totals are written to E8 and F8.
                contador += 1

                workbook.Worksheets(0).Cells("E" & contador).Style.Font.Weight = 700
                workbook.Worksheets(0).Cells("E" & contador).Value = totalDebito
                workbook.Worksheets(0).Cells("E" & contador).Style.NumberFormat = "#,##0.00"
                workbook.Worksheets(0).Cells("F" & contador).Style.Font.Weight = 700
                workbook.Worksheets(0).Cells("F" & contador).Value = totalCredito
                workbook.Worksheets(0).Cells("F" & contador).Style.NumberFormat = "#,##0.00"

            Else
                ' An empty result skips the GemBox workbook entirely. The wait form is closed
                ' first, because ExportarAntigo receives the same path and the routine returns
                ' without saving here.
                objRs.Close()
                se.Close()
                ExportarAntigo(caminho_planilha)
                Exit Sub

            End If
        End If

        se.Close()

        ' Any exception from SaveXlsx is reduced to a generic message naming the path. The
        ' exception text is not shown.
        Try

            workbook.SaveXlsx(caminho_planilha)
            MsgBox("Arquivo " & caminho_planilha & " exportado com sucesso.", MsgBoxStyle.Information, "Exportado")

        Catch ex As Exception
            MsgBox("Erro ao exportar o arquivo " & caminho_planilha & ".", MsgBoxStyle.Exclamation, "Atenção")
        End Try

    End Sub

    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles btExportarXML.Click
        Dim strTipoDemonstrativo As String = ""

        If rbRegulatorio.Checked Then
            strTipoDemonstrativo = "R"
        ElseIf rbSocietario.Checked Then
            strTipoDemonstrativo = "S"
        ElseIf rbFiscal.Checked Then
            strTipoDemonstrativo = "F"
        ElseIf rbFiscal2.Checked Then
            strTipoDemonstrativo = "2"
        End If

        ' When the selected period equals intAnoMesAberto, autocommit is switched off on the
        ' connection and a wait form is shown around ExportarXML. Any other period calls
        ' ExportarXML directly, without either step.
        If Format(dtpMesAno.Value, "yyyyMM") = intAnoMesAberto Then
            Executar("SET autocommit=0;", True, True, 0)
            Dim se As New Apoio.UI.frmAguarde("Aguarde! Processando Exportação XML...")
            se.Show(Me)
            ExportarXML()
            se.Close()
        Else
            ExportarXML()
        End If

    End Sub

    Private Sub ProcessarRelSaldos()
        Dim strSQL As String
        Dim numAfetados As Double = 0
        Dim rsConsulta As New ADODB.Recordset

        ' The month's rows are deleted first, so rerunning this routine rebuilds tmp_bmp_saldo for
        ' the period instead of adding to it.
        strSQL = "delete from tmp_bmp_saldo where anomes=" & Format(dtpMesAno.Value, "yyyyMM")
        Executar(strSQL, True, True, 0)

        ' This seeds one row per bmp_r account, with the regulatory balance in saldo_reg and tipo
        ' R. The stored anomes is always yyyyMM, even when the source rows come from the 13
        ' period, because the later updates match on yyyyMM.
        strSQL = "insert into tmp_bmp_saldo (anomes,id_conta,conta_formatada,descricao_conta,saldo_reg,conta_impressao,tipo,grau,imprimir) "
        strSQL &= " SELECT " & Format(dtpMesAno.Value, "yyyyMM") & ",id_conta,conta_formatada,descricao_conta,saldo_atual,conta_impressao,'R',grau,1 from bmp_r "
        strSQL &= " WHERE anomes = " & IIf(Not chkSemEncerramento.Checked, Format(dtpMesAno.Value, "yyyyMM"), Year(dtpMesAno.Value) & "13")
        Executar(strSQL, True, numAfetados <> 0, 0)

        strSQL = "select * from bmp_s "
        strSQL &= " WHERE anomes = " & IIf(Not chkSemEncerramento.Checked, Format(dtpMesAno.Value, "yyyyMM"), Year(dtpMesAno.Value) & "13")

        ' Each corporate row first tries to update saldo_soc on the matching account's row.
        ' Executar reports the affected row count in numAfetados, and a count of zero means no
        ' regulatory row exists for that account, so a new row with tipo S is inserted.
        If Consultar(strSQL, rsConsulta, True, True) Then
            If rsConsulta.RecordCount > 0 Then
                ' The progress bar is reset for this pass and advanced once per source row, so it
                ' reaches its maximum when the recordset is exhausted.
                pgb.Minimum = 0
                pgb.Maximum = rsConsulta.RecordCount
                pgb.Value = 0
                While Not rsConsulta.EOF

                    strSQL = "update tmp_bmp_saldo set "
                    strSQL &= "saldo_soc=" & modLocal.SetDoubleMySQL(CStr(rsConsulta.Fields("saldo_atual").Value))
                    strSQL &= " where id_conta=" & rsConsulta.Fields("id_conta").Value
                    strSQL &= " and anomes=" & Format(dtpMesAno.Value, "yyyyMM")
                    Executar(strSQL, True, True, numAfetados)

                    If numAfetados = 0 Then
                        strSQL = "insert into tmp_bmp_saldo set "
                        strSQL &= "anomes=" & Format(dtpMesAno.Value, "yyyyMM") & ","
                        strSQL &= "id_conta=" & rsConsulta.Fields("id_conta").Value & ","
                        ' Backslashes are doubled before quotes are doubled, which keeps each text
                        ' value a single MySQL string literal. Appending an empty string turns a
                        ' Null field into empty text.
                        strSQL &= "conta_formatada='" & Replace(Replace(rsConsulta.Fields("conta_formatada").Value & "", "\", "\\"), "'", "''") & "',"
                        strSQL &= "descricao_conta='" & Replace(Replace(rsConsulta.Fields("descricao_conta").Value & "", "\", "\\"), "'", "''") & "',"
                        strSQL &= "saldo_soc=" & modLocal.SetDoubleMySQL(CStr(rsConsulta.Fields("saldo_atual").Value)) & ","
                        strSQL &= "conta_impressao='" & Replace(Replace(rsConsulta.Fields("conta_impressao").Value & "", "\", "\\"), "'", "''") & "',"
                        strSQL &= "tipo='S',"
                        strSQL &= "grau=" & rsConsulta.Fields("grau").Value & ","
                        strSQL &= "imprimir=1"
                        Executar(strSQL, True, True, 0)
                    End If

                    pgb.Value += 1
                    rsConsulta.MoveNext()

                End While
            End If
            ' The recordset is closed only when the query succeeded, and the same object is reused
            ' for the bmp_f query below.
            rsConsulta.Close()
        End If

        ' The tax pass repeats the corporate merge, writing saldo_fisc and inserting rows with
        ' tipo F. An account present in all three sources ends up as one row carrying all three
        ' balances.
        strSQL = "select * from bmp_f "
        strSQL &= " WHERE anomes = " & IIf(Not chkSemEncerramento.Checked, Format(dtpMesAno.Value, "yyyyMM"), Year(dtpMesAno.Value) & "13")

        If Consultar(strSQL, rsConsulta, True, True) Then
            If rsConsulta.RecordCount > 0 Then
                pgb.Minimum = 0
                pgb.Maximum = rsConsulta.RecordCount
                pgb.Value = 0
                While Not rsConsulta.EOF

                    strSQL = "update tmp_bmp_saldo set "
                    strSQL &= "saldo_fisc=" & modLocal.SetDoubleMySQL(CStr(rsConsulta.Fields("saldo_atual").Value))
                    strSQL &= " where id_conta=" & rsConsulta.Fields("id_conta").Value
                    strSQL &= " and anomes=" & Format(dtpMesAno.Value, "yyyyMM")
                    Executar(strSQL, True, True, numAfetados)

                    ' A zero count here means the account appeared in neither bmp_r nor bmp_s for
                    ' the period. The new row carries only the tax balance.
                    If numAfetados = 0 Then
                        strSQL = "insert into tmp_bmp_saldo set "
                        strSQL &= "anomes=" & Format(dtpMesAno.Value, "yyyyMM") & ","
                        strSQL &= "id_conta=" & rsConsulta.Fields("id_conta").Value & ","
                        strSQL &= "conta_formatada='" & Replace(Replace(rsConsulta.Fields("conta_formatada").Value & "", "\", "\\"), "'", "''") & "',"
                        strSQL &= "descricao_conta='" & Replace(Replace(rsConsulta.Fields("descricao_conta").Value & "", "\", "\\"), "'", "''") & "',"
                        strSQL &= "saldo_fisc=" & modLocal.SetDoubleMySQL(CStr(rsConsulta.Fields("saldo_atual").Value)) & ","
                        strSQL &= "conta_impressao='" & Replace(Replace(rsConsulta.Fields("conta_impressao").Value & "", "\", "\\"), "'", "''") & "',"
                        strSQL &= "tipo='F',"
                        strSQL &= "grau=" & rsConsulta.Fields("grau").Value & ","
                        strSQL &= "imprimir=1"
                        Executar(strSQL, True, True, 0)
                    End If

                    pgb.Value += 1
                    rsConsulta.MoveNext()

                End While
            End If
            rsConsulta.Close()
        End If

    End Sub

End Class
