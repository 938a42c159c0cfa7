Partial Class frmBalancete_novo    
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBalancete_novo))
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.pgb = New System.Windows.Forms.ToolStripProgressBar
        Me.lblStatus = New System.Windows.Forms.ToolStripStatusLabel
        Me.pgb_saldo = New System.Windows.Forms.ToolStripProgressBar
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.dtpAnualInicio = New System.Windows.Forms.DateTimePicker
        Me.chkAnual = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.dtpAcumuladoFinal = New System.Windows.Forms.DateTimePicker
        Me.dtpAcumuladoInicial = New System.Windows.Forms.DateTimePicker
        Me.chkAcumulado = New System.Windows.Forms.CheckBox
        Me.chkSaldoZero = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkGrau7 = New System.Windows.Forms.CheckBox
        Me.chkGrau6 = New System.Windows.Forms.CheckBox
        Me.chkGrau5 = New System.Windows.Forms.CheckBox
        Me.chkGrau4 = New System.Windows.Forms.CheckBox
        Me.chkGrau3 = New System.Windows.Forms.CheckBox
        Me.chkGrau2 = New System.Windows.Forms.CheckBox
        Me.chkGrau1 = New System.Windows.Forms.CheckBox
        Me.txtLivro = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPagina = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.grpTipoLancto = New System.Windows.Forms.GroupBox
        Me.rbRegSocFis = New System.Windows.Forms.RadioButton
        Me.rbFiscal2 = New System.Windows.Forms.RadioButton
        Me.rbSocietario = New System.Windows.Forms.RadioButton
        Me.rbFiscal = New System.Windows.Forms.RadioButton
        Me.rbRegulatorio = New System.Windows.Forms.RadioButton
        Me.chkSemEncerramento = New System.Windows.Forms.CheckBox
        Me.dtpMesAno = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbModelo = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.chkConta = New System.Windows.Forms.CheckBox
        Me.grpConta = New System.Windows.Forms.GroupBox
        Me.txtCodigoConta = New System.Windows.Forms.TextBox
        Me.lvConta = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.txtDescricao = New System.Windows.Forms.TextBox
        Me.btExcluirConta = New System.Windows.Forms.Button
        Me.btADDConta = New System.Windows.Forms.Button
        Me.btLimparConta = New System.Windows.Forms.Button
        Me.btPesqConta = New System.Windows.Forms.Button
        Me.txtConta = New System.Windows.Forms.MaskedTextBox
        Me.btLimparContaFinal = New System.Windows.Forms.Button
        Me.btPesqContaFinal = New System.Windows.Forms.Button
        Me.btLimparContaInicial = New System.Windows.Forms.Button
        Me.btPesqContaInicial = New System.Windows.Forms.Button
        Me.txtContaFinal = New System.Windows.Forms.MaskedTextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtContaInicial = New System.Windows.Forms.MaskedTextBox
        Me.rbLista = New System.Windows.Forms.RadioButton
        Me.rbFaixa = New System.Windows.Forms.RadioButton
        Me.fbd = New System.Windows.Forms.FolderBrowserDialog
        Me.ToolStrip1 = New CTB.NET.ToolStripEx
        Me.btImprimir = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btExportar = New System.Windows.Forms.ToolStripButton
        Me.btExportarXML = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btFechar = New System.Windows.Forms.ToolStripButton
        Me.Label4 = New System.Windows.Forms.Label
        Me.dtpAnualFinal = New System.Windows.Forms.DateTimePicker
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grpTipoLancto.SuspendLayout()
        Me.grpConta.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.pgb, Me.lblStatus, Me.pgb_saldo})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 507)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(554, 22)
        Me.StatusStrip1.TabIndex = 7
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'pgb
        '
        Me.pgb.Name = "pgb"
        Me.pgb.Size = New System.Drawing.Size(100, 16)
        '
        'lblStatus
        '
        Me.lblStatus.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 17)
        '
        'pgb_saldo
        '
        Me.pgb_saldo.Name = "pgb_saldo"
        Me.pgb_saldo.Size = New System.Drawing.Size(100, 16)
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.dtpAnualFinal)
        Me.GroupBox1.Controls.Add(Me.dtpAnualInicio)
        Me.GroupBox1.Controls.Add(Me.chkAnual)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.dtpAcumuladoFinal)
        Me.GroupBox1.Controls.Add(Me.dtpAcumuladoInicial)
        Me.GroupBox1.Controls.Add(Me.chkAcumulado)
        Me.GroupBox1.Controls.Add(Me.chkSaldoZero)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.txtLivro)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtPagina)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.grpTipoLancto)
        Me.GroupBox1.Controls.Add(Me.chkSemEncerramento)
        Me.GroupBox1.Controls.Add(Me.dtpMesAno)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 57)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(526, 223)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Parâmetros"
        '
        'dtpAnualInicio
        '
        Me.dtpAnualInicio.CustomFormat = "MM/yyyy"
        Me.dtpAnualInicio.Enabled = False
        Me.dtpAnualInicio.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpAnualInicio.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAnualInicio.Location = New System.Drawing.Point(299, 51)
        Me.dtpAnualInicio.Name = "dtpAnualInicio"
        Me.dtpAnualInicio.Size = New System.Drawing.Size(95, 23)
        Me.dtpAnualInicio.TabIndex = 17
        '
        'chkAnual
        '
        Me.chkAnual.AutoSize = True
        Me.chkAnual.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAnual.Location = New System.Drawing.Point(195, 53)
        Me.chkAnual.Name = "chkAnual"
        Me.chkAnual.Size = New System.Drawing.Size(60, 19)
        Me.chkAnual.TabIndex = 16
        Me.chkAnual.Text = "Anual:"
        Me.chkAnual.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(398, 27)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(13, 15)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "à"
        '
        'dtpAcumuladoFinal
        '
        Me.dtpAcumuladoFinal.CustomFormat = "MM/yyyy"
        Me.dtpAcumuladoFinal.Enabled = False
        Me.dtpAcumuladoFinal.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpAcumuladoFinal.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAcumuladoFinal.Location = New System.Drawing.Point(417, 22)
        Me.dtpAcumuladoFinal.Name = "dtpAcumuladoFinal"
        Me.dtpAcumuladoFinal.Size = New System.Drawing.Size(95, 23)
        Me.dtpAcumuladoFinal.TabIndex = 15
        '
        'dtpAcumuladoInicial
        '
        Me.dtpAcumuladoInicial.CustomFormat = "MM/yyyy"
        Me.dtpAcumuladoInicial.Enabled = False
        Me.dtpAcumuladoInicial.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpAcumuladoInicial.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAcumuladoInicial.Location = New System.Drawing.Point(299, 22)
        Me.dtpAcumuladoInicial.Name = "dtpAcumuladoInicial"
        Me.dtpAcumuladoInicial.Size = New System.Drawing.Size(95, 23)
        Me.dtpAcumuladoInicial.TabIndex = 13
        '
        'chkAcumulado
        '
        Me.chkAcumulado.AutoSize = True
        Me.chkAcumulado.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkAcumulado.Location = New System.Drawing.Point(195, 26)
        Me.chkAcumulado.Name = "chkAcumulado"
        Me.chkAcumulado.Size = New System.Drawing.Size(107, 19)
        Me.chkAcumulado.TabIndex = 12
        Me.chkAcumulado.Text = "Acumulado de:"
        Me.chkAcumulado.UseVisualStyleBackColor = True
        '
        'chkSaldoZero
        '
        Me.chkSaldoZero.AutoSize = True
        Me.chkSaldoZero.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSaldoZero.Location = New System.Drawing.Point(348, 97)
        Me.chkSaldoZero.Name = "chkSaldoZero"
        Me.chkSaldoZero.Size = New System.Drawing.Size(158, 19)
        Me.chkSaldoZero.TabIndex = 5
        Me.chkSaldoZero.Text = "&Imprimir com Saldo Zero"
        Me.chkSaldoZero.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkGrau7)
        Me.GroupBox2.Controls.Add(Me.chkGrau6)
        Me.GroupBox2.Controls.Add(Me.chkGrau5)
        Me.GroupBox2.Controls.Add(Me.chkGrau4)
        Me.GroupBox2.Controls.Add(Me.chkGrau3)
        Me.GroupBox2.Controls.Add(Me.chkGrau2)
        Me.GroupBox2.Controls.Add(Me.chkGrau1)
        Me.GroupBox2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(6, 161)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(279, 53)
        Me.GroupBox2.TabIndex = 7
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Grau"
        '
        'chkGrau7
        '
        Me.chkGrau7.AutoSize = True
        Me.chkGrau7.Checked = True
        Me.chkGrau7.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGrau7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGrau7.Location = New System.Drawing.Point(235, 22)
        Me.chkGrau7.Name = "chkGrau7"
        Me.chkGrau7.Size = New System.Drawing.Size(32, 19)
        Me.chkGrau7.TabIndex = 6
        Me.chkGrau7.Text = "7"
        Me.chkGrau7.UseVisualStyleBackColor = True
        '
        'chkGrau6
        '
        Me.chkGrau6.AutoSize = True
        Me.chkGrau6.Checked = True
        Me.chkGrau6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGrau6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGrau6.Location = New System.Drawing.Point(197, 22)
        Me.chkGrau6.Name = "chkGrau6"
        Me.chkGrau6.Size = New System.Drawing.Size(32, 19)
        Me.chkGrau6.TabIndex = 5
        Me.chkGrau6.Text = "6"
        Me.chkGrau6.UseVisualStyleBackColor = True
        '
        'chkGrau5
        '
        Me.chkGrau5.AutoSize = True
        Me.chkGrau5.Checked = True
        Me.chkGrau5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGrau5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGrau5.Location = New System.Drawing.Point(159, 22)
        Me.chkGrau5.Name = "chkGrau5"
        Me.chkGrau5.Size = New System.Drawing.Size(32, 19)
        Me.chkGrau5.TabIndex = 4
        Me.chkGrau5.Text = "5"
        Me.chkGrau5.UseVisualStyleBackColor = True
        '
        'chkGrau4
        '
        Me.chkGrau4.AutoSize = True
        Me.chkGrau4.Checked = True
        Me.chkGrau4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGrau4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGrau4.Location = New System.Drawing.Point(121, 22)
        Me.chkGrau4.Name = "chkGrau4"
        Me.chkGrau4.Size = New System.Drawing.Size(32, 19)
        Me.chkGrau4.TabIndex = 3
        Me.chkGrau4.Text = "4"
        Me.chkGrau4.UseVisualStyleBackColor = True
        '
        'chkGrau3
        '
        Me.chkGrau3.AutoSize = True
        Me.chkGrau3.Checked = True
        Me.chkGrau3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGrau3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGrau3.Location = New System.Drawing.Point(90, 22)
        Me.chkGrau3.Name = "chkGrau3"
        Me.chkGrau3.Size = New System.Drawing.Size(32, 19)
        Me.chkGrau3.TabIndex = 2
        Me.chkGrau3.Text = "3"
        Me.chkGrau3.UseVisualStyleBackColor = True
        '
        'chkGrau2
        '
        Me.chkGrau2.AutoSize = True
        Me.chkGrau2.Checked = True
        Me.chkGrau2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGrau2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGrau2.Location = New System.Drawing.Point(52, 22)
        Me.chkGrau2.Name = "chkGrau2"
        Me.chkGrau2.Size = New System.Drawing.Size(32, 19)
        Me.chkGrau2.TabIndex = 1
        Me.chkGrau2.Text = "2"
        Me.chkGrau2.UseVisualStyleBackColor = True
        '
        'chkGrau1
        '
        Me.chkGrau1.AutoSize = True
        Me.chkGrau1.Checked = True
        Me.chkGrau1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGrau1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGrau1.Location = New System.Drawing.Point(14, 22)
        Me.chkGrau1.Name = "chkGrau1"
        Me.chkGrau1.Size = New System.Drawing.Size(32, 19)
        Me.chkGrau1.TabIndex = 0
        Me.chkGrau1.Text = "1"
        Me.chkGrau1.UseVisualStyleBackColor = True
        '
        'txtLivro
        '
        Me.txtLivro.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLivro.Location = New System.Drawing.Point(462, 180)
        Me.txtLivro.Name = "txtLivro"
        Me.txtLivro.Size = New System.Drawing.Size(50, 23)
        Me.txtLivro.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(420, 188)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(36, 15)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Livro:"
        '
        'txtPagina
        '
        Me.txtPagina.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPagina.Location = New System.Drawing.Point(348, 180)
        Me.txtPagina.Name = "txtPagina"
        Me.txtPagina.Size = New System.Drawing.Size(50, 23)
        Me.txtPagina.TabIndex = 9
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(296, 188)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 15)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Página:"
        '
        'grpTipoLancto
        '
        Me.grpTipoLancto.Controls.Add(Me.rbRegSocFis)
        Me.grpTipoLancto.Controls.Add(Me.rbFiscal2)
        Me.grpTipoLancto.Controls.Add(Me.rbSocietario)
        Me.grpTipoLancto.Controls.Add(Me.rbFiscal)
        Me.grpTipoLancto.Controls.Add(Me.rbRegulatorio)
        Me.grpTipoLancto.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpTipoLancto.Location = New System.Drawing.Point(6, 80)
        Me.grpTipoLancto.Name = "grpTipoLancto"
        Me.grpTipoLancto.Size = New System.Drawing.Size(336, 75)
        Me.grpTipoLancto.TabIndex = 4
        Me.grpTipoLancto.TabStop = False
        Me.grpTipoLancto.Text = "Tipo"
        '
        'rbRegSocFis
        '
        Me.rbRegSocFis.AutoSize = True
        Me.rbRegSocFis.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbRegSocFis.Location = New System.Drawing.Point(14, 47)
        Me.rbRegSocFis.Name = "rbRegSocFis"
        Me.rbRegSocFis.Size = New System.Drawing.Size(100, 19)
        Me.rbRegSocFis.TabIndex = 4
        Me.rbRegSocFis.Text = "Reg x Soc x Fis"
        Me.rbRegSocFis.UseVisualStyleBackColor = True
        '
        'rbFiscal2
        '
        Me.rbFiscal2.AutoSize = True
        Me.rbFiscal2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFiscal2.Location = New System.Drawing.Point(249, 22)
        Me.rbFiscal2.Name = "rbFiscal2"
        Me.rbFiscal2.Size = New System.Drawing.Size(63, 19)
        Me.rbFiscal2.TabIndex = 3
        Me.rbFiscal2.Text = "Fiscal 2"
        Me.rbFiscal2.UseVisualStyleBackColor = True
        '
        'rbSocietario
        '
        Me.rbSocietario.AutoSize = True
        Me.rbSocietario.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbSocietario.Location = New System.Drawing.Point(106, 22)
        Me.rbSocietario.Name = "rbSocietario"
        Me.rbSocietario.Size = New System.Drawing.Size(77, 19)
        Me.rbSocietario.TabIndex = 2
        Me.rbSocietario.Text = "Societário"
        Me.rbSocietario.UseVisualStyleBackColor = True
        '
        'rbFiscal
        '
        Me.rbFiscal.AutoSize = True
        Me.rbFiscal.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbFiscal.Location = New System.Drawing.Point(189, 22)
        Me.rbFiscal.Name = "rbFiscal"
        Me.rbFiscal.Size = New System.Drawing.Size(54, 19)
        Me.rbFiscal.TabIndex = 1
        Me.rbFiscal.Text = "Fiscal"
        Me.rbFiscal.UseVisualStyleBackColor = True
        '
        'rbRegulatorio
        '
        Me.rbRegulatorio.AutoSize = True
        Me.rbRegulatorio.Checked = True
        Me.rbRegulatorio.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbRegulatorio.Location = New System.Drawing.Point(14, 22)
        Me.rbRegulatorio.Name = "rbRegulatorio"
        Me.rbRegulatorio.Size = New System.Drawing.Size(86, 19)
        Me.rbRegulatorio.TabIndex = 0
        Me.rbRegulatorio.TabStop = True
        Me.rbRegulatorio.Text = "Regulatório"
        Me.rbRegulatorio.UseVisualStyleBackColor = True
        '
        'chkSemEncerramento
        '
        Me.chkSemEncerramento.AutoSize = True
        Me.chkSemEncerramento.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSemEncerramento.Location = New System.Drawing.Point(348, 127)
        Me.chkSemEncerramento.Name = "chkSemEncerramento"
        Me.chkSemEncerramento.Size = New System.Drawing.Size(174, 19)
        Me.chkSemEncerramento.TabIndex = 6
        Me.chkSemEncerramento.Text = "&Imprimir sem Encerramento"
        Me.chkSemEncerramento.UseVisualStyleBackColor = True
        '
        'dtpMesAno
        '
        Me.dtpMesAno.CustomFormat = "MM/yyyy"
        Me.dtpMesAno.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpMesAno.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpMesAno.Location = New System.Drawing.Point(83, 22)
        Me.dtpMesAno.Name = "dtpMesAno"
        Me.dtpMesAno.Size = New System.Drawing.Size(95, 23)
        Me.dtpMesAno.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(18, 28)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Mês/Ano:"
        '
        'cmbModelo
        '
        Me.cmbModelo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbModelo.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbModelo.FormattingEnabled = True
        Me.cmbModelo.Items.AddRange(New Object() {"Normal", "Saldos"})
        Me.cmbModelo.Location = New System.Drawing.Point(367, 12)
        Me.cmbModelo.Name = "cmbModelo"
        Me.cmbModelo.Size = New System.Drawing.Size(95, 23)
        Me.cmbModelo.TabIndex = 3
        Me.cmbModelo.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(309, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(51, 15)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Modelo:"
        Me.Label7.Visible = False
        '
        'chkConta
        '
        Me.chkConta.AutoSize = True
        Me.chkConta.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkConta.Location = New System.Drawing.Point(26, 286)
        Me.chkConta.Name = "chkConta"
        Me.chkConta.Size = New System.Drawing.Size(63, 19)
        Me.chkConta.TabIndex = 1
        Me.chkConta.Text = "Contas"
        Me.chkConta.UseVisualStyleBackColor = True
        '
        'grpConta
        '
        Me.grpConta.Controls.Add(Me.txtCodigoConta)
        Me.grpConta.Controls.Add(Me.lvConta)
        Me.grpConta.Controls.Add(Me.txtDescricao)
        Me.grpConta.Controls.Add(Me.btExcluirConta)
        Me.grpConta.Controls.Add(Me.btADDConta)
        Me.grpConta.Controls.Add(Me.btLimparConta)
        Me.grpConta.Controls.Add(Me.btPesqConta)
        Me.grpConta.Controls.Add(Me.txtConta)
        Me.grpConta.Controls.Add(Me.btLimparContaFinal)
        Me.grpConta.Controls.Add(Me.btPesqContaFinal)
        Me.grpConta.Controls.Add(Me.btLimparContaInicial)
        Me.grpConta.Controls.Add(Me.btPesqContaInicial)
        Me.grpConta.Controls.Add(Me.txtContaFinal)
        Me.grpConta.Controls.Add(Me.Label5)
        Me.grpConta.Controls.Add(Me.txtContaInicial)
        Me.grpConta.Controls.Add(Me.rbLista)
        Me.grpConta.Controls.Add(Me.rbFaixa)
        Me.grpConta.Enabled = False
        Me.grpConta.Location = New System.Drawing.Point(13, 286)
        Me.grpConta.Name = "grpConta"
        Me.grpConta.Size = New System.Drawing.Size(526, 216)
        Me.grpConta.TabIndex = 2
        Me.grpConta.TabStop = False
        '
        'txtCodigoConta
        '
        Me.txtCodigoConta.AccessibleDescription = "Código Conta"
        Me.txtCodigoConta.Location = New System.Drawing.Point(314, 51)
        Me.txtCodigoConta.Name = "txtCodigoConta"
        Me.txtCodigoConta.ReadOnly = True
        Me.txtCodigoConta.Size = New System.Drawing.Size(100, 23)
        Me.txtCodigoConta.TabIndex = 41
        Me.txtCodigoConta.Visible = False
        '
        'lvConta
        '
        Me.lvConta.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvConta.FullRowSelect = True
        Me.lvConta.HideSelection = False
        Me.lvConta.Location = New System.Drawing.Point(6, 80)
        Me.lvConta.MultiSelect = False
        Me.lvConta.Name = "lvConta"
        Me.lvConta.Size = New System.Drawing.Size(514, 130)
        Me.lvConta.TabIndex = 40
        Me.lvConta.UseCompatibleStateImageBehavior = False
        Me.lvConta.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Código"
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Conta"
        Me.ColumnHeader2.Width = 150
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Descrição"
        Me.ColumnHeader3.Width = 280
        '
        'txtDescricao
        '
        Me.txtDescricao.AccessibleDescription = "Descrição de Conta"
        Me.txtDescricao.Location = New System.Drawing.Point(295, 51)
        Me.txtDescricao.Name = "txtDescricao"
        Me.txtDescricao.ReadOnly = True
        Me.txtDescricao.Size = New System.Drawing.Size(169, 23)
        Me.txtDescricao.TabIndex = 39
        '
        'btExcluirConta
        '
        Me.btExcluirConta.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btExcluirConta.Image = My.Resources.Resources.remove1
        Me.btExcluirConta.Location = New System.Drawing.Point(493, 52)
        Me.btExcluirConta.Name = "btExcluirConta"
        Me.btExcluirConta.Size = New System.Drawing.Size(23, 23)
        Me.btExcluirConta.TabIndex = 38
        Me.btExcluirConta.TabStop = False
        Me.btExcluirConta.UseVisualStyleBackColor = True
        '
        'btADDConta
        '
        Me.btADDConta.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btADDConta.Image = My.Resources.Resources.add1
        Me.btADDConta.Location = New System.Drawing.Point(470, 52)
        Me.btADDConta.Name = "btADDConta"
        Me.btADDConta.Size = New System.Drawing.Size(23, 23)
        Me.btADDConta.TabIndex = 37
        Me.btADDConta.UseVisualStyleBackColor = True
        '
        'btLimparConta
        '
        Me.btLimparConta.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparConta.Image = My.Resources.Resources.remove1
        Me.btLimparConta.Location = New System.Drawing.Point(266, 51)
        Me.btLimparConta.Name = "btLimparConta"
        Me.btLimparConta.Size = New System.Drawing.Size(23, 23)
        Me.btLimparConta.TabIndex = 36
        Me.btLimparConta.TabStop = False
        Me.btLimparConta.UseVisualStyleBackColor = True
        '
        'btPesqConta
        '
        Me.btPesqConta.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesqConta.Image = My.Resources.Resources.search1
        Me.btPesqConta.Location = New System.Drawing.Point(243, 51)
        Me.btPesqConta.Name = "btPesqConta"
        Me.btPesqConta.Size = New System.Drawing.Size(23, 23)
        Me.btPesqConta.TabIndex = 35
        Me.btPesqConta.TabStop = False
        Me.btPesqConta.UseVisualStyleBackColor = True
        '
        'txtConta
        '
        Me.txtConta.AccessibleDescription = "Conta"
        Me.txtConta.AccessibleName = "Conta"
        Me.txtConta.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConta.Location = New System.Drawing.Point(87, 51)
        Me.txtConta.Name = "txtConta"
        Me.txtConta.Size = New System.Drawing.Size(150, 23)
        Me.txtConta.TabIndex = 34
        Me.txtConta.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btLimparContaFinal
        '
        Me.btLimparContaFinal.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparContaFinal.Image = My.Resources.Resources.remove1
        Me.btLimparContaFinal.Location = New System.Drawing.Point(493, 22)
        Me.btLimparContaFinal.Name = "btLimparContaFinal"
        Me.btLimparContaFinal.Size = New System.Drawing.Size(23, 23)
        Me.btLimparContaFinal.TabIndex = 33
        Me.btLimparContaFinal.TabStop = False
        Me.btLimparContaFinal.UseVisualStyleBackColor = True
        '
        'btPesqContaFinal
        '
        Me.btPesqContaFinal.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesqContaFinal.Image = My.Resources.Resources.search1
        Me.btPesqContaFinal.Location = New System.Drawing.Point(470, 22)
        Me.btPesqContaFinal.Name = "btPesqContaFinal"
        Me.btPesqContaFinal.Size = New System.Drawing.Size(23, 23)
        Me.btPesqContaFinal.TabIndex = 32
        Me.btPesqContaFinal.TabStop = False
        Me.btPesqContaFinal.UseVisualStyleBackColor = True
        '
        'btLimparContaInicial
        '
        Me.btLimparContaInicial.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparContaInicial.Image = My.Resources.Resources.remove1
        Me.btLimparContaInicial.Location = New System.Drawing.Point(266, 22)
        Me.btLimparContaInicial.Name = "btLimparContaInicial"
        Me.btLimparContaInicial.Size = New System.Drawing.Size(23, 23)
        Me.btLimparContaInicial.TabIndex = 31
        Me.btLimparContaInicial.TabStop = False
        Me.btLimparContaInicial.UseVisualStyleBackColor = True
        '
        'btPesqContaInicial
        '
        Me.btPesqContaInicial.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesqContaInicial.Image = My.Resources.Resources.search1
        Me.btPesqContaInicial.Location = New System.Drawing.Point(243, 22)
        Me.btPesqContaInicial.Name = "btPesqContaInicial"
        Me.btPesqContaInicial.Size = New System.Drawing.Size(23, 23)
        Me.btPesqContaInicial.TabIndex = 30
        Me.btPesqContaInicial.TabStop = False
        Me.btPesqContaInicial.UseVisualStyleBackColor = True
        '
        'txtContaFinal
        '
        Me.txtContaFinal.AccessibleDescription = "Conta"
        Me.txtContaFinal.AccessibleName = "Conta"
        Me.txtContaFinal.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContaFinal.Location = New System.Drawing.Point(314, 22)
        Me.txtContaFinal.Name = "txtContaFinal"
        Me.txtContaFinal.Size = New System.Drawing.Size(150, 23)
        Me.txtContaFinal.TabIndex = 29
        Me.txtContaFinal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(295, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(13, 15)
        Me.Label5.TabIndex = 28
        Me.Label5.Text = "à"
        '
        'txtContaInicial
        '
        Me.txtContaInicial.AccessibleDescription = "Conta"
        Me.txtContaInicial.AccessibleName = "Conta"
        Me.txtContaInicial.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContaInicial.Location = New System.Drawing.Point(87, 22)
        Me.txtContaInicial.Name = "txtContaInicial"
        Me.txtContaInicial.Size = New System.Drawing.Size(150, 23)
        Me.txtContaInicial.TabIndex = 27
        Me.txtContaInicial.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'rbLista
        '
        Me.rbLista.AutoSize = True
        Me.rbLista.Location = New System.Drawing.Point(27, 52)
        Me.rbLista.Name = "rbLista"
        Me.rbLista.Size = New System.Drawing.Size(52, 19)
        Me.rbLista.TabIndex = 1
        Me.rbLista.Text = "Lista:"
        Me.rbLista.UseVisualStyleBackColor = True
        '
        'rbFaixa
        '
        Me.rbFaixa.AutoSize = True
        Me.rbFaixa.Checked = True
        Me.rbFaixa.Location = New System.Drawing.Point(27, 26)
        Me.rbFaixa.Name = "rbFaixa"
        Me.rbFaixa.Size = New System.Drawing.Size(54, 19)
        Me.rbFaixa.TabIndex = 0
        Me.rbFaixa.TabStop = True
        Me.rbFaixa.Text = "Faixa:"
        Me.rbFaixa.UseVisualStyleBackColor = True
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btImprimir, Me.ToolStripSeparator2, Me.btExportar, Me.btExportarXML, Me.ToolStripSeparator1, Me.btFechar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(554, 54)
        Me.ToolStrip1.TabIndex = 4
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btImprimir
        '
        Me.btImprimir.Image = My.Resources.Resources.printer
        Me.btImprimir.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btImprimir.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btImprimir.Name = "btImprimir"
        Me.btImprimir.Size = New System.Drawing.Size(57, 51)
        Me.btImprimir.Text = "&Imprimir"
        Me.btImprimir.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 54)
        '
        'btExportar
        '
        Me.btExportar.Image = My.Resources.Resources.Excel_icon
        Me.btExportar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btExportar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btExportar.Name = "btExportar"
        Me.btExportar.Size = New System.Drawing.Size(54, 51)
        Me.btExportar.Text = "&Exportar"
        Me.btExportar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btExportarXML
        '
        Me.btExportarXML.Image = CType(resources.GetObject("btExportarXML.Image"), System.Drawing.Image)
        Me.btExportarXML.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btExportarXML.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btExportarXML.Name = "btExportarXML"
        Me.btExportarXML.Size = New System.Drawing.Size(56, 51)
        Me.btExportarXML.Text = "&Exp XML"
        Me.btExportarXML.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 54)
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
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(399, 55)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(13, 15)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "à"
        '
        'dtpAnualFinal
        '
        Me.dtpAnualFinal.CustomFormat = "MM/yyyy"
        Me.dtpAnualFinal.Enabled = False
        Me.dtpAnualFinal.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpAnualFinal.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAnualFinal.Location = New System.Drawing.Point(418, 51)
        Me.dtpAnualFinal.Name = "dtpAnualFinal"
        Me.dtpAnualFinal.Size = New System.Drawing.Size(95, 23)
        Me.dtpAnualFinal.TabIndex = 19
        '
        'frmBalancete_novo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(554, 529)
        Me.Controls.Add(Me.chkConta)
        Me.Controls.Add(Me.grpConta)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.cmbModelo)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Name = "frmBalancete_novo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Balancete Mensal Padronizado"
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.grpTipoLancto.ResumeLayout(False)
        Me.grpTipoLancto.PerformLayout()
        Me.grpConta.ResumeLayout(False)
        Me.grpConta.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
