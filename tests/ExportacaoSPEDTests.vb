Imports CTB.NET
Imports IO = System.IO

' The ECD (SPED) file, generated from the export form as the program joins it.
<Collection("banco")>
Public Class ExportacaoSPEDTests
    Public Sub New(banco As Banco)
        banco.Garantir()
    End Sub

    ' A year of entries: the chart, an entry in January and the societário book's monthly balances.
    Public Shared Sub CriarAnoDeLancamentos(ano As Integer)
        CriarPlano()
        Lancar(New Date(ano, 1, 10), 1000)
        For mes = 1 To 12
            ' Each month gets one bmp_s row per analytic account, with a fixed closing balance v
            ' taken from subquery s (joined on its own id): 1000 for accounts starting with 1,
            ' -1000 for the others. In January the opening is 0 and the 1000 goes to debit when v
            ' is positive or to credit when it is negative. Later months open at v with no
            ' movement. Caixa's January row is therefore 0, 1000, 0, 1000; Capital's is 0, 0,
            ' 1000, -1000.
            classMySQL.Executar("INSERT INTO bmp_s (anomes, id_conta, conta_formatada, conta_impressao, descricao_conta, grau, tipo_conta, saldo_anterior, debito, credito, saldo_atual) " &
                                "SELECT " & ano & mes.ToString("00") & ", id, conta, conta_impressao, descricao, 7, 'A', IF(" & mes & " = 1, 0, s.v), IF(" & mes & " = 1 AND s.v > 0, 1000, 0), " &
                                "IF(" & mes & " = 1 AND s.v < 0, 1000, 0), s.v FROM ctb.plano_contas, (SELECT IF(conta LIKE '1%', 1000, -1000) AS v, id AS i FROM ctb.plano_contas) s " &
                                "WHERE grau = 7 AND s.i = id")
        Next
        ' The referential chart is rebuilt with an ATIVO and a PASSIVO BP line and a CAPITAL
        ' SOCIAL DMPL line. Capital is tied to DMPL group 1, which feeds the J210 line checked
        ' later.
        classMySQL.Executar("DELETE FROM ctb.plano_contas_referencial")
        classMySQL.Executar("INSERT INTO ctb.plano_contas_referencial (id, descricao, somatorio, tipo, calculo, id_empresa) VALUES " &
                            "('1', 'ATIVO', 'N', 'BP', '', 1), ('2', 'PASSIVO', 'N', 'BP', '', 1), ('1', 'CAPITAL SOCIAL', 'N', 'DMPL', '', 1)")
        classMySQL.Executar("UPDATE ctb.plano_contas SET grupo_dmpl = '1' WHERE conta = '" & Capital & "'")
    End Sub

    ' Fills and saves, in the register editor, the registers the file needs.
    Private Shared Sub SalvarRegistros(ecd As frmExportacaoECD)
        ' Register 0000 gets index 1 in all nine of its combos. After that, each of 0001, 0007,
        ' I001 and I010 sets index 1 in whichever of the four combos is visible for it.
        ecd.cmbRegistro.SelectedItem = "0000"
        For Each combo In {ecd.cboIndSitPer_0000, ecd.cboIndNIRE_0000, ecd.cboIndFinEscrit_0000, ecd.cmbIndGrdPorte_0000, ecd.cmbIndTipoECD_0000,
                           ecd.cboIdentMoedaFunc_0000, ecd.cboIND_ESC_CONS_0000, ecd.cboIND_CENTRALIZADA_0000, ecd.cboIND_MUDANC_PC_0000}
            combo.SelectedIndex = 1
        Next
        ecd.btnSalvar.PerformClick()
        For Each registro In {"0001", "0007", "I001", "I010"}
            ecd.cmbRegistro.SelectedItem = registro
            For Each combo In {ecd.cboIndMovimento_0001, ecd.cboCodInstResp_0007, ecd.cboIndMov_I001, ecd.cbpIndEscrit_I010}
                If combo.Visible Then combo.SelectedIndex = 1
            Next
            ecd.btnSalvar.PerformClick()
        Next
        ' I030, J800 and J930 also need typed values. J930 saves one signatory, and btnFechar then
        ' hands control back to the export form.
        ecd.cmbRegistro.SelectedItem = "I030"
        ecd.txtNumOrdem_I030.Text = "7"
        ecd.cboNatLivro_I030.SelectedIndex = 1
        ecd.btnSalvar.PerformClick()
        ecd.cmbRegistro.SelectedItem = "J800"
        ecd.cboTipoDoc_J800.SelectedIndex = 1
        ecd.txtArqRTF_J800.Text = "notas.rtf"
        ecd.btnSalvar.PerformClick()
        ecd.cmbRegistro.SelectedItem = "J930"
        ecd.txtNomeSignatario_J930.Text = "Maria Contadora"
        ecd.txtCpfCnpj_J930.Text = "12345678909"
        ecd.cboQualificacao_J930.SelectedIndex = 2
        ecd.cboIndResponLegal_J930.SelectedIndex = 1
        ecd.btnSalvar.PerformClick()
        ecd.btnFechar.PerformClick()
    End Sub

    ' Generates the file of that type for the year from the program's start; its lines.
    Private Shared Function Gerar(tipo As String, ano As Integer, Optional apuracao As String = "Anual") As String()
        ' Saved registers are cleared, so the file is built only from what SalvarRegistros stores
        ' in this call.
        classMySQL.Executar("DELETE FROM arquivos_ecd")
        ' A new folder, named with a GUID, is made for each call and passed to Janelas. The file
        ' is read from it afterwards, so the runs never see each other's output.
        Dim pasta = IO.Path.Combine(IO.Path.GetTempPath(), "ctb_sped_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(pasta)
        Using janelas As New Janelas(pasta)
            janelas.Entrar().SPEDToolStripMenuItem.PerformClick()
            Janelas.Processar()
            Dim sped = Janelas.Padrao(Of frmExportacaoSPEDContab)()
            sped.cbTipoArquivo.SelectedItem = tipo
            sped.dtpAnoRef.Value = New Date(ano, 6, 1)
            sped.cmbApuracao.SelectedItem = apuracao
            sped.btAjuste.PerformClick()
            SalvarRegistros(Janelas.Padrao(Of frmExportacaoECD)())
            ' Messages from the saves are cleared, so that the last message after Processar is the
            ' end-of-processing one.
            janelas.Mensagens.Clear()
            sped.btProcessar.PerformClick()
            Assert.StartsWith("Fim do processamento.", janelas.Mensagens.Last())
            Janelas.Padrao(Of frmPrincipal)().Close()
        End Using
        ' Single throws unless the folder holds exactly one file. The folder is deleted once its
        ' lines are read.
        Dim linhas = IO.File.ReadAllLines(IO.Directory.GetFiles(pasta).Single())
        IO.Directory.Delete(pasta, True)
        Return linhas
    End Function

    Private Shared Function RegistroDe(linha As String) As String
        ' Every line starts with '|', so element 0 is empty and element 1 is the register:
        ' '|I200|5|...' gives I200.
        Return linha.Split("|"c)(1)
    End Function

    ' Each block's closing line, 9900, 9990 and 9999 count the lines the file holds.
    Private Shared Sub ContadoresConferem(linhas As String())
        ' valor returns field 2 of the one line carrying a register. bloco counts, as text, the
        ' lines whose register starts with a letter, the closing line itself included.
        Dim valor = Function(reg As String) linhas.Single(Function(l) RegistroDe(l) = reg).Split("|"c)(2)
        Dim bloco = Function(letra As String) linhas.Count(Function(l) RegistroDe(l).StartsWith(letra)).ToString()
        ' A block missing from the file is skipped, so M990 is checked only for files that have an
        ' M block.
        For Each fechamento In {"0990", "I990", "J990", "M990"}
            If linhas.Any(Function(l) RegistroDe(l) = fechamento) Then Assert.Equal(bloco(fechamento.Substring(0, 1)), valor(fechamento))
        Next
        Assert.Equal(bloco("9"), valor("9990"))
        Assert.Equal(linhas.Length.ToString(), valor("9999"))
        ' Each 9900 line is |9900|register|count|. ToDictionary throws if a register is listed
        ' twice. The listed set must equal the set of registers in the file, 9900 included, and
        ' each count must match.
        Dim contagens = linhas.Where(Function(l) RegistroDe(l) = "9900").Select(Function(l) l.Split("|"c)).ToDictionary(Function(c) c(2), Function(c) c(3))
        Assert.Equal(linhas.Select(AddressOf RegistroDe).Distinct().OrderBy(Function(r) r), contagens.Keys.OrderBy(Function(r) r))
        For Each par In contagens
            Assert.Equal(linhas.Count(Function(l) RegistroDe(l) = par.Key).ToString(), par.Value)
        Next
        ' No placeholder for the total line count may be left unreplaced in the output.
        Assert.DoesNotContain(linhas, Function(l) l.Contains("[QTDE_TOTAL_LINHA]"))
    End Sub

    <Fact>
    Public Sub FileHasEveryBlockAndItsCountersMatchItsLines()
        Dim ano = Now.Year - 1
        CriarAnoDeLancamentos(ano)
        ' A balance sheet line at level 4 (Caixa's group) under its level-3 line; a result line and
        ' its total, with the prior year's balance.
        classMySQL.Executar("INSERT INTO ctb.plano_contas_referencial (id, descricao, somatorio, tipo, calculo, id_empresa) VALUES " &
                            "('1.0.00.0', 'ATIVO', 'S', 'BP', '1.2.02.0', 1), ('1.2.00.0', 'NÃO CIRCULANTE', 'S', 'BP', '1.2.02.0', 1), ('1.2.01.0', 'REALIZÁVEL', 'S', 'BP', '1.2.02.0', 1), " &
                            "('1.2.02.0', 'DEPÓSITOS', 'N', 'BP', '', 1), ('3.01.01.0', 'RECEITA', 'N', 'DRE', '', 1), ('3.99.00.0', 'RESULTADO', 'S', 'DRE', '3.01.01.0', 1)")
        classMySQL.Executar("UPDATE ctb.plano_contas SET grupo_bp = '1.2.02.0' WHERE conta = '" & Caixa & "'")
        classMySQL.Executar("INSERT INTO ctb.plano_contas (conta, conta_impressao, descricao, grau, tipo, id_empresa, grupo_dre) VALUES ('3111.1.01.01.01.1.001', '3111.1.01.01.01.1.001', 'RECEITA', 7, 'A', 1, '3.01.01.0')")
        For Each saldo In {(ano - 1, -300), (ano, -500)}
            ' anomes is year * 100 + 13, so for 2025 the rows are 202413 at -300 and 202513 at
            ' -500. The J150 RESULTADO line must show them as 300,00 C before and 500,00 C now.
            ExecutarComParametros("INSERT INTO bmp_s (anomes, conta_formatada, grau, tipo_conta, saldo_atual) VALUES (@p0, '3111.1.01.01.01.1.001', 7, 'A', @p1)", saldo.Item1 * 100 + 13, saldo.Item2)
        Next
        ' Two entries of one day whose lines the database hands back interleaved.
        ExecutarComParametros("INSERT INTO diario (data, anomes, tipo) VALUES (@p0, @p1, 'R'), (@p0, @p1, 'R')", New Date(ano, 2, 5), ano * 100 + 2)
        ' The rows are inserted grouped by account, so each entry's two lines are not adjacent.
        classMySQL.Executar("INSERT INTO diario_det (id_diario, id_conta, conta_formatada, valor, deb_cred, descricao_historico_padrao) " &
                            "SELECT d.id, p.id, p.conta, 200, IF(p.conta = '" & Caixa & "', 'D', 'C'), 'TRANSFERÊNCIA' FROM ctb.plano_contas p, diario d " &
                            "WHERE p.conta IN ('" & Caixa & "', '" & Capital & "') AND d.anomes = " & (ano * 100 + 2) & " ORDER BY p.conta, d.id")
        Dim linhas = Gerar("SPED", ano)
        Dim lancamentos = linhas.Where(Function(l) RegistroDe(l) = "I200").Select(Function(l) l.Split("|"c)(2)).ToList()
        ' Field 2 of I200 is the entry number, and no entry may be written twice despite the
        ' interleaving.
        Assert.Equal(lancamentos.Distinct().Count(), lancamentos.Count)
        Assert.Contains(linhas, Function(l) l.StartsWith("|J100|1.2.02.0|D|4|1.2.01.0|"))
        Assert.Contains(linhas, Function(l) l.StartsWith("|J150|") AndAlso l.Contains("|RESULTADO|300,00|C|500,00|C|"))
        For Each reg In {"0000", "0001", "0007", "0990", "I001", "I010", "I030", "I050", "I051", "I150", "I155", "I200", "I250", "I990",
                         "J001", "J005", "J100", "J800", "J900", "J930", "J990", "9001", "9900", "9990", "9999"}
            Assert.Contains(linhas, Function(l) RegistroDe(l) = reg)
        Next
        ContadoresConferem(linhas)
        Assert.Equal(12, linhas.Count(Function(l) RegistroDe(l) = "I150"))
        ' Caixa's January from bmp_s: opening 0,00 D, debit 1000, credit 0, closing 1000,00 D.
        Assert.Contains("|I155|1111.1.01.01.01.1.001||0,00|D|1000,00|0,00|1000,00|D|", linhas)
        ' The January entry ends with its date as ddMMyyyy (1001 and the year), then 1000,00 and
        ' N.
        Assert.Contains(linhas, Function(l) l.StartsWith("|I200|") AndAlso l.EndsWith("|1001" & ano & "|1000,00|N||"))
        Assert.Contains("|J210|1|1|CAPITAL SOCIAL|0,00|D|1000,00|C||", linhas)
    End Sub

    ' Quarterly: an I350 at each quarter's end, with the result balances of the month that closes it;
    ' the last quarter's are the year's before the closing entry (yyyy13), as in the annual file.
    <Fact>
    Public Sub QuarterlyFileHasTheResultBalancesOfEachQuarter()
        Dim ano = Now.Year - 1
        CriarAnoDeLancamentos(ano)
        ' A credit of 100 each month closes months 3, 6 and 9 at -300, -600 and -900. December's
        ' debit of 1200 brings December to 0, so only month 13, closing at -1200, can give the
        ' fourth quarter's 1200,00 C.
        For mes = 1 To 13
            ExecutarComParametros("INSERT INTO bmp_s (anomes, conta_formatada, grau, tipo_conta, saldo_anterior, debito, credito, saldo_atual) " &
                                  "VALUES (@p0, '6111.1.01.01.01.1.001', 7, 'A', @p1, @p2, 100, @p3)", ano * 100 + mes, 100 - 100 * Math.Min(mes, 12),
                                  If(mes = 12, 1200, 0), If(mes = 12, 0, -100 * Math.Min(mes, 12)))
        Next
        Dim linhas = Gerar("SPED", ano, "Trimestral")
        ' Each I350 carries a quarter end as ddMMyyyy (3103, 3006, 3009, 3112) and is followed by
        ' its I355.
        Assert.Equal({"|I350|3103" & ano & "|", "|I355|6111.1.01.01.01.1.001||300,00|C|", "|I350|3006" & ano & "|", "|I355|6111.1.01.01.01.1.001||600,00|C|",
                      "|I350|3009" & ano & "|", "|I355|6111.1.01.01.01.1.001||900,00|C|", "|I350|3112" & ano & "|", "|I355|6111.1.01.01.01.1.001||1200,00|C|"},
                     linhas.Where(Function(l) RegistroDe(l).StartsWith("I35")))
        ContadoresConferem(linhas)
        ' Skipping the first three quarters' six lines leaves the last pair, which must equal the
        ' annual file's. The second Gerar clears and saves the registers again.
        Assert.Equal(linhas.Where(Function(l) RegistroDe(l).StartsWith("I35")).Skip(6),
                     Gerar("SPED", ano).Where(Function(l) RegistroDe(l).StartsWith("I35")))
    End Sub

    ' FCONT reads the balances and the entries from the integration database.
    <Fact>
    Public Sub FcontFileComesFromTheIntegrationDatabase()
        Dim ano = Now.Year - 1
        CriarAnoDeLancamentos(ano)
        ' The integration tables are emptied and given one balance account, one result account,
        ' two monthly balances and one entry. The VALUES lists without column names follow those
        ' tables' column order.
        For Each tabela In {"ctb_diario_header", "ctb_diario_details", "ctb_apuracao", "ctb_plano_contas", "ctb_saldos_societario"}
            classMySQL.Executar("DELETE FROM integracao." & tabela)
        Next
        classMySQL.Executar("INSERT INTO integracao.ctb_plano_contas VALUES ('113.01.4.1.08.00.017', 7, '1.01.01', '1.01.01')")
        ' January goes 100 + 50 - 20 = 130 and February 130 + 10 = 140. The yearly I155 below
        ' therefore shows opening 100, debits 60, credits 20 and closing 140.
        classMySQL.Executar("INSERT INTO integracao.ctb_saldos_societario VALUES ('" & ano & "-01-31', '113.01.4.1.08.00.017', 100, 50, 20, 130), " &
                            "('" & ano & "-02-28', '113.01.4.1.08.00.017', 130, 10, 0, 140)")
        classMySQL.Executar("INSERT INTO integracao.ctb_apuracao VALUES ('611.01.1.1.01.00.001', 'E')")
        ' Header 5, dated 15 March, must become I200 entry 5 dated 1503 and the year, with its 300
        ' debit to the result account as an I250.
        classMySQL.Executar("INSERT INTO integracao.ctb_diario_header VALUES (5, '" & ano & "-03-15', 'N')")
        classMySQL.Executar("INSERT INTO integracao.ctb_diario_details (id_header, nr_conta, tipo_lcto, valor, desc_hp) VALUES " &
                            "(5, '611.01.1.1.01.00.001', 'D', 300, 'DESPESA'), (5, '113.01.4.1.08.00.017', 'C', 300, 'DESPESA')")
        Dim linhas = Gerar("FCONT", ano)
        Assert.StartsWith("|0000|LALU|", linhas(0))
        Assert.Contains("|I155|113.01.4.1.08.00.017||100,00|D|60,00|20,00|140,00|D|", linhas)
        Assert.Contains(linhas, Function(l) l.StartsWith("|I200|5|1503" & ano & "|"))
        Assert.Contains(linhas, Function(l) l.StartsWith("|I250|611.01.1.1.01.00.001||300,00|D|"))
        ' M025 carries the account's 1.01.01 from integracao.ctb_plano_contas, opening at 100 D
        ' and closing at 140 D.
        Assert.Contains(linhas, Function(l) l.StartsWith("|M025|113.01.4.1.08.00.017||1.01.01|100,00|D|140,00|D|"))
        ContadoresConferem(linhas)
    End Sub

    ' The editor that a missing register opens shows and saves the export's year and version (not the
    ' register its Load selected under its own year), so the next Processar writes the file; one more
    ' lists each account without a referential once.
    <Fact>
    Public Sub MissingRequiredRegisterStopsTheGenerationUntilTheEditorItOpenedSavesIt()
        ' The registers saved before the year is changed are looked up under ano + 1, and the save
        ' made after processing ano must leave them unchanged.
        Dim ano = Now.Year - 2
        CriarAnoDeLancamentos(ano)
        ' Clearing Capital's conta_receita_ecd leaves it as the one analytic account without a
        ' referential, which the I051 message at the end names.
        classMySQL.Executar("UPDATE ctb.plano_contas SET conta_receita_ecd = '' WHERE conta = '" & Capital & "'")
        classMySQL.Executar("DELETE FROM arquivos_ecd")
        Dim pasta = Janelas.PastaTemporaria()
        Using janelas As New Janelas(pasta)
            janelas.Entrar().SPEDToolStripMenuItem.PerformClick()
            Janelas.Processar()
            Dim sped = Janelas.Padrao(Of frmExportacaoSPEDContab)()
            sped.btAjuste.PerformClick()
            SalvarRegistros(Janelas.Padrao(Of frmExportacaoECD)())
            Janelas.Padrao(Of frmExportacaoECD)().Close()
            Dim registro0000 = "SELECT CONCAT(versao_arq, layout_arquivo) FROM arquivos_ecd WHERE cod_registro = '0000' AND anoref = "
            Dim salvoNoAnoSeguinte = Banco.Valor(registro0000 & (ano + 1))
            janelas.Mensagens.Clear()
            ' No 0000 is saved for ano, so Processar must stop on 0000's first required field,
            ' hide the export form and open the editor on that register.
            sped.dtpAnoRef.Value = New Date(ano, 6, 1)
            sped.btProcessar.PerformClick()
            Assert.Equal({"Registro 0000: Campo Ind. Situação Período é obrigatório."}, janelas.Mensagens)
            Assert.False(sped.Visible)
            Dim ecd = Janelas.Padrao(Of frmExportacaoECD)()
            Assert.True(ecd.Visible)
            Assert.Equal("0000", ecd.cmbRegistro.SelectedItem)
            ' The editor must show the export's year, layout version 13.00 and an empty situation
            ' combo, not the values its Load picked under another year.
            Assert.Equal({ano, "13.00", ""}, {ecd.dtpAnoRef.Value.Year, ecd.txtVersaoArquivo.Text, CStr(ecd.cboIndSitPer_0000.SelectedItem)})
            SalvarRegistros(ecd)
            ' The save writes ano's rows with version 13.00 and leaves the 0000 row for ano + 1
            ' exactly as it was.
            Assert.Equal(salvoNoAnoSeguinte, Banco.Valor(registro0000 & (ano + 1)))
            Assert.StartsWith("13.00", CStr(Banco.Valor(registro0000 & ano)))
            ' Processar runs twice, and both times the first message lists Capital once, so the
            ' list does not build up between runs.
            For Each vez In {1, 2}
                janelas.Mensagens.Clear()
                sped.btProcessar.PerformClick()
                Assert.StartsWith("Fim do processamento.", janelas.Mensagens.Last())
                Assert.Equal("Registro I051: as contas analíticas abaixo não possuem conta referencial:" & vbCrLf & vbCrLf & Capital & vbCrLf, janelas.Mensagens(0))
            Next
            Janelas.Padrao(Of frmPrincipal)().Close()
        End Using
        ' The folder from Janelas.PastaTemporaria is deleted only after Janelas has been disposed.
        IO.Directory.Delete(pasta, True)
    End Sub
End Class
