Imports CTB.NET
Imports IO = System.IO

' The main window's own jobs: menu permissions, daily backup, updates, proxy, pre-definitions,
' database updates, and changing user or company.
<Collection("banco")>
Public Class PrincipalTests
    ''' <summary>
    ''' Kept so Garantir can run again between logins inside one test.
    ''' </summary>
    Private ReadOnly banco As Banco

    Public Sub New(banco As Banco)
        Me.banco = banco
        banco.Garantir()
    End Sub

    <Fact>
    Public Sub MenuPermissionsStoreTheTreeAndHideWhatTheProfileDisables()
        ' Both menu tables are emptied so the tree is rebuilt from the window's menus and no
        ' earlier permissions apply.
        classMySQL.Executar("DELETE FROM nss.sistema_menu")
        classMySQL.Executar("DELETE FROM nss.permissao_menu_det")
        ' INSERT IGNORE lets reruns keep an existing row with id 5.
        classMySQL.Executar("INSERT IGNORE INTO selteza.usuarios (id, nome, login, senha, perfil_menus) VALUES (5, 'Operador', 'operador', SHA2('op', 256), 1)")
        Using janelas As New Janelas()
            Dim principal = janelas.Entrar()
            ' Stores the window's menu tree; each child row records its parent's name, for example
            ' the BMP report under Relatórios.
            principal.MenuFerramentasAtualizarEstruturaPadraoDosMenus.PerformClick()
            Assert.Equal(1L, CLng(Banco.Valor("SELECT COUNT(*) FROM nss.sistema_menu WHERE name = 'MenuRelatoriosBmp' AND name_pai = 'MenuRelatorios'")))

            principal.PermissãoDeMenusToolStripMenuItem.PerformClick()
            Janelas.Processar()
            Dim permissao = Janelas.Abertas(Of Apoio.UI.frmCadastroPermissaoMenu)().Single()
            Dim menus = DirectCast(permissao.Controls.Find("clbMenus", True)(0), CheckedListBox)
            ' Finds the entry whose text is "BMP" once spaces are trimmed, and unchecks it.
            menus.SetItemChecked(menus.Items.Cast(Of String)().ToList().FindIndex(Function(t) t.Trim() = "BMP"), False)
            DirectCast(permissao.Controls.Find("btSalvar", True)(0), Button).PerformClick()
            Assert.Equal({"Permissões gravadas."}, janelas.Mensagens)
            permissao.Close()
            principal.Close()
        End Using
        banco.Garantir()
        Using janelas As New Janelas()
            Dim principal = janelas.Entrar("operador", "op")
            ' Available is used instead of Visible, because Visible reads False for any item whose
            ' window is not showing; Razão stays while BMP and Manutenção are hidden for this
            ' login.
            Assert.False(principal.MenuRelatoriosBmp.Available)
            Assert.True(principal.MenuRelatoriosRazao.Available)
            Assert.False(principal.MenuManutencao.Available)
            principal.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DailyBackupDumpsCompressesAndRecordsOnceADay()
        ' A unique folder for each run.
        Dim pasta = IO.Path.Combine(IO.Path.GetTempPath(), "ctb_backup_" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(pasta)
        ' Turns on automatic backup and points it at the folder; ON DUPLICATE KEY UPDATE
        ' overwrites values an earlier run left.
        classMySQL.Executar("INSERT INTO config (chave, valor) VALUES ('sistema.backup.backupAutomatico', 'True'), ('sistema.backup.caminho', '" & pasta & "') " &
                            "ON DUPLICATE KEY UPDATE valor = VALUES(valor)")
        ' Enough rows that the plan's compressed dump passes the size the program records.
        classMySQL.Executar("DELETE FROM ctb.plano_contas_antigo WHERE id_empresa = 99")
        ' seq_1_to_3000 is a MariaDB sequence table, giving 3000 rows with MD5 text for company
        ' 99.
        classMySQL.Executar("INSERT INTO ctb.plano_contas_antigo (conta_formatada, descricao, id_empresa) SELECT seq, MD5(seq), 99 FROM seq_1_to_3000")
        ' Dropping ctb.backup removes any record of earlier backups, so one is due on this login.
        classMySQL.Executar("DROP TABLE IF EXISTS ctb.backup")
        Try
            Using janelas As New Janelas()
                janelas.Entrar().Close()
            End Using
            Dim arquivos = IO.Directory.GetFiles(pasta)
            ' Two .dds files are expected; one starts with "CTB " and today's yyyyMMdd and is a
            ' gzip'd SQL dump holding the plan table.
            Assert.Equal(2, arquivos.Length)
            Assert.All(arquivos, Sub(a) Assert.EndsWith(".dds", a))
            Assert.Contains(arquivos, Function(a) IO.Path.GetFileName(a).StartsWith("CTB " & Format(Now, "yyyyMMdd")))
            Using gz As New IO.Compression.GZipStream(IO.File.OpenRead(arquivos.First(Function(a) IO.Path.GetFileName(a).StartsWith("CTB "))), IO.Compression.CompressionMode.Decompress),
                  leitor As New IO.StreamReader(gz)
                Assert.Contains("CREATE TABLE `plano_contas`", leitor.ReadToEnd())
            End Using
            banco.Garantir()
            ' Exactly one row for database ctb dated today.
            Assert.Equal(1L, CLng(Banco.Valor("SELECT COUNT(*) FROM ctb.backup WHERE `database` = 'ctb' AND data = CURDATE()")))

            Using janelas As New Janelas()
                janelas.Entrar().Close()
            End Using
            ' A second login on the same day writes no more files.
            Assert.Equal(2, IO.Directory.GetFiles(pasta).Length)
        Finally
            ' Runs even when an assert fails, so the settings, rows and folder are removed.
            banco.Garantir()
            classMySQL.Executar("DELETE FROM config WHERE chave LIKE 'sistema.backup.%'")
            classMySQL.Executar("DELETE FROM ctb.plano_contas_antigo WHERE id_empresa = 99")
            IO.Directory.Delete(pasta, True)
        End Try
    End Sub

    <Fact>
    Public Sub UpdateCheckReportsUpToDateNewerOrUnreachable()
        Dim pasta = IO.Path.Combine(IO.Path.GetTempPath(), "ctb_update_" & Guid.NewGuid().ToString("N"))
        ' The "update" subfolder holds version.dat, and Servidor serves the whole folder on port
        ' 8097.
        IO.Directory.CreateDirectory(IO.Path.Combine(pasta, "update"))
        Using servidor As New Servidor(pasta, 8097), janelas As New Janelas()
            Dim principal = janelas.Entrar()
            ' Clears earlier messages, points the updater at url, clicks the menu, then polls up
            ' to 50 × 100 ms until a message box appears.
            Dim verificar = Sub(url As String)
                                janelas.Mensagens.Clear()
                                AutoUpdate.modPrincipal.strUrlAtualizacao = url
                                principal.VerificarAtualizaçõesToolStripMenuItem.PerformClick()
                                For i = 1 To 50
                                    Janelas.Processar(100)
                                    If janelas.Mensagens.Count > 0 Then Exit For
                                Next
                            End Sub
            IO.File.WriteAllText(IO.Path.Combine(pasta, "update", "version.dat"), "1.0.0.0")
            verificar(servidor.Url & "update/")
            Assert.Equal({"O sistema já está atualizado!"}, janelas.Mensagens)

            IO.File.WriteAllText(IO.Path.Combine(pasta, "update", "version.dat"), "1.0.1.0")
            ' The updates-available box asks a question, and the queued No answers it.
            janelas.Respostas.Enqueue(DialogResult.No)
            verificar(servidor.Url & "update/")
            Assert.StartsWith("Existem atualizações disponíveis!", janelas.Mensagens.Single())

            ' Nothing is served on port 8096 here, so the check fails and the error message shows.
            verificar("http://127.0.0.1:8096/update/")
            Assert.StartsWith("Ocorreu um erro ao verificar se existem atualizações disponíveis!", janelas.Mensagens.Single())
            principal.Close()
        End Using
        IO.Directory.Delete(pasta, True)
    End Sub

    <Fact>
    Public Sub GerarUpdateDatListsTheProgramsFilesAndVersion()
        Using janelas As New Janelas()
            Dim principal = janelas.Entrar()
            principal.GerarUpdatedatToolStripMenuItem.PerformClick()
            principal.Close()
        End Using
        Dim pasta = AppDomain.CurrentDomain.BaseDirectory
        ' update.dat is written in the run's base folder, one file per line as path;size;…, with
        ' subfolders joined by "/".
        Dim linhas = IO.File.ReadAllLines(IO.Path.Combine(pasta, "update.dat"))
        Assert.Contains(linhas, Function(l) l.StartsWith("CTBNET.exe;" & New IO.FileInfo(IO.Path.Combine(pasta, "CTBNET.exe")).Length & ";"))
        Assert.Contains(linhas, Function(l) l.StartsWith("Rel/relBMP.rpt;"))
        ' The two listing files leave themselves out.
        Assert.DoesNotContain(linhas, Function(l) l.StartsWith("update.dat;") OrElse l.StartsWith("version.dat;"))
        Assert.Equal("1.0.0.0", IO.File.ReadAllText(IO.Path.Combine(pasta, "version.dat")))
    End Sub

    <Fact>
    Public Sub ProxySettingsAreSavedAndShownAgainWithThePasswordScrambled()
        Using janelas As New Janelas()
            Dim proxy As New frmConfiguracoesProxy
            proxy.Show()
            proxy.chkAtivo.Checked = True
            proxy.txtHost.Text = "proxy.local"
            proxy.txtPorta.Text = "3128"
            proxy.txtUsuario.Text = "joao"
            proxy.txtSenha.Text = "segredo"
            proxy.btSalvar.PerformClick()
            Assert.Equal({"Configurações de proxy gravadas."}, janelas.Mensagens)
            ' The stored password is read back from the current user's registry key and must
            ' differ from the typed text.
            Dim guardada = My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\CTB.NET\Proxy", "ProxyPassword", "")
            Assert.NotEqual("segredo", guardada)

            ' A second instance loads the saved settings on show and gives back the plain
            ' password.
            Dim outra As New frmConfiguracoesProxy
            outra.Show()
            Assert.True(outra.chkAtivo.Checked)
            Assert.Equal({"proxy.local", "3128", "joao", "segredo"}, {outra.txtHost.Text, outra.txtPorta.Text, outra.txtUsuario.Text, outra.txtSenha.Text})
            outra.Close()
        End Using
    End Sub

    <Fact>
    Public Sub PreDefinitionsComeFromTheWebService()
        ' Serves the repository's stubs/servidor folder on port 8095; the web-service path is set
        ' after login and before the menu click that uses it.
        Using servidor As New Servidor(Servidor.Repositorio("stubs/servidor"), 8095), janelas As New Janelas()
            Dim principal = janelas.Entrar()
            modLocal.strWebServicesPath = servidor.Url & "webservice/"
            ' Emptied so the counts below come only from this update.
            classMySQL.Executar("DELETE FROM ctb.transferencia_atividade")
            ' Another company's referential row is left alone.
            classMySQL.Executar("INSERT INTO ctb.plano_contas_referencial (id, descricao, tipo, id_empresa) VALUES ('9', 'DA EMPRESA 2', 'BP', 2)")
            principal.AtualizarPrédefiniçõesToolStripMenuItem.PerformClick()
            Janelas.Processar()
            Dim predefinicoes = Janelas.Abertas(Of frmAtualizarPreDefinicoes)().Single()
            predefinicoes.btAtualizar.PerformClick()
            ' Transfers are finished first, then the referential plan, each with its own message.
            Assert.Equal({"Atualização de Def. de Transferência p/ Atividades concluída.", "Atualização de Def. de Plano de Contas Referencial concluída."}, janelas.Mensagens)
            ' Both transfer rows must have debit and credit accounts set (greater than 0).
            Assert.Equal(2L, CLng(Banco.Valor("SELECT COUNT(*) FROM ctb.transferencia_atividade WHERE id_empresa = 1 AND id_conta_debito > 0 AND id_conta_credito > 0")))
            Assert.Equal(2L, CLng(Banco.Valor("SELECT COUNT(*) FROM ctb.transferencia_atv_soma WHERE id_empresa = 1")))
            Assert.Equal("1.1,1.2", Banco.Valor("SELECT calculo FROM ctb.plano_contas_referencial WHERE id = '1' AND id_empresa = 1"))
            Assert.Equal("DA EMPRESA 2", Banco.Valor("SELECT descricao FROM ctb.plano_contas_referencial WHERE id_empresa = 2"))
            classMySQL.Executar("DELETE FROM ctb.plano_contas_referencial WHERE id_empresa = 2")
            predefinicoes.Close()
            principal.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DatabaseUpdatesAreAppliedOnceBlockByBlock()
        ' The update script is read from the run's base folder.
        Dim arquivo = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "db_update.txt")
        classMySQL.Executar("DROP TABLE IF EXISTS nss.teste_update")
        ' Removing the stored version makes every block pending.
        classMySQL.Executar("DELETE FROM config WHERE chave = 'sistema.versaoBancoDados'")
        ' Blocks run from "--- BEG # n" to "--- END", and "/" splits statements inside a block.
        ' Block 1 creates the table and inserts 1, block 2 inserts 2; the unqualified table lands
        ' in nss.
        IO.File.WriteAllLines(arquivo, {"--- BEG # 0001", "CREATE TABLE teste_update (id int)", "/", "INSERT INTO teste_update VALUES (1)", "/", "--- END",
                                        "--- BEG # 0002", "INSERT INTO teste_update VALUES (2)", "--- END"})
        Try
            ' Two logins: if the second one re-applied the blocks, rows would go past the two
            ' checked below.
            For vez = 1 To 2
                banco.Garantir()
                Using janelas As New Janelas()
                    janelas.Entrar().Close()
                End Using
            Next
            banco.Garantir()
            ' 1 + 2 = 3 across 2 rows, so each block ran once.
            Assert.Equal(3L, CLng(Banco.Valor("SELECT SUM(id) FROM teste_update")))
            Assert.Equal(2L, CLng(Banco.Valor("SELECT COUNT(*) FROM teste_update")))
            ' The version stores the last block number, so "0002" is kept as "2".
            Assert.Equal("2", GetConfig("sistema.versaoBancoDados"))
        Finally
            IO.File.Delete(arquivo)
            banco.Garantir()
            classMySQL.Executar("DROP TABLE IF EXISTS nss.teste_update")
        End Try
    End Sub

    <Fact>
    Public Sub ChangingUserCompanyAndTheAccountSearch()
        ' Company 1 gets account 1000 and company 2 gets 2000, so the search shows which company
        ' is active.
        classMySQL.Executar("DELETE FROM ctb.plano_contas WHERE id_empresa IN (1, 2)")
        classMySQL.Executar("INSERT INTO ctb.plano_contas (conta, conta_impressao, descricao, grau, tipo, id_empresa) VALUES ('1000.0.00.00.00.0.000', '1', 'ATIVO', 1, 'S', 1), ('2000.0.00.00.00.0.000', '2', 'PASSIVO', 1, 'S', 2)")
        ' A second regional for company 2 gives the picker two entries.
        classMySQL.Executar("INSERT IGNORE INTO nss.regional (id, nome, id_empresa, id_negocio, bd_plano_contas) VALUES (2, 'Regional Sul', 2, 1, 'ctb')")
        Using janelas As New Janelas()
            Dim principal = janelas.Entrar()
            principal.btPesquisarPlanoContas.PerformClick()
            Janelas.Processar()
            Dim pesquisa = Janelas.Abertas(Of Apoio.UI.frmPesquisaSimples)().Single()
            Dim lista = DirectCast(pesquisa.Controls.Find("lvPesquisa", True)(0), ListView)
            ' Only company 1's single account is listed.
            Assert.Equal({"1"}, lista.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))
            pesquisa.Close()

            ' Replaces Entrar's action so the picker takes the second regional (index 1) instead
            ' of the first.
            janelas.Acoes("frmSelecionarRegional") = Sub(f)
                                                         Dim regional = DirectCast(f, frmSelecionarRegional)
                                                         regional.lstRegional.SelectedIndex = 1
                                                         regional.btSelecionar.PerformClick()
                                                     End Sub
            principal.TrocarEmpresaToolStripMenuItem.PerformClick()
            ' Asserted right after the click, with no pumping, so the switch has already finished.
            Assert.Equal(2, modLocal.intIdEmpresa)

            principal.TrocarDeUsuárioToolStripMenuItem1.PerformClick()
            Janelas.Processar()
            Assert.False(principal.Visible)
            Assert.True(Janelas.Padrao(Of frmLogin)().Visible)
            ' 0 is ConnectionState.Closed: switching user closes the database connection.
            Assert.Equal(0, classMySQL.dbConnection.State)
            Janelas.Padrao(Of frmLogin)().Close()
        End Using
        ' Removes the regional added above.
        classMySQL.Executar("DELETE FROM nss.regional WHERE id = 2")
    End Sub

    ' Ajuda > Solicitar Assistência Remota runs the remote-assistance program beside the program.
    <Fact>
    Public Sub RemoteAssistanceRunsTheProgramBesideTheExe()
        Using janelas As New Janelas()
            janelas.Entrar().MenuAjudaSolicitarAssistenciaRemota.PerformClick()
            Janelas.Processar(1000)
            Assert.Empty(janelas.Mensagens)
            ' Matches processes by reading /proc/<pid>/cmdline, which exists on Linux, for the
            ' remote-assistance executable's name.
            Dim processos = Process.GetProcesses().Where(Function(p) IO.File.Exists("/proc/" & p.Id & "/cmdline") AndAlso
                                                             IO.File.ReadAllText("/proc/" & p.Id & "/cmdline").Contains("TeamViewerQS_pt-idcjpcn7zq.exe")).ToList()
            Assert.NotEmpty(processos)
            ' Killed so the started process does not outlive the test.
            processos.ForEach(Sub(p) p.Kill())
            Janelas.Padrao(Of frmPrincipal)().Close()
        End Using
    End Sub
End Class
