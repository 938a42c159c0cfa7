Imports CTB.NET
Imports IO = System.IO

' Balancete v2 (<MANUTENÇÃO> › Balancete v2...), on a month of entries in the open month 01/2026.
<Collection("banco")>
Public Class BalanceteV2Tests
    ''' <summary>
    ''' Unlike the BMP tests this class keeps no field. It only reconnects and seeds the month
    ''' before each test.
    ''' </summary>
    Public Sub New(banco As Banco)
        banco.Garantir()
        MesDeLancamentos()
    End Sub

    Private Shared Function Abrir(janelas As Janelas) As frmRelBalancete
        janelas.Entrar().BalanceteV2ToolStripMenuItem.PerformClick()
        Janelas.Processar()
        Return Janelas.Abertas(Of frmRelBalancete)().Single()
    End Function

    ''' <summary>
    ''' Single fails when the account is missing from the table or appears in it twice.
    ''' </summary>
    Private Shared Function Valor(tabela As DataTable, conta As String, coluna As String) As Double
        Return CDbl(tabela.Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("conta_impressao")) = conta)(coluna))
    End Function

    <Fact>
    Public Sub ProcessarFillsSaldoBmpForTheMonthFromTheEntries()
        ' A class with no account under it.
        classMySQL.Executar("INSERT INTO ctb.plano_contas (conta, conta_impressao, descricao, grau, tipo, id_empresa) VALUES ('1200.0.00.00.00.0.000', '12', 'NÃO CIRCULANTE', 2, 'S', 1)")
        Using janelas As New Janelas()
            Dim rb = Abrir(janelas)
            ' The form opens on the open month, 01/2026.
            Assert.Equal(New Date(2026, 1, 1), rb.dtpMesAno.Value.Date)
            rb.btProcessar.PerformClick()
            ' Processing copes with the childless class and shows only its completion message.
            Assert.Equal({"Processamento concluído."}, janelas.Mensagens)
            Assert.Equal(1250.0, CDbl(Banco.Valor("SELECT debito FROM saldo_bmp WHERE anomes = 202601 AND tipo = 'R' AND conta_impressao = '" & Caixa & "'")))
            Assert.Equal(1250.0, CDbl(Banco.Valor("SELECT credito FROM saldo_bmp WHERE anomes = 202601 AND tipo = 'R' AND conta_impressao = '" & Capital & "'")))
            ' Caixa's 1250 rolls up into its grade-2 parent 1111.1 and into class 1, stored as
            ' saldo_atual.
            Assert.Equal(1250.0, CDbl(Banco.Valor("SELECT saldo_atual FROM saldo_bmp WHERE anomes = 202601 AND tipo = 'R' AND conta_impressao = '1111.1'")))
            Assert.Equal(1250.0, CDbl(Banco.Valor("SELECT saldo_atual FROM saldo_bmp WHERE anomes = 202601 AND tipo = 'R' AND conta_impressao = '1'")))
            ' The same processing fills the saldo table as well, which is keyed by
            ' conta_formatada.
            Assert.Equal(1250.0, CDbl(Banco.Valor("SELECT debito FROM saldo WHERE anomes = 202601 AND tipo = 'R' AND conta_formatada = '" & Caixa & "'")))
        End Using
    End Sub

    ' Normal, Normal accumulated and Saldos, printed and exported.
    <Fact>
    Public Sub EachModelPrintsAndExportsItsRowsAndTotals()
        Dim pasta = Janelas.PastaTemporaria()
        Using janelas As New Janelas(pasta)
            Dim rb = Abrir(janelas)
            rb.btProcessar.PerformClick()
            ' The accumulated model reads the BMP tables (bmp_r), which the BMP form processes.
            ProcessarBalancete("R", 202601, rb.pgb, False)

            rb.btImprimir.PerformClick()
            Dim rpt = Janelas.Relatorio()
            Assert.EndsWith("relBMP.rpt", rpt.FileName)
            Assert.Equal(1250.0, Valor(rpt.DataSource, Caixa, "debito"))
            ' The totals balance: 1250 debit and 1250 credit, difference 0.
            Assert.Equal({1250.0, 1250.0, 0.0}, {CDbl(rpt.Parameters("pTTDebito")), CDbl(rpt.Parameters("pTTCredito")), CDbl(rpt.Parameters("pDiferenca"))})
            rb.btExportar.PerformClick()
            Dim linhas = Janelas.Planilha(pasta)
            ' In this export column 3 of the Caixa row is its 1250 debit, and the last cell of the
            ' last row is the 1250 total.
            Assert.Equal({"1250", "1250"}, {linhas.Single(Function(l) l.Length > 0 AndAlso l(0) = Caixa)(3), linhas.Last().Last()})
            IO.File.Delete(IO.Directory.GetFiles(pasta).Single())

            rb.chkAcumulado.Checked = True
            rb.btImprimir.PerformClick()
            rpt = Janelas.Relatorio()
            Assert.Equal(1250.0, Valor(rpt.DataSource, Caixa, "debito"))
            ' The accumulated model lists Caixa in exactly one row.
            Assert.Equal(1, rpt.DataSource.Rows.Cast(Of DataRow)().Count(Function(r) CStr(r("conta_impressao")) = Caixa))
            rb.btExportar.PerformClick()
            Assert.Equal("1250", Janelas.Planilha(pasta).Single(Function(l) l.Length > 0 AndAlso l(0) = Caixa)(3))
            IO.File.Delete(IO.Directory.GetFiles(pasta).Single())
            ' A cancelled folder dialog writes no file.
            janelas.Pasta = Nothing
            rb.btExportar.PerformClick()
            janelas.Pasta = pasta
            Assert.Empty(IO.Directory.GetFiles(pasta))
            ' With no level ticked it says so and writes no file.
            Dim graus = {rb.chkGrau1, rb.chkGrau2, rb.chkGrau3, rb.chkGrau4, rb.chkGrau5, rb.chkGrau6, rb.chkGrau7}
            ' The ticked levels are saved, all of them are cleared, the refusal is checked, and
            ' then each level is restored, so later exports still run with the original levels.
            Dim semGrau = Sub()
                              Dim marcados = graus.Select(Function(g) g.Checked).ToArray()
                              For Each grau In graus
                                  grau.Checked = False
                              Next
                              rb.btExportar.PerformClick()
                              Assert.Equal("Selecione ao menos um grau antes de continuar.", janelas.Mensagens.Last())
                              Assert.Empty(IO.Directory.GetFiles(pasta))
                              For i = 0 To graus.Length - 1
                                  graus(i).Checked = marcados(i)
                              Next
                          End Sub
            semGrau()
            ' The societário book (its entries and the regulatory ones) reads its own table, bmp_s.
            Lancar(New Date(2026, 1, 15), 400, "S")
            ' The 400 societário entry adds to January's 1250, so the societário book expects
            ' 1650.
            rb.rbSocietario.Checked = True
            rb.btProcessar.PerformClick()
            ' Both processing steps are rerun, so the new entry reaches saldo_bmp and bmp_s.
            ProcessarBalancete("S", 202601, rb.pgb, False)
            rb.btImprimir.PerformClick()
            Assert.Equal(1650.0, Valor(Janelas.Relatorio().DataSource, Caixa, "debito"))
            rb.btExportar.PerformClick()
            Assert.Equal("1650", Janelas.Planilha(pasta).Single(Function(l) l.Length > 0 AndAlso l(0) = Caixa)(3))
            IO.File.Delete(IO.Directory.GetFiles(pasta).Single())
            rb.rbRegulatorio.Checked = True
            ' Regulatory and non-accumulated again, so the Saldos model shows the 1250 from the
            ' regulatory book alone.
            rb.chkAcumulado.Checked = False

            ' Index 1 selects the Saldos model, which prints relBMPSaldo.rpt.
            rb.cmbModelo.SelectedIndex = 1
            rb.btImprimir.PerformClick()
            rpt = Janelas.Relatorio()
            Assert.EndsWith("relBMPSaldo.rpt", rpt.FileName)
            Assert.Equal(1250.0, Valor(rpt.DataSource, Caixa, "saldo_reg"))
            rb.btExportar.PerformClick()
            ' In the Saldos export the balance sits in column 2.
            Assert.Equal("1250", Janelas.Planilha(pasta).Single(Function(l) l.Length > 0 AndAlso l(0) = Caixa)(2))
            IO.File.Delete(IO.Directory.GetFiles(pasta).Single())
            semGrau()
        End Using
        IO.Directory.Delete(pasta, True)
    End Sub

    ' The account filter by range and by a list, both filled through the account search.
    <Fact>
    Public Sub AccountRangeAndListNarrowThePrint()
        Using janelas As New Janelas()
            Dim rb = Abrir(janelas)
            rb.btProcessar.PerformClick()
            rb.chkConta.CheckState = CheckState.Checked
            rb.btPesqContaInicial.PerformClick()
            Janelas.Pesquisar("2000.0.00.00.00.0.000")
            rb.btPesqContaFinal.PerformClick()
            ' The range ends at Capital itself, not at the top of the 2xxx codes.
            Janelas.Pesquisar(Capital)
            Assert.Equal({"2000.0.00.00.00.0.000", Capital}, {rb.txtContaInicial.Text, rb.txtContaFinal.Text})
            rb.btImprimir.PerformClick()
            Dim faixa = Janelas.Relatorio().DataSource.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("conta_formatada"))).ToList()
            Assert.Contains(Capital, faixa)
            ' Every printed row falls inside the 2xxx range.
            Assert.All(faixa, Sub(c) Assert.StartsWith("2", c))

            rb.rbLista.Checked = True
            rb.btPesqConta.PerformClick()
            Janelas.Pesquisar(Caixa)
            rb.btADDConta.PerformClick()
            rb.btImprimir.PerformClick()
            Dim contas = Janelas.Relatorio().DataSource.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("conta_impressao"))).ToList()
            Assert.Contains(Caixa, contas)
            ' Only Caixa and its parents down from 1111 are printed; no row outside that branch is
            ' printed.
            Assert.All(contas, Sub(c) Assert.StartsWith("1111", c))
            ' Looked up again, a listed account leaves the list until it is added again.
            rb.btPesqConta.PerformClick()
            Janelas.Pesquisar(Caixa)
            ' The account leaves the list when it is looked up again.
            Assert.Empty(rb.lvConta.Items)
        End Using
    End Sub
End Class
