Imports CTB.NET
Imports IO = System.IO
Imports NPOI.SS.UserModel

' The BMP trial balance (Relatórios › BMP), on a month of entries in the open month 01/2026.
<Collection("banco")>
Public Class BalanceteTests
    Private ReadOnly banco As Banco

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so every test first re-ensures the
    ''' shared connection and culture and then seeds the month of entries before anything else runs.
    ''' </summary>
    Public Sub New(banco As Banco)
        Me.banco = banco
        banco.Garantir()
        ' The assertions below all expect 1250 debited to Caixa and 1250 credited to Capital in
        ' 01/2026.
        MesDeLancamentos()
    End Sub

    ''' <summary>
    ''' Single fails the test when no BMP form, or more than one, is open after the menu click.
    ''' Every test below starts from this helper.
    ''' </summary>
    Private Shared Function AbrirBalancete(janelas As Janelas) As frmBalancete_novo
        janelas.Entrar().MenuRelatoriosBmp.PerformClick()
        Janelas.Processar()
        Return Janelas.Abertas(Of frmBalancete_novo)().Single()
    End Function

    ''' <summary>
    ''' Single also makes each lookup a check that the account appears exactly once among the report
    ''' rows.
    ''' </summary>
    Private Shared Function Linha(rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument, conta As String) As DataRow
        Return rpt.DataSource.Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("conta_impressao")) = conta)
    End Function

    ' The accounts (the rows whose first cell is a dotted code) of the workbook written in pasta.
    Private Shared Function ContasDaPlanilha(pasta As String) As IEnumerable(Of String)
        ' The pattern needs at least one dot. "1111.1" and the full Caixa code match, while a
        ' grade-1 code with no dot, a header cell or the company name does not.
        Return Janelas.Planilha(pasta).Where(Function(l) l.Length > 0 AndAlso Text.RegularExpressions.Regex.IsMatch(l(0), "^\d+(\.\d+)+$")).Select(Function(l) l(0))
    End Function

    <Fact>
    Public Sub MonthlyPrintHandsTheViewerTheMonthsRowsAndTotals()
        Using janelas As New Janelas()
            Dim bmp = AbrirBalancete(janelas)
            bmp.btImprimir.PerformClick()
            Dim rpt = Janelas.Relatorio()
            ' The monthly model is chosen by default, with no box ticked.
            Assert.EndsWith("relBMP.rpt", rpt.FileName)
            Assert.Equal(1250.0, CDbl(Linha(rpt, Caixa)("debito")))
            ' A credit balance comes out negative in saldo_atual, so Capital's 1250 credit shows
            ' as -1250.
            Assert.Equal(-1250.0, CDbl(Linha(rpt, Capital)("saldo_atual")))
            Assert.Equal(1250.0, CDbl(Linha(rpt, "1111.1")("debito")))
            ' 1111.1 is a grade-2 summing row; its 1250 debit is Caixa's movement rolled up into
            ' its parent.
            Assert.Equal(2, CInt(Linha(rpt, "1111.1")("grau")))
            Assert.Equal(1250.0, CDbl(rpt.Parameters("pTTDebito")))
            Assert.Equal(1250.0, CDbl(rpt.Parameters("pTTCredito")))
            ' Total debits and credits are both 1250, so the difference parameter is 0.
            Assert.Equal(0, CInt(rpt.Parameters("pDiferenca")))
            ' No message box was raised during the print.
            Assert.Empty(janelas.Mensagens)
        End Using
    End Sub

    <Fact>
    Public Sub MonthlyExportWorkbookHoldsTheAccountsLevelsAndTotals()
        ' The temporary folder is what the folder dialog answers inside Janelas; setting Pasta to
        ' Nothing later stands for a cancelled dialog.
        Dim pasta = Janelas.PastaTemporaria()
        Using janelas As New Janelas(pasta)
            AbrirBalancete(janelas).btExportar.PerformClick()
            Assert.StartsWith("Arquivo ", janelas.Mensagens.Last())
        End Using
        ' The workbook is read and the folder deleted before any assertion, so a failing assertion
        ' still leaves no folder behind.
        Dim linhas = Janelas.Planilha(pasta)
        IO.Directory.Delete(pasta, True)
        Assert.Equal("Cooperativa Exemplo Ltda", linhas(0)(0))
        ' Row 0 holds the company name and row 3 the column header; the later column indexes
        ' follow this header's order.
        Assert.Equal({"CONTA CONTÁBIL", "GRAU", "NOME DA CONTA CONTÁBIL", "SALDO ANTERIOR", "DÉBITO", "CRÉDITO", "SALDO ATUAL"}, linhas(3))
        Dim linhaCaixa = linhas.Single(Function(l) l.Length > 0 AndAlso l(0) = Caixa)
        ' Index 1 is GRAU and index 4 is DÉBITO, so Caixa is a grade-7 account with a 1250 debit.
        Assert.Equal({"7", "1250"}, {linhaCaixa(1), linhaCaixa(4)})
        Assert.Contains(linhas, Function(l) l.Length > 1 AndAlso l(0) = "1111.1" AndAlso l(1) = "2")
        ' The last row holds the totals; dropping the blank cells leaves total debit and total
        ' credit, 1250 each.
        Assert.Equal({"1250", "1250"}, linhas.Last().Where(Function(c) c <> "").ToArray())
    End Sub

    <Fact>
    Public Sub AccumulatedPrintProcessesTheOpenMonthAndSumsThePeriod()
        Using janelas As New Janelas()
            Dim bmp = AbrirBalancete(janelas)
            bmp.chkAcumulado.Checked = True
            ' Ticking Acumulado enables the range pickers.
            Assert.True(bmp.dtpAcumuladoInicial.Enabled)
            ' A one-month range covering 01/2026, which is also the open month.
            bmp.dtpAcumuladoInicial.Value = New Date(2026, 1, 1)
            bmp.dtpAcumuladoFinal.Value = New Date(2026, 1, 1)
            bmp.rbSocietario.Checked = True
            bmp.btImprimir.PerformClick()
            Dim rpt = Janelas.Relatorio()
            Assert.Equal(1250.0, CDbl(Linha(rpt, Caixa)("debito")))
            ' Caixa appears in exactly one row, so the open month is not summed twice in the
            ' period.
            Assert.Equal(1, rpt.DataSource.Rows.Cast(Of DataRow)().Count(Function(r) CStr(r("conta_impressao")) = Caixa))
            ' This parameter is 1 when the range reaches the open month.
            Assert.Equal(1, CInt(rpt.Parameters("pAcumuladoMesAberto")))
            ' The print leaves no bmp_s row with anomes 202613.
            Assert.Equal(0, CInt(Banco.Valor("SELECT COUNT(*) FROM bmp_s WHERE anomes = 202613")))
        End Using
    End Sub

    ' Without the closing: December's movement less the closing entries (origin 996); a range
    ' ending before December sums its own months only.
    <Fact>
    Public Sub AccumulatedPrintWithoutClosingLeavesTheClosingEntriesOut()
        Using janelas As New Janelas()
            Dim bmp = AbrirBalancete(janelas)
            bmp.chkAcumulado.Checked = True
            bmp.dtpAcumuladoInicial.Value = New Date(2026, 1, 1)
            bmp.dtpAcumuladoFinal.Value = New Date(2026, 1, 1)
            ' This first January print is not checked. The January print at the end, made while
            ' December is the open month, expects the same 1250.
            bmp.btImprimir.PerformClick()
        End Using
        ' Closing the window closed the connection, so Garantir reopens it before the direct SQL
        ' below.
        banco.Garantir()
        classMySQL.Executar("UPDATE config SET valor = '202612' WHERE chave = 'ano_mes'")
        Lancar(New Date(2026, 12, 10), 400)
        Lancar(New Date(2026, 12, 31), 90)
        ' Only the 90 posted on the 31st becomes a closing entry; the 400 on the 10th keeps its
        ' origin.
        classMySQL.Executar("UPDATE diario SET id_origem = 996 WHERE data = '2026-12-31'")
        Using janelas As New Janelas()
            Dim bmp = AbrirBalancete(janelas)
            ' The option is enabled now that the open month is 12/2026.
            Assert.True(bmp.chkSemEncerramento.Enabled)
            bmp.chkSemEncerramento.Checked = True
            bmp.chkAcumulado.Checked = True
            bmp.dtpAcumuladoInicial.Value = New Date(2026, 12, 1)
            bmp.dtpAcumuladoFinal.Value = New Date(2026, 12, 1)
            bmp.btImprimir.PerformClick()
            Dim rpt = Janelas.Relatorio()
            ' December holds 400 + 90. Leaving out the 90 of origin 996 leaves 400.
            Assert.Equal(400.0, CDbl(Linha(rpt, Caixa)("debito")))
            Assert.Equal(1, CInt(rpt.Parameters("pAcumuladoMesAberto")))
            bmp.dtpAcumuladoInicial.Value = New Date(2026, 1, 1)
            bmp.dtpAcumuladoFinal.Value = New Date(2026, 1, 1)
            bmp.btImprimir.PerformClick()
            ' A January range sums January only, without the December entries: 1250.
            Assert.Equal(1250.0, CDbl(Linha(Janelas.Relatorio(), Caixa)("debito")))
        End Using
    End Sub

    ' The accumulated export writes nothing when the folder dialog is cancelled or no level is ticked.
    <Fact>
    Public Sub AccumulatedExportWritesNothingWhenCancelledOrWithNoLevel()
        Dim pasta = Janelas.PastaTemporaria()
        Using janelas As New Janelas(pasta)
            Dim bmp = AbrirBalancete(janelas)
            bmp.chkAcumulado.Checked = True
            ' A one-month range of 12/2025, before the open month.
            bmp.dtpAcumuladoInicial.Value = New Date(2025, 12, 1)
            bmp.dtpAcumuladoFinal.Value = New Date(2025, 12, 1)
            bmp.btExportar.PerformClick()
            ' This export writes exactly one file, which is then deleted so the folder is empty
            ' for the checks that follow.
            IO.File.Delete(IO.Directory.GetFiles(pasta).Single())
            janelas.Pasta = Nothing
            bmp.btExportar.PerformClick()
            ' The folder is restored, so the refusal checked next comes from the unticked levels
            ' and not from the dialog.
            janelas.Pasta = pasta
            For Each grau In {bmp.chkGrau1, bmp.chkGrau2, bmp.chkGrau3, bmp.chkGrau4, bmp.chkGrau5, bmp.chkGrau6, bmp.chkGrau7}
                grau.Checked = False
            Next
            bmp.btExportar.PerformClick()
            Assert.Equal("Selecione ao menos um grau antes de continuar.", janelas.Mensagens.Last())
            ' Neither the cancelled export nor the levelless export wrote a file.
            Assert.Empty(IO.Directory.GetFiles(pasta))
        End Using
        IO.Directory.Delete(pasta, True)
    End Sub

    <Fact>
    Public Sub AnnualExportHasTheTwelveMonthsAndAnnualPrintTheirRows()
        Dim pasta = Janelas.PastaTemporaria()
        Using janelas As New Janelas(pasta)
            Dim bmp = AbrirBalancete(janelas)
            bmp.chkAnual.Checked = True
            bmp.dtpAnualInicio.Value = New Date(2026, 1, 1)
            ' The range runs from January to December 2026.
            bmp.dtpAnualFinal.Value = New Date(2026, 12, 1)
            bmp.btExportar.PerformClick()
            bmp.btImprimir.PerformClick()
            Dim rpt = Janelas.Relatorio()
            Assert.EndsWith("relBMPAnual.rpt", rpt.FileName)
            ' In the annual data the account sits in conta, not conta_impressao, and deb_cred1
            ' holds January's 1250.
            Assert.Equal(1250.0, CDbl(rpt.DataSource.Rows.Cast(Of DataRow)().Single(Function(r) CStr(r("conta")) = Caixa)("deb_cred1")))
        End Using
        Dim linhas = Janelas.Planilha(pasta)
        IO.Directory.Delete(pasta, True)
        ' Columns 4 to 15 of the header hold the month names.
        Assert.Equal({"JANEIRO", "FEVEREIRO", "MARÇO", "ABRIL", "MAIO", "JUNHO", "JULHO", "AGOSTO", "SETEMBRO", "OUTUBRO", "NOVEMBRO", "DEZEMBRO"}, linhas(3).Skip(4).Take(12))
        Dim linhaCaixa = linhas.Single(Function(l) l.Length > 0 AndAlso l(0) = Caixa)
        ' Column 4 is January (1250) and column 5 is February (0). Column 16 comes after the
        ' twelve month columns and holds the 1250 total.
        Assert.Equal({"1250", "0", "1250"}, {linhaCaixa(4), linhaCaixa(5), linhaCaixa(16)})
    End Sub

    <Fact>
    Public Sub XmlHoldsTheMonthsAccounts()
        Dim pasta = Janelas.PastaTemporaria()
        Using janelas As New Janelas(pasta)
            AbrirBalancete(janelas).btExportarXML.PerformClick()
            Assert.StartsWith("Arquivo ", janelas.Mensagens.Last())
            ' The connection is back in autocommit mode after the XML export.
            Assert.Equal(1L, CLng(Banco.Valor("SELECT @@autocommit")))
        End Using
        Dim xml = XDocument.Load(IO.Directory.GetFiles(pasta, "*.xml").Single())
        IO.Directory.Delete(pasta, True)
        Assert.Equal("01/2026", xml.Root.Attribute("competencia").Value)
        Dim linhaCaixa = xml.Root.Elements("conta").Single(Function(c) c.Element("conta_impressao").Value = Caixa)
        ' The amount uses a decimal point and two places, even though the culture is pt-BR.
        Assert.Equal("1250.00", linhaCaixa.Element("debito").Value)
    End Sub

    ' The account filter, by range and by a list filled through the account search or by typing
    ' the account and Enter: print, export and XML hold just the listed accounts.
    <Fact>
    Public Sub AccountRangeAndListNarrowThePrintedRows()
        Dim pasta = Janelas.PastaTemporaria()
        Using janelas As New Janelas(pasta)
            Dim bmp = AbrirBalancete(janelas)
            ' The state is set directly, and the group of account fields becomes enabled.
            bmp.chkConta.CheckState = CheckState.Checked
            Assert.True(bmp.grpConta.Enabled)
            ' The bounds span every 2xxx code in the full seven-part mask.
            bmp.txtContaInicial.Text = "2000.0.00.00.00.0.000"
            bmp.txtContaFinal.Text = "2999.9.99.99.99.9.999"
            bmp.btImprimir.PerformClick()
            Assert.Empty(janelas.Mensagens)
            Dim rpt = Janelas.Relatorio()
            Assert.Contains(rpt.DataSource.Rows.Cast(Of DataRow)(), Function(r) CStr(r("conta_impressao")) = Capital)
            ' Every row starts with 2, so all 1xxx accounts are left out of the range print.
            Assert.All(rpt.DataSource.Rows.Cast(Of DataRow)(), Sub(r) Assert.StartsWith("2", CStr(r("conta_formatada"))))
            Assert.Equal(0, CInt(rpt.Parameters("pDiferenca")))

            bmp.rbLista.Checked = True
            bmp.btPesqConta.PerformClick()
            Janelas.Pesquisar(Caixa)
            Assert.Equal("CONTA " & Caixa, bmp.txtDescricao.Text)
            bmp.btADDConta.PerformClick()
            ' The added code sits in the list's second column.
            Assert.Equal(Caixa, bmp.lvConta.Items(0).SubItems(1).Text)
            bmp.btImprimir.PerformClick()
            rpt = Janelas.Relatorio()
            ' In list mode the print also holds the six parent rows of Caixa, from 1111 upward.
            ' The export and the XML below hold only Caixa itself.
            Assert.Equal({"1111", "1111.1", "1111.1.01", "1111.1.01.01", "1111.1.01.01.01", "1111.1.01.01.01.1", Caixa},
                         rpt.DataSource.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("conta_impressao"))).OrderBy(Function(c) c.Length))
            bmp.btExportar.PerformClick()
            bmp.btExportarXML.PerformClick()
            Assert.Equal({Caixa}, ContasDaPlanilha(pasta))
            Dim xml = XDocument.Load(IO.Directory.GetFiles(pasta, "*.xml").Single())
            Assert.Equal({Caixa}, xml.Root.Elements("conta").Select(Function(c) c.Element("conta_impressao").Value))

            ' Looked up again, a listed account leaves the list until it is added again.
            bmp.btPesqConta.PerformClick()
            Janelas.Pesquisar(Caixa)
            Assert.Empty(bmp.lvConta.Items)
            ' Control.OnKeyDown is protected, so reflection calls it on txtConta to raise KeyDown
            ' as a real keypress would.
            Dim tecla = Sub(k As Keys) GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(bmp.txtConta, {New KeyEventArgs(k)})
            bmp.txtConta.Text = Capital
            ' Enter looks up the code typed into the box and fills its description.
            tecla(Keys.Enter)
            Assert.Equal("CONTA " & Capital, bmp.txtDescricao.Text)
            tecla(Keys.Right)
            bmp.btADDConta.PerformClick()
            bmp.btImprimir.PerformClick()
            Dim impressas = Janelas.Relatorio().DataSource.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("conta_impressao"))).ToList()
            Assert.Contains(Capital, impressas)
            Assert.All(impressas, Sub(c) Assert.StartsWith("2", c))
            ' The earlier workbook is removed, so the next export is the only .xlsx in the folder.
            IO.File.Delete(IO.Directory.GetFiles(pasta, "*.xlsx").Single())
            bmp.btExportar.PerformClick()
            Assert.Equal({Capital}, ContasDaPlanilha(pasta))
        End Using
        IO.Directory.Delete(pasta, True)
    End Sub

    <Fact>
    Public Sub RegSocFisExportHasTheThreeBooksBalances()
        Dim pasta = Janelas.PastaTemporaria()
        Using janelas As New Janelas(pasta)
            Dim bmp = AbrirBalancete(janelas)
            bmp.rbRegSocFis.Checked = True
            ' In this mode printing is disabled and only the export works.
            Assert.False(bmp.btImprimir.Enabled)
            bmp.btExportar.PerformClick()
        End Using
        Dim linhas = Janelas.Planilha(pasta)
        IO.Directory.Delete(pasta, True)
        Assert.Equal({"SALDO REG", "SALDO SOC", "SALDO FIC"}, linhas(3).Skip(2))
        ' After the first two columns the Caixa row holds the regulatory, societário and fiscal
        ' balances, 1250 each.
        Assert.Equal({"1250", "1250", "1250"}, linhas.Single(Function(l) l.Length > 0 AndAlso l(0) = Caixa).Skip(2))
    End Sub
End Class
