<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCadastroTransfAtividade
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
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtIdTransfAtv = New System.Windows.Forms.TextBox()
        Me.txtConfigContaLancto = New System.Windows.Forms.TextBox()
        Me.txtGrauContaLancto = New System.Windows.Forms.TextBox()
        Me.txtContaLanctoImpressao = New System.Windows.Forms.TextBox()
        Me.txtDescrContaLancto = New System.Windows.Forms.TextBox()
        Me.txtContaLancto = New System.Windows.Forms.MaskedTextBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.txtIdContaLancto = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtGrauContaAdm = New System.Windows.Forms.TextBox()
        Me.txtContaAdmImpressao = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtHistorico = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtDescrContaCredito = New System.Windows.Forms.TextBox()
        Me.txtContaCredito = New System.Windows.Forms.MaskedTextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.txtIdContaCredito = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtDescrContaDebito = New System.Windows.Forms.TextBox()
        Me.txtContaDebito = New System.Windows.Forms.MaskedTextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.txtIdContaDebito = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtDescrContaAdm = New System.Windows.Forms.TextBox()
        Me.txtContaAdm = New System.Windows.Forms.MaskedTextBox()
        Me.btLimparContaSoma = New System.Windows.Forms.Button()
        Me.btPesqContaSoma = New System.Windows.Forms.Button()
        Me.txtIdContaAdm = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New CTB.NET.ToolStripEx()
        Me.btNovo = New System.Windows.Forms.ToolStripButton()
        Me.btSalvar = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btExcluir = New System.Windows.Forms.ToolStripButton()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtIdTransfAtv)
        Me.GroupBox1.Controls.Add(Me.txtConfigContaLancto)
        Me.GroupBox1.Controls.Add(Me.txtGrauContaLancto)
        Me.GroupBox1.Controls.Add(Me.txtContaLanctoImpressao)
        Me.GroupBox1.Controls.Add(Me.txtDescrContaLancto)
        Me.GroupBox1.Controls.Add(Me.txtContaLancto)
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.txtIdContaLancto)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtGrauContaAdm)
        Me.GroupBox1.Controls.Add(Me.txtContaAdmImpressao)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.txtDescrContaAdm)
        Me.GroupBox1.Controls.Add(Me.txtContaAdm)
        Me.GroupBox1.Controls.Add(Me.btLimparContaSoma)
        Me.GroupBox1.Controls.Add(Me.btPesqContaSoma)
        Me.GroupBox1.Controls.Add(Me.txtIdContaAdm)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(12, 57)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(909, 266)
        Me.GroupBox1.TabIndex = 220
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Conta Administração (Soma)"
        '
        'txtIdTransfAtv
        '
        Me.txtIdTransfAtv.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdTransfAtv.Location = New System.Drawing.Point(109, 112)
        Me.txtIdTransfAtv.Name = "txtIdTransfAtv"
        Me.txtIdTransfAtv.ReadOnly = True
        Me.txtIdTransfAtv.Size = New System.Drawing.Size(60, 23)
        Me.txtIdTransfAtv.TabIndex = 52
        Me.txtIdTransfAtv.TabStop = False
        Me.txtIdTransfAtv.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtConfigContaLancto
        '
        Me.txtConfigContaLancto.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtConfigContaLancto.Location = New System.Drawing.Point(584, 84)
        Me.txtConfigContaLancto.Name = "txtConfigContaLancto"
        Me.txtConfigContaLancto.ReadOnly = True
        Me.txtConfigContaLancto.Size = New System.Drawing.Size(150, 23)
        Me.txtConfigContaLancto.TabIndex = 51
        Me.txtConfigContaLancto.TabStop = False
        '
        'txtGrauContaLancto
        '
        Me.txtGrauContaLancto.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrauContaLancto.Location = New System.Drawing.Point(539, 83)
        Me.txtGrauContaLancto.Name = "txtGrauContaLancto"
        Me.txtGrauContaLancto.ReadOnly = True
        Me.txtGrauContaLancto.Size = New System.Drawing.Size(39, 23)
        Me.txtGrauContaLancto.TabIndex = 50
        Me.txtGrauContaLancto.TabStop = False
        Me.txtGrauContaLancto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtContaLanctoImpressao
        '
        Me.txtContaLanctoImpressao.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContaLanctoImpressao.Location = New System.Drawing.Point(383, 83)
        Me.txtContaLanctoImpressao.Name = "txtContaLanctoImpressao"
        Me.txtContaLanctoImpressao.ReadOnly = True
        Me.txtContaLanctoImpressao.Size = New System.Drawing.Size(150, 23)
        Me.txtContaLanctoImpressao.TabIndex = 49
        Me.txtContaLanctoImpressao.TabStop = False
        '
        'txtDescrContaLancto
        '
        Me.txtDescrContaLancto.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescrContaLancto.Location = New System.Drawing.Point(227, 112)
        Me.txtDescrContaLancto.Name = "txtDescrContaLancto"
        Me.txtDescrContaLancto.ReadOnly = True
        Me.txtDescrContaLancto.Size = New System.Drawing.Size(676, 23)
        Me.txtDescrContaLancto.TabIndex = 48
        Me.txtDescrContaLancto.TabStop = False
        '
        'txtContaLancto
        '
        Me.txtContaLancto.AccessibleDescription = "Conta"
        Me.txtContaLancto.AccessibleName = "Conta"
        Me.txtContaLancto.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContaLancto.Location = New System.Drawing.Point(227, 83)
        Me.txtContaLancto.Name = "txtContaLancto"
        Me.txtContaLancto.Size = New System.Drawing.Size(150, 23)
        Me.txtContaLancto.TabIndex = 8
        Me.txtContaLancto.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Image = My.Resources.Resources.remove1
        Me.Button5.Location = New System.Drawing.Point(198, 83)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(23, 23)
        Me.Button5.TabIndex = 7
        Me.Button5.TabStop = False
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Image = My.Resources.Resources.search1
        Me.Button6.Location = New System.Drawing.Point(175, 83)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(23, 23)
        Me.Button6.TabIndex = 6
        Me.Button6.TabStop = False
        Me.Button6.UseVisualStyleBackColor = True
        '
        'txtIdContaLancto
        '
        Me.txtIdContaLancto.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdContaLancto.Location = New System.Drawing.Point(109, 83)
        Me.txtIdContaLancto.Name = "txtIdContaLancto"
        Me.txtIdContaLancto.Size = New System.Drawing.Size(60, 23)
        Me.txtIdContaLancto.TabIndex = 5
        Me.txtIdContaLancto.Tag = "Conta Lancto"
        Me.txtIdContaLancto.Text = "0"
        Me.txtIdContaLancto.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(22, 86)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(81, 15)
        Me.Label5.TabIndex = 43
        Me.Label5.Text = "Conta Lancto:"
        '
        'txtGrauContaAdm
        '
        Me.txtGrauContaAdm.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrauContaAdm.Location = New System.Drawing.Point(539, 22)
        Me.txtGrauContaAdm.Name = "txtGrauContaAdm"
        Me.txtGrauContaAdm.ReadOnly = True
        Me.txtGrauContaAdm.Size = New System.Drawing.Size(39, 23)
        Me.txtGrauContaAdm.TabIndex = 39
        Me.txtGrauContaAdm.TabStop = False
        Me.txtGrauContaAdm.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtContaAdmImpressao
        '
        Me.txtContaAdmImpressao.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContaAdmImpressao.Location = New System.Drawing.Point(383, 22)
        Me.txtContaAdmImpressao.Name = "txtContaAdmImpressao"
        Me.txtContaAdmImpressao.ReadOnly = True
        Me.txtContaAdmImpressao.Size = New System.Drawing.Size(150, 23)
        Me.txtContaAdmImpressao.TabIndex = 38
        Me.txtContaAdmImpressao.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtHistorico)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtDescrContaCredito)
        Me.GroupBox2.Controls.Add(Me.txtContaCredito)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.Button4)
        Me.GroupBox2.Controls.Add(Me.txtIdContaCredito)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtDescrContaDebito)
        Me.GroupBox2.Controls.Add(Me.txtContaDebito)
        Me.GroupBox2.Controls.Add(Me.Button1)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.txtIdContaDebito)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 141)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(897, 113)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Lançamento de Transferência"
        '
        'txtHistorico
        '
        Me.txtHistorico.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHistorico.Location = New System.Drawing.Point(103, 80)
        Me.txtHistorico.MaxLength = 255
        Me.txtHistorico.Name = "txtHistorico"
        Me.txtHistorico.Size = New System.Drawing.Size(788, 23)
        Me.txtHistorico.TabIndex = 50
        Me.txtHistorico.Tag = "Histórico"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(39, 83)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(58, 15)
        Me.Label4.TabIndex = 49
        Me.Label4.Text = "Histórico:"
        '
        'txtDescrContaCredito
        '
        Me.txtDescrContaCredito.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescrContaCredito.Location = New System.Drawing.Point(377, 51)
        Me.txtDescrContaCredito.Name = "txtDescrContaCredito"
        Me.txtDescrContaCredito.ReadOnly = True
        Me.txtDescrContaCredito.Size = New System.Drawing.Size(514, 23)
        Me.txtDescrContaCredito.TabIndex = 48
        Me.txtDescrContaCredito.TabStop = False
        '
        'txtContaCredito
        '
        Me.txtContaCredito.AccessibleDescription = "Conta"
        Me.txtContaCredito.AccessibleName = "Conta"
        Me.txtContaCredito.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContaCredito.Location = New System.Drawing.Point(221, 51)
        Me.txtContaCredito.Name = "txtContaCredito"
        Me.txtContaCredito.Size = New System.Drawing.Size(150, 23)
        Me.txtContaCredito.TabIndex = 47
        Me.txtContaCredito.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Image = My.Resources.Resources.remove1
        Me.Button3.Location = New System.Drawing.Point(192, 51)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(23, 23)
        Me.Button3.TabIndex = 46
        Me.Button3.TabStop = False
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Image = My.Resources.Resources.search1
        Me.Button4.Location = New System.Drawing.Point(169, 51)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(23, 23)
        Me.Button4.TabIndex = 45
        Me.Button4.TabStop = False
        Me.Button4.UseVisualStyleBackColor = True
        '
        'txtIdContaCredito
        '
        Me.txtIdContaCredito.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdContaCredito.Location = New System.Drawing.Point(103, 51)
        Me.txtIdContaCredito.Name = "txtIdContaCredito"
        Me.txtIdContaCredito.Size = New System.Drawing.Size(60, 23)
        Me.txtIdContaCredito.TabIndex = 44
        Me.txtIdContaCredito.Tag = "Conta Crédito"
        Me.txtIdContaCredito.Text = "0"
        Me.txtIdContaCredito.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 54)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 15)
        Me.Label3.TabIndex = 43
        Me.Label3.Text = "Conta Crédito:"
        '
        'txtDescrContaDebito
        '
        Me.txtDescrContaDebito.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescrContaDebito.Location = New System.Drawing.Point(377, 22)
        Me.txtDescrContaDebito.Name = "txtDescrContaDebito"
        Me.txtDescrContaDebito.ReadOnly = True
        Me.txtDescrContaDebito.Size = New System.Drawing.Size(514, 23)
        Me.txtDescrContaDebito.TabIndex = 42
        Me.txtDescrContaDebito.TabStop = False
        '
        'txtContaDebito
        '
        Me.txtContaDebito.AccessibleDescription = "Conta"
        Me.txtContaDebito.AccessibleName = "Conta"
        Me.txtContaDebito.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContaDebito.Location = New System.Drawing.Point(221, 22)
        Me.txtContaDebito.Name = "txtContaDebito"
        Me.txtContaDebito.Size = New System.Drawing.Size(150, 23)
        Me.txtContaDebito.TabIndex = 41
        Me.txtContaDebito.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Image = My.Resources.Resources.remove1
        Me.Button1.Location = New System.Drawing.Point(192, 22)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(23, 23)
        Me.Button1.TabIndex = 40
        Me.Button1.TabStop = False
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Image = My.Resources.Resources.search1
        Me.Button2.Location = New System.Drawing.Point(169, 22)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(23, 23)
        Me.Button2.TabIndex = 39
        Me.Button2.TabStop = False
        Me.Button2.UseVisualStyleBackColor = True
        '
        'txtIdContaDebito
        '
        Me.txtIdContaDebito.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdContaDebito.Location = New System.Drawing.Point(103, 22)
        Me.txtIdContaDebito.Name = "txtIdContaDebito"
        Me.txtIdContaDebito.Size = New System.Drawing.Size(60, 23)
        Me.txtIdContaDebito.TabIndex = 38
        Me.txtIdContaDebito.Tag = "Conta Débito"
        Me.txtIdContaDebito.Text = "0"
        Me.txtIdContaDebito.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(17, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(80, 15)
        Me.Label2.TabIndex = 37
        Me.Label2.Text = "Conta Débito:"
        '
        'txtDescrContaAdm
        '
        Me.txtDescrContaAdm.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDescrContaAdm.Location = New System.Drawing.Point(227, 51)
        Me.txtDescrContaAdm.Name = "txtDescrContaAdm"
        Me.txtDescrContaAdm.ReadOnly = True
        Me.txtDescrContaAdm.Size = New System.Drawing.Size(676, 23)
        Me.txtDescrContaAdm.TabIndex = 36
        Me.txtDescrContaAdm.TabStop = False
        '
        'txtContaAdm
        '
        Me.txtContaAdm.AccessibleDescription = "Conta"
        Me.txtContaAdm.AccessibleName = "Conta"
        Me.txtContaAdm.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContaAdm.Location = New System.Drawing.Point(227, 22)
        Me.txtContaAdm.Name = "txtContaAdm"
        Me.txtContaAdm.Size = New System.Drawing.Size(150, 23)
        Me.txtContaAdm.TabIndex = 4
        Me.txtContaAdm.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btLimparContaSoma
        '
        Me.btLimparContaSoma.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btLimparContaSoma.Image = My.Resources.Resources.remove1
        Me.btLimparContaSoma.Location = New System.Drawing.Point(198, 22)
        Me.btLimparContaSoma.Name = "btLimparContaSoma"
        Me.btLimparContaSoma.Size = New System.Drawing.Size(23, 23)
        Me.btLimparContaSoma.TabIndex = 3
        Me.btLimparContaSoma.TabStop = False
        Me.btLimparContaSoma.UseVisualStyleBackColor = True
        '
        'btPesqContaSoma
        '
        Me.btPesqContaSoma.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btPesqContaSoma.Image = My.Resources.Resources.search1
        Me.btPesqContaSoma.Location = New System.Drawing.Point(175, 22)
        Me.btPesqContaSoma.Name = "btPesqContaSoma"
        Me.btPesqContaSoma.Size = New System.Drawing.Size(23, 23)
        Me.btPesqContaSoma.TabIndex = 2
        Me.btPesqContaSoma.TabStop = False
        Me.btPesqContaSoma.UseVisualStyleBackColor = True
        '
        'txtIdContaAdm
        '
        Me.txtIdContaAdm.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIdContaAdm.Location = New System.Drawing.Point(109, 22)
        Me.txtIdContaAdm.Name = "txtIdContaAdm"
        Me.txtIdContaAdm.Size = New System.Drawing.Size(60, 23)
        Me.txtIdContaAdm.TabIndex = 1
        Me.txtIdContaAdm.Tag = "Conta Adm"
        Me.txtIdContaAdm.Text = "0"
        Me.txtIdContaAdm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(32, 25)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Conta Adm:"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btNovo, Me.btSalvar, Me.ToolStripSeparator1, Me.btExcluir, Me.btFechar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(933, 54)
        Me.ToolStrip1.TabIndex = 219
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 54)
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
        'frmCadastroTransfAtividade
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(933, 337)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MaximizeBox = False
        Me.Name = "frmCadastroTransfAtividade"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cadastro de Configurações de Transferências por Atividade"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As ToolStripEx
    Friend WithEvents btSalvar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btExcluir As System.Windows.Forms.ToolStripButton
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtIdContaAdm As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btLimparContaSoma As System.Windows.Forms.Button
    Friend WithEvents btPesqContaSoma As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtHistorico As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtDescrContaCredito As System.Windows.Forms.TextBox
    Friend WithEvents txtContaCredito As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents txtIdContaCredito As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDescrContaDebito As System.Windows.Forms.TextBox
    Friend WithEvents txtContaDebito As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtIdContaDebito As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDescrContaAdm As System.Windows.Forms.TextBox
    Friend WithEvents txtContaAdm As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtGrauContaAdm As System.Windows.Forms.TextBox
    Friend WithEvents txtContaAdmImpressao As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtGrauContaLancto As System.Windows.Forms.TextBox
    Friend WithEvents txtContaLanctoImpressao As System.Windows.Forms.TextBox
    Friend WithEvents txtDescrContaLancto As System.Windows.Forms.TextBox
    Friend WithEvents txtContaLancto As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents txtIdContaLancto As System.Windows.Forms.TextBox
    Friend WithEvents txtConfigContaLancto As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btNovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents txtIdTransfAtv As System.Windows.Forms.TextBox
End Class
