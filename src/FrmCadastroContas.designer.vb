<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmCadastroContas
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dgvBlocoConta = New System.Windows.Forms.DataGridView()
        Me.ColCodContabilidade = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColCodSistema = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.conta = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nome = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColSistema = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sldContabil = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sldAlmox = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.id_sistema = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cboSistemas = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btBuscaContaContabilidade = New System.Windows.Forms.Button()
        Me.txtCCContabilidade = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtDescricaoContaContabilidade = New System.Windows.Forms.TextBox()
        Me.txtDescricaoContaSistema = New System.Windows.Forms.TextBox()
        Me.btBuscaContaSistema = New System.Windows.Forms.Button()
        Me.txtCCSistema = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtID_Contabilidade = New System.Windows.Forms.TextBox()
        Me.txtID_Sistema = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboTipo = New System.Windows.Forms.ComboBox()
        Me.btSalvar = New System.Windows.Forms.ToolStripButton()
        Me.btExcluir = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btImprirmir = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.cboTipoVida = New System.Windows.Forms.ComboBox()
        Me.ToolStrip1 = New ToolStripEx()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton()
        CType(Me.dgvBlocoConta, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvBlocoConta
        '
        Me.dgvBlocoConta.AllowUserToAddRows = False
        Me.dgvBlocoConta.AllowUserToDeleteRows = False
        Me.dgvBlocoConta.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBlocoConta.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColCodContabilidade, Me.ColCodSistema, Me.conta, Me.nome, Me.ColSistema, Me.sldContabil, Me.sldAlmox, Me.id_sistema})
        Me.dgvBlocoConta.Location = New System.Drawing.Point(12, 156)
        Me.dgvBlocoConta.Name = "dgvBlocoConta"
        Me.dgvBlocoConta.ReadOnly = True
        Me.dgvBlocoConta.Size = New System.Drawing.Size(1122, 276)
        Me.dgvBlocoConta.TabIndex = 203
        '
        'ColCodContabilidade
        '
        Me.ColCodContabilidade.HeaderText = "cód contabilidade"
        Me.ColCodContabilidade.Name = "ColCodContabilidade"
        Me.ColCodContabilidade.ReadOnly = True
        Me.ColCodContabilidade.Visible = False
        Me.ColCodContabilidade.Width = 10
        '
        'ColCodSistema
        '
        Me.ColCodSistema.HeaderText = "cód sistemas"
        Me.ColCodSistema.Name = "ColCodSistema"
        Me.ColCodSistema.ReadOnly = True
        Me.ColCodSistema.Visible = False
        Me.ColCodSistema.Width = 10
        '
        'conta
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.conta.DefaultCellStyle = DataGridViewCellStyle1
        Me.conta.HeaderText = "Conta Contábil"
        Me.conta.MaxInputLength = 30
        Me.conta.Name = "conta"
        Me.conta.ReadOnly = True
        Me.conta.Width = 130
        '
        'nome
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.nome.DefaultCellStyle = DataGridViewCellStyle2
        Me.nome.HeaderText = "Descrição Contábil"
        Me.nome.Name = "nome"
        Me.nome.ReadOnly = True
        Me.nome.Width = 380
        '
        'ColSistema
        '
        Me.ColSistema.HeaderText = "Conta Sistema"
        Me.ColSistema.Name = "ColSistema"
        Me.ColSistema.ReadOnly = True
        Me.ColSistema.Width = 130
        '
        'sldContabil
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.TopLeft
        Me.sldContabil.DefaultCellStyle = DataGridViewCellStyle3
        Me.sldContabil.HeaderText = "Descrição Sistema"
        Me.sldContabil.Name = "sldContabil"
        Me.sldContabil.ReadOnly = True
        Me.sldContabil.Width = 290
        '
        'sldAlmox
        '
        Me.sldAlmox.HeaderText = "Sistema"
        Me.sldAlmox.Name = "sldAlmox"
        Me.sldAlmox.ReadOnly = True
        Me.sldAlmox.Width = 130
        '
        'id_sistema
        '
        Me.id_sistema.HeaderText = "id_sistema"
        Me.id_sistema.Name = "id_sistema"
        Me.id_sistema.ReadOnly = True
        Me.id_sistema.Visible = False
        '
        'cboSistemas
        '
        Me.cboSistemas.AccessibleDescription = "Sistemas"
        Me.cboSistemas.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSistemas.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboSistemas.FormattingEnabled = True
        Me.cboSistemas.Location = New System.Drawing.Point(89, 68)
        Me.cboSistemas.Name = "cboSistemas"
        Me.cboSistemas.Size = New System.Drawing.Size(252, 23)
        Me.cboSistemas.TabIndex = 205
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(29, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 15)
        Me.Label4.TabIndex = 204
        Me.Label4.Text = "Sistemas:"
        '
        'btBuscaContaContabilidade
        '
        Me.btBuscaContaContabilidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btBuscaContaContabilidade.Image = My.Resources.Resources.search1
        Me.btBuscaContaContabilidade.Location = New System.Drawing.Point(984, 101)
        Me.btBuscaContaContabilidade.Name = "btBuscaContaContabilidade"
        Me.btBuscaContaContabilidade.Size = New System.Drawing.Size(24, 24)
        Me.btBuscaContaContabilidade.TabIndex = 208
        Me.btBuscaContaContabilidade.UseVisualStyleBackColor = True
        '
        'txtCCContabilidade
        '
        Me.txtCCContabilidade.AccessibleDescription = "Conta Contábil"
        Me.txtCCContabilidade.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCCContabilidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCCContabilidade.Location = New System.Drawing.Point(176, 103)
        Me.txtCCContabilidade.Name = "txtCCContabilidade"
        Me.txtCCContabilidade.ReadOnly = True
        Me.txtCCContabilidade.Size = New System.Drawing.Size(129, 20)
        Me.txtCCContabilidade.TabIndex = 207
        Me.txtCCContabilidade.TabStop = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(29, 107)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(146, 13)
        Me.Label9.TabIndex = 206
        Me.Label9.Text = "Conta Contábil Contabilidade:"
        '
        'txtDescricaoContaContabilidade
        '
        Me.txtDescricaoContaContabilidade.AccessibleDescription = "Conta Contábil"
        Me.txtDescricaoContaContabilidade.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescricaoContaContabilidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescricaoContaContabilidade.Location = New System.Drawing.Point(311, 103)
        Me.txtDescricaoContaContabilidade.Name = "txtDescricaoContaContabilidade"
        Me.txtDescricaoContaContabilidade.ReadOnly = True
        Me.txtDescricaoContaContabilidade.Size = New System.Drawing.Size(667, 20)
        Me.txtDescricaoContaContabilidade.TabIndex = 209
        Me.txtDescricaoContaContabilidade.TabStop = False
        '
        'txtDescricaoContaSistema
        '
        Me.txtDescricaoContaSistema.AccessibleDescription = "Conta Contábil"
        Me.txtDescricaoContaSistema.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDescricaoContaSistema.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescricaoContaSistema.Location = New System.Drawing.Point(311, 128)
        Me.txtDescricaoContaSistema.Name = "txtDescricaoContaSistema"
        Me.txtDescricaoContaSistema.ReadOnly = True
        Me.txtDescricaoContaSistema.Size = New System.Drawing.Size(667, 20)
        Me.txtDescricaoContaSistema.TabIndex = 213
        Me.txtDescricaoContaSistema.TabStop = False
        '
        'btBuscaContaSistema
        '
        Me.btBuscaContaSistema.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btBuscaContaSistema.Image = My.Resources.Resources.search1
        Me.btBuscaContaSistema.Location = New System.Drawing.Point(984, 126)
        Me.btBuscaContaSistema.Name = "btBuscaContaSistema"
        Me.btBuscaContaSistema.Size = New System.Drawing.Size(24, 24)
        Me.btBuscaContaSistema.TabIndex = 212
        Me.btBuscaContaSistema.UseVisualStyleBackColor = True
        '
        'txtCCSistema
        '
        Me.txtCCSistema.AccessibleDescription = "Conta Contábil"
        Me.txtCCSistema.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCCSistema.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCCSistema.Location = New System.Drawing.Point(176, 128)
        Me.txtCCSistema.Name = "txtCCSistema"
        Me.txtCCSistema.ReadOnly = True
        Me.txtCCSistema.Size = New System.Drawing.Size(129, 20)
        Me.txtCCSistema.TabIndex = 211
        Me.txtCCSistema.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(29, 132)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(119, 13)
        Me.Label1.TabIndex = 210
        Me.Label1.Text = "Conta Contábil Sistema:"
        '
        'txtID_Contabilidade
        '
        Me.txtID_Contabilidade.AccessibleDescription = "Conta Contábil"
        Me.txtID_Contabilidade.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtID_Contabilidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtID_Contabilidade.Location = New System.Drawing.Point(1014, 103)
        Me.txtID_Contabilidade.Name = "txtID_Contabilidade"
        Me.txtID_Contabilidade.ReadOnly = True
        Me.txtID_Contabilidade.Size = New System.Drawing.Size(48, 20)
        Me.txtID_Contabilidade.TabIndex = 214
        Me.txtID_Contabilidade.TabStop = False
        Me.txtID_Contabilidade.Visible = False
        '
        'txtID_Sistema
        '
        Me.txtID_Sistema.AccessibleDescription = "Conta Contábil"
        Me.txtID_Sistema.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtID_Sistema.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtID_Sistema.Location = New System.Drawing.Point(1014, 128)
        Me.txtID_Sistema.Name = "txtID_Sistema"
        Me.txtID_Sistema.ReadOnly = True
        Me.txtID_Sistema.Size = New System.Drawing.Size(48, 20)
        Me.txtID_Sistema.TabIndex = 215
        Me.txtID_Sistema.TabStop = False
        Me.txtID_Sistema.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(356, 72)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 15)
        Me.Label2.TabIndex = 216
        Me.Label2.Text = "Tipo:"
        '
        'cboTipo
        '
        Me.cboTipo.AccessibleDescription = "Tipo Patrimônio"
        Me.cboTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTipo.FormattingEnabled = True
        Me.cboTipo.Items.AddRange(New Object() {"Imobilizado", "Depreciação", "Valor Novo Reposição (VNR)", "Depreciação Valor Novo" & Global.Microsoft.VisualBasic.ChrW(160) & "Reposição" & Global.Microsoft.VisualBasic.ChrW(160) & "(VNR)"})
        Me.cboTipo.Location = New System.Drawing.Point(395, 69)
        Me.cboTipo.Name = "cboTipo"
        Me.cboTipo.Size = New System.Drawing.Size(277, 23)
        Me.cboTipo.TabIndex = 217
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 54)
        '
        'btImprirmir
        '
        Me.btImprirmir.Image = My.Resources.Resources.printer
        Me.btImprirmir.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btImprirmir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btImprirmir.Name = "btImprirmir"
        Me.btImprirmir.Size = New System.Drawing.Size(57, 51)
        Me.btImprirmir.Text = "&Imprimir"
        Me.btImprirmir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 54)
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
        'cboTipoVida
        '
        Me.cboTipoVida.AccessibleDescription = "Ordens em Curso"
        Me.cboTipoVida.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipoVida.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTipoVida.FormattingEnabled = True
        Me.cboTipoVida.Items.AddRange(New Object() {"ODC", "ODD", "ODI", "ODS"})
        Me.cboTipoVida.Location = New System.Drawing.Point(395, 69)
        Me.cboTipoVida.Name = "cboTipoVida"
        Me.cboTipoVida.Size = New System.Drawing.Size(277, 23)
        Me.cboTipoVida.TabIndex = 219
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButton1, Me.ToolStripButton2, Me.ToolStripButton3})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1157, 54)
        Me.ToolStrip1.TabIndex = 218
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = My.Resources.Resources.accept
        Me.ToolStripButton1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(42, 51)
        Me.ToolStripButton1.Text = "&Salvar"
        Me.ToolStripButton1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Image = My.Resources.Resources.remove
        Me.ToolStripButton2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(46, 51)
        Me.ToolStripButton2.Text = "&Excluir"
        Me.ToolStripButton2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.Image = My.Resources.Resources.home
        Me.ToolStripButton3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(46, 51)
        Me.ToolStripButton3.Text = "&Fechar"
        Me.ToolStripButton3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'FrmCadastroContas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1157, 450)
        Me.Controls.Add(Me.cboTipoVida)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.cboTipo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtID_Sistema)
        Me.Controls.Add(Me.txtID_Contabilidade)
        Me.Controls.Add(Me.txtDescricaoContaSistema)
        Me.Controls.Add(Me.btBuscaContaSistema)
        Me.Controls.Add(Me.txtCCSistema)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtDescricaoContaContabilidade)
        Me.Controls.Add(Me.btBuscaContaContabilidade)
        Me.Controls.Add(Me.txtCCContabilidade)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cboSistemas)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.dgvBlocoConta)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmCadastroContas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Contabilização"
        CType(Me.dgvBlocoConta, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btImprirmir As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btExcluir As System.Windows.Forms.ToolStripButton
    Friend WithEvents btSalvar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents dgvBlocoConta As System.Windows.Forms.DataGridView
    Friend WithEvents cboSistemas As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btBuscaContaContabilidade As System.Windows.Forms.Button
    Friend WithEvents txtCCContabilidade As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtDescricaoContaContabilidade As System.Windows.Forms.TextBox
    Friend WithEvents txtDescricaoContaSistema As System.Windows.Forms.TextBox
    Friend WithEvents btBuscaContaSistema As System.Windows.Forms.Button
    Friend WithEvents txtCCSistema As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtID_Contabilidade As System.Windows.Forms.TextBox
    Friend WithEvents txtID_Sistema As System.Windows.Forms.TextBox
    Friend WithEvents ColCodContabilidade As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCodSistema As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents conta As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nome As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColSistema As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sldContabil As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sldAlmox As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents id_sistema As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboTipo As System.Windows.Forms.ComboBox
    Friend WithEvents ToolStrip1 As ToolStripEx
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents cboTipoVida As System.Windows.Forms.ComboBox
End Class
