<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroPlanoContasDemonstrativo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCadastroPlanoContasDemonstrativo))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtCodigoString = New System.Windows.Forms.TextBox
        Me.btLimpar = New System.Windows.Forms.Button
        Me.btLocalizar = New System.Windows.Forms.Button
        Me.txtCalculo = New System.Windows.Forms.TextBox
        Me.rdoDMPL = New System.Windows.Forms.RadioButton
        Me.rdoDRE = New System.Windows.Forms.RadioButton
        Me.rdoBP = New System.Windows.Forms.RadioButton
        Me.cmbSomatorio = New System.Windows.Forms.ComboBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtDescricao = New System.Windows.Forms.TextBox
        Me.lblTipoConta = New System.Windows.Forms.Label
        Me.lblCalculo = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblCod = New System.Windows.Forms.Label
        Me.lvListaPlanoContasReferencial = New System.Windows.Forms.ListView
        Me.IdConta = New System.Windows.Forms.ColumnHeader
        Me.dsDesc = New System.Windows.Forms.ColumnHeader
        Me.dsSomatorio = New System.Windows.Forms.ColumnHeader
        Me.grpRealizaCalculoGrupo = New System.Windows.Forms.GroupBox
        Me.chkSelecionaTudo = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboContasCalculo = New System.Windows.Forms.ComboBox
        Me.btnCalcular = New System.Windows.Forms.Button
        Me.ToolStrip1 = New CTB.NET.ToolStripEx
        Me.btNovo = New System.Windows.Forms.ToolStripButton
        Me.btSalvar = New System.Windows.Forms.ToolStripButton
        Me.btExcluir = New System.Windows.Forms.ToolStripButton
        Me.btPesquisar = New System.Windows.Forms.ToolStripButton
        Me.btExportar = New System.Windows.Forms.ToolStripButton
        Me.btFechar = New System.Windows.Forms.ToolStripButton
        Me.txtCodigoPrincipal = New System.Windows.Forms.TextBox
        Me.fbd = New System.Windows.Forms.FolderBrowserDialog
        Me.GroupBox1.SuspendLayout()
        Me.grpRealizaCalculoGrupo.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtCodigoString)
        Me.GroupBox1.Controls.Add(Me.btLimpar)
        Me.GroupBox1.Controls.Add(Me.btLocalizar)
        Me.GroupBox1.Controls.Add(Me.txtCalculo)
        Me.GroupBox1.Controls.Add(Me.rdoDMPL)
        Me.GroupBox1.Controls.Add(Me.rdoDRE)
        Me.GroupBox1.Controls.Add(Me.rdoBP)
        Me.GroupBox1.Controls.Add(Me.cmbSomatorio)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtDescricao)
        Me.GroupBox1.Controls.Add(Me.lblTipoConta)
        Me.GroupBox1.Controls.Add(Me.lblCalculo)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.lblCod)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 58)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(595, 218)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Dados"
        '
        'txtCodigoString
        '
        Me.txtCodigoString.AccessibleDescription = "Código do grupo"
        Me.txtCodigoString.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigoString.Location = New System.Drawing.Point(78, 21)
        Me.txtCodigoString.MaxLength = 100
        Me.txtCodigoString.Name = "txtCodigoString"
        Me.txtCodigoString.Size = New System.Drawing.Size(149, 23)
        Me.txtCodigoString.TabIndex = 13
        '
        'btLimpar
        '
        Me.btLimpar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimpar.Image = CType(resources.GetObject("btLimpar.Image"), System.Drawing.Image)
        Me.btLimpar.Location = New System.Drawing.Point(259, 21)
        Me.btLimpar.Name = "btLimpar"
        Me.btLimpar.Size = New System.Drawing.Size(24, 24)
        Me.btLimpar.TabIndex = 12
        Me.btLimpar.TabStop = False
        Me.btLimpar.UseVisualStyleBackColor = True
        '
        'btLocalizar
        '
        Me.btLocalizar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLocalizar.Image = CType(resources.GetObject("btLocalizar.Image"), System.Drawing.Image)
        Me.btLocalizar.Location = New System.Drawing.Point(233, 21)
        Me.btLocalizar.Name = "btLocalizar"
        Me.btLocalizar.Size = New System.Drawing.Size(24, 24)
        Me.btLocalizar.TabIndex = 11
        Me.btLocalizar.TabStop = False
        Me.btLocalizar.UseVisualStyleBackColor = True
        '
        'txtCalculo
        '
        Me.txtCalculo.AccessibleDescription = "Exibe o Calculo dos Grupos"
        Me.txtCalculo.Location = New System.Drawing.Point(78, 110)
        Me.txtCalculo.Multiline = True
        Me.txtCalculo.Name = "txtCalculo"
        Me.txtCalculo.ReadOnly = True
        Me.txtCalculo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtCalculo.Size = New System.Drawing.Size(511, 97)
        Me.txtCalculo.TabIndex = 6
        '
        'rdoDMPL
        '
        Me.rdoDMPL.AutoSize = True
        Me.rdoDMPL.Location = New System.Drawing.Point(204, 80)
        Me.rdoDMPL.Name = "rdoDMPL"
        Me.rdoDMPL.Size = New System.Drawing.Size(58, 19)
        Me.rdoDMPL.TabIndex = 5
        Me.rdoDMPL.Text = "DMPL"
        Me.rdoDMPL.UseVisualStyleBackColor = True
        '
        'rdoDRE
        '
        Me.rdoDRE.AutoSize = True
        Me.rdoDRE.Location = New System.Drawing.Point(137, 80)
        Me.rdoDRE.Name = "rdoDRE"
        Me.rdoDRE.Size = New System.Drawing.Size(48, 19)
        Me.rdoDRE.TabIndex = 4
        Me.rdoDRE.Text = "DRE"
        Me.rdoDRE.UseVisualStyleBackColor = True
        '
        'rdoBP
        '
        Me.rdoBP.AutoSize = True
        Me.rdoBP.Checked = True
        Me.rdoBP.Location = New System.Drawing.Point(78, 80)
        Me.rdoBP.Name = "rdoBP"
        Me.rdoBP.Size = New System.Drawing.Size(40, 19)
        Me.rdoBP.TabIndex = 3
        Me.rdoBP.TabStop = True
        Me.rdoBP.Text = "BP"
        Me.rdoBP.UseVisualStyleBackColor = True
        '
        'cmbSomatorio
        '
        Me.cmbSomatorio.AccessibleDescription = "Somatório"
        Me.cmbSomatorio.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSomatorio.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbSomatorio.FormattingEnabled = True
        Me.cmbSomatorio.Items.AddRange(New Object() {"S", "N"})
        Me.cmbSomatorio.Location = New System.Drawing.Point(375, 21)
        Me.cmbSomatorio.Name = "cmbSomatorio"
        Me.cmbSomatorio.Size = New System.Drawing.Size(49, 23)
        Me.cmbSomatorio.TabIndex = 1
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(308, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 15)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Somatório:"
        '
        'txtDescricao
        '
        Me.txtDescricao.AccessibleDescription = "Descrição"
        Me.txtDescricao.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescricao.Location = New System.Drawing.Point(78, 51)
        Me.txtDescricao.MaxLength = 100
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.Size = New System.Drawing.Size(511, 23)
        Me.txtDescricao.TabIndex = 2
        '
        'lblTipoConta
        '
        Me.lblTipoConta.AutoSize = True
        Me.lblTipoConta.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTipoConta.Location = New System.Drawing.Point(39, 82)
        Me.lblTipoConta.Name = "lblTipoConta"
        Me.lblTipoConta.Size = New System.Drawing.Size(33, 15)
        Me.lblTipoConta.TabIndex = 8
        Me.lblTipoConta.Text = "Tipo:"
        '
        'lblCalculo
        '
        Me.lblCalculo.AutoSize = True
        Me.lblCalculo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCalculo.Location = New System.Drawing.Point(22, 110)
        Me.lblCalculo.Name = "lblCalculo"
        Me.lblCalculo.Size = New System.Drawing.Size(50, 15)
        Me.lblCalculo.TabIndex = 8
        Me.lblCalculo.Text = "Cálculo:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 15)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Descrição:"
        '
        'lblCod
        '
        Me.lblCod.AutoSize = True
        Me.lblCod.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCod.Location = New System.Drawing.Point(30, 25)
        Me.lblCod.Name = "lblCod"
        Me.lblCod.Size = New System.Drawing.Size(49, 15)
        Me.lblCod.TabIndex = 0
        Me.lblCod.Text = "Código:"
        '
        'lvListaPlanoContasReferencial
        '
        Me.lvListaPlanoContasReferencial.AccessibleDescription = "Lista Plano Contas Referencial"
        Me.lvListaPlanoContasReferencial.CheckBoxes = True
        Me.lvListaPlanoContasReferencial.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.IdConta, Me.dsDesc, Me.dsSomatorio})
        Me.lvListaPlanoContasReferencial.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvListaPlanoContasReferencial.FullRowSelect = True
        Me.lvListaPlanoContasReferencial.GridLines = True
        Me.lvListaPlanoContasReferencial.HideSelection = False
        Me.lvListaPlanoContasReferencial.Location = New System.Drawing.Point(6, 68)
        Me.lvListaPlanoContasReferencial.MultiSelect = False
        Me.lvListaPlanoContasReferencial.Name = "lvListaPlanoContasReferencial"
        Me.lvListaPlanoContasReferencial.Size = New System.Drawing.Size(481, 152)
        Me.lvListaPlanoContasReferencial.TabIndex = 7
        Me.lvListaPlanoContasReferencial.UseCompatibleStateImageBehavior = False
        Me.lvListaPlanoContasReferencial.View = System.Windows.Forms.View.Details
        '
        'IdConta
        '
        Me.IdConta.Text = "Código"
        Me.IdConta.Width = 97
        '
        'dsDesc
        '
        Me.dsDesc.Text = "Descrição"
        Me.dsDesc.Width = 305
        '
        'dsSomatorio
        '
        Me.dsSomatorio.Text = "Somatório"
        Me.dsSomatorio.Width = 70
        '
        'grpRealizaCalculoGrupo
        '
        Me.grpRealizaCalculoGrupo.Controls.Add(Me.chkSelecionaTudo)
        Me.grpRealizaCalculoGrupo.Controls.Add(Me.Label3)
        Me.grpRealizaCalculoGrupo.Controls.Add(Me.cboContasCalculo)
        Me.grpRealizaCalculoGrupo.Controls.Add(Me.btnCalcular)
        Me.grpRealizaCalculoGrupo.Controls.Add(Me.lvListaPlanoContasReferencial)
        Me.grpRealizaCalculoGrupo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRealizaCalculoGrupo.Location = New System.Drawing.Point(8, 286)
        Me.grpRealizaCalculoGrupo.Name = "grpRealizaCalculoGrupo"
        Me.grpRealizaCalculoGrupo.Size = New System.Drawing.Size(595, 230)
        Me.grpRealizaCalculoGrupo.TabIndex = 4
        Me.grpRealizaCalculoGrupo.TabStop = False
        Me.grpRealizaCalculoGrupo.Text = "Cálculo"
        '
        'chkSelecionaTudo
        '
        Me.chkSelecionaTudo.AutoSize = True
        Me.chkSelecionaTudo.Enabled = False
        Me.chkSelecionaTudo.Location = New System.Drawing.Point(483, 26)
        Me.chkSelecionaTudo.Name = "chkSelecionaTudo"
        Me.chkSelecionaTudo.Size = New System.Drawing.Size(90, 19)
        Me.chkSelecionaTudo.TabIndex = 20
        Me.chkSelecionaTudo.Text = "Marca Tudo"
        Me.chkSelecionaTudo.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(11, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(123, 15)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Códigos para Cálculo:"
        '
        'cboContasCalculo
        '
        Me.cboContasCalculo.AccessibleDescription = "Contas Calculo"
        Me.cboContasCalculo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboContasCalculo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboContasCalculo.FormattingEnabled = True
        Me.cboContasCalculo.Location = New System.Drawing.Point(136, 22)
        Me.cboContasCalculo.Name = "cboContasCalculo"
        Me.cboContasCalculo.Size = New System.Drawing.Size(247, 23)
        Me.cboContasCalculo.TabIndex = 9
        '
        'btnCalcular
        '
        Me.btnCalcular.Enabled = False
        Me.btnCalcular.Location = New System.Drawing.Point(504, 85)
        Me.btnCalcular.Name = "btnCalcular"
        Me.btnCalcular.Size = New System.Drawing.Size(75, 23)
        Me.btnCalcular.TabIndex = 8
        Me.btnCalcular.Text = "&Calcular"
        Me.btnCalcular.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btNovo, Me.btSalvar, Me.btExcluir, Me.btPesquisar, Me.btExportar, Me.btFechar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(611, 54)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btNovo
        '
        Me.btNovo.Image = My.Resources.Resources.add
        Me.btNovo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btNovo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btNovo.Name = "btNovo"
        Me.btNovo.Size = New System.Drawing.Size(40, 51)
        Me.btNovo.Text = "&Novo"
        Me.btNovo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btSalvar
        '
        Me.btSalvar.Image = My.Resources.Resources.accept
        Me.btSalvar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btSalvar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btSalvar.Name = "btSalvar"
        Me.btSalvar.Size = New System.Drawing.Size(42, 51)
        Me.btSalvar.Text = "&Salvar"
        Me.btSalvar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btExcluir
        '
        Me.btExcluir.Image = My.Resources.Resources.remove
        Me.btExcluir.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btExcluir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btExcluir.Name = "btExcluir"
        Me.btExcluir.Size = New System.Drawing.Size(46, 51)
        Me.btExcluir.Text = "&Excluir"
        Me.btExcluir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btPesquisar
        '
        Me.btPesquisar.Image = My.Resources.Resources.search
        Me.btPesquisar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btPesquisar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPesquisar.Name = "btPesquisar"
        Me.btPesquisar.Size = New System.Drawing.Size(61, 51)
        Me.btPesquisar.Text = "&Pesquisar"
        Me.btPesquisar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btExportar
        '
        Me.btExportar.Image = My.Resources.Resources.Excel_icon
        Me.btExportar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btExportar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btExportar.Name = "btExportar"
        Me.btExportar.Size = New System.Drawing.Size(55, 51)
        Me.btExportar.Text = "&Exportar"
        Me.btExportar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btFechar
        '
        Me.btFechar.Image = My.Resources.Resources.home
        Me.btFechar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btFechar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btFechar.Name = "btFechar"
        Me.btFechar.Size = New System.Drawing.Size(46, 51)
        Me.btFechar.Text = "&Fechar"
        Me.btFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'txtCodigoPrincipal
        '
        Me.txtCodigoPrincipal.Location = New System.Drawing.Point(553, 12)
        Me.txtCodigoPrincipal.MaxLength = 100
        Me.txtCodigoPrincipal.Name = "txtCodigoPrincipal"
        Me.txtCodigoPrincipal.ReadOnly = True
        Me.txtCodigoPrincipal.Size = New System.Drawing.Size(50, 23)
        Me.txtCodigoPrincipal.TabIndex = 16
        Me.txtCodigoPrincipal.TabStop = False
        Me.txtCodigoPrincipal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'frmCadastroPlanoContasDemonstrativo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(611, 523)
        Me.Controls.Add(Me.txtCodigoPrincipal)
        Me.Controls.Add(Me.grpRealizaCalculoGrupo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmCadastroPlanoContasDemonstrativo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro Plano de Contas Demonstrativo"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.grpRealizaCalculoGrupo.ResumeLayout(False)
        Me.grpRealizaCalculoGrupo.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As CTB.NET.ToolStripEx
    Friend WithEvents btSalvar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btPesquisar As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbSomatorio As System.Windows.Forms.ComboBox
    Friend WithEvents txtDescricao As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblCod As System.Windows.Forms.Label
    Friend WithEvents rdoDMPL As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDRE As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBP As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lvListaPlanoContasReferencial As System.Windows.Forms.ListView
    Friend WithEvents IdConta As System.Windows.Forms.ColumnHeader
    Friend WithEvents dsDesc As System.Windows.Forms.ColumnHeader
    Friend WithEvents dsSomatorio As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtCalculo As System.Windows.Forms.TextBox
    Friend WithEvents grpRealizaCalculoGrupo As System.Windows.Forms.GroupBox
    Friend WithEvents lblTipoConta As System.Windows.Forms.Label
    Friend WithEvents lblCalculo As System.Windows.Forms.Label
    Friend WithEvents btNovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboContasCalculo As System.Windows.Forms.ComboBox
    Friend WithEvents btnCalcular As System.Windows.Forms.Button
    Friend WithEvents chkSelecionaTudo As System.Windows.Forms.CheckBox
    Friend WithEvents btExcluir As System.Windows.Forms.ToolStripButton
    Friend WithEvents btLimpar As System.Windows.Forms.Button
    Friend WithEvents btLocalizar As System.Windows.Forms.Button
    Friend WithEvents txtCodigoString As System.Windows.Forms.TextBox
    Friend WithEvents txtCodigoPrincipal As System.Windows.Forms.TextBox
    Friend WithEvents btExportar As System.Windows.Forms.ToolStripButton
    Friend WithEvents fbd As System.Windows.Forms.FolderBrowserDialog
End Class
