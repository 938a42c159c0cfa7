<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrincipal
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPrincipal))
        Me.menuPrincipal = New CTB.NET.MenuStripEx()
        Me.CadastrosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlanoDeContasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GrupoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LoteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HistóricoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlanoDeCódigosDemonstrativosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuContabilizacaoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransfParaAtividadeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.EmpresaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.UsuáriosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PermissãoDeMenusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SairToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LançamentoPartidaSimplesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LançamentoPartidaDuplaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExclusãoDeLançamentosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TransferênciaParaAtividadesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.EncerramentoAnualToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ManutençãoDaPosiçãoMensalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportaçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SPEDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BMPToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportaçãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlanilhaDeLançamentosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ArquivoDeLançamentosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuRelatorios = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuRelatoriosBmp = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuRelatoriosRazao = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuRelatoriosDiario = New System.Windows.Forms.ToolStripMenuItem()
        Me.BPBalançoPatrimonialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DREDemonstraçãoDeResultadoDoExercícioToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DMPLDemonstraçãoDeMutaçãoDoPatrimônioLíquidoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuConciliacaoContabilToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuRelatoriosSeparador1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuRelatoriosTransferenciaParaAtividades = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuRelatoriosSeparador2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuRelatoriosCadastrais = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuRelatoriosCadastraisPlanoDeContas = New System.Windows.Forms.ToolStripMenuItem()
        Me.FerramentasToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfiguraçõesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfiguraçõesDeProxyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.AtualizarPrédefiniçõesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.TrocarDeUsuárioToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TrocarEmpresaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ErrosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BancoDeDadosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConfigurarConexãoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.CriarBackupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RestaurarBackupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Contabilidade2014ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RelatóriosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FornecedoresÀPagarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FerramentasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerificarAtualizaçõesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuAjudaSolicitarAssistenciaRemota = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuManutencao = New System.Windows.Forms.ToolStripMenuItem()
        Me.GerarUpdatedatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConversãoContabwToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PlanoDeContasEPCReferencialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PesquisaDifDebCredToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TestesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.VerificaçãoPlanoDeContasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BalanceteV2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuFerramentasAtualizarEstruturaPadraoDosMenus = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ManutençãoContasECDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LimparEOtimizarTabelasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New CTB.NET.ToolStripEx()
        Me.btLanctoPartidaSimples = New System.Windows.Forms.ToolStripButton()
        Me.brLanctoPartidaDupla = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btRelBalancete = New System.Windows.Forms.ToolStripButton()
        Me.btRelRazao = New System.Windows.Forms.ToolStripButton()
        Me.btRelDiario = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.btPesquisar = New System.Windows.Forms.ToolStripButton()
        Me.btPesquisarPlanoContas = New System.Windows.Forms.ToolStripButton()
        Me.TimerCheckUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.labelHost = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelHostname = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelSeparador1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelUsuario = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelUsername = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelSeparador2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelEmpresa = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelNomeEmpresa = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelSeparador3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelMesAberto = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelMesAbertoValor = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelSeparador5 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelVersao = New System.Windows.Forms.ToolStripStatusLabel()
        Me.labelNumeroVersao = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.RelSaldoDasContasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuPrincipal.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'menuPrincipal
        '
        Me.menuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CadastrosToolStripMenuItem, Me.ToolStripMenuItem1, Me.ExportaçãoToolStripMenuItem, Me.ImportaçãoToolStripMenuItem, Me.MenuRelatorios, Me.FerramentasToolStripMenuItem1, Me.Contabilidade2014ToolStripMenuItem, Me.FerramentasToolStripMenuItem, Me.MenuManutencao})
        Me.menuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.menuPrincipal.Name = "menuPrincipal"
        Me.menuPrincipal.Padding = New System.Windows.Forms.Padding(7, 2, 0, 2)
        Me.menuPrincipal.Size = New System.Drawing.Size(1074, 24)
        Me.menuPrincipal.TabIndex = 0
        Me.menuPrincipal.Text = "MenuStrip1"
        '
        'CadastrosToolStripMenuItem
        '
        Me.CadastrosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlanoDeContasToolStripMenuItem, Me.GrupoToolStripMenuItem, Me.LoteToolStripMenuItem, Me.HistóricoToolStripMenuItem, Me.PlanoDeCódigosDemonstrativosToolStripMenuItem, Me.menuContabilizacaoToolStripMenuItem, Me.TransfParaAtividadeToolStripMenuItem, Me.ToolStripSeparator10, Me.EmpresaToolStripMenuItem, Me.ToolStripSeparator3, Me.UsuáriosToolStripMenuItem, Me.PermissãoDeMenusToolStripMenuItem, Me.ToolStripSeparator1, Me.SairToolStripMenuItem})
        Me.CadastrosToolStripMenuItem.Name = "CadastrosToolStripMenuItem"
        Me.CadastrosToolStripMenuItem.Size = New System.Drawing.Size(71, 20)
        Me.CadastrosToolStripMenuItem.Text = "C&adastros"
        '
        'PlanoDeContasToolStripMenuItem
        '
        Me.PlanoDeContasToolStripMenuItem.Name = "PlanoDeContasToolStripMenuItem"
        Me.PlanoDeContasToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.PlanoDeContasToolStripMenuItem.Text = "&Plano de Contas..."
        '
        'GrupoToolStripMenuItem
        '
        Me.GrupoToolStripMenuItem.Name = "GrupoToolStripMenuItem"
        Me.GrupoToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.GrupoToolStripMenuItem.Text = "Pl&ano Referencial..."
        '
        'LoteToolStripMenuItem
        '
        Me.LoteToolStripMenuItem.Name = "LoteToolStripMenuItem"
        Me.LoteToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.LoteToolStripMenuItem.Text = "&Lote..."
        '
        'HistóricoToolStripMenuItem
        '
        Me.HistóricoToolStripMenuItem.Name = "HistóricoToolStripMenuItem"
        Me.HistóricoToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.HistóricoToolStripMenuItem.Text = "&Histórico..."
        '
        'PlanoDeCódigosDemonstrativosToolStripMenuItem
        '
        Me.PlanoDeCódigosDemonstrativosToolStripMenuItem.Name = "PlanoDeCódigosDemonstrativosToolStripMenuItem"
        Me.PlanoDeCódigosDemonstrativosToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.PlanoDeCódigosDemonstrativosToolStripMenuItem.Text = "Plano de Códigos &Demonstrativos..."
        '
        'menuContabilizacaoToolStripMenuItem
        '
        Me.menuContabilizacaoToolStripMenuItem.Name = "menuContabilizacaoToolStripMenuItem"
        Me.menuContabilizacaoToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.menuContabilizacaoToolStripMenuItem.Text = "Contabilização..."
        '
        'TransfParaAtividadeToolStripMenuItem
        '
        Me.TransfParaAtividadeToolStripMenuItem.Name = "TransfParaAtividadeToolStripMenuItem"
        Me.TransfParaAtividadeToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.TransfParaAtividadeToolStripMenuItem.Text = "Transferência para Atividade..."
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(259, 6)
        '
        'EmpresaToolStripMenuItem
        '
        Me.EmpresaToolStripMenuItem.Name = "EmpresaToolStripMenuItem"
        Me.EmpresaToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.EmpresaToolStripMenuItem.Text = "Empresa..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(259, 6)
        '
        'UsuáriosToolStripMenuItem
        '
        Me.UsuáriosToolStripMenuItem.Name = "UsuáriosToolStripMenuItem"
        Me.UsuáriosToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.UsuáriosToolStripMenuItem.Text = "&Usuários..."
        '
        'PermissãoDeMenusToolStripMenuItem
        '
        Me.PermissãoDeMenusToolStripMenuItem.Name = "PermissãoDeMenusToolStripMenuItem"
        Me.PermissãoDeMenusToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.PermissãoDeMenusToolStripMenuItem.Text = "&Permissão de Menus..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(259, 6)
        '
        'SairToolStripMenuItem
        '
        Me.SairToolStripMenuItem.Name = "SairToolStripMenuItem"
        Me.SairToolStripMenuItem.Size = New System.Drawing.Size(262, 22)
        Me.SairToolStripMenuItem.Text = "Sai&r"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LançamentoPartidaSimplesToolStripMenuItem, Me.LançamentoPartidaDuplaToolStripMenuItem, Me.ExclusãoDeLançamentosToolStripMenuItem, Me.TransferênciaParaAtividadesToolStripMenuItem, Me.ToolStripSeparator9, Me.EncerramentoAnualToolStripMenuItem, Me.ToolStripSeparator6, Me.ManutençãoDaPosiçãoMensalToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(99, 20)
        Me.ToolStripMenuItem1.Text = "Movimentação"
        '
        'LançamentoPartidaSimplesToolStripMenuItem
        '
        Me.LançamentoPartidaSimplesToolStripMenuItem.Name = "LançamentoPartidaSimplesToolStripMenuItem"
        Me.LançamentoPartidaSimplesToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.LançamentoPartidaSimplesToolStripMenuItem.Text = "&Lançamento partida Simples..."
        '
        'LançamentoPartidaDuplaToolStripMenuItem
        '
        Me.LançamentoPartidaDuplaToolStripMenuItem.Name = "LançamentoPartidaDuplaToolStripMenuItem"
        Me.LançamentoPartidaDuplaToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.LançamentoPartidaDuplaToolStripMenuItem.Text = "Lançamento partida &Dupla..."
        '
        'ExclusãoDeLançamentosToolStripMenuItem
        '
        Me.ExclusãoDeLançamentosToolStripMenuItem.Name = "ExclusãoDeLançamentosToolStripMenuItem"
        Me.ExclusãoDeLançamentosToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.ExclusãoDeLançamentosToolStripMenuItem.Text = "&Exclusão de Lançamentos..."
        '
        'TransferênciaParaAtividadesToolStripMenuItem
        '
        Me.TransferênciaParaAtividadesToolStripMenuItem.Name = "TransferênciaParaAtividadesToolStripMenuItem"
        Me.TransferênciaParaAtividadesToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.TransferênciaParaAtividadesToolStripMenuItem.Text = "&Transferência para Atividades..."
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(248, 6)
        '
        'EncerramentoAnualToolStripMenuItem
        '
        Me.EncerramentoAnualToolStripMenuItem.Name = "EncerramentoAnualToolStripMenuItem"
        Me.EncerramentoAnualToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.EncerramentoAnualToolStripMenuItem.Text = "&Encerramento Anual..."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(248, 6)
        '
        'ManutençãoDaPosiçãoMensalToolStripMenuItem
        '
        Me.ManutençãoDaPosiçãoMensalToolStripMenuItem.Name = "ManutençãoDaPosiçãoMensalToolStripMenuItem"
        Me.ManutençãoDaPosiçãoMensalToolStripMenuItem.Size = New System.Drawing.Size(251, 22)
        Me.ManutençãoDaPosiçãoMensalToolStripMenuItem.Text = "Manutenção da Posição Mensal..."
        '
        'ExportaçãoToolStripMenuItem
        '
        Me.ExportaçãoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SPEDToolStripMenuItem, Me.BMPToolStripMenuItem1})
        Me.ExportaçãoToolStripMenuItem.Name = "ExportaçãoToolStripMenuItem"
        Me.ExportaçãoToolStripMenuItem.Size = New System.Drawing.Size(77, 20)
        Me.ExportaçãoToolStripMenuItem.Text = "E&xportação"
        '
        'SPEDToolStripMenuItem
        '
        Me.SPEDToolStripMenuItem.Name = "SPEDToolStripMenuItem"
        Me.SPEDToolStripMenuItem.Size = New System.Drawing.Size(108, 22)
        Me.SPEDToolStripMenuItem.Text = "&ECD..."
        '
        'BMPToolStripMenuItem1
        '
        Me.BMPToolStripMenuItem1.Enabled = False
        Me.BMPToolStripMenuItem1.Name = "BMPToolStripMenuItem1"
        Me.BMPToolStripMenuItem1.Size = New System.Drawing.Size(108, 22)
        Me.BMPToolStripMenuItem1.Text = "&BMP..."
        Me.BMPToolStripMenuItem1.Visible = False
        '
        'ImportaçãoToolStripMenuItem
        '
        Me.ImportaçãoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PlanilhaDeLançamentosToolStripMenuItem, Me.ArquivoDeLançamentosToolStripMenuItem})
        Me.ImportaçãoToolStripMenuItem.Name = "ImportaçãoToolStripMenuItem"
        Me.ImportaçãoToolStripMenuItem.Size = New System.Drawing.Size(80, 20)
        Me.ImportaçãoToolStripMenuItem.Text = "&Importação"
        '
        'PlanilhaDeLançamentosToolStripMenuItem
        '
        Me.PlanilhaDeLançamentosToolStripMenuItem.Image = My.Resources.Resources.link_icon_excel_16x16
        Me.PlanilhaDeLançamentosToolStripMenuItem.Name = "PlanilhaDeLançamentosToolStripMenuItem"
        Me.PlanilhaDeLançamentosToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.PlanilhaDeLançamentosToolStripMenuItem.Text = "Planilha de Lançamentos..."
        '
        'ArquivoDeLançamentosToolStripMenuItem
        '
        Me.ArquivoDeLançamentosToolStripMenuItem.Name = "ArquivoDeLançamentosToolStripMenuItem"
        Me.ArquivoDeLançamentosToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
        Me.ArquivoDeLançamentosToolStripMenuItem.Text = "Arquivo de Lançamentos..."
        '
        'MenuRelatorios
        '
        Me.MenuRelatorios.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuRelatoriosBmp, Me.MenuRelatoriosRazao, Me.MenuRelatoriosDiario, Me.BPBalançoPatrimonialToolStripMenuItem, Me.DREDemonstraçãoDeResultadoDoExercícioToolStripMenuItem, Me.DMPLDemonstraçãoDeMutaçãoDoPatrimônioLíquidoToolStripMenuItem, Me.menuConciliacaoContabilToolStripMenuItem, Me.MenuRelatoriosSeparador1, Me.MenuRelatoriosTransferenciaParaAtividades, Me.MenuRelatoriosSeparador2, Me.MenuRelatoriosCadastrais})
        Me.MenuRelatorios.Name = "MenuRelatorios"
        Me.MenuRelatorios.Size = New System.Drawing.Size(71, 20)
        Me.MenuRelatorios.Text = "&Relatórios"
        '
        'MenuRelatoriosBmp
        '
        Me.MenuRelatoriosBmp.Name = "MenuRelatoriosBmp"
        Me.MenuRelatoriosBmp.Size = New System.Drawing.Size(391, 22)
        Me.MenuRelatoriosBmp.Text = "&BMP"
        '
        'MenuRelatoriosRazao
        '
        Me.MenuRelatoriosRazao.Name = "MenuRelatoriosRazao"
        Me.MenuRelatoriosRazao.Size = New System.Drawing.Size(391, 22)
        Me.MenuRelatoriosRazao.Text = "&Razão..."
        '
        'MenuRelatoriosDiario
        '
        Me.MenuRelatoriosDiario.Name = "MenuRelatoriosDiario"
        Me.MenuRelatoriosDiario.Size = New System.Drawing.Size(391, 22)
        Me.MenuRelatoriosDiario.Text = "&Diário..."
        '
        'BPBalançoPatrimonialToolStripMenuItem
        '
        Me.BPBalançoPatrimonialToolStripMenuItem.Name = "BPBalançoPatrimonialToolStripMenuItem"
        Me.BPBalançoPatrimonialToolStripMenuItem.Size = New System.Drawing.Size(391, 22)
        Me.BPBalançoPatrimonialToolStripMenuItem.Text = "BP - Balanço &Patrimonial..."
        '
        'DREDemonstraçãoDeResultadoDoExercícioToolStripMenuItem
        '
        Me.DREDemonstraçãoDeResultadoDoExercícioToolStripMenuItem.Name = "DREDemonstraçãoDeResultadoDoExercícioToolStripMenuItem"
        Me.DREDemonstraçãoDeResultadoDoExercícioToolStripMenuItem.Size = New System.Drawing.Size(391, 22)
        Me.DREDemonstraçãoDeResultadoDoExercícioToolStripMenuItem.Text = "DRE - D&emonstração de Resultado do Exercício..."
        '
        'DMPLDemonstraçãoDeMutaçãoDoPatrimônioLíquidoToolStripMenuItem
        '
        Me.DMPLDemonstraçãoDeMutaçãoDoPatrimônioLíquidoToolStripMenuItem.Name = "DMPLDemonstraçãoDeMutaçãoDoPatrimônioLíquidoToolStripMenuItem"
        Me.DMPLDemonstraçãoDeMutaçãoDoPatrimônioLíquidoToolStripMenuItem.Size = New System.Drawing.Size(391, 22)
        Me.DMPLDemonstraçãoDeMutaçãoDoPatrimônioLíquidoToolStripMenuItem.Text = "DMPL - De&monstração de Mutação do Patrimônio Líquido..."
        '
        'menuConciliacaoContabilToolStripMenuItem
        '
        Me.menuConciliacaoContabilToolStripMenuItem.Name = "menuConciliacaoContabilToolStripMenuItem"
        Me.menuConciliacaoContabilToolStripMenuItem.Size = New System.Drawing.Size(391, 22)
        Me.menuConciliacaoContabilToolStripMenuItem.Text = "Conciliação Contábil"
        '
        'MenuRelatoriosSeparador1
        '
        Me.MenuRelatoriosSeparador1.Name = "MenuRelatoriosSeparador1"
        Me.MenuRelatoriosSeparador1.Size = New System.Drawing.Size(388, 6)
        '
        'MenuRelatoriosTransferenciaParaAtividades
        '
        Me.MenuRelatoriosTransferenciaParaAtividades.Name = "MenuRelatoriosTransferenciaParaAtividades"
        Me.MenuRelatoriosTransferenciaParaAtividades.Size = New System.Drawing.Size(391, 22)
        Me.MenuRelatoriosTransferenciaParaAtividades.Text = "Transferência para Atividades..."
        '
        'MenuRelatoriosSeparador2
        '
        Me.MenuRelatoriosSeparador2.Name = "MenuRelatoriosSeparador2"
        Me.MenuRelatoriosSeparador2.Size = New System.Drawing.Size(388, 6)
        '
        'MenuRelatoriosCadastrais
        '
        Me.MenuRelatoriosCadastrais.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuRelatoriosCadastraisPlanoDeContas})
        Me.MenuRelatoriosCadastrais.Name = "MenuRelatoriosCadastrais"
        Me.MenuRelatoriosCadastrais.Size = New System.Drawing.Size(391, 22)
        Me.MenuRelatoriosCadastrais.Text = "Cadastrais"
        '
        'MenuRelatoriosCadastraisPlanoDeContas
        '
        Me.MenuRelatoriosCadastraisPlanoDeContas.Name = "MenuRelatoriosCadastraisPlanoDeContas"
        Me.MenuRelatoriosCadastraisPlanoDeContas.Size = New System.Drawing.Size(169, 22)
        Me.MenuRelatoriosCadastraisPlanoDeContas.Text = "&Plano de Contas..."
        '
        'FerramentasToolStripMenuItem1
        '
        Me.FerramentasToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfiguraçõesToolStripMenuItem, Me.ConfiguraçõesDeProxyToolStripMenuItem, Me.ToolStripSeparator4, Me.AtualizarPrédefiniçõesToolStripMenuItem, Me.ToolStripSeparator2, Me.TrocarDeUsuárioToolStripMenuItem1, Me.TrocarEmpresaToolStripMenuItem, Me.ErrosToolStripMenuItem, Me.BancoDeDadosToolStripMenuItem})
        Me.FerramentasToolStripMenuItem1.Name = "FerramentasToolStripMenuItem1"
        Me.FerramentasToolStripMenuItem1.Size = New System.Drawing.Size(84, 20)
        Me.FerramentasToolStripMenuItem1.Text = "F&erramentas"
        '
        'ConfiguraçõesToolStripMenuItem
        '
        Me.ConfiguraçõesToolStripMenuItem.Name = "ConfiguraçõesToolStripMenuItem"
        Me.ConfiguraçõesToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.ConfiguraçõesToolStripMenuItem.Text = "C&onfigurações..."
        '
        'ConfiguraçõesDeProxyToolStripMenuItem
        '
        Me.ConfiguraçõesDeProxyToolStripMenuItem.Name = "ConfiguraçõesDeProxyToolStripMenuItem"
        Me.ConfiguraçõesDeProxyToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.ConfiguraçõesDeProxyToolStripMenuItem.Text = "Configurações de Proxy..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(205, 6)
        '
        'AtualizarPrédefiniçõesToolStripMenuItem
        '
        Me.AtualizarPrédefiniçõesToolStripMenuItem.Image = My.Resources.Resources.process1
        Me.AtualizarPrédefiniçõesToolStripMenuItem.Name = "AtualizarPrédefiniçõesToolStripMenuItem"
        Me.AtualizarPrédefiniçõesToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.AtualizarPrédefiniçõesToolStripMenuItem.Text = "&Atualizar Pré-definições..."
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(205, 6)
        '
        'TrocarDeUsuárioToolStripMenuItem1
        '
        Me.TrocarDeUsuárioToolStripMenuItem1.Name = "TrocarDeUsuárioToolStripMenuItem1"
        Me.TrocarDeUsuárioToolStripMenuItem1.Size = New System.Drawing.Size(208, 22)
        Me.TrocarDeUsuárioToolStripMenuItem1.Text = "&Trocar de Usuário..."
        '
        'TrocarEmpresaToolStripMenuItem
        '
        Me.TrocarEmpresaToolStripMenuItem.Name = "TrocarEmpresaToolStripMenuItem"
        Me.TrocarEmpresaToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F12
        Me.TrocarEmpresaToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.TrocarEmpresaToolStripMenuItem.Text = "Trocar &Empresa..."
        '
        'ErrosToolStripMenuItem
        '
        Me.ErrosToolStripMenuItem.Image = My.Resources.Resources.remove1
        Me.ErrosToolStripMenuItem.Name = "ErrosToolStripMenuItem"
        Me.ErrosToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.ErrosToolStripMenuItem.Text = "&Erros..."
        '
        'BancoDeDadosToolStripMenuItem
        '
        Me.BancoDeDadosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfigurarConexãoToolStripMenuItem, Me.ToolStripSeparator8, Me.CriarBackupToolStripMenuItem, Me.RestaurarBackupToolStripMenuItem})
        Me.BancoDeDadosToolStripMenuItem.Image = My.Resources.Resources.database
        Me.BancoDeDadosToolStripMenuItem.Name = "BancoDeDadosToolStripMenuItem"
        Me.BancoDeDadosToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.BancoDeDadosToolStripMenuItem.Text = "&Banco de Dados"
        '
        'ConfigurarConexãoToolStripMenuItem
        '
        Me.ConfigurarConexãoToolStripMenuItem.Name = "ConfigurarConexãoToolStripMenuItem"
        Me.ConfigurarConexãoToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.ConfigurarConexãoToolStripMenuItem.Text = "C&onfigurar Conexão..."
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(186, 6)
        '
        'CriarBackupToolStripMenuItem
        '
        Me.CriarBackupToolStripMenuItem.Name = "CriarBackupToolStripMenuItem"
        Me.CriarBackupToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.CriarBackupToolStripMenuItem.Text = "Cri&ar Backup..."
        '
        'RestaurarBackupToolStripMenuItem
        '
        Me.RestaurarBackupToolStripMenuItem.Name = "RestaurarBackupToolStripMenuItem"
        Me.RestaurarBackupToolStripMenuItem.Size = New System.Drawing.Size(189, 22)
        Me.RestaurarBackupToolStripMenuItem.Text = "&Restaurar Backup..."
        '
        'Contabilidade2014ToolStripMenuItem
        '
        Me.Contabilidade2014ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RelatóriosToolStripMenuItem})
        Me.Contabilidade2014ToolStripMenuItem.Name = "Contabilidade2014ToolStripMenuItem"
        Me.Contabilidade2014ToolStripMenuItem.Size = New System.Drawing.Size(120, 20)
        Me.Contabilidade2014ToolStripMenuItem.Text = "Contabilidade 2014"
        '
        'RelatóriosToolStripMenuItem
        '
        Me.RelatóriosToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FornecedoresÀPagarToolStripMenuItem})
        Me.RelatóriosToolStripMenuItem.Name = "RelatóriosToolStripMenuItem"
        Me.RelatóriosToolStripMenuItem.Size = New System.Drawing.Size(126, 22)
        Me.RelatóriosToolStripMenuItem.Text = "&Relatórios"
        '
        'FornecedoresÀPagarToolStripMenuItem
        '
        Me.FornecedoresÀPagarToolStripMenuItem.Name = "FornecedoresÀPagarToolStripMenuItem"
        Me.FornecedoresÀPagarToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
        Me.FornecedoresÀPagarToolStripMenuItem.Text = "Fornecedores à Pagar..."
        '
        'FerramentasToolStripMenuItem
        '
        Me.FerramentasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.VerificarAtualizaçõesToolStripMenuItem, Me.ToolStripSeparator12, Me.MenuAjudaSolicitarAssistenciaRemota})
        Me.FerramentasToolStripMenuItem.Name = "FerramentasToolStripMenuItem"
        Me.FerramentasToolStripMenuItem.Size = New System.Drawing.Size(50, 20)
        Me.FerramentasToolStripMenuItem.Text = "&Ajuda"
        '
        'VerificarAtualizaçõesToolStripMenuItem
        '
        Me.VerificarAtualizaçõesToolStripMenuItem.Name = "VerificarAtualizaçõesToolStripMenuItem"
        Me.VerificarAtualizaçõesToolStripMenuItem.Size = New System.Drawing.Size(230, 22)
        Me.VerificarAtualizaçõesToolStripMenuItem.Text = "Verificar Atualizações..."
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(227, 6)
        '
        'MenuAjudaSolicitarAssistenciaRemota
        '
        Me.MenuAjudaSolicitarAssistenciaRemota.Name = "MenuAjudaSolicitarAssistenciaRemota"
        Me.MenuAjudaSolicitarAssistenciaRemota.Size = New System.Drawing.Size(230, 22)
        Me.MenuAjudaSolicitarAssistenciaRemota.Text = "Solicitar Assistência Remota..."
        '
        'MenuManutencao
        '
        Me.MenuManutencao.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GerarUpdatedatToolStripMenuItem, Me.ConversãoContabwToolStripMenuItem, Me.PlanoDeContasEPCReferencialToolStripMenuItem, Me.PesquisaDifDebCredToolStripMenuItem, Me.TestesToolStripMenuItem, Me.VerificaçãoPlanoDeContasToolStripMenuItem, Me.BalanceteV2ToolStripMenuItem, Me.ToolStripSeparator11, Me.MenuFerramentasAtualizarEstruturaPadraoDosMenus, Me.ToolStripMenuItem2, Me.ToolStripSeparator13, Me.ManutençãoContasECDToolStripMenuItem, Me.LimparEOtimizarTabelasToolStripMenuItem, Me.ToolStripSeparator14, Me.RelSaldoDasContasToolStripMenuItem})
        Me.MenuManutencao.Name = "MenuManutencao"
        Me.MenuManutencao.Size = New System.Drawing.Size(118, 20)
        Me.MenuManutencao.Text = "<MANUTENÇÃO>"
        '
        'GerarUpdatedatToolStripMenuItem
        '
        Me.GerarUpdatedatToolStripMenuItem.Name = "GerarUpdatedatToolStripMenuItem"
        Me.GerarUpdatedatToolStripMenuItem.Size = New System.Drawing.Size(280, 22)
        Me.GerarUpdatedatToolStripMenuItem.Text = "&Gerar update.dat"
        '
        'ConversãoContabwToolStripMenuItem
        '
        Me.ConversãoContabwToolStripMenuItem.Name = "ConversãoContabwToolStripMenuItem"
        Me.ConversãoContabwToolStripMenuItem.Size = New System.Drawing.Size(280, 22)
        Me.ConversãoContabwToolStripMenuItem.Text = "Importação Contab"
        '
        'PlanoDeContasEPCReferencialToolStripMenuItem
        '
        Me.PlanoDeContasEPCReferencialToolStripMenuItem.Name = "PlanoDeContasEPCReferencialToolStripMenuItem"
        Me.PlanoDeContasEPCReferencialToolStripMenuItem.Size = New System.Drawing.Size(280, 22)
        Me.PlanoDeContasEPCReferencialToolStripMenuItem.Text = "Plano de Contas e PC Referencial..."
        '
        'PesquisaDifDebCredToolStripMenuItem
        '
        Me.PesquisaDifDebCredToolStripMenuItem.Name = "PesquisaDifDebCredToolStripMenuItem"
        Me.PesquisaDifDebCredToolStripMenuItem.Size = New System.Drawing.Size(280, 22)
        Me.PesquisaDifDebCredToolStripMenuItem.Text = "&Pesquisa Dif Deb/Cred..."
        '
        'TestesToolStripMenuItem
        '
        Me.TestesToolStripMenuItem.Name = "TestesToolStripMenuItem"
        Me.TestesToolStripMenuItem.Size = New System.Drawing.Size(280, 22)
        Me.TestesToolStripMenuItem.Text = "Testes..."
        '
        'VerificaçãoPlanoDeContasToolStripMenuItem
        '
        Me.VerificaçãoPlanoDeContasToolStripMenuItem.Name = "VerificaçãoPlanoDeContasToolStripMenuItem"
        Me.VerificaçãoPlanoDeContasToolStripMenuItem.Size = New System.Drawing.Size(280, 22)
        Me.VerificaçãoPlanoDeContasToolStripMenuItem.Text = "Verificação plano de contas..."
        '
        'BalanceteV2ToolStripMenuItem
        '
        Me.BalanceteV2ToolStripMenuItem.Name = "BalanceteV2ToolStripMenuItem"
        Me.BalanceteV2ToolStripMenuItem.Size = New System.Drawing.Size(280, 22)
        Me.BalanceteV2ToolStripMenuItem.Text = "Balancete v2..."
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(277, 6)
        '
        'MenuFerramentasAtualizarEstruturaPadraoDosMenus
        '
        Me.MenuFerramentasAtualizarEstruturaPadraoDosMenus.Name = "MenuFerramentasAtualizarEstruturaPadraoDosMenus"
        Me.MenuFerramentasAtualizarEstruturaPadraoDosMenus.Size = New System.Drawing.Size(280, 22)
        Me.MenuFerramentasAtualizarEstruturaPadraoDosMenus.Text = "Atualizar estrutura padrão dos menus..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Image = My.Resources.Resources.link_icon_excel_16x16
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(280, 22)
        Me.ToolStripMenuItem2.Text = "Importação Tabela Excel..."
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(277, 6)
        '
        'ManutençãoContasECDToolStripMenuItem
        '
        Me.ManutençãoContasECDToolStripMenuItem.Name = "ManutençãoContasECDToolStripMenuItem"
        Me.ManutençãoContasECDToolStripMenuItem.Size = New System.Drawing.Size(280, 22)
        Me.ManutençãoContasECDToolStripMenuItem.Text = "Manutenção contas ECD..."
        '
        'LimparEOtimizarTabelasToolStripMenuItem
        '
        Me.LimparEOtimizarTabelasToolStripMenuItem.Name = "LimparEOtimizarTabelasToolStripMenuItem"
        Me.LimparEOtimizarTabelasToolStripMenuItem.Size = New System.Drawing.Size(280, 22)
        Me.LimparEOtimizarTabelasToolStripMenuItem.Text = "Limpar e otimizar tabelas..."
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(48, 48)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btLanctoPartidaSimples, Me.brLanctoPartidaDupla, Me.ToolStripSeparator5, Me.btRelBalancete, Me.btRelRazao, Me.btRelDiario, Me.ToolStripSeparator7, Me.btPesquisar, Me.btPesquisarPlanoContas})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1074, 55)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btLanctoPartidaSimples
        '
        Me.btLanctoPartidaSimples.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btLanctoPartidaSimples.Image = CType(resources.GetObject("btLanctoPartidaSimples.Image"), System.Drawing.Image)
        Me.btLanctoPartidaSimples.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btLanctoPartidaSimples.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btLanctoPartidaSimples.Name = "btLanctoPartidaSimples"
        Me.btLanctoPartidaSimples.Size = New System.Drawing.Size(52, 52)
        Me.btLanctoPartidaSimples.ToolTipText = "Lançamento de Partida Simples"
        '
        'brLanctoPartidaDupla
        '
        Me.brLanctoPartidaDupla.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.brLanctoPartidaDupla.Image = CType(resources.GetObject("brLanctoPartidaDupla.Image"), System.Drawing.Image)
        Me.brLanctoPartidaDupla.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.brLanctoPartidaDupla.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.brLanctoPartidaDupla.Name = "brLanctoPartidaDupla"
        Me.brLanctoPartidaDupla.Size = New System.Drawing.Size(52, 52)
        Me.brLanctoPartidaDupla.ToolTipText = "Lançamento de Partida Dupla"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 55)
        '
        'btRelBalancete
        '
        Me.btRelBalancete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btRelBalancete.Image = CType(resources.GetObject("btRelBalancete.Image"), System.Drawing.Image)
        Me.btRelBalancete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btRelBalancete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btRelBalancete.Name = "btRelBalancete"
        Me.btRelBalancete.Size = New System.Drawing.Size(52, 52)
        Me.btRelBalancete.ToolTipText = "Relatório Balancete"
        '
        'btRelRazao
        '
        Me.btRelRazao.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btRelRazao.Image = CType(resources.GetObject("btRelRazao.Image"), System.Drawing.Image)
        Me.btRelRazao.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btRelRazao.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btRelRazao.Name = "btRelRazao"
        Me.btRelRazao.Size = New System.Drawing.Size(52, 52)
        Me.btRelRazao.ToolTipText = "Relatório Razão"
        '
        'btRelDiario
        '
        Me.btRelDiario.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btRelDiario.Image = CType(resources.GetObject("btRelDiario.Image"), System.Drawing.Image)
        Me.btRelDiario.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btRelDiario.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btRelDiario.Name = "btRelDiario"
        Me.btRelDiario.Size = New System.Drawing.Size(52, 52)
        Me.btRelDiario.ToolTipText = "Relatório Diário"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 55)
        '
        'btPesquisar
        '
        Me.btPesquisar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btPesquisar.Image = CType(resources.GetObject("btPesquisar.Image"), System.Drawing.Image)
        Me.btPesquisar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPesquisar.Name = "btPesquisar"
        Me.btPesquisar.Size = New System.Drawing.Size(52, 52)
        Me.btPesquisar.Text = "Localizar Lançamento"
        '
        'btPesquisarPlanoContas
        '
        Me.btPesquisarPlanoContas.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btPesquisarPlanoContas.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btPesquisarPlanoContas.Image = CType(resources.GetObject("btPesquisarPlanoContas.Image"), System.Drawing.Image)
        Me.btPesquisarPlanoContas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPesquisarPlanoContas.Name = "btPesquisarPlanoContas"
        Me.btPesquisarPlanoContas.Size = New System.Drawing.Size(52, 52)
        Me.btPesquisarPlanoContas.Text = "Pesquisar Plano de Contas"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.labelHost, Me.labelHostname, Me.labelSeparador1, Me.labelUsuario, Me.labelUsername, Me.labelSeparador2, Me.labelEmpresa, Me.labelNomeEmpresa, Me.labelSeparador3, Me.labelMesAberto, Me.labelMesAbertoValor, Me.labelSeparador5, Me.labelVersao, Me.labelNumeroVersao})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 540)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.StatusStrip1.Size = New System.Drawing.Size(1074, 22)
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'labelHost
        '
        Me.labelHost.Name = "labelHost"
        Me.labelHost.Size = New System.Drawing.Size(94, 17)
        Me.labelHost.Text = "Servidor MySQL:"
        '
        'labelHostname
        '
        Me.labelHostname.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.labelHostname.Name = "labelHostname"
        Me.labelHostname.Size = New System.Drawing.Size(12, 17)
        Me.labelHostname.Text = "-"
        '
        'labelSeparador1
        '
        Me.labelSeparador1.Name = "labelSeparador1"
        Me.labelSeparador1.Size = New System.Drawing.Size(22, 17)
        Me.labelSeparador1.Text = "     "
        '
        'labelUsuario
        '
        Me.labelUsuario.Name = "labelUsuario"
        Me.labelUsuario.Size = New System.Drawing.Size(50, 17)
        Me.labelUsuario.Text = "Usuário:"
        '
        'labelUsername
        '
        Me.labelUsername.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.labelUsername.Name = "labelUsername"
        Me.labelUsername.Size = New System.Drawing.Size(12, 17)
        Me.labelUsername.Text = "-"
        '
        'labelSeparador2
        '
        Me.labelSeparador2.Name = "labelSeparador2"
        Me.labelSeparador2.Size = New System.Drawing.Size(22, 17)
        Me.labelSeparador2.Text = "     "
        '
        'labelEmpresa
        '
        Me.labelEmpresa.Name = "labelEmpresa"
        Me.labelEmpresa.Size = New System.Drawing.Size(55, 17)
        Me.labelEmpresa.Text = "Empresa:"
        '
        'labelNomeEmpresa
        '
        Me.labelNomeEmpresa.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.labelNomeEmpresa.Name = "labelNomeEmpresa"
        Me.labelNomeEmpresa.Size = New System.Drawing.Size(12, 17)
        Me.labelNomeEmpresa.Text = "-"
        '
        'labelSeparador3
        '
        Me.labelSeparador3.Name = "labelSeparador3"
        Me.labelSeparador3.Size = New System.Drawing.Size(22, 17)
        Me.labelSeparador3.Text = "     "
        '
        'labelMesAberto
        '
        Me.labelMesAberto.Name = "labelMesAberto"
        Me.labelMesAberto.Size = New System.Drawing.Size(71, 17)
        Me.labelMesAberto.Text = "Mês Aberto:"
        '
        'labelMesAbertoValor
        '
        Me.labelMesAbertoValor.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.labelMesAbertoValor.Name = "labelMesAbertoValor"
        Me.labelMesAbertoValor.Size = New System.Drawing.Size(12, 17)
        Me.labelMesAbertoValor.Text = "-"
        '
        'labelSeparador5
        '
        Me.labelSeparador5.Name = "labelSeparador5"
        Me.labelSeparador5.Size = New System.Drawing.Size(617, 17)
        Me.labelSeparador5.Spring = True
        Me.labelSeparador5.Text = "     "
        '
        'labelVersao
        '
        Me.labelVersao.Name = "labelVersao"
        Me.labelVersao.Size = New System.Drawing.Size(44, 17)
        Me.labelVersao.Text = "Versão:"
        '
        'labelNumeroVersao
        '
        Me.labelNumeroVersao.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labelNumeroVersao.Name = "labelNumeroVersao"
        Me.labelNumeroVersao.Size = New System.Drawing.Size(12, 17)
        Me.labelNumeroVersao.Text = "-"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(277, 6)
        '
        'RelSaldoDasContasToolStripMenuItem
        '
        Me.RelSaldoDasContasToolStripMenuItem.Name = "RelSaldoDasContasToolStripMenuItem"
        Me.RelSaldoDasContasToolStripMenuItem.Size = New System.Drawing.Size(280, 22)
        Me.RelSaldoDasContasToolStripMenuItem.Text = "Rel. Saldo das Contas..."
        '
        'frmPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1074, 562)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.menuPrincipal)
        Me.DoubleBuffered = True
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.menuPrincipal
        Me.Name = "frmPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CTB.NET - Módulo de Contabilidade"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.menuPrincipal.ResumeLayout(False)
        Me.menuPrincipal.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents menuPrincipal As MenuStripEx
    Friend WithEvents ToolStrip1 As ToolStripEx
    Friend WithEvents TimerCheckUpdate As System.Windows.Forms.Timer
    Friend WithEvents MenuManutencao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GerarUpdatedatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FerramentasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VerificarAtualizaçõesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FerramentasToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrocarDeUsuárioToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CadastrosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UsuáriosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PermissãoDeMenusToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SairToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportaçãoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SPEDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfiguraçõesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TrocarEmpresaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HistóricoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LançamentoPartidaSimplesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btLanctoPartidaSimples As System.Windows.Forms.ToolStripButton
    Friend WithEvents brLanctoPartidaDupla As System.Windows.Forms.ToolStripButton
    Friend WithEvents PlanoDeContasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GrupoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImportaçãoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LançamentoPartidaDuplaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConversãoContabwToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Contabilidade2014ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RelatóriosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FornecedoresÀPagarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PlanilhaDeLançamentosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents labelHost As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelHostname As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelSeparador1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelUsuario As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelUsername As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelSeparador2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelEmpresa As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelNomeEmpresa As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelSeparador3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelMesAberto As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelMesAbertoValor As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelSeparador5 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelVersao As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents labelNumeroVersao As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MenuRelatorios As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuRelatoriosBmp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btRelBalancete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btRelRazao As System.Windows.Forms.ToolStripButton
    Friend WithEvents TestesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuRelatoriosRazao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuRelatoriosDiario As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btRelDiario As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ManutençãoDaPosiçãoMensalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BMPToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExclusãoDeLançamentosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BancoDeDadosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigurarConexãoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As ToolStripSeparator
    Friend WithEvents CriarBackupToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents RestaurarBackupToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MenuRelatoriosSeparador1 As ToolStripSeparator
    Friend WithEvents MenuRelatoriosCadastrais As ToolStripMenuItem
    Friend WithEvents MenuRelatoriosCadastraisPlanoDeContas As ToolStripMenuItem
    Friend WithEvents TransferênciaParaAtividadesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ArquivoDeLançamentosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ErrosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btPesquisar As ToolStripButton
    Friend WithEvents btPesquisarPlanoContas As System.Windows.Forms.ToolStripButton
    Friend WithEvents ConfiguraçõesDeProxyToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PlanoDeContasEPCReferencialToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PesquisaDifDebCredToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents VerificaçãoPlanoDeContasToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents MenuRelatoriosTransferenciaParaAtividades As ToolStripMenuItem
    Friend WithEvents MenuRelatoriosSeparador2 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents AtualizarPrédefiniçõesToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As ToolStripSeparator
    Friend WithEvents EncerramentoAnualToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As ToolStripSeparator
    Friend WithEvents EmpresaToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BalanceteV2ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As ToolStripSeparator
    Friend WithEvents MenuFerramentasAtualizarEstruturaPadraoDosMenus As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As ToolStripSeparator
    Friend WithEvents MenuAjudaSolicitarAssistenciaRemota As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ManutençãoContasECDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LimparEOtimizarTabelasToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents PlanoDeCódigosDemonstrativosToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents BPBalançoPatrimonialToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DREDemonstraçãoDeResultadoDoExercícioToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DMPLDemonstraçãoDeMutaçãoDoPatrimônioLíquidoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents menuContabilizacaoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents menuConciliacaoContabilToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents TransfParaAtividadeToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As ToolStripSeparator
    Friend WithEvents RelSaldoDasContasToolStripMenuItem As ToolStripMenuItem
End Class
