Imports Modulos
Imports GemBox.Spreadsheet

Partial Public Class frmRelSaldo

    ''' <summary>
    ''' The competência's balance of each analytic ledger account (as the conciliation computes
    ''' it) and, with Almoxarifado ticked, the Almox balance of the Almox accounts mapped to it in
    ''' contabilizacao, with the difference.
    ''' </summary>
    Private Function SaldosDaCompetencia(bdAlmox As String) As DataTable
        ' SaldosDaCompetencia fills this table, and ExportarSaldos reads it by column position
        ' under its own five headers, so the column order must stay as it is.
        Dim tabela As New DataTable("saldos")
        tabela.Columns.Add("conta", GetType(String))
        tabela.Columns.Add("descricao", GetType(String))
        tabela.Columns.Add("saldo_contabil", GetType(Double))
        tabela.Columns.Add("saldo_almox", GetType(Double))
        tabela.Columns.Add("diferenca", GetType(Double))
        ' Two-digit month and four-digit year strings for processarSaldoCtb, which joins them into
        ' its anomes key; for example, a date in March 2024 gives "03" and "2024".
        Dim mes = Format(dtpData.Value, "MM"), ano = Format(dtpData.Value, "yyyy")
        ' Takes the first of the chosen month, adds one month, and steps back one day to get the
        ' month's last day; any date in February 2024 gives 2024-02-29. SaldoAtual uses this date
        ' as the cutoff for in-transit stock.
        Dim dataFinal = Format(New Date(dtpData.Value.Year, dtpData.Value.Month, 1).AddMonths(1).AddDays(-1), "yyyy-MM-dd")
        ' When this is False, no Almox query runs, and every row keeps saldo_almox and diferenca
        ' as DBNull.
        Dim comAlmox = chkAlmox.Checked AndAlso VerificaSeExisteTabela("contabilizacao", "")

        Dim contas As New ADODB.Recordset
        ' The arguments bind in order, so @p0 is blnPlanoUnico: when it is True, the accounts of
        ' every company are listed. If the query fails, the empty table is returned, and
        ' ImprimirSaldos reports it as having no records.
        If Not ConsultarComParametros("SELECT conta, descricao FROM `" & strBD_PlanoContas & "`.plano_contas WHERE grau = 7 AND (@p0 OR id_empresa = @p1) ORDER BY conta",
                                      contas, blnPlanoUnico, intIdEmpresa) Then Return tabela
        While Not contas.EOF
            Dim conta = CStr(contas.Fields("conta").Value)
            Dim saldoContabil As Double = 0
            processarSaldoCtb(mes, ano, saldoContabil, conta)
            Dim saldoAlmox As Double = 0
            ' Separates a mapped account whose Almox balance is zero, which shows 0, from an
            ' unmapped one, which shows blank.
            Dim mapeada = False
            If comAlmox Then
                Dim almox As New ADODB.Recordset
                ' One ledger account can map to several Almox accounts, and their balances are
                ' added together; two mapped accounts holding 100 and 50 give 150.
                If ConsultarComParametros("SELECT b.almox, b.regional FROM contabilizacao a INNER JOIN `" & bdAlmox & "`.plano_contas b ON a.id_conta_sistema = b.id " &
                                          "WHERE a.sistema = 'Almox' AND a.conta_contabilidade = @p0", almox, conta) Then
                    While Not almox.EOF
                        mapeada = True
                        ' Each call runs its own queries for the date, the stock type and the sum,
                        ' so the cost grows with the number of mappings.
                        saldoAlmox += SaldoAtual(almox.Fields("almox").Value, almox.Fields("regional").Value, dataFinal)
                        almox.MoveNext()
                    End While
                End If
            End If
            ' Accounts with a zero ledger balance and no mapping are left out, but a mapped
            ' account is kept even when both balances are zero.
            If saldoContabil <> 0 OrElse mapeada Then
                ' The difference is ledger minus Almox; 1,000.00 against 950.00 gives 50.00.
                tabela.Rows.Add(conta, contas.Fields("descricao").Value, saldoContabil,
                                If(mapeada, CObj(saldoAlmox), DBNull.Value), If(mapeada, CObj(saldoContabil - saldoAlmox), DBNull.Value))
            End If
            ' The cursor advances even when the row was skipped; without this the loop would never
            ' end.
            contas.MoveNext()
        End While
        Return tabela
    End Function

    Private Sub ImprimirSaldos(saldos As DataTable)
        ' The report file is expected in the Rel folder under the executable's directory.
        Dim arquivo = My.Application.Info.DirectoryPath & "\Rel\relSaldoContas.rpt"
        If saldos.Rows.Count = 0 Then
            MsgBox("Sem registros para imprimir!", MsgBoxStyle.Exclamation)
        ElseIf Not IO.File.Exists(arquivo) Then
            MsgBox("O arquivo `relSaldoContas.rpt` não foi encontrado!", MsgBoxStyle.Exclamation)
        Else
            Dim relatorio As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            relatorio.Load(arquivo)
            relatorio.SetDataSource(saldos)
            ' The standard header subreport gets its own data source, with the competência written
            ' as MM/yyyy.
            relatorio.Subreports("relatorioCabecalhoPadrao.rpt").SetDataSource(classPrincipal.GetCabecalhoRelatorio("Relatório de Saldos", "Competência: " & Format(dtpData.Value, "MM/yyyy"), ""))
            Dim visualizador As New Apoio.UI.frmRelatorio
            visualizador.cryRpt = relatorio
            ' Opens the viewer without blocking, owned by this form.
            visualizador.Show(Me)
        End If
    End Sub

    ' The balances in a workbook, laid out as the program's other exports.
    Private Sub ExportarSaldos(saldos As DataTable)
        Dim pasta As New FolderBrowserDialog
        ' A cancelled dialog or an empty path stops here, and nothing is written.
        If pasta.ShowDialog(Me) <> DialogResult.OK OrElse pasta.SelectedPath = "" Then
            MsgBox("Selecione o local onde será salvo o arquivo antes de continuar.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Atenção!")
            Return
        End If
        ' A timestamp down to the second keeps repeated exports in the same folder from
        ' overwriting one another.
        Dim arquivo = IO.Path.Combine(pasta.SelectedPath, "Saldos_" & Format(dtpData.Value, "MMyyyy") & "_" & UCase(classPrincipal.strNomeEmpresa) & "_" & Format(Now, "yyyyMMdd_HHmmss") & ".xlsx")
        Dim planilha As New ExcelFile
        Dim folha = planilha.Worksheets.Add("SALDOS_" & Format(dtpData.Value, "MMyyyy"))
        ' Both title rows are merged across A to E, the five data columns.
        folha.Cells.GetSubrange("A1", "E1").Merged = True
        folha.Cells.GetSubrange("A2", "E2").Merged = True
        folha.Cells("A1").Value = BuscarDadosEmpresa("razao_social")
        folha.Cells("A2").Value = "RELATÓRIO DE SALDOS - " & Format(dtpData.Value, "MM/yyyy")
        For Each titulo In {"A1", "A2"}
            folha.Cells(titulo).Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
            folha.Cells(titulo).Style.Font.Weight = ExcelFont.BoldWeight
        Next
        Dim colunas = {"CONTA CONTÁBIL", "DESCRIÇÃO", "SALDO CONTÁBIL", "SALDO ALMOX", "DIFERENÇA"}
        For i = 0 To colunas.Length - 1
            ' Cell indexes are zero-based, so the header goes in sheet row 4 and data starts at
            ' index 4, which is row 5.
            Dim celula = folha.Cells(3, i)
            celula.Value = colunas(i)
            celula.Style.Font.Weight = ExcelFont.BoldWeight
            celula.Style.FillPattern.SetSolid(Color.Black)
            celula.Style.Font.Color = Color.White
            ' Only the description column (index 1) is wide.
            folha.Columns(i).Width = If(i = 1, 15000, 6000)
        Next
        For linha = 0 To saldos.Rows.Count - 1
            For i = 0 To colunas.Length - 1
                folha.Cells(linha + 4, i).Value = saldos.Rows(linha)(i)
                ' Only the three balance columns (indexes 2 to 4) get the number format.
                If i >= 2 Then folha.Cells(linha + 4, i).Style.NumberFormat = "#,##0.00"
            Next
        Next
        ' Any save error, such as the file being open elsewhere, ends in the generic message.
        Try
            planilha.SaveXlsx(arquivo)
            MsgBox("Arquivo " & arquivo & " exportado com sucesso.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Exportado")
        Catch ex As Exception
            MsgBox("Erro ao exportar o arquivo " & arquivo & ".", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Atenção")
        End Try
    End Sub

End Class
