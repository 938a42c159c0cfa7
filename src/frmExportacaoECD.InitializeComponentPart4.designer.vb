Partial Class frmExportacaoECD
    Inherits System.Windows.Forms.Form

    'NOTA: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Me.grpJ150.Controls.Add(Me.txtNotaExplicRef_J150)
        Me.grpJ150.Controls.Add(Me.txtCodAglut__J150)
        Me.grpJ150.Controls.Add(Me.Label122)
        Me.grpJ150.Controls.Add(Me.txtNumOrdem_J150)
        Me.grpJ150.Controls.Add(Me.Label121)
        Me.grpJ150.Controls.Add(Me.cboIndContaFim_J150)
        Me.grpJ150.Controls.Add(Me.cboIndContaIni_J150)
        Me.grpJ150.Controls.Add(Me.cboIndGrupoDRE_J150)
        Me.grpJ150.Controls.Add(Me.cboIndCodAglut_J150)
        Me.grpJ150.Location = New System.Drawing.Point(13, 150)
        Me.grpJ150.Name = "grpJ150"
        Me.grpJ150.Size = New System.Drawing.Size(908, 372)
        Me.grpJ150.TabIndex = 13
        Me.grpJ150.TabStop = False
        Me.grpJ150.Visible = False
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label22.Location = New System.Drawing.Point(322, 257)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(88, 15)
        Me.Label22.TabIndex = 8
        Me.Label22.Text = "Ind. Conta Fim:"
        '
        'Label128
        '
        Me.Label128.AutoSize = True
        Me.Label128.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label128.Location = New System.Drawing.Point(326, 225)
        Me.Label128.Name = "Label128"
        Me.Label128.Size = New System.Drawing.Size(84, 15)
        Me.Label128.TabIndex = 8
        Me.Label128.Text = "Ind. Conta Ini.:"
        '
        'Label131
        '
        Me.Label131.AutoSize = True
        Me.Label131.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label131.Location = New System.Drawing.Point(62, 292)
        Me.Label131.Name = "Label131"
        Me.Label131.Size = New System.Drawing.Size(90, 15)
        Me.Label131.TabIndex = 8
        Me.Label131.Text = "Ind. Grupo DRE:"
        '
        'Label123
        '
        Me.Label123.AutoSize = True
        Me.Label123.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label123.Location = New System.Drawing.Point(27, 91)
        Me.Label123.Name = "Label123"
        Me.Label123.Size = New System.Drawing.Size(125, 15)
        Me.Label123.TabIndex = 8
        Me.Label123.Text = "Ind. Cód. Aglutinação:"
        '
        'txtDescCodAglut__J150
        '
        Me.txtDescCodAglut__J150.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtDescCodAglut__J150.Location = New System.Drawing.Point(156, 187)
        Me.txtDescCodAglut__J150.MaxLength = 100
        Me.txtDescCodAglut__J150.Name = "txtDescCodAglut__J150"
        Me.txtDescCodAglut__J150.Size = New System.Drawing.Size(389, 23)
        Me.txtDescCodAglut__J150.TabIndex = 5
        '
        'Label126
        '
        Me.Label126.AutoSize = True
        Me.Label126.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label126.Location = New System.Drawing.Point(19, 192)
        Me.Label126.Name = "Label126"
        Me.Label126.Size = New System.Drawing.Size(133, 15)
        Me.Label126.TabIndex = 8
        Me.Label126.Text = "Desc. Cód. Aglutinação:"
        '
        'txtValorContaFim_J150
        '
        Me.txtValorContaFim_J150.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtValorContaFim_J150.Location = New System.Drawing.Point(156, 254)
        Me.txtValorContaFim_J150.MaxLength = 11
        Me.txtValorContaFim_J150.Name = "txtValorContaFim_J150"
        Me.txtValorContaFim_J150.Size = New System.Drawing.Size(143, 23)
        Me.txtValorContaFim_J150.TabIndex = 8
        Me.txtValorContaFim_J150.Text = "50"
        '
        'txtValorContaIni_J150
        '
        Me.txtValorContaIni_J150.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtValorContaIni_J150.Location = New System.Drawing.Point(156, 220)
        Me.txtValorContaIni_J150.MaxLength = 11
        Me.txtValorContaIni_J150.Name = "txtValorContaIni_J150"
        Me.txtValorContaIni_J150.Size = New System.Drawing.Size(143, 23)
        Me.txtValorContaIni_J150.TabIndex = 6
        Me.txtValorContaIni_J150.Text = "50"
        '
        'Label129
        '
        Me.Label129.AutoSize = True
        Me.Label129.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label129.Location = New System.Drawing.Point(58, 260)
        Me.Label129.Name = "Label129"
        Me.Label129.Size = New System.Drawing.Size(94, 15)
        Me.Label129.TabIndex = 8
        Me.Label129.Text = "Valor Conta Fim:"
        '
        'Label127
        '
        Me.Label127.AutoSize = True
        Me.Label127.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label127.Location = New System.Drawing.Point(62, 226)
        Me.Label127.Name = "Label127"
        Me.Label127.Size = New System.Drawing.Size(90, 15)
        Me.Label127.TabIndex = 8
        Me.Label127.Text = "Valor Conta Ini.:"
        '
        'txtCodAglutSup_J150
        '
        Me.txtCodAglutSup_J150.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtCodAglutSup_J150.Location = New System.Drawing.Point(156, 153)
        Me.txtCodAglutSup_J150.MaxLength = 30
        Me.txtCodAglutSup_J150.Name = "txtCodAglutSup_J150"
        Me.txtCodAglutSup_J150.Size = New System.Drawing.Size(143, 23)
        Me.txtCodAglutSup_J150.TabIndex = 4
        '
        'Label125
        '
        Me.Label125.AutoSize = True
        Me.Label125.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label125.Location = New System.Drawing.Point(27, 157)
        Me.Label125.Name = "Label125"
        Me.Label125.Size = New System.Drawing.Size(125, 15)
        Me.Label125.TabIndex = 8
        Me.Label125.Text = "Cód. Aglutinação Sup:"
        '
        'txtNivelAglut_J150
        '
        Me.txtNivelAglut_J150.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtNivelAglut_J150.Location = New System.Drawing.Point(156, 119)
        Me.txtNivelAglut_J150.MaxLength = 30
        Me.txtNivelAglut_J150.Name = "txtNivelAglut_J150"
        Me.txtNivelAglut_J150.Size = New System.Drawing.Size(143, 23)
        Me.txtNivelAglut_J150.TabIndex = 3
        '
        'Label132
        '
        Me.Label132.AutoSize = True
        Me.Label132.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label132.Location = New System.Drawing.Point(59, 324)
        Me.Label132.Name = "Label132"
        Me.Label132.Size = New System.Drawing.Size(93, 15)
        Me.Label132.TabIndex = 8
        Me.Label132.Text = "Nota Explic. Ref:"
        '
        'Label124
        '
        Me.Label124.AutoSize = True
        Me.Label124.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label124.Location = New System.Drawing.Point(45, 126)
        Me.Label124.Name = "Label124"
        Me.Label124.Size = New System.Drawing.Size(107, 15)
        Me.Label124.TabIndex = 8
        Me.Label124.Text = "Nível Aglutinação: "
        '
        'txtNotaExplicRef_J150
        '
        Me.txtNotaExplicRef_J150.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtNotaExplicRef_J150.Location = New System.Drawing.Point(156, 321)
        Me.txtNotaExplicRef_J150.MaxLength = 11
        Me.txtNotaExplicRef_J150.Name = "txtNotaExplicRef_J150"
        Me.txtNotaExplicRef_J150.Size = New System.Drawing.Size(143, 23)
        Me.txtNotaExplicRef_J150.TabIndex = 11
        Me.txtNotaExplicRef_J150.Text = "50"
        '
        'txtCodAglut__J150
        '
        Me.txtCodAglut__J150.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtCodAglut__J150.Location = New System.Drawing.Point(156, 54)
        Me.txtCodAglut__J150.MaxLength = 30
        Me.txtCodAglut__J150.Name = "txtCodAglut__J150"
        Me.txtCodAglut__J150.Size = New System.Drawing.Size(143, 23)
        Me.txtCodAglut__J150.TabIndex = 1
        '
        'Label122
        '
        Me.Label122.AutoSize = True
        Me.Label122.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label122.Location = New System.Drawing.Point(47, 57)
        Me.Label122.Name = "Label122"
        Me.Label122.Size = New System.Drawing.Size(105, 15)
        Me.Label122.TabIndex = 8
        Me.Label122.Text = "Cód. Aglutinação: "
        '
        'txtNumOrdem_J150
        '
        Me.txtNumOrdem_J150.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtNumOrdem_J150.Location = New System.Drawing.Point(156, 23)
        Me.txtNumOrdem_J150.MaxLength = 30
        Me.txtNumOrdem_J150.Name = "txtNumOrdem_J150"
        Me.txtNumOrdem_J150.Size = New System.Drawing.Size(143, 23)
        Me.txtNumOrdem_J150.TabIndex = 0
        '
        'Label121
        '
        Me.Label121.AutoSize = True
        Me.Label121.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label121.Location = New System.Drawing.Point(72, 29)
        Me.Label121.Name = "Label121"
        Me.Label121.Size = New System.Drawing.Size(80, 15)
        Me.Label121.TabIndex = 8
        Me.Label121.Text = "Num. Ordem:"
        '
        'cboIndContaFim_J150
        '
        Me.cboIndContaFim_J150.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndContaFim_J150.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIndContaFim_J150.FormattingEnabled = True
        Me.cboIndContaFim_J150.Items.AddRange(New Object() {"C – Credor", "D – Devedor"})
        Me.cboIndContaFim_J150.Location = New System.Drawing.Point(413, 254)
        Me.cboIndContaFim_J150.Name = "cboIndContaFim_J150"
        Me.cboIndContaFim_J150.Size = New System.Drawing.Size(133, 23)
        Me.cboIndContaFim_J150.TabIndex = 9
        '
        'cboIndContaIni_J150
        '
        Me.cboIndContaIni_J150.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndContaIni_J150.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIndContaIni_J150.FormattingEnabled = True
        Me.cboIndContaIni_J150.Items.AddRange(New Object() {"C – Credor", "D – Devedor"})
        Me.cboIndContaIni_J150.Location = New System.Drawing.Point(413, 221)
        Me.cboIndContaIni_J150.Name = "cboIndContaIni_J150"
        Me.cboIndContaIni_J150.Size = New System.Drawing.Size(133, 23)
        Me.cboIndContaIni_J150.TabIndex = 7
        '
        'cboIndGrupoDRE_J150
        '
        Me.cboIndGrupoDRE_J150.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndGrupoDRE_J150.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIndGrupoDRE_J150.FormattingEnabled = True
        Me.cboIndGrupoDRE_J150.Items.AddRange(New Object() {"D - Linha totalizadora Despesa", "R - Linha totalizadora Receita"})
        Me.cboIndGrupoDRE_J150.Location = New System.Drawing.Point(156, 287)
        Me.cboIndGrupoDRE_J150.Name = "cboIndGrupoDRE_J150"
        Me.cboIndGrupoDRE_J150.Size = New System.Drawing.Size(256, 23)
        Me.cboIndGrupoDRE_J150.TabIndex = 10
        '
        'cboIndCodAglut_J150
        '
        Me.cboIndCodAglut_J150.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndCodAglut_J150.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIndCodAglut_J150.FormattingEnabled = True
        Me.cboIndCodAglut_J150.Items.AddRange(New Object() {"D – Detalhe", "T – Totalizador"})
        Me.cboIndCodAglut_J150.Location = New System.Drawing.Point(156, 87)
        Me.cboIndCodAglut_J150.Name = "cboIndCodAglut_J150"
        Me.cboIndCodAglut_J150.Size = New System.Drawing.Size(221, 23)
        Me.cboIndCodAglut_J150.TabIndex = 2
        '
        'grpJ800
        '
        Me.grpJ800.Controls.Add(Me.cboTipoDoc_J800)
        Me.grpJ800.Controls.Add(Me.Label130)
        Me.grpJ800.Controls.Add(Me.txtArqRTF_J800)
        Me.grpJ800.Controls.Add(Me.Label147)
        Me.grpJ800.Controls.Add(Me.txtHashRTF_J800)
        Me.grpJ800.Controls.Add(Me.Label146)
        Me.grpJ800.Controls.Add(Me.txtDescRTF_J800)
        Me.grpJ800.Controls.Add(Me.Label145)
        Me.grpJ800.Controls.Add(Me.txtIndFimRTF_J800)
        Me.grpJ800.Controls.Add(Me.Label148)
        Me.grpJ800.Location = New System.Drawing.Point(13, 150)
        Me.grpJ800.Name = "grpJ800"
        Me.grpJ800.Size = New System.Drawing.Size(908, 372)
        Me.grpJ800.TabIndex = 15
        Me.grpJ800.TabStop = False
        Me.grpJ800.Visible = False
        '
        'cboTipoDoc_J800
        '
        Me.cboTipoDoc_J800.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipoDoc_J800.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTipoDoc_J800.FormattingEnabled = True
        Me.cboTipoDoc_J800.Items.AddRange(New Object() {"", "001 - Demonstração do Resultado Abrangente do Período", "002 - Demonstração dos Fluxos de Caixa ", "003 - Demonstração do Valor Adicionado", "010 - Notas Explicativas", "011 - Relatório da Administração", "012 - Parecer dos Auditores", "099 - Outros"})
        Me.cboTipoDoc_J800.Location = New System.Drawing.Point(91, 30)
        Me.cboTipoDoc_J800.Name = "cboTipoDoc_J800"
        Me.cboTipoDoc_J800.Size = New System.Drawing.Size(464, 23)
        Me.cboTipoDoc_J800.TabIndex = 0
        '
        'Label130
        '
        Me.Label130.AutoSize = True
        Me.Label130.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label130.Location = New System.Drawing.Point(28, 35)
        Me.Label130.Name = "Label130"
        Me.Label130.Size = New System.Drawing.Size(60, 15)
        Me.Label130.TabIndex = 8
        Me.Label130.Text = "Tipo Doc.:"
        '
        'txtArqRTF_J800
        '
        Me.txtArqRTF_J800.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtArqRTF_J800.Location = New System.Drawing.Point(91, 133)
        Me.txtArqRTF_J800.MaxLength = 200
        Me.txtArqRTF_J800.Name = "txtArqRTF_J800"
        Me.txtArqRTF_J800.Size = New System.Drawing.Size(465, 23)
        Me.txtArqRTF_J800.TabIndex = 3
        '
        'Label147
        '
        Me.Label147.AutoSize = True
        Me.Label147.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label147.Location = New System.Drawing.Point(35, 137)
        Me.Label147.Name = "Label147"
        Me.Label147.Size = New System.Drawing.Size(53, 15)
        Me.Label147.TabIndex = 8
        Me.Label147.Text = "Arq. RTF:"
        '
        'txtHashRTF_J800
        '
        Me.txtHashRTF_J800.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtHashRTF_J800.Location = New System.Drawing.Point(91, 99)
        Me.txtHashRTF_J800.MaxLength = 200
        Me.txtHashRTF_J800.Name = "txtHashRTF_J800"
        Me.txtHashRTF_J800.Size = New System.Drawing.Size(465, 23)
        Me.txtHashRTF_J800.TabIndex = 2
        '
        'Label146
        '
        Me.Label146.AutoSize = True
        Me.Label146.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label146.Location = New System.Drawing.Point(30, 104)
        Me.Label146.Name = "Label146"
        Me.Label146.Size = New System.Drawing.Size(58, 15)
        Me.Label146.TabIndex = 8
        Me.Label146.Text = "Hash RTF:"
        '
        'txtDescRTF_J800
        '
        Me.txtDescRTF_J800.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtDescRTF_J800.Location = New System.Drawing.Point(91, 65)
        Me.txtDescRTF_J800.MaxLength = 200
        Me.txtDescRTF_J800.Name = "txtDescRTF_J800"
        Me.txtDescRTF_J800.Size = New System.Drawing.Size(465, 23)
        Me.txtDescRTF_J800.TabIndex = 1
        '
        'Label145
        '
        Me.Label145.AutoSize = True
        Me.Label145.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label145.Location = New System.Drawing.Point(29, 69)
        Me.Label145.Name = "Label145"
        Me.Label145.Size = New System.Drawing.Size(59, 15)
        Me.Label145.TabIndex = 8
        Me.Label145.Text = "Desc. RTF:"
        '
        'txtIndFimRTF_J800
        '
        Me.txtIndFimRTF_J800.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtIndFimRTF_J800.Location = New System.Drawing.Point(91, 170)
        Me.txtIndFimRTF_J800.MaxLength = 11
        Me.txtIndFimRTF_J800.Name = "txtIndFimRTF_J800"
        Me.txtIndFimRTF_J800.ReadOnly = True
        Me.txtIndFimRTF_J800.Size = New System.Drawing.Size(143, 23)
        Me.txtIndFimRTF_J800.TabIndex = 4
        Me.txtIndFimRTF_J800.Text = "J800FIM"
        '
        'Label148
        '
        Me.Label148.AutoSize = True
        Me.Label148.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label148.Location = New System.Drawing.Point(14, 174)
        Me.Label148.Name = "Label148"
        Me.Label148.Size = New System.Drawing.Size(74, 15)
        Me.Label148.TabIndex = 8
        Me.Label148.Text = "Ind. Fim RTF:"
        '
        'grpJ210
        '
        Me.grpJ210.Controls.Add(Me.cboIndTipoDemons_J210)
        Me.grpJ210.Controls.Add(Me.Label133)
        Me.grpJ210.Controls.Add(Me.txtDescCodAglutinacao_J210)
        Me.grpJ210.Controls.Add(Me.Label135)
        Me.grpJ210.Controls.Add(Me.txtValorContaFim_J210)
        Me.grpJ210.Controls.Add(Me.txtValorContaIni_J210)
        Me.grpJ210.Controls.Add(Me.Label139)
        Me.grpJ210.Controls.Add(Me.Label136)
        Me.grpJ210.Controls.Add(Me.txtCodAglutinacao_J210)
        Me.grpJ210.Controls.Add(Me.Label134)
        Me.grpJ210.Controls.Add(Me.cboIndContaFim_J210)
        Me.grpJ210.Controls.Add(Me.Label138)
        Me.grpJ210.Controls.Add(Me.cboIndContaIni_J210)
        Me.grpJ210.Controls.Add(Me.Label137)
        Me.grpJ210.Controls.Add(Me.Label140)
        Me.grpJ210.Controls.Add(Me.txtNotaExplicRef_J210)
        Me.grpJ210.Location = New System.Drawing.Point(13, 150)
        Me.grpJ210.Name = "grpJ210"
        Me.grpJ210.Size = New System.Drawing.Size(908, 372)
        Me.grpJ210.TabIndex = 13
        Me.grpJ210.TabStop = False
        Me.grpJ210.Visible = False
        '
        'cboIndTipoDemons_J210
        '
        Me.cboIndTipoDemons_J210.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndTipoDemons_J210.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIndTipoDemons_J210.FormattingEnabled = True
        Me.cboIndTipoDemons_J210.Items.AddRange(New Object() {"0 – DLPA - Demonstração de Lucro ou Prejuízos Acumulados", "1 – DMPL - Demonstração de Mutações do Patrimônio Líquido"})
        Me.cboIndTipoDemons_J210.Location = New System.Drawing.Point(153, 21)
        Me.cboIndTipoDemons_J210.Name = "cboIndTipoDemons_J210"
        Me.cboIndTipoDemons_J210.Size = New System.Drawing.Size(511, 23)
        Me.cboIndTipoDemons_J210.TabIndex = 0
        '
        'Label133
        '
        Me.Label133.AutoSize = True
        Me.Label133.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label133.Location = New System.Drawing.Point(44, 27)
        Me.Label133.Name = "Label133"
        Me.Label133.Size = New System.Drawing.Size(106, 15)
        Me.Label133.TabIndex = 8
        Me.Label133.Text = "Ind. Tipo Demons.:"
        '
        'txtDescCodAglutinacao_J210
        '
        Me.txtDescCodAglutinacao_J210.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtDescCodAglutinacao_J210.Location = New System.Drawing.Point(153, 92)
        Me.txtDescCodAglutinacao_J210.MaxLength = 100
        Me.txtDescCodAglutinacao_J210.Name = "txtDescCodAglutinacao_J210"
        Me.txtDescCodAglutinacao_J210.Size = New System.Drawing.Size(514, 23)
        Me.txtDescCodAglutinacao_J210.TabIndex = 2
        '
        'Label135
        '
        Me.Label135.AutoSize = True
        Me.Label135.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label135.Location = New System.Drawing.Point(17, 97)
        Me.Label135.Name = "Label135"
        Me.Label135.Size = New System.Drawing.Size(133, 15)
        Me.Label135.TabIndex = 8
        Me.Label135.Text = "Desc. Cód. Aglutinação:"
        '
        'txtValorContaFim_J210
        '
        Me.txtValorContaFim_J210.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtValorContaFim_J210.Location = New System.Drawing.Point(153, 193)
        Me.txtValorContaFim_J210.MaxLength = 50
        Me.txtValorContaFim_J210.Name = "txtValorContaFim_J210"
        Me.txtValorContaFim_J210.Size = New System.Drawing.Size(143, 23)
        Me.txtValorContaFim_J210.TabIndex = 5
        '
        'txtValorContaIni_J210
        '
        Me.txtValorContaIni_J210.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtValorContaIni_J210.Location = New System.Drawing.Point(153, 125)
        Me.txtValorContaIni_J210.MaxLength = 30
        Me.txtValorContaIni_J210.Name = "txtValorContaIni_J210"
        Me.txtValorContaIni_J210.Size = New System.Drawing.Size(143, 23)
        Me.txtValorContaIni_J210.TabIndex = 3
        '
        'Label139
        '
        Me.Label139.AutoSize = True
        Me.Label139.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label139.Location = New System.Drawing.Point(56, 196)
        Me.Label139.Name = "Label139"
        Me.Label139.Size = New System.Drawing.Size(94, 15)
        Me.Label139.TabIndex = 8
        Me.Label139.Text = "Valor Conta Fim:"
        '
        'Label136
        '
        Me.Label136.AutoSize = True
        Me.Label136.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label136.Location = New System.Drawing.Point(60, 128)
        Me.Label136.Name = "Label136"
        Me.Label136.Size = New System.Drawing.Size(90, 15)
        Me.Label136.TabIndex = 8
        Me.Label136.Text = "Valor Conta Ini.:"
        '
        'txtCodAglutinacao_J210
        '
        Me.txtCodAglutinacao_J210.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtCodAglutinacao_J210.Location = New System.Drawing.Point(153, 57)
        Me.txtCodAglutinacao_J210.MaxLength = 30
        Me.txtCodAglutinacao_J210.Name = "txtCodAglutinacao_J210"
        Me.txtCodAglutinacao_J210.Size = New System.Drawing.Size(143, 23)
        Me.txtCodAglutinacao_J210.TabIndex = 1
        '
        'Label134
        '
        Me.Label134.AutoSize = True
        Me.Label134.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label134.Location = New System.Drawing.Point(48, 63)
        Me.Label134.Name = "Label134"
        Me.Label134.Size = New System.Drawing.Size(102, 15)
        Me.Label134.TabIndex = 8
        Me.Label134.Text = "Cód. Aglutinação:"
        '
        'cboIndContaFim_J210
        '
        Me.cboIndContaFim_J210.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndContaFim_J210.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIndContaFim_J210.FormattingEnabled = True
        Me.cboIndContaFim_J210.Items.AddRange(New Object() {"C – Credor", "D – Devedor"})
        Me.cboIndContaFim_J210.Location = New System.Drawing.Point(153, 226)
        Me.cboIndContaFim_J210.Name = "cboIndContaFim_J210"
        Me.cboIndContaFim_J210.Size = New System.Drawing.Size(144, 23)
        Me.cboIndContaFim_J210.TabIndex = 6
        '
        'Label138
        '
        Me.Label138.AutoSize = True
        Me.Label138.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label138.Location = New System.Drawing.Point(62, 230)
        Me.Label138.Name = "Label138"
        Me.Label138.Size = New System.Drawing.Size(88, 15)
        Me.Label138.TabIndex = 8
        Me.Label138.Text = "Ind. Conta Fim:"
        '
        'cboIndContaIni_J210
        '
        Me.cboIndContaIni_J210.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndContaIni_J210.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIndContaIni_J210.FormattingEnabled = True
        Me.cboIndContaIni_J210.Items.AddRange(New Object() {"C – Credor", "D – Devedor"})
        Me.cboIndContaIni_J210.Location = New System.Drawing.Point(153, 158)
        Me.cboIndContaIni_J210.Name = "cboIndContaIni_J210"
        Me.cboIndContaIni_J210.Size = New System.Drawing.Size(144, 23)
        Me.cboIndContaIni_J210.TabIndex = 4
        '
        'Label137
        '
        Me.Label137.AutoSize = True
        Me.Label137.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label137.Location = New System.Drawing.Point(69, 162)
        Me.Label137.Name = "Label137"
        Me.Label137.Size = New System.Drawing.Size(81, 15)
        Me.Label137.TabIndex = 8
        Me.Label137.Text = "Ind. Conta Ini:"
        '
        'Label140
        '
        Me.Label140.AutoSize = True
        Me.Label140.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label140.Location = New System.Drawing.Point(54, 264)
        Me.Label140.Name = "Label140"
        Me.Label140.Size = New System.Drawing.Size(96, 15)
        Me.Label140.TabIndex = 8
        Me.Label140.Text = "Nota Explic. Ref.:"
        '
        'txtNotaExplicRef_J210
        '
        Me.txtNotaExplicRef_J210.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtNotaExplicRef_J210.Location = New System.Drawing.Point(153, 261)
        Me.txtNotaExplicRef_J210.MaxLength = 50
        Me.txtNotaExplicRef_J210.Name = "txtNotaExplicRef_J210"
        Me.txtNotaExplicRef_J210.Size = New System.Drawing.Size(143, 23)
        Me.txtNotaExplicRef_J210.TabIndex = 7
        '
        'grpJ215
        '
        Me.grpJ215.Controls.Add(Me.txtDescFatura_J215)
        Me.grpJ215.Controls.Add(Me.Label142)
        Me.grpJ215.Controls.Add(Me.txtValorFaturaContabil_J215)
        Me.grpJ215.Controls.Add(Me.Label143)
        Me.grpJ215.Controls.Add(Me.txtCodHistFatura_J215)
        Me.grpJ215.Controls.Add(Me.Label141)
        Me.grpJ215.Controls.Add(Me.cboIndFatura_J215)
        Me.grpJ215.Controls.Add(Me.Label144)
        Me.grpJ215.Location = New System.Drawing.Point(13, 150)
        Me.grpJ215.Name = "grpJ215"
        Me.grpJ215.Size = New System.Drawing.Size(908, 372)
        Me.grpJ215.TabIndex = 14
        Me.grpJ215.TabStop = False
        Me.grpJ215.Visible = False
        '
        'txtDescFatura_J215
        '
        Me.txtDescFatura_J215.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtDescFatura_J215.Location = New System.Drawing.Point(144, 62)
        Me.txtDescFatura_J215.MaxLength = 100
        Me.txtDescFatura_J215.Name = "txtDescFatura_J215"
        Me.txtDescFatura_J215.Size = New System.Drawing.Size(523, 23)
        Me.txtDescFatura_J215.TabIndex = 1
        '
        'Label142
        '
        Me.Label142.AutoSize = True
        Me.Label142.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label142.Location = New System.Drawing.Point(66, 67)
        Me.Label142.Name = "Label142"
        Me.Label142.Size = New System.Drawing.Size(74, 15)
        Me.Label142.TabIndex = 8
        Me.Label142.Text = "Desc. Fatura:"
        '
        'txtValorFaturaContabil_J215
        '
        Me.txtValorFaturaContabil_J215.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtValorFaturaContabil_J215.Location = New System.Drawing.Point(144, 96)
        Me.txtValorFaturaContabil_J215.MaxLength = 50
        Me.txtValorFaturaContabil_J215.Name = "txtValorFaturaContabil_J215"
        Me.txtValorFaturaContabil_J215.Size = New System.Drawing.Size(203, 23)
        Me.txtValorFaturaContabil_J215.TabIndex = 2
        '
        'Label143
        '
        Me.Label143.AutoSize = True
        Me.Label143.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label143.Location = New System.Drawing.Point(20, 100)
        Me.Label143.Name = "Label143"
        Me.Label143.Size = New System.Drawing.Size(120, 15)
        Me.Label143.TabIndex = 8
        Me.Label143.Text = "Valor Fatura Contabil:"
        '
        'txtCodHistFatura_J215
        '
        Me.txtCodHistFatura_J215.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtCodHistFatura_J215.Location = New System.Drawing.Point(144, 29)
        Me.txtCodHistFatura_J215.MaxLength = 30
        Me.txtCodHistFatura_J215.Name = "txtCodHistFatura_J215"
        Me.txtCodHistFatura_J215.Size = New System.Drawing.Size(199, 23)
        Me.txtCodHistFatura_J215.TabIndex = 0
        '
        'Label141
        '
        Me.Label141.AutoSize = True
        Me.Label141.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label141.Location = New System.Drawing.Point(45, 35)
        Me.Label141.Name = "Label141"
        Me.Label141.Size = New System.Drawing.Size(95, 15)
        Me.Label141.TabIndex = 8
        Me.Label141.Text = "Cód Hist. Fatura:"
        '
        'cboIndFatura_J215
        '
        Me.cboIndFatura_J215.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndFatura_J215.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIndFatura_J215.FormattingEnabled = True
        Me.cboIndFatura_J215.Items.AddRange(New Object() {"D – Devedor", "C – Credor", "P – Total Positivo", "N – Total Negativo"})
        Me.cboIndFatura_J215.Location = New System.Drawing.Point(144, 130)
        Me.cboIndFatura_J215.Name = "cboIndFatura_J215"
        Me.cboIndFatura_J215.Size = New System.Drawing.Size(205, 23)
        Me.cboIndFatura_J215.TabIndex = 3
        '
        'Label144
        '
        Me.Label144.AutoSize = True
        Me.Label144.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label144.Location = New System.Drawing.Point(74, 134)
        Me.Label144.Name = "Label144"
        Me.Label144.Size = New System.Drawing.Size(66, 15)
        Me.Label144.TabIndex = 8
        Me.Label144.Text = "Ind. Fatura:"
        '
        'grpJ935
        '
        Me.grpJ935.Controls.Add(Me.txtNomeAuditor_J935)
        Me.grpJ935.Controls.Add(Me.Label169)
        Me.grpJ935.Controls.Add(Me.txtCodCVMAuditor_J935)
        Me.grpJ935.Controls.Add(Me.Label170)
        Me.grpJ935.Controls.Add(Me.txtCpfCnpj_J935)
        Me.grpJ935.Controls.Add(Me.Label168)
        Me.grpJ935.Location = New System.Drawing.Point(13, 150)
        Me.grpJ935.Name = "grpJ935"
        Me.grpJ935.Size = New System.Drawing.Size(908, 372)
        Me.grpJ935.TabIndex = 15
        Me.grpJ935.TabStop = False
        Me.grpJ935.Visible = False
        '
        'txtNomeAuditor_J935
        '
        Me.txtNomeAuditor_J935.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtNomeAuditor_J935.Location = New System.Drawing.Point(123, 60)
        Me.txtNomeAuditor_J935.MaxLength = 100
        Me.txtNomeAuditor_J935.Name = "txtNomeAuditor_J935"
        Me.txtNomeAuditor_J935.Size = New System.Drawing.Size(403, 23)
        Me.txtNomeAuditor_J935.TabIndex = 1
        '
        'Label169
        '
        Me.Label169.AutoSize = True
        Me.Label169.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label169.Location = New System.Drawing.Point(36, 66)
        Me.Label169.Name = "Label169"
        Me.Label169.Size = New System.Drawing.Size(86, 15)
        Me.Label169.TabIndex = 8
        Me.Label169.Text = "Nome Auditor:"
        '
        'txtCodCVMAuditor_J935
        '
        Me.txtCodCVMAuditor_J935.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtCodCVMAuditor_J935.Location = New System.Drawing.Point(123, 93)
        Me.txtCodCVMAuditor_J935.MaxLength = 30
        Me.txtCodCVMAuditor_J935.Name = "txtCodCVMAuditor_J935"
        Me.txtCodCVMAuditor_J935.Size = New System.Drawing.Size(143, 23)
        Me.txtCodCVMAuditor_J935.TabIndex = 2
        '
        'Label170
        '
        Me.Label170.AutoSize = True
        Me.Label170.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label170.Location = New System.Drawing.Point(15, 97)
        Me.Label170.Name = "Label170"
        Me.Label170.Size = New System.Drawing.Size(107, 15)
        Me.Label170.TabIndex = 8
        Me.Label170.Text = "Cód. CVM Auditor:"
        '
        'txtCpfCnpj_J935
        '
        Me.txtCpfCnpj_J935.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtCpfCnpj_J935.Location = New System.Drawing.Point(123, 25)
        Me.txtCpfCnpj_J935.MaxLength = 30
        Me.txtCpfCnpj_J935.Name = "txtCpfCnpj_J935"
        Me.txtCpfCnpj_J935.Size = New System.Drawing.Size(143, 23)
        Me.txtCpfCnpj_J935.TabIndex = 0
        '
        'Label168
        '
        Me.Label168.AutoSize = True
        Me.Label168.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label168.Location = New System.Drawing.Point(53, 33)
        Me.Label168.Name = "Label168"
        Me.Label168.Size = New System.Drawing.Size(69, 15)
        Me.Label168.TabIndex = 8
        Me.Label168.Text = "CPF / CNPJ:"
        '
        'grpJ990
        '
        Me.grpJ990.Controls.Add(Me.lblQtdeTotLinhasBlco_J)
        Me.grpJ990.Controls.Add(Me.Label171)
        Me.grpJ990.Location = New System.Drawing.Point(13, 150)
        Me.grpJ990.Name = "grpJ990"
        Me.grpJ990.Size = New System.Drawing.Size(908, 372)
        Me.grpJ990.TabIndex = 16
        Me.grpJ990.TabStop = False
        Me.grpJ990.Visible = False
        '
        'lblQtdeTotLinhasBlco_J
        '
        Me.lblQtdeTotLinhasBlco_J.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQtdeTotLinhasBlco_J.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblQtdeTotLinhasBlco_J.Location = New System.Drawing.Point(157, 22)
        Me.lblQtdeTotLinhasBlco_J.Name = "lblQtdeTotLinhasBlco_J"
        Me.lblQtdeTotLinhasBlco_J.Size = New System.Drawing.Size(154, 29)
        Me.lblQtdeTotLinhasBlco_J.TabIndex = 8
        Me.lblQtdeTotLinhasBlco_J.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label171
        '
        Me.Label171.AutoSize = True
        Me.Label171.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label171.Location = New System.Drawing.Point(23, 29)
        Me.Label171.Name = "Label171"
        Me.Label171.Size = New System.Drawing.Size(132, 15)
        Me.Label171.TabIndex = 8
        Me.Label171.Text = "Qtde Tot Linhas Bloco J:"
        '
        'grp9001
        '
        Me.grp9001.Controls.Add(Me.cboIndMov_9001)
        Me.grp9001.Controls.Add(Me.Label173)
        Me.grp9001.Location = New System.Drawing.Point(13, 150)
        Me.grp9001.Name = "grp9001"
        Me.grp9001.Size = New System.Drawing.Size(908, 372)
        Me.grp9001.TabIndex = 16
        Me.grp9001.TabStop = False
        Me.grp9001.Visible = False
        '
        'cboIndMov_9001
        '
        Me.cboIndMov_9001.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndMov_9001.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIndMov_9001.FormattingEnabled = True
        Me.cboIndMov_9001.Items.AddRange(New Object() {"0 - Bloco COM dados informados", "1 - Bloco SEM dados informados"})
        Me.cboIndMov_9001.Location = New System.Drawing.Point(117, 27)
        Me.cboIndMov_9001.Name = "cboIndMov_9001"
        Me.cboIndMov_9001.Size = New System.Drawing.Size(241, 23)
        Me.cboIndMov_9001.TabIndex = 0
        '
        'Label173
        '
        Me.Label173.AutoSize = True
        Me.Label173.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label173.Location = New System.Drawing.Point(20, 31)
        Me.Label173.Name = "Label173"
        Me.Label173.Size = New System.Drawing.Size(95, 15)
        Me.Label173.TabIndex = 8
        Me.Label173.Text = "Ind. Movimento:"
        '
        'grp9900
        '
        Me.grp9900.Controls.Add(Me.txtQtdeRegBloco_9900)
        Me.grp9900.Controls.Add(Me.Label175)
        Me.grp9900.Controls.Add(Me.txtRegBloco_9900)
        Me.grp9900.Controls.Add(Me.Label174)
        Me.grp9900.Location = New System.Drawing.Point(13, 150)
        Me.grp9900.Name = "grp9900"
        Me.grp9900.Size = New System.Drawing.Size(908, 372)
        Me.grp9900.TabIndex = 16
        Me.grp9900.TabStop = False
        Me.grp9900.Visible = False
        '
        'txtQtdeRegBloco_9900
        '
        Me.txtQtdeRegBloco_9900.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtQtdeRegBloco_9900.Location = New System.Drawing.Point(118, 55)
        Me.txtQtdeRegBloco_9900.MaxLength = 30
        Me.txtQtdeRegBloco_9900.Name = "txtQtdeRegBloco_9900"
        Me.txtQtdeRegBloco_9900.Size = New System.Drawing.Size(143, 23)
        Me.txtQtdeRegBloco_9900.TabIndex = 9
        '
        'Label175
        '
        Me.Label175.AutoSize = True
        Me.Label175.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label175.Location = New System.Drawing.Point(20, 59)
        Me.Label175.Name = "Label175"
        Me.Label175.Size = New System.Drawing.Size(95, 15)
        Me.Label175.TabIndex = 8
        Me.Label175.Text = "Qtde Reg. Bloco:"
        '
        'txtRegBloco_9900
        '
        Me.txtRegBloco_9900.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtRegBloco_9900.Location = New System.Drawing.Point(118, 24)
        Me.txtRegBloco_9900.MaxLength = 30
        Me.txtRegBloco_9900.Name = "txtRegBloco_9900"
        Me.txtRegBloco_9900.Size = New System.Drawing.Size(143, 23)
        Me.txtRegBloco_9900.TabIndex = 9
        '
        'Label174
        '
        Me.Label174.AutoSize = True
        Me.Label174.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label174.Location = New System.Drawing.Point(49, 29)
        Me.Label174.Name = "Label174"
        Me.Label174.Size = New System.Drawing.Size(66, 15)
        Me.Label174.TabIndex = 8
        Me.Label174.Text = "Reg. Bloco:"
        '
        'grp9990
        '
        Me.grp9990.Controls.Add(Me.lblQtdeLinhasBlco_9)
        Me.grp9990.Controls.Add(Me.Label176)
        Me.grp9990.Location = New System.Drawing.Point(13, 150)
        Me.grp9990.Name = "grp9990"
        Me.grp9990.Size = New System.Drawing.Size(908, 372)
        Me.grp9990.TabIndex = 16
        Me.grp9990.TabStop = False
        Me.grp9990.Visible = False
        '
        'lblQtdeLinhasBlco_9
        '
        Me.lblQtdeLinhasBlco_9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQtdeLinhasBlco_9.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblQtdeLinhasBlco_9.Location = New System.Drawing.Point(137, 22)
        Me.lblQtdeLinhasBlco_9.Name = "lblQtdeLinhasBlco_9"
        Me.lblQtdeLinhasBlco_9.Size = New System.Drawing.Size(134, 26)
        Me.lblQtdeLinhasBlco_9.TabIndex = 8
        Me.lblQtdeLinhasBlco_9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label176
        '
        Me.Label176.AutoSize = True
        Me.Label176.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label176.Location = New System.Drawing.Point(20, 27)
        Me.Label176.Name = "Label176"
        Me.Label176.Size = New System.Drawing.Size(115, 15)
        Me.Label176.TabIndex = 8
        Me.Label176.Text = "Qtde Linhas Bloco 9:"
        '
        'grp9999
        '
        Me.grp9999.Controls.Add(Me.lblQtdeLinhasArquivoDigital_9999)
        Me.grp9999.Controls.Add(Me.Label178)
        Me.grp9999.Location = New System.Drawing.Point(13, 150)
        Me.grp9999.Name = "grp9999"
        Me.grp9999.Size = New System.Drawing.Size(908, 372)
        Me.grp9999.TabIndex = 9
        Me.grp9999.TabStop = False
        Me.grp9999.Visible = False
        '
        'lblQtdeLinhasArquivoDigital_9999
        '
        Me.lblQtdeLinhasArquivoDigital_9999.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQtdeLinhasArquivoDigital_9999.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblQtdeLinhasArquivoDigital_9999.Location = New System.Drawing.Point(155, 27)
        Me.lblQtdeLinhasArquivoDigital_9999.Name = "lblQtdeLinhasArquivoDigital_9999"
        Me.lblQtdeLinhasArquivoDigital_9999.Size = New System.Drawing.Size(134, 26)
        Me.lblQtdeLinhasArquivoDigital_9999.TabIndex = 8
        Me.lblQtdeLinhasArquivoDigital_9999.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label178
        '
        Me.Label178.AutoSize = True
        Me.Label178.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label178.Location = New System.Drawing.Point(21, 31)
        Me.Label178.Name = "Label178"
        Me.Label178.Size = New System.Drawing.Size(132, 15)
        Me.Label178.TabIndex = 8
        Me.Label178.Text = "Qtde Linhas Arq Digital:"
        '
        'grpJ001
        '
        Me.grpJ001.Controls.Add(Me.cboIndMov_J001)
        Me.grpJ001.Controls.Add(Me.Label16)
        Me.grpJ001.Location = New System.Drawing.Point(13, 150)
        Me.grpJ001.Name = "grpJ001"
        Me.grpJ001.Size = New System.Drawing.Size(908, 372)
        Me.grpJ001.TabIndex = 17
        Me.grpJ001.TabStop = False
        '
        'cboIndMov_J001
        '
        Me.cboIndMov_J001.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndMov_J001.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIndMov_J001.FormattingEnabled = True
        Me.cboIndMov_J001.Items.AddRange(New Object() {"0 - Bloco COM dados informados", "1 - Bloco SEM dados informados"})
        Me.cboIndMov_J001.Location = New System.Drawing.Point(127, 25)
        Me.cboIndMov_J001.Name = "cboIndMov_J001"
        Me.cboIndMov_J001.Size = New System.Drawing.Size(221, 23)
        Me.cboIndMov_J001.TabIndex = 0
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label16.Location = New System.Drawing.Point(14, 29)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(111, 15)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = "Ind. de Movimento:"
        '
        'grpExemplo
        '
        Me.grpExemplo.Controls.Add(Me.Label23)
        Me.grpExemplo.Controls.Add(Me.lvRegistros)
        Me.grpExemplo.Controls.Add(Me.txtRegistros)
        Me.grpExemplo.Location = New System.Drawing.Point(13, 150)
        Me.grpExemplo.Name = "grpExemplo"
        Me.grpExemplo.Size = New System.Drawing.Size(908, 372)
        Me.grpExemplo.TabIndex = 18
        Me.grpExemplo.TabStop = False
        Me.grpExemplo.Text = "Exemplo de Tela de Exportacao"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(14, 148)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(151, 15)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "Lista Registros Adicionados"
        '
        'lvRegistros
        '
        Me.lvRegistros.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colId})
        Me.lvRegistros.FullRowSelect = True
        Me.lvRegistros.HideSelection = False
        Me.lvRegistros.Location = New System.Drawing.Point(14, 171)
        Me.lvRegistros.MultiSelect = False
        Me.lvRegistros.Name = "lvRegistros"
        Me.lvRegistros.Size = New System.Drawing.Size(884, 187)
        Me.lvRegistros.TabIndex = 1
        Me.lvRegistros.UseCompatibleStateImageBehavior = False
        Me.lvRegistros.View = System.Windows.Forms.View.Details
        '
        'colId
        '
        Me.colId.Text = "Id"
        Me.colId.Width = 50
        '
        'txtRegistros
        '
        Me.txtRegistros.Location = New System.Drawing.Point(14, 34)
        Me.txtRegistros.Multiline = True
        Me.txtRegistros.Name = "txtRegistros"
        Me.txtRegistros.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRegistros.Size = New System.Drawing.Size(884, 93)
        Me.txtRegistros.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.dtpAnoRef)
        Me.GroupBox1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(178, 75)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(106, 69)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Ano Ref."
        '
        'dtpAnoRef
        '
        Me.dtpAnoRef.CustomFormat = "yyyy"
        Me.dtpAnoRef.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpAnoRef.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpAnoRef.Location = New System.Drawing.Point(14, 27)
        Me.dtpAnoRef.Name = "dtpAnoRef"
        Me.dtpAnoRef.Size = New System.Drawing.Size(80, 23)
        Me.dtpAnoRef.TabIndex = 1
        '
        'sfd
        '
        Me.sfd.Description = "Informe o caminho de exportação"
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
        Me.btSalvar.Visible = False
        '
        'btProcessar
        '
        Me.btProcessar.Image = My.Resources.Resources.folder_process
        Me.btProcessar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btProcessar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btProcessar.Name = "btProcessar"
        Me.btProcessar.Size = New System.Drawing.Size(63, 51)
        Me.btProcessar.Text = "&SPED ECD"
        Me.btProcessar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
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
        Me.btFechar.Visible = False
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.txtVersaoArquivo)
        Me.GroupBox11.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox11.Location = New System.Drawing.Point(290, 75)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(106, 68)
        Me.GroupBox11.TabIndex = 19
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Versão Arquivo"
        '
        'txtVersaoArquivo
        '
        Me.txtVersaoArquivo.Location = New System.Drawing.Point(13, 29)
        Me.txtVersaoArquivo.Name = "txtVersaoArquivo"
        Me.txtVersaoArquivo.Size = New System.Drawing.Size(75, 23)
        Me.txtVersaoArquivo.TabIndex = 2
        '
        'grpJ932
        '
        Me.grpJ932.Controls.Add(Me.btAddSignatario_J932)
        Me.grpJ932.Controls.Add(Me.btRemoverSignatario_J932)
        Me.grpJ932.Controls.Add(Me.cboNomeSignatario_J932)
        Me.grpJ932.Controls.Add(Me.txtEmail_J932)
        Me.grpJ932.Controls.Add(Me.Label182)
        Me.grpJ932.Controls.Add(Me.dtpDataValCRC_J932)
        Me.grpJ932.Controls.Add(Me.txtNumSeqCRC_J932)
        Me.grpJ932.Controls.Add(Me.Label184)
        Me.grpJ932.Controls.Add(Me.Label185)
        Me.grpJ932.Controls.Add(Me.txtTelefone_J932)
        Me.grpJ932.Controls.Add(Me.Label186)
        Me.grpJ932.Controls.Add(Me.txtNumInscrCRC_J932)
        Me.grpJ932.Controls.Add(Me.Label187)
        Me.grpJ932.Controls.Add(Me.txtCodQualifAssinante_J932)
        Me.grpJ932.Controls.Add(Me.Label188)
        Me.grpJ932.Controls.Add(Me.Label189)
        Me.grpJ932.Controls.Add(Me.txtCpfCnpj_J932)
        Me.grpJ932.Controls.Add(Me.Label190)
        Me.grpJ932.Controls.Add(Me.txtQualificacao_J932)
        Me.grpJ932.Controls.Add(Me.txtNomeSignatario_J932)
        Me.grpJ932.Controls.Add(Me.cboUFCRC_J932)
        Me.grpJ932.Controls.Add(Me.Label192)
        Me.grpJ932.Controls.Add(Me.Label193)
        Me.grpJ932.Controls.Add(Me.Label194)
        Me.grpJ932.Location = New System.Drawing.Point(13, 150)
        Me.grpJ932.Name = "grpJ932"
        Me.grpJ932.Size = New System.Drawing.Size(908, 372)
        Me.grpJ932.TabIndex = 21
        Me.grpJ932.TabStop = False
        Me.grpJ932.Visible = False
        '
        'btAddSignatario_J932
        '
        Me.btAddSignatario_J932.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btAddSignatario_J932.Image = My.Resources.Resources.add1
        Me.btAddSignatario_J932.Location = New System.Drawing.Point(645, 20)
        Me.btAddSignatario_J932.Name = "btAddSignatario_J932"
        Me.btAddSignatario_J932.Size = New System.Drawing.Size(23, 23)
        Me.btAddSignatario_J932.TabIndex = 36
        Me.btAddSignatario_J932.UseVisualStyleBackColor = True
        Me.btAddSignatario_J932.Visible = False
        '
        'btRemoverSignatario_J932
        '
        Me.btRemoverSignatario_J932.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btRemoverSignatario_J932.Image = My.Resources.Resources.remove1
        Me.btRemoverSignatario_J932.Location = New System.Drawing.Point(612, 20)
        Me.btRemoverSignatario_J932.Name = "btRemoverSignatario_J932"
        Me.btRemoverSignatario_J932.Size = New System.Drawing.Size(23, 23)
        Me.btRemoverSignatario_J932.TabIndex = 1
        Me.btRemoverSignatario_J932.TabStop = False
        Me.btRemoverSignatario_J932.UseVisualStyleBackColor = True
        '
        'cboNomeSignatario_J932
        '
        Me.cboNomeSignatario_J932.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNomeSignatario_J932.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboNomeSignatario_J932.FormattingEnabled = True
        Me.cboNomeSignatario_J932.Location = New System.Drawing.Point(155, 20)
        Me.cboNomeSignatario_J932.Name = "cboNomeSignatario_J932"
        Me.cboNomeSignatario_J932.Size = New System.Drawing.Size(447, 23)
        Me.cboNomeSignatario_J932.TabIndex = 0
        '
        'txtEmail_J932
        '
        Me.txtEmail_J932.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtEmail_J932.Location = New System.Drawing.Point(155, 196)
        Me.txtEmail_J932.MaxLength = 70
        Me.txtEmail_J932.Name = "txtEmail_J932"
        Me.txtEmail_J932.Size = New System.Drawing.Size(448, 23)
        Me.txtEmail_J932.TabIndex = 7
        '
        'Label182
        '
        Me.Label182.AutoSize = True
        Me.Label182.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label182.Location = New System.Drawing.Point(98, 201)
        Me.Label182.Name = "Label182"
        Me.Label182.Size = New System.Drawing.Size(44, 15)
        Me.Label182.TabIndex = 8
        Me.Label182.Text = "E-mail:"
        '
        'dtpDataValCRC_J932
        '
        Me.dtpDataValCRC_J932.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDataValCRC_J932.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataValCRC_J932.Location = New System.Drawing.Point(155, 282)
        Me.dtpDataValCRC_J932.Name = "dtpDataValCRC_J932"
        Me.dtpDataValCRC_J932.Size = New System.Drawing.Size(110, 23)
        Me.dtpDataValCRC_J932.TabIndex = 11
        Me.dtpDataValCRC_J932.Value = New Date(2021, 4, 30, 0, 0, 0, 0)
        '
        'txtNumSeqCRC_J932
        '
        Me.txtNumSeqCRC_J932.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtNumSeqCRC_J932.Location = New System.Drawing.Point(155, 253)
        Me.txtNumSeqCRC_J932.MaxLength = 30
        Me.txtNumSeqCRC_J932.Name = "txtNumSeqCRC_J932"
        Me.txtNumSeqCRC_J932.Size = New System.Drawing.Size(191, 23)
        Me.txtNumSeqCRC_J932.TabIndex = 10
        '
        'Label184
        '
        Me.Label184.AutoSize = True
        Me.Label184.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label184.Location = New System.Drawing.Point(61, 288)
        Me.Label184.Name = "Label184"
    End Sub

End Class
