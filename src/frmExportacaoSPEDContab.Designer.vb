Partial Class frmExportacaoSPEDContab
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExportacaoSPEDContab))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.txtNumeroLivro = New System.Windows.Forms.TextBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.cbTipoArquivo = New System.Windows.Forms.ComboBox
        Me.sfd = New System.Windows.Forms.FolderBrowserDialog
        Me.dtpDataFinal = New System.Windows.Forms.DateTimePicker
        Me.dtpDataInicial = New System.Windows.Forms.DateTimePicker
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.label1 = New System.Windows.Forms.Label
        Me.gbxInfo = New System.Windows.Forms.GroupBox
        Me.lbErro = New System.Windows.Forms.ListBox
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lblProgresso = New System.Windows.Forms.Label
        Me.lblPerc = New System.Windows.Forms.Label
        Me.lblStatus = New System.Windows.Forms.Label
        Me.ProgressBar = New System.Windows.Forms.ProgressBar
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkIgnorarContas4e5 = New System.Windows.Forms.CheckBox
        Me.chkSaldosV1 = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtFone = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtNrControle = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.dtpValidadeCRC = New System.Windows.Forms.DateTimePicker
        Me.txtEmail = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtCrcContador = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtCpfContador = New System.Windows.Forms.TextBox
        Me.txtNomeContador = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtCpfDiretor = New System.Windows.Forms.TextBox
        Me.txtNomeDiretor = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.txtContrapartidaExpurgo = New System.Windows.Forms.MaskedTextBox
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.cmbApuracao = New System.Windows.Forms.ComboBox
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.btExcluir = New System.Windows.Forms.Button
        Me.lvConta = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.btDel = New System.Windows.Forms.Button
        Me.btAdd = New System.Windows.Forms.Button
        Me.rbSocietario = New System.Windows.Forms.RadioButton
        Me.rbRegulatorio = New System.Windows.Forms.RadioButton
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtContaFCONT = New System.Windows.Forms.MaskedTextBox
        Me.grpRegistro = New System.Windows.Forms.GroupBox
        Me.cmbRegistro = New System.Windows.Forms.ComboBox
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.dtpAnoRef = New System.Windows.Forms.DateTimePicker
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.txtVersaoArquivo = New System.Windows.Forms.TextBox
        Me.ToolStrip1 = New ToolStripEx
        Me.btProcessar = New System.Windows.Forms.ToolStripButton
        Me.btAnalisarContas = New System.Windows.Forms.ToolStripButton
        Me.btAjuste = New System.Windows.Forms.ToolStripButton
        Me.btCriarIndex = New System.Windows.Forms.ToolStripButton
        Me.btnParar = New System.Windows.Forms.ToolStripButton
        Me.btFechar = New System.Windows.Forms.ToolStripButton
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.gbxInfo.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.grpRegistro.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 634)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(546, 22)
        Me.StatusStrip1.TabIndex = 6
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.txtNumeroLivro)
        Me.GroupBox7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox7.Location = New System.Drawing.Point(10, 121)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(135, 54)
        Me.GroupBox7.TabIndex = 2
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "N.º do Livro"
        '
        'txtNumeroLivro
        '
        Me.txtNumeroLivro.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtNumeroLivro.Location = New System.Drawing.Point(6, 22)
        Me.txtNumeroLivro.Name = "txtNumeroLivro"
        Me.txtNumeroLivro.Size = New System.Drawing.Size(123, 23)
        Me.txtNumeroLivro.TabIndex = 0
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.cbTipoArquivo)
        Me.GroupBox6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox6.Location = New System.Drawing.Point(10, 62)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(292, 53)
        Me.GroupBox6.TabIndex = 0
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Tipo do Arquivo"
        '
        'cbTipoArquivo
        '
        Me.cbTipoArquivo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTipoArquivo.Enabled = False
        Me.cbTipoArquivo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbTipoArquivo.FormattingEnabled = True
        Me.cbTipoArquivo.Items.AddRange(New Object() {"FCONT", "SPED"})
        Me.cbTipoArquivo.Location = New System.Drawing.Point(6, 22)
        Me.cbTipoArquivo.Name = "cbTipoArquivo"
        Me.cbTipoArquivo.Size = New System.Drawing.Size(278, 23)
        Me.cbTipoArquivo.TabIndex = 0
        '
        'sfd
        '
        Me.sfd.Description = "Informe o caminho de exportação"
        '
        'dtpDataFinal
        '
        Me.dtpDataFinal.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDataFinal.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataFinal.Location = New System.Drawing.Point(130, 22)
        Me.dtpDataFinal.Name = "dtpDataFinal"
        Me.dtpDataFinal.Size = New System.Drawing.Size(95, 23)
        Me.dtpDataFinal.TabIndex = 2
        Me.dtpDataFinal.Value = New Date(2010, 3, 1, 0, 0, 0, 0)
        '
        'dtpDataInicial
        '
        Me.dtpDataInicial.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDataInicial.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataInicial.Location = New System.Drawing.Point(9, 22)
        Me.dtpDataInicial.Name = "dtpDataInicial"
        Me.dtpDataInicial.Size = New System.Drawing.Size(95, 23)
        Me.dtpDataInicial.TabIndex = 0
        Me.dtpDataInicial.Value = New Date(2010, 3, 1, 0, 0, 0, 0)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.label1)
        Me.GroupBox1.Controls.Add(Me.dtpDataInicial)
        Me.GroupBox1.Controls.Add(Me.dtpDataFinal)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(150, 121)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(232, 54)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Período"
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.label1.Location = New System.Drawing.Point(110, 28)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(13, 15)
        Me.label1.TabIndex = 1
        Me.label1.Text = "à"
        '
        'gbxInfo
        '
        Me.gbxInfo.Controls.Add(Me.lbErro)
        Me.gbxInfo.Controls.Add(Me.lblInfo)
        Me.gbxInfo.Controls.Add(Me.lblProgresso)
        Me.gbxInfo.Controls.Add(Me.lblPerc)
        Me.gbxInfo.Controls.Add(Me.lblStatus)
        Me.gbxInfo.Controls.Add(Me.ProgressBar)
        Me.gbxInfo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.gbxInfo.Location = New System.Drawing.Point(10, 448)
        Me.gbxInfo.Name = "gbxInfo"
        Me.gbxInfo.Size = New System.Drawing.Size(530, 178)
        Me.gbxInfo.TabIndex = 7
        Me.gbxInfo.TabStop = False
        Me.gbxInfo.Text = "Informações"
        '
        'lbErro
        '
        Me.lbErro.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbErro.FormattingEnabled = True
        Me.lbErro.HorizontalScrollbar = True
        Me.lbErro.ItemHeight = 15
        Me.lbErro.Location = New System.Drawing.Point(6, 89)
        Me.lbErro.Name = "lbErro"
        Me.lbErro.Size = New System.Drawing.Size(512, 79)
        Me.lbErro.TabIndex = 8
        '
        'lblInfo
        '
        Me.lblInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblInfo.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblInfo.Location = New System.Drawing.Point(6, 34)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.Size = New System.Drawing.Size(512, 18)
        Me.lblInfo.TabIndex = 5
        '
        'lblProgresso
        '
        Me.lblProgresso.AutoSize = True
        Me.lblProgresso.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblProgresso.Location = New System.Drawing.Point(6, 52)
        Me.lblProgresso.Name = "lblProgresso"
        Me.lblProgresso.Size = New System.Drawing.Size(62, 15)
        Me.lblProgresso.TabIndex = 7
        Me.lblProgresso.Text = "Progresso:"
        '
        'lblPerc
        '
        Me.lblPerc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPerc.Location = New System.Drawing.Point(483, 68)
        Me.lblPerc.Name = "lblPerc"
        Me.lblPerc.Size = New System.Drawing.Size(35, 15)
        Me.lblPerc.TabIndex = 4
        Me.lblPerc.Text = "100%"
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblStatus.Location = New System.Drawing.Point(6, 19)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(42, 15)
        Me.lblStatus.TabIndex = 6
        Me.lblStatus.Text = "Status:"
        '
        'ProgressBar
        '
        Me.ProgressBar.Location = New System.Drawing.Point(6, 68)
        Me.ProgressBar.Name = "ProgressBar"
        Me.ProgressBar.Size = New System.Drawing.Size(512, 15)
        Me.ProgressBar.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.ProgressBar.TabIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkIgnorarContas4e5)
        Me.GroupBox2.Controls.Add(Me.chkSaldosV1)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(10, 245)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(532, 197)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Identificação dos Signatários da Escrituração"
        '
        'chkIgnorarContas4e5
        '
        Me.chkIgnorarContas4e5.AutoSize = True
        Me.chkIgnorarContas4e5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIgnorarContas4e5.Location = New System.Drawing.Point(6, 147)
        Me.chkIgnorarContas4e5.Name = "chkIgnorarContas4e5"
        Me.chkIgnorarContas4e5.Size = New System.Drawing.Size(129, 19)
        Me.chkIgnorarContas4e5.TabIndex = 3
        Me.chkIgnorarContas4e5.Text = "Ignorar contas 4 e 5"
        Me.chkIgnorarContas4e5.UseVisualStyleBackColor = True
        Me.chkIgnorarContas4e5.Visible = False
        '
        'chkSaldosV1
        '
        Me.chkSaldosV1.AutoSize = True
        Me.chkSaldosV1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSaldosV1.Location = New System.Drawing.Point(6, 172)
        Me.chkSaldosV1.Name = "chkSaldosV1"
        Me.chkSaldosV1.Size = New System.Drawing.Size(179, 19)
        Me.chkSaldosV1.TabIndex = 2
        Me.chkSaldosV1.Text = "Buscar saldos no database v1"
        Me.chkSaldosV1.UseVisualStyleBackColor = True
        Me.chkSaldosV1.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.txtFone)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.txtNrControle)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.dtpValidadeCRC)
        Me.GroupBox4.Controls.Add(Me.txtEmail)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.txtCrcContador)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.txtCpfContador)
        Me.GroupBox4.Controls.Add(Me.txtNomeContador)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox4.Location = New System.Drawing.Point(200, 20)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(326, 171)
        Me.GroupBox4.TabIndex = 1
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Contador"
        '
        'txtFone
        '
        Me.txtFone.Enabled = False
        Me.txtFone.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtFone.Location = New System.Drawing.Point(210, 78)
        Me.txtFone.Name = "txtFone"
        Me.txtFone.Size = New System.Drawing.Size(108, 23)
        Me.txtFone.TabIndex = 9
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label11.Location = New System.Drawing.Point(168, 81)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(36, 15)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "Fone:"
        '
        'txtNrControle
        '
        Me.txtNrControle.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtNrControle.Location = New System.Drawing.Point(210, 136)
        Me.txtNrControle.Name = "txtNrControle"
        Me.txtNrControle.Size = New System.Drawing.Size(108, 23)
        Me.txtNrControle.TabIndex = 13
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label10.Location = New System.Drawing.Point(69, 139)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(135, 15)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "N. de Controle Certidão:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(38, 111)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(166, 15)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Val. Certidão Reg. Profissional:"
        '
        'dtpValidadeCRC
        '
        Me.dtpValidadeCRC.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpValidadeCRC.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpValidadeCRC.Location = New System.Drawing.Point(210, 107)
        Me.dtpValidadeCRC.Name = "dtpValidadeCRC"
        Me.dtpValidadeCRC.Size = New System.Drawing.Size(108, 23)
        Me.dtpValidadeCRC.TabIndex = 11
        Me.dtpValidadeCRC.Value = New Date(2010, 3, 1, 0, 0, 0, 0)
        '
        'txtEmail
        '
        Me.txtEmail.Enabled = False
        Me.txtEmail.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtEmail.Location = New System.Drawing.Point(57, 78)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(108, 23)
        Me.txtEmail.TabIndex = 7
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label7.Location = New System.Drawing.Point(12, 81)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 15)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Email:"
        '
        'txtCrcContador
        '
        Me.txtCrcContador.Enabled = False
        Me.txtCrcContador.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtCrcContador.Location = New System.Drawing.Point(210, 49)
        Me.txtCrcContador.Name = "txtCrcContador"
        Me.txtCrcContador.Size = New System.Drawing.Size(108, 23)
        Me.txtCrcContador.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label6.Location = New System.Drawing.Point(171, 52)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(33, 15)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "CRC:"
        '
        'txtCpfContador
        '
        Me.txtCpfContador.Enabled = False
        Me.txtCpfContador.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtCpfContador.Location = New System.Drawing.Point(57, 49)
        Me.txtCpfContador.MaxLength = 11
        Me.txtCpfContador.Name = "txtCpfContador"
        Me.txtCpfContador.Size = New System.Drawing.Size(108, 23)
        Me.txtCpfContador.TabIndex = 3
        '
        'txtNomeContador
        '
        Me.txtNomeContador.Enabled = False
        Me.txtNomeContador.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtNomeContador.Location = New System.Drawing.Point(57, 20)
        Me.txtNomeContador.Name = "txtNomeContador"
        Me.txtNomeContador.Size = New System.Drawing.Size(261, 23)
        Me.txtNomeContador.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label4.Location = New System.Drawing.Point(20, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 15)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "CPF:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label5.Location = New System.Drawing.Point(8, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 15)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Nome:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtCpfDiretor)
        Me.GroupBox3.Controls.Add(Me.txtNomeDiretor)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(6, 20)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(178, 84)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Diretor"
        '
        'txtCpfDiretor
        '
        Me.txtCpfDiretor.Enabled = False
        Me.txtCpfDiretor.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtCpfDiretor.Location = New System.Drawing.Point(57, 49)
        Me.txtCpfDiretor.MaxLength = 11
        Me.txtCpfDiretor.Name = "txtCpfDiretor"
        Me.txtCpfDiretor.Size = New System.Drawing.Size(108, 23)
        Me.txtCpfDiretor.TabIndex = 1
        '
        'txtNomeDiretor
        '
        Me.txtNomeDiretor.Enabled = False
        Me.txtNomeDiretor.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtNomeDiretor.Location = New System.Drawing.Point(57, 20)
        Me.txtNomeDiretor.Name = "txtNomeDiretor"
        Me.txtNomeDiretor.Size = New System.Drawing.Size(108, 23)
        Me.txtNomeDiretor.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label3.Location = New System.Drawing.Point(20, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 15)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "CPF:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label2.Location = New System.Drawing.Point(8, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 15)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Nome:"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtContrapartidaExpurgo)
        Me.GroupBox5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(385, 122)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(151, 54)
        Me.GroupBox5.TabIndex = 3
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Contrapartida Expurgo"
        Me.GroupBox5.Visible = False
        '
        'txtContrapartidaExpurgo
        '
        Me.txtContrapartidaExpurgo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContrapartidaExpurgo.Location = New System.Drawing.Point(6, 22)
        Me.txtContrapartidaExpurgo.Mask = "000,00,0,0,00,00,000"
        Me.txtContrapartidaExpurgo.Name = "txtContrapartidaExpurgo"
        Me.txtContrapartidaExpurgo.Size = New System.Drawing.Size(137, 23)
        Me.txtContrapartidaExpurgo.TabIndex = 0
        Me.txtContrapartidaExpurgo.Text = "24851000000001"
        Me.txtContrapartidaExpurgo.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.cmbApuracao)
        Me.GroupBox8.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox8.Location = New System.Drawing.Point(308, 62)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(232, 53)
        Me.GroupBox8.TabIndex = 1
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Apuração"
        '
        'cmbApuracao
        '
        Me.cmbApuracao.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbApuracao.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbApuracao.FormattingEnabled = True
        Me.cmbApuracao.Items.AddRange(New Object() {"Anual", "Trimestral"})
        Me.cmbApuracao.Location = New System.Drawing.Point(6, 22)
        Me.cmbApuracao.Name = "cmbApuracao"
        Me.cmbApuracao.Size = New System.Drawing.Size(219, 23)
        Me.cmbApuracao.TabIndex = 0
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.btExcluir)
        Me.GroupBox9.Controls.Add(Me.lvConta)
        Me.GroupBox9.Controls.Add(Me.btDel)
        Me.GroupBox9.Controls.Add(Me.btAdd)
        Me.GroupBox9.Controls.Add(Me.rbSocietario)
        Me.GroupBox9.Controls.Add(Me.rbRegulatorio)
        Me.GroupBox9.Controls.Add(Me.Label8)
        Me.GroupBox9.Controls.Add(Me.txtContaFCONT)
        Me.GroupBox9.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox9.Location = New System.Drawing.Point(546, 62)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(236, 352)
        Me.GroupBox9.TabIndex = 8
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Contas FCONT (Exclusões)"
        Me.GroupBox9.Visible = False
        '
        'btExcluir
        '
        Me.btExcluir.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btExcluir.Image = CType(resources.GetObject("btExcluir.Image"), System.Drawing.Image)
        Me.btExcluir.Location = New System.Drawing.Point(155, 322)
        Me.btExcluir.Name = "btExcluir"
        Me.btExcluir.Size = New System.Drawing.Size(75, 23)
        Me.btExcluir.TabIndex = 12
        Me.btExcluir.Text = "Excluir"
        Me.btExcluir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btExcluir.UseVisualStyleBackColor = True
        '
        'lvConta
        '
        Me.lvConta.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvConta.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvConta.FullRowSelect = True
        Me.lvConta.HideSelection = False
        Me.lvConta.Location = New System.Drawing.Point(6, 76)
        Me.lvConta.MultiSelect = False
        Me.lvConta.Name = "lvConta"
        Me.lvConta.Size = New System.Drawing.Size(224, 240)
        Me.lvConta.TabIndex = 11
        Me.lvConta.UseCompatibleStateImageBehavior = False
        Me.lvConta.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Conta"
        Me.ColumnHeader1.Width = 160
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "R/S"
        Me.ColumnHeader2.Width = 35
        '
        'btDel
        '
        Me.btDel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btDel.Image = My.Resources.Resources.remove1
        Me.btDel.Location = New System.Drawing.Point(207, 49)
        Me.btDel.Name = "btDel"
        Me.btDel.Size = New System.Drawing.Size(23, 23)
        Me.btDel.TabIndex = 10
        Me.btDel.TabStop = False
        Me.btDel.UseVisualStyleBackColor = True
        '
        'btAdd
        '
        Me.btAdd.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAdd.Image = My.Resources.Resources.add1
        Me.btAdd.Location = New System.Drawing.Point(184, 49)
        Me.btAdd.Name = "btAdd"
        Me.btAdd.Size = New System.Drawing.Size(23, 23)
        Me.btAdd.TabIndex = 9
        Me.btAdd.TabStop = False
        Me.btAdd.UseVisualStyleBackColor = True
        '
        'rbSocietario
        '
        Me.rbSocietario.AutoSize = True
        Me.rbSocietario.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbSocietario.Location = New System.Drawing.Point(98, 51)
        Me.rbSocietario.Name = "rbSocietario"
        Me.rbSocietario.Size = New System.Drawing.Size(77, 19)
        Me.rbSocietario.TabIndex = 4
        Me.rbSocietario.Text = "Societário"
        Me.rbSocietario.UseVisualStyleBackColor = True
        '
        'rbRegulatorio
        '
        Me.rbRegulatorio.AutoSize = True
        Me.rbRegulatorio.Checked = True
        Me.rbRegulatorio.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbRegulatorio.Location = New System.Drawing.Point(6, 51)
        Me.rbRegulatorio.Name = "rbRegulatorio"
        Me.rbRegulatorio.Size = New System.Drawing.Size(86, 19)
        Me.rbRegulatorio.TabIndex = 3
        Me.rbRegulatorio.TabStop = True
        Me.rbRegulatorio.Text = "Regulatório"
        Me.rbRegulatorio.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(22, 28)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(42, 15)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Conta:"
        '
        'txtContaFCONT
        '
        Me.txtContaFCONT.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContaFCONT.Location = New System.Drawing.Point(93, 22)
        Me.txtContaFCONT.Mask = "000,00,0,0,00,00,000"
        Me.txtContaFCONT.Name = "txtContaFCONT"
        Me.txtContaFCONT.Size = New System.Drawing.Size(137, 23)
        Me.txtContaFCONT.TabIndex = 1
        Me.txtContaFCONT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'grpRegistro
        '
        Me.grpRegistro.Controls.Add(Me.cmbRegistro)
        Me.grpRegistro.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRegistro.Location = New System.Drawing.Point(12, 180)
        Me.grpRegistro.Name = "grpRegistro"
        Me.grpRegistro.Size = New System.Drawing.Size(183, 58)
        Me.grpRegistro.TabIndex = 9
        Me.grpRegistro.TabStop = False
        Me.grpRegistro.Text = "Registro"
        '
        'cmbRegistro
        '
        Me.cmbRegistro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRegistro.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRegistro.FormattingEnabled = True
        Me.cmbRegistro.Location = New System.Drawing.Point(10, 22)
        Me.cmbRegistro.Name = "cmbRegistro"
        Me.cmbRegistro.Size = New System.Drawing.Size(159, 23)
        Me.cmbRegistro.TabIndex = 0
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.dtpAnoRef)
        Me.GroupBox10.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox10.Location = New System.Drawing.Point(201, 181)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(106, 58)
        Me.GroupBox10.TabIndex = 10
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Ano Ref."
        '
        'dtpAnoRef
        '
        Me.dtpAnoRef.CustomFormat = "yyyy"
        Me.dtpAnoRef.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpAnoRef.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAnoRef.Location = New System.Drawing.Point(14, 23)
        Me.dtpAnoRef.Name = "dtpAnoRef"
        Me.dtpAnoRef.Size = New System.Drawing.Size(80, 23)
        Me.dtpAnoRef.TabIndex = 2
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.txtVersaoArquivo)
        Me.GroupBox11.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox11.Location = New System.Drawing.Point(314, 181)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(106, 58)
        Me.GroupBox11.TabIndex = 11
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Versão Arquivo"
        '
        'txtVersaoArquivo
        '
        Me.txtVersaoArquivo.Enabled = False
        Me.txtVersaoArquivo.Location = New System.Drawing.Point(15, 22)
        Me.txtVersaoArquivo.Name = "txtVersaoArquivo"
        Me.txtVersaoArquivo.Size = New System.Drawing.Size(75, 23)
        Me.txtVersaoArquivo.TabIndex = 0
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btProcessar, Me.btAnalisarContas, Me.btAjuste, Me.btCriarIndex, Me.btnParar, Me.btFechar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(546, 54)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btProcessar
        '
        Me.btProcessar.Image = My.Resources.Resources.folder_process
        Me.btProcessar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btProcessar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btProcessar.Name = "btProcessar"
        Me.btProcessar.Size = New System.Drawing.Size(61, 51)
        Me.btProcessar.Text = "&Processar"
        Me.btProcessar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btAnalisarContas
        '
        Me.btAnalisarContas.Image = CType(resources.GetObject("btAnalisarContas.Image"), System.Drawing.Image)
        Me.btAnalisarContas.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btAnalisarContas.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btAnalisarContas.Name = "btAnalisarContas"
        Me.btAnalisarContas.Size = New System.Drawing.Size(102, 51)
        Me.btAnalisarContas.Text = "P&lano Referencial"
        Me.btAnalisarContas.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btAjuste
        '
        Me.btAjuste.Image = CType(resources.GetObject("btAjuste.Image"), System.Drawing.Image)
        Me.btAjuste.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btAjuste.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btAjuste.Name = "btAjuste"
        Me.btAjuste.Size = New System.Drawing.Size(78, 51)
        Me.btAjuste.Text = "&Manutenção"
        Me.btAjuste.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btCriarIndex
        '
        Me.btCriarIndex.Image = CType(resources.GetObject("btCriarIndex.Image"), System.Drawing.Image)
        Me.btCriarIndex.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btCriarIndex.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btCriarIndex.Name = "btCriarIndex"
        Me.btCriarIndex.Size = New System.Drawing.Size(95, 51)
        Me.btCriarIndex.Text = "Criar &Index 2014"
        Me.btCriarIndex.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btCriarIndex.Visible = False
        '
        'btnParar
        '
        Me.btnParar.Image = My.Resources.Resources.remove
        Me.btnParar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnParar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnParar.Name = "btnParar"
        Me.btnParar.Size = New System.Drawing.Size(84, 51)
        Me.btnParar.Text = "&Parar Process."
        Me.btnParar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
        'frmExportacaoSPEDContab
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(546, 656)
        Me.Controls.Add(Me.GroupBox11)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox10)
        Me.Controls.Add(Me.grpRegistro)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.gbxInfo)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmExportacaoSPEDContab"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Exportação SPED ECD"
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbxInfo.ResumeLayout(False)
        Me.gbxInfo.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.grpRegistro.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
