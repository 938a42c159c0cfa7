Imports CTB.NET
Imports IO = System.IO

' Contabilização, Conciliação Contábil and Relatório de Saldos, against the Almox, Imob and Vida
' databases (stubs/sistemas.sql), on the entries of 01/2026.
<Collection("banco")>
Public Class SistemasTests
    ''' <summary>
    ''' xUnit builds a new instance for each Fact, so every test starts from this same seeded data
    ''' in the shared "banco" collection.
    ''' </summary>
    Public Sub New(banco As Banco)
        banco.Garantir()
        MesDeLancamentos()
        For Each tabela In {"almox.plano_contas", "almox.almox", "almox.material_detalhe", "almox.fechamento_diario", "imob.plano_contas", "imob.imob",
                            "vida.cad_conta", "vida.cad_ordem", "vida.cad_tipo_ordem", "vida.cad_tipo_custo", "vida.lan_custo"}
            classMySQL.Executar("DELETE FROM " & tabela)
        Next
        classMySQL.Executar("INSERT INTO almox.plano_contas VALUES (10, '1.01', 'MATERIAL DE MANUTENÇÃO', 'A1', 1, 1)")
        classMySQL.Executar("INSERT INTO almox.almox VALUES ('A1', 1)")
        ' The two material rows add up to 700 + 500 = 1200. That is the Almox balance the
        ' Conciliação and Saldos tests expect.
        classMySQL.Executar("INSERT INTO almox.material_detalhe VALUES ('A1', 1, 700), ('A1', 1, 500)")
        classMySQL.Executar("INSERT INTO almox.fechamento_diario VALUES (1, '2026-01-31')")
        classMySQL.Executar("INSERT INTO imob.plano_contas VALUES (123456789, 'MÁQUINAS')")
        classMySQL.Executar("INSERT INTO imob.imob (conta, valor_imob, quantidade, quantb) VALUES ('123456789', 900, 3, 1)")
        classMySQL.Executar("INSERT INTO vida.cad_conta VALUES ('V1', 'OBRA EM CURSO', 'ODI')")
        classMySQL.Executar("INSERT INTO vida.cad_ordem VALUES ('100', '1', 'ORDEM 100', 'ODI')")
        classMySQL.Executar("INSERT INTO vida.cad_tipo_ordem VALUES ('V1', '100', 'ODI', 'INVESTIMENTO')")
        classMySQL.Executar("INSERT INTO vida.cad_tipo_custo VALUES (1, 'ODI', 'D')")
        ' The 400 cost is dated inside 01/2026, so it counts in the Vida column for that month.
        classMySQL.Executar("INSERT INTO vida.lan_custo VALUES ('100', '1', 'V1', 'ODI', 400, '2026-01-15', 1)")
        ' With the mapping table dropped, the only rows in it are the three that Mapear saves.
        classMySQL.Executar("DROP TABLE IF EXISTS contabilizacao")
    End Sub

    ' Maps, as the Contabilização form saves them, Caixa to the Almox account, Capital to the
    ' Imob account (Imobilizado) and Caixa to the Vida account (ODI).
    Private Shared Sub Mapear(janelas As Janelas, principal As frmPrincipal)
        principal.menuContabilizacaoToolStripMenuItem.PerformClick()
        ' Lets the form opened by the menu finish showing before it is looked up.
        Janelas.Processar()
        Dim cadastro = Janelas.Abertas(Of FrmCadastroContas)().Single()
        ' Each entry holds the ledger account, the system combo text, the system account search
        ' term and a type. An empty type leaves both type combos untouched.
        For Each mapa In {({Caixa, "1 - Almoxarifado", "MATERIAL", ""}), ({Capital, "3 - Patrimônio", "MÁQUINAS", "Imobilizado"}), ({Caixa, "2 - Ordens em Curso", "V1", "ODI"})}
            cadastro.btBuscaContaContabilidade.PerformClick()
            Janelas.Pesquisar(mapa(0))
            cadastro.cboSistemas.SelectedItem = mapa(1)
            If mapa(3) <> "" Then
                ' ODI goes to the Vida type combo, and any other non-empty type goes to the
                ' general one.
                Dim tipo = If(mapa(3) = "ODI", cadastro.cboTipoVida, cadastro.cboTipo)
                tipo.SelectedItem = mapa(3)
            End If
            cadastro.btBuscaContaSistema.PerformClick()
            Janelas.Pesquisar(mapa(2))
            ' ToolStripButton1 is the save button.
            cadastro.ToolStripButton1.PerformClick()
        Next
        ' One success message for each of the three saves. Clearing the list leaves later
        ' assertions seeing only their own messages.
        Assert.Equal(Enumerable.Repeat("Registro salvo com sucesso.", 3), janelas.Mensagens)
        janelas.Mensagens.Clear()
        cadastro.Close()
    End Sub

    <Fact>
    Public Sub ContabilizacaoSavesRefusesARepeatAndDeletes()
        Using janelas As New Janelas()
            Dim principal = janelas.Entrar()
            Mapear(janelas, principal)
            Assert.Equal(3L, CLng(Banco.Valor("SELECT COUNT(*) FROM contabilizacao")))
            ' Searching "MATERIAL" picks the Almox plan row, so its code 1.01 is what gets stored.
            Assert.Equal("1.01", Banco.Valor("SELECT conta_sistema FROM contabilizacao WHERE sistema = 'Almox'"))
            ' The stored ledger id must be Caixa's id in ctb.plano_contas.
            Assert.Equal(Banco.Valor("SELECT id FROM ctb.plano_contas WHERE conta = '" & Caixa & "'"), Banco.Valor("SELECT id_conta_contabilidade FROM contabilizacao WHERE sistema = 'Almox'"))

            principal.menuContabilizacaoToolStripMenuItem.PerformClick()
            Janelas.Processar()
            Dim cadastro = Janelas.Abertas(Of FrmCadastroContas)().Single()
            ' Reopening the form lists the three saved mappings.
            Assert.Equal(3, cadastro.dgvBlocoConta.Rows.Count)
            ' A save with nothing filled in fails first on the system field.
            cadastro.ToolStripButton1.PerformClick()
            Assert.Contains("O campo sistemas é obrigátorio", janelas.Mensagens.Single())
            janelas.Mensagens.Clear()

            ' Re-entering the Caixa/Almoxarifado pair is refused, and the row count stays at
            ' three.
            cadastro.btBuscaContaContabilidade.PerformClick()
            Janelas.Pesquisar(Caixa)
            cadastro.cboSistemas.SelectedItem = "1 - Almoxarifado"
            cadastro.btBuscaContaSistema.PerformClick()
            Janelas.Pesquisar("MATERIAL")
            cadastro.ToolStripButton1.PerformClick()
            Assert.StartsWith("Existe uma conta configurada para esse sistema.", janelas.Mensagens.Single())
            Assert.Equal(3L, CLng(Banco.Valor("SELECT COUNT(*) FROM contabilizacao")))
            ' Another system drops the account picked in the first one.
            janelas.Mensagens.Clear()
            cadastro.btBuscaContaSistema.PerformClick()
            Janelas.Pesquisar("MATERIAL")
            cadastro.cboSistemas.SelectedItem = "3 - Patrimônio"
            cadastro.cboTipo.SelectedItem = "Imobilizado"
            cadastro.ToolStripButton1.PerformClick()
            ' Trim is needed because the message carries surrounding whitespace.
            Assert.Equal("O campo conta contábil do sistema é obrigátorio", janelas.Mensagens.Single().Trim())
            Assert.Equal(3L, CLng(Banco.Valor("SELECT COUNT(*) FROM contabilizacao")))

            ' Selects a cell of the first row; ToolStripButton2 then deletes that mapping from
            ' both the table and the grid.
            cadastro.dgvBlocoConta.CurrentCell = cadastro.dgvBlocoConta.Rows(0).Cells(2)
            cadastro.ToolStripButton2.PerformClick()
            Assert.Equal(2L, CLng(Banco.Valor("SELECT COUNT(*) FROM contabilizacao")))
            Assert.Equal(2, cadastro.dgvBlocoConta.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ConciliacaoComparesEachSystemWithTheLedgerAndPrints()
        Using janelas As New Janelas()
            Dim principal = janelas.Entrar()
            Mapear(janelas, principal)
            principal.menuConciliacaoContabilToolStripMenuItem.PerformClick()
            Janelas.Processar()
            Dim conciliacao = Janelas.Abertas(Of FrmConciliacaoContabil)().Single()
            ' Re-reads the grid as string arrays on each call, so it reflects the latest
            ' processing.
            Dim linhas = Function() conciliacao.dgvBlocoConta.Rows.Cast(Of DataGridViewRow)().Select(Function(r) r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) Convert.ToString(c.Value)).ToArray()).ToList()

            ' A partly typed competência is refused, and the wait window closes.
            Dim competencia = conciliacao.txtMesAno.Text
            conciliacao.txtMesAno.Text = "1"
            conciliacao.btPorcessar.PerformClick()
            Assert.Equal("Informe uma competência válida (MM/AAAA).", janelas.Mensagens.Single())
            Assert.Empty(Janelas.Abertas(Of Apoio.UI.frmAguarde)())
            janelas.Mensagens.Clear()
            ' Puts back the competência the form filled in on its own.
            conciliacao.txtMesAno.Text = competencia
            conciliacao.btPorcessar.PerformClick()
            Dim almox = linhas().Single()
            ' The ledger shows 1.250,00 and Almox shows 700 + 500 = 1.200,00, so the difference is
            ' 1250 − 1200 = 50,00. Values use Brazilian formatting.
            Assert.Equal({Caixa, "1.01", "1.250,00", "1.200,00", "50,00"}, {almox(0), almox(2), almox(4), almox(5), almox(8)})

            ' The zebra checkbox reaches the report as pZebrado = 1.
            conciliacao.chkZebrado.Checked = True
            conciliacao.btImprimir.PerformClick()
            Assert.Empty(janelas.Mensagens)
            Janelas.Processar()
            ' Last takes the newest report window.
            Dim rpt = Janelas.Abertas(Of Apoio.UI.frmRelatorio)().Last().cryRpt
            Assert.EndsWith("relConciliacaoAlmox.rpt", rpt.FileName)
            Assert.Equal(1, CInt(rpt.Parameters("pZebrado")))
            Assert.Equal(50.0, CDbl(rpt.DataSource.Rows(0)("diferenca")))

            ' Plan accounts sharing the item's first nine digits don't repeat it.
            classMySQL.Executar("INSERT INTO imob.plano_contas VALUES (1234567890, 'MÁQUINAS LEVES'), (1234567891, 'MÁQUINAS PESADAS')")
            conciliacao.rbImob.Checked = True
            conciliacao.btPorcessar.PerformClick()
            Dim imob = linhas().Single(Function(l) l(0) = Capital)
            ' The ledger shows −1.250,00 and Imob shows −600,00, so the difference is −1250 −
            ' (−600) = −650,00.
            Assert.Equal({"-1.250,00", "-600,00", "-650,00"}, {imob(4), imob(6), imob(8)})

            ' The same order, sub-order and account in a second modelo (ODD), mapped to Capital.
            classMySQL.Executar("INSERT INTO vida.cad_tipo_ordem VALUES ('V1', '100', 'ODD', 'MANUTENÇÃO')")
            classMySQL.Executar("INSERT INTO vida.cad_conta VALUES ('V1', 'OBRA EM CURSO', 'ODD')")
            classMySQL.Executar("INSERT INTO vida.cad_tipo_custo VALUES (1, 'ODD', 'D')")
            classMySQL.Executar("INSERT INTO vida.lan_custo VALUES ('100', '1', 'V1', 'ODD', 300, '2026-01-20', 1)")
            ' Copies the ODI mapping row with Capital's id, description and account and type
            ' 'ODD', so the ODD cost maps to Capital.
            classMySQL.Executar("INSERT INTO contabilizacao SELECT p.id, c.sistema, c.id_conta_sistema, p.descricao, c.descricao_sistema, p.conta, c.conta_sistema, c.sistema_texto, 'ODD' " &
                                "FROM contabilizacao c, ctb.plano_contas p WHERE c.tipo = 'ODI' AND p.conta = '" & Capital & "'")
            conciliacao.rbVida.Checked = True
            conciliacao.btPorcessar.PerformClick()
            Dim vida = linhas().Single(Function(l) l(0) = Caixa)
            ' Only the 400 ODI cost reaches Caixa, giving a difference of 1250 − 400 = 850,00.
            Assert.Equal({Caixa, "V1", "400,00", "850,00"}, {vida(0), vida(2), vida(7), vida(8)})
            ' The 300 ODD cost appears on the Capital row instead.
            Assert.Equal("-300,00", linhas().Single(Function(l) l(0) = Capital)(7))
            Assert.Empty(janelas.Mensagens)
        End Using
    End Sub

    <Fact>
    Public Sub RelatorioDeSaldosPrintsAndExportsLedgerAndAlmoxBalances()
        ' The export is written into this temporary folder, which is passed to Janelas.
        Dim pasta = Janelas.PastaTemporaria()
        Using janelas As New Janelas(pasta)
            Dim principal = janelas.Entrar()
            Mapear(janelas, principal)
            principal.RelSaldoDasContasToolStripMenuItem.PerformClick()
            Janelas.Processar()
            Dim saldos = Janelas.Abertas(Of frmRelSaldo)().Single()
            saldos.btImprimir.PerformClick()
            Janelas.Processar()
            Dim linhas = Janelas.Abertas(Of Apoio.UI.frmRelatorio)().Last().cryRpt.DataSource.Rows.Cast(Of DataRow)().ToList()
            Dim caixaLinha = linhas.Single(Function(r) CStr(r("conta")) = Caixa)
            ' These are the same 1250 / 1200 / 50 figures as in the conciliation test.
            Assert.Equal({1250.0, 1200.0, 50.0}, {CDbl(caixaLinha("saldo_contabil")), CDbl(caixaLinha("saldo_almox")), CDbl(caixaLinha("diferenca"))})
            ' Capital has no Almox mapping, so its Almox balance is null.
            Assert.True(IsDBNull(linhas.Single(Function(r) CStr(r("conta")) = Capital)("saldo_almox")))

            saldos.btExportar.PerformClick()
            Assert.StartsWith("Arquivo ", janelas.Mensagens.Last())
        End Using
        ' The file is read after Janelas is disposed, and exactly one workbook must exist.
        Using arquivo = IO.File.OpenRead(IO.Directory.GetFiles(pasta, "*.xlsx").Single())
            Dim folha = New NPOI.XSSF.UserModel.XSSFWorkbook(arquivo).GetSheetAt(0)
            ' Row 3 (zero-based) holds the headers, and column 3 is the Almox balance.
            Assert.Equal("SALDO ALMOX", folha.GetRow(3).GetCell(3).StringCellValue)
            ' Covers the data rows 4 through LastRowNum. For example, a LastRowNum of 6 gives a
            ' count of 3, so rows 4, 5 and 6.
            Dim linha = Enumerable.Range(4, folha.LastRowNum - 3).Select(Function(i) folha.GetRow(i)).Single(Function(r) r.GetCell(0).StringCellValue = Caixa)
            Assert.Equal({1250.0, 1200.0, 50.0}, {linha.GetCell(2).NumericCellValue, linha.GetCell(3).NumericCellValue, linha.GetCell(4).NumericCellValue})
        End Using
        ' The folder is removed recursively, but only after all the assertions pass.
        IO.Directory.Delete(pasta, True)
    End Sub
End Class
