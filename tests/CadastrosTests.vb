Imports CTB.NET
Imports IO = System.IO

' Plano de Códigos Demonstrativos, Transferência para Atividade (set-up and report) and Importação
' Tabela Excel.
<Collection("banco")>
Public Class CadastrosTests
    Public Sub New(banco As Banco)
        banco.Garantir()
        ' Each test starts with the open month set to 01/2026; no entries are seeded here.
        classMySQL.Executar("UPDATE config SET valor = '202601' WHERE chave = 'ano_mes'")
    End Sub

    <Fact>
    Public Sub DemonstrativoSavesLoadsCalculatesExportsAndDeletes()
        ' The table is emptied, so the counts below start from nothing.
        classMySQL.Executar("DELETE FROM ctb.plano_contas_referencial")
        ' Another company's lines, which this company's charts leave out.
        classMySQL.Executar("INSERT INTO ctb.plano_contas_referencial (id, descricao, somatorio, tipo, calculo, id_empresa) VALUES ('1.03', 'OUTRA', 'N', 'BP', '', 2), ('9', 'OUTRA', 'S', 'BP', '', 2)")
        Dim pasta = Janelas.PastaTemporaria()
        Using janelas As New Janelas(pasta)
            janelas.Entrar().PlanoDeCódigosDemonstrativosToolStripMenuItem.PerformClick()
            Janelas.Processar()
            Dim dem = Janelas.Abertas(Of frmCadastroPlanoContasDemonstrativo)().Single()
            dem.btSalvar.PerformClick()
            ' Saving an empty form is refused with the required-field message.
            Assert.Equal({"A conta é obrigatória."}, janelas.Mensagens)
            ' The last line's code passes ten characters with its dots; a code of another type may
            ' repeat one, a code of the same type may not.
            For Each linha In {({"1", "S", "ATIVO"}), ({"1.01", "N", "CAIXA"}), ({"1.02", "N", "BANCOS"}), ({"1.01.01.01.01", "S", "CAIXA GERAL"}), ({"1.02", "N", "OUTRO"})}
                dem.btNovo.PerformClick()
                dem.txtCodigoString.Text = linha(0)
                dem.cmbSomatorio.SelectedItem = linha(1)
                dem.txtDescricao.Text = linha(2)
                dem.btSalvar.PerformClick()
            Next
            ' The fifth line, 1.02 of type BP again, is refused as a duplicate.
            Assert.Equal("O código já está cadastrado.", janelas.Mensagens.Last())
            ' Four BP lines are saved for company 1; the two lines of company 2 are not counted.
            Assert.Equal(4L, CLng(Banco.Valor("SELECT COUNT(*) FROM ctb.plano_contas_referencial WHERE tipo = 'BP' AND id_empresa = 1")))
            dem.rdoDRE.Checked = True
            dem.txtCodigoString.Text = "1.02"
            dem.cmbSomatorio.SelectedItem = "N"
            dem.txtDescricao.Text = "RECEITAS"
            dem.btSalvar.PerformClick()
            ' The same code 1.02 is accepted under the DRE type.
            Assert.Equal("RECEITAS", Banco.Valor("SELECT descricao FROM ctb.plano_contas_referencial WHERE id = '1.02' AND tipo = 'DRE'"))

            ' The total line: the codes ticked under "1" make its calculation.
            dem.rdoDRE.Checked = True
            ' DRE and then BP, so that rdoBP goes from unchecked to checked.
            dem.rdoBP.Checked = True
            Assert.Equal(3, dem.cboContasCalculo.Items.Count)
            dem.cboContasCalculo.SelectedIndex = 1
            Assert.Equal({"1.01", "1.02"}, dem.lvListaPlanoContasReferencial.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
            dem.chkSelecionaTudo.Checked = True
            dem.btnCalcular.PerformClick()
            ' The ticked codes are joined with commas into the calculation.
            Assert.Equal("1.01,1.02", dem.txtCalculo.Text)
            janelas.Mensagens.Clear()
            dem.btSalvar.PerformClick()
            Assert.Equal({"Registro(s) gravado(s) com sucesso."}, janelas.Mensagens)
            Assert.Equal("1.01,1.02", Banco.Valor("SELECT calculo FROM ctb.plano_contas_referencial WHERE id = '1'"))
            janelas.Mensagens.Clear()
            dem.cboContasCalculo.SelectedIndex = 2
            Assert.Empty(janelas.Mensagens)
            ' Choosing index 2 loads that line's code and description without any message.
            Assert.Equal({"1.01.01.01.01", "CAIXA GERAL"}, {dem.txtCodigoString.Text, dem.txtDescricao.Text})
            dem.lvListaPlanoContasReferencial.Items(0).Checked = True
            dem.btnCalcular.PerformClick()
            dem.btSalvar.PerformClick()
            ' Only the first item, 1.01, is ticked, so the calculation saved for this line is just
            ' "1.01".
            Assert.Equal("1.01", Banco.Valor("SELECT calculo FROM ctb.plano_contas_referencial WHERE id = '1.01.01.01.01'"))

            ' A line of another type than the one checked loads, and checks its own.
            dem.btNovo.PerformClick()
            dem.rdoDRE.Checked = True
            dem.btLocalizar.PerformClick()
            Janelas.Pesquisar("BANCOS")
            Assert.Equal({"1.02", "BANCOS"}, {dem.txtCodigoString.Text, dem.txtDescricao.Text})
            Assert.True(dem.rdoBP.Checked)
            ' The loaded line is edited and saved.
            dem.cmbSomatorio.SelectedItem = "N"
            dem.txtDescricao.Text = "BANCOS CONTA MOVIMENTO"
            dem.btSalvar.PerformClick()
            Assert.Equal("BANCOS CONTA MOVIMENTO", Banco.Valor("SELECT descricao FROM ctb.plano_contas_referencial WHERE id = '1.02' AND tipo = 'BP'"))
            dem.btLocalizar.PerformClick()
            ' The line is loaded again, so the delete at the end acts on the BP 1.02.
            Janelas.Pesquisar("BANCOS")

            janelas.Mensagens.Clear()
            dem.btExportar.PerformClick()
            Assert.StartsWith("Arquivo ", janelas.Mensagens.Last())
            Using arquivo = IO.File.OpenRead(IO.Directory.GetFiles(pasta, "*.xlsx").Single())
                Dim folha = New NPOI.XSSF.UserModel.XSSFWorkbook(arquivo).GetSheetAt(0)
                ' Range(5, LastRowNum - 4) reads rows 5 to LastRowNum; for example, with
                ' LastRowNum 8 it reads rows 5 to 8, the four BP codes in order.
                Assert.Equal({"1", "1.01", "1.01.01.01.01", "1.02"}, Enumerable.Range(5, folha.LastRowNum - 4).Select(Function(i) folha.GetRow(i).GetCell(0).StringCellValue))
                Assert.Equal("1.01,1.02", folha.GetRow(5).GetCell(4).StringCellValue)
            End Using

            dem.btExcluir.PerformClick()
            Assert.Equal("Registro excluído com sucesso.", janelas.Mensagens.Last())
            Assert.Equal("DRE", Banco.Valor("SELECT GROUP_CONCAT(tipo) FROM ctb.plano_contas_referencial WHERE id = '1.02'"))
        End Using
        IO.Directory.Delete(pasta, True)
    End Sub

    ' The set-up of a transfer: sum account, posting account, debit and credit accounts.
    <Fact>
    Public Sub TransferSetupIsRefusedEmptySavedLoadedAndDeleted()
        classMySQL.Executar("DELETE FROM ctb.plano_contas")
        classMySQL.Executar("DELETE FROM ctb.transferencia_atividade")
        ' All three tables start empty, so the chart holds only the four accounts inserted next.
        classMySQL.Executar("DELETE FROM ctb.transferencia_atv_soma")
        For Each c In {({"6105.1.00.00.00.0.000", "6105.1", "2", "GERAÇÃO"}), ({"6105.1.05.00.00.0.000", "6105.1.05", "3", "PESSOAL GERAÇÃO"}),
                       ({"6105.1.05.01.01.1.001", "6105.1.05.01.01.1.001", "7", "SALÁRIOS"}), ({"6105.4.05.01.01.1.001", "6105.4.05.01.01.1.001", "7", "TRANSFERÊNCIA"})}
            ExecutarComParametros("INSERT INTO ctb.plano_contas (conta, conta_impressao, grau, descricao, tipo, id_empresa) VALUES (@p0, @p1, @p2, @p3, 'S', 1)", c(0), c(1), CInt(c(2)), c(3))
        Next
        ' Looks up an account's id by its full code; the debit field takes an id, not a code.
        Dim id = Function(conta As String) CStr(Banco.Valor("SELECT id FROM ctb.plano_contas WHERE conta = '" & conta & "'"))
        Using janelas As New Janelas()
            janelas.Entrar().TransfParaAtividadeToolStripMenuItem.PerformClick()
            Janelas.Processar()
            Dim transf = Janelas.Abertas(Of frmCadastroTransfAtividade)().Single()
            transf.btSalvar.PerformClick()
            Assert.StartsWith("Os seguintes campos estão com valores inválidos:", janelas.Mensagens.Single())
            ' The refused save wrote nothing.
            Assert.Equal(0L, CLng(Banco.Valor("SELECT COUNT(*) FROM ctb.transferencia_atv_soma")))

            transf.btPesqContaSoma.PerformClick()
            Janelas.Pesquisar("GERAÇÃO")
            ' Searching for GERAÇÃO sets the sum account to 6105.1.
            Assert.Equal("6105.1", transf.txtContaAdmImpressao.Text)
            transf.Button6.PerformClick()
            ' Button6 picks the posting account; after the reload below it shows as 6105.1.05.
            Janelas.Pesquisar("PESSOAL")
            transf.txtIdContaDebito.Text = id("6105.1.05.01.01.1.001")
            transf.txtIdContaDebito.Focus()
            ' The debit id is typed, then focus moves on so the form looks up that id, and its
            ' description comes out as SALÁRIOS.
            transf.txtHistorico.Focus()
            Janelas.Processar()
            Assert.Equal("SALÁRIOS", transf.txtDescrContaDebito.Text)
            transf.Button4.PerformClick()
            ' Button4 picks the credit account, TRANSFERÊNCIA.
            Janelas.Pesquisar("TRANSFER")
            transf.txtHistorico.Text = "TRANSFERÊNCIA PARA ATIVIDADE"
            janelas.Mensagens.Clear()
            ' Saved twice: the second save replaces the row the first one saved.
            transf.btSalvar.PerformClick()
            transf.btSalvar.PerformClick()
            Assert.Equal({"Registro Salvo!", "Registro Salvo!"}, janelas.Mensagens)
            ' The posting account is stored as 6105.X.05, while its printed code is 6105.1.05.
            Assert.Equal("6105.X.05", Banco.Valor("SELECT conta_lancto FROM ctb.transferencia_atv_soma WHERE id_empresa = 1"))
            ' Two saves still leave a single transfer row.
            Assert.Equal(1L, CLng(Banco.Valor("SELECT COUNT(*) FROM ctb.transferencia_atividade WHERE id_empresa = 1 AND descricao_transferencia = 'TRANSFERÊNCIA PARA ATIVIDADE'")))

            transf.btNovo.PerformClick()
            transf.btPesqContaSoma.PerformClick()
            Janelas.Pesquisar("GERAÇÃO")
            ' Choosing the same sum account again reloads the saved posting account, debit account
            ' and history.
            Assert.Equal({"6105.1.05", "SALÁRIOS", "TRANSFERÊNCIA PARA ATIVIDADE"}, {transf.txtContaLanctoImpressao.Text, transf.txtDescrContaDebito.Text, transf.txtHistorico.Text})
            ' Another posting account, picked after clearing the loaded one, replaces its row.
            transf.Button5.PerformClick()
            transf.Button6.PerformClick()
            Janelas.Pesquisar("GERAÇÃO")
            transf.btSalvar.PerformClick()
            Assert.Equal("6105.1", Banco.Valor("SELECT GROUP_CONCAT(conta_impressao) FROM ctb.transferencia_atividade"))

            transf.btExcluir.PerformClick()
            Assert.Equal("Registro excluído!", janelas.Mensagens.Last())
            ' The delete empties both tables.
            Assert.Equal(0L, CLng(Banco.Valor("SELECT COUNT(*) FROM ctb.transferencia_atv_soma") + CLng(Banco.Valor("SELECT COUNT(*) FROM ctb.transferencia_atividade"))))
        End Using
    End Sub

    <Fact>
    Public Sub TransferReportFillsTheActivitiesAndShowsTheEntriesOfOrigin998()
        CriarPlano()
        classMySQL.Executar("INSERT INTO diario (id, data, anomes, tipo, id_origem) VALUES (901, '2026-01-31', 202601, 'R', 998)")
        ' Entry 901 of origin 998 posts 300 debit to 6105.1.05, 100 debit to 6105.2.08 and 400
        ' credit to 6105.4.05.
        classMySQL.Executar("INSERT INTO diario_det (id_diario, id_conta, conta_formatada, valor, deb_cred) VALUES " &
                            "(901, 1, '6105.1.05.01.01.1.001', 300, 'D'), (901, 2, '6105.2.08.01.01.1.001', 100, 'D'), (901, 3, '6105.4.05.01.01.1.001', 400, 'C')")
        ' Pessoal also in Distribuição, in an entry of another origin.
        classMySQL.Executar("INSERT INTO diario (id, data, anomes, tipo, id_origem) VALUES (902, '2026-01-31', 202601, 'R', 1)")
        classMySQL.Executar("INSERT INTO diario_det (id_diario, id_conta, conta_formatada, valor, deb_cred) VALUES (902, 4, '6105.3.05.01.01.1.001', 100, 'D')")
        Using janelas As New Janelas()
            janelas.Entrar().MenuRelatoriosTransferenciaParaAtividades.PerformClick()
            Janelas.Processar()
            Dim rel = Janelas.Abertas(Of frmRelTransferenciaAtividades)().Single()
            rel.btImprimir.PerformClick()
            Janelas.Processar()
            ' The report form opened last holds the printed report.
            Dim rpt = Janelas.Abertas(Of Apoio.UI.frmRelatorio)().Last().cryRpt
            Assert.EndsWith("relTransferenciaAtividades.rpt", rpt.FileName)
            ' The rows are the three accounts of entry 901; 6105.3, which comes from origin 1, is
            ' not among them.
            Assert.Equal({"6105.1.05.01.01.1.001", "6105.2.08.01.01.1.001", "6105.4.05.01.01.1.001"}, rpt.DataSource.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("conta"))).OrderBy(Function(c) c))
            ' Pessoal gets 300 from generation and 100 from distribution, the latter from entry
            ' 902. Out of 400, that gives 75% and 25%.
            Assert.Equal("300.00/100.00/75.0000/25.0000", Banco.Valor("SELECT GROUP_CONCAT(CONCAT_WS('/', valor_geracao, valor_distribuicao, percentual_geracao, percentual_distribuicao)) FROM rel_trans_atividades WHERE id_usuario = 999 AND atividade = 'Pessoal'"))
            ' The 100 on 6105.2.08 appears as Serv. Terceiros' transmission value.
            Assert.Equal(100.0, CDbl(Banco.Valor("SELECT valor_transmissao FROM rel_trans_atividades WHERE id_usuario = 999 AND atividade = 'Serv. Terceiros'")))
        End Using
    End Sub

    <Fact>
    Public Sub ExcelSheetIsImportedIntoTheChosenTableAndExcluirEmptiesIt()
        classMySQL.Executar("CREATE TABLE IF NOT EXISTS nss.teste_importacao (codigo int, nome varchar(50), valor decimal(10,2))")
        ' The old row 99 must be gone after the import.
        classMySQL.Executar("INSERT INTO nss.teste_importacao VALUES (99, 'ANTIGO', 1)")
        ' A unique temporary name, so reruns never collide.
        Dim arquivo = IO.Path.Combine(IO.Path.GetTempPath(), "importacao_" & Guid.NewGuid().ToString("N") & ".xls")
        Dim livro As New NPOI.HSSF.UserModel.HSSFWorkbook()
        Dim folha = livro.CreateSheet("Plan1")
        ' The "Depreciação Suspensa" column is left out; a second sheet holds more rows.
        For Each linha In {({"codigo", "Depreciação Suspensa", "nome", "valor"}), ({"1", "N", "PARAFUSO", "2,50"}), ({"2", "N", "PORCA", "1,25"}), ({"3", "S", "ARRUELA", "0,10"})}
            ' Row 3 goes onto a second sheet with no header row of its own.
            If linha(0) = "3" Then folha = livro.CreateSheet("Plan2")
            ' PhysicalNumberOfRows gives the next free index: 0 to 3 on the first sheet, and 0
            ' again on the new one.
            Dim r = folha.CreateRow(folha.PhysicalNumberOfRows)
            For i = 0 To 3
                ' Every value is written as text; the decimals use a comma, as the pt-BR culture
                ' expects.
                r.CreateCell(i).SetCellValue(linha(i))
            Next
        Next
        Using saida = IO.File.Create(arquivo)
            livro.Write(saida)
        End Using
        Try
            Using janelas As New Janelas()
                janelas.Entrar().ToolStripMenuItem2.PerformClick()
                Janelas.Processar()
                Dim imp = Janelas.Abertas(Of frmImportacaoTabelaExcel)().Single()
                Assert.NotEmpty(imp.cmbTabela.Items)
                Assert.Contains("nss", imp.cmbBD.Items.Cast(Of Object)().Select(Function(i) CStr(i)))
                imp.cmbBD.SelectedItem = "nss"
                Assert.Contains("teste_importacao", imp.cmbTabela.Items.Cast(Of Object)().Select(Function(i) CStr(i)))
                imp.cmbTabela.SelectedItem = "teste_importacao"
                imp.txtNomeArqImportacao.Text = arquivo
                imp.btImportar.PerformClick()
                ' The import asks to delete everything first and then reports success.
                Assert.Equal({"Apagar tudo?", "Importação Realizada com Sucesso"}, janelas.Mensagens)
                ' The three rows from both sheets are imported, and row 99 has been deleted.
                Assert.Equal("1:PARAFUSO;2:PORCA;3:ARRUELA", Banco.Valor("SELECT GROUP_CONCAT(CONCAT(codigo, ':', nome) ORDER BY codigo SEPARATOR ';') FROM nss.teste_importacao"))
                imp.btExcluir.PerformClick()
                ' Excluir empties the chosen table.
                Assert.Equal(0L, CLng(Banco.Valor("SELECT COUNT(*) FROM nss.teste_importacao")))
            End Using
        Finally
            ' The temporary workbook is removed even when an assertion fails.
            IO.File.Delete(arquivo)
        End Try
    End Sub
End Class
