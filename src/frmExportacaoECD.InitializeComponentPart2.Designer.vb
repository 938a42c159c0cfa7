Partial Class frmExportacaoECD
    Inherits System.Windows.Forms.Form

    'Abaixo é a parte 2 do arquivo designer da tela devido a quantidade de linhas ficou dividido em 2 partes

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        cboIndMov_I001.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cboIndMov_I001.FormattingEnabled = True
        cboIndMov_I001.Items.AddRange(New Object() {"", "0 - Bloco COM dados informados", "1 - Bloco SEM dados informados"})
        cboIndMov_I001.Location = New System.Drawing.Point(129, 28)
        cboIndMov_I001.Name = "cboIndMov_I001"
        cboIndMov_I001.Size = New System.Drawing.Size(221, 23)
        cboIndMov_I001.TabIndex = 0
        '
        'grpI010
        '
        grpI010.Controls.Add(cbpIndEscrit_I010)
        grpI010.Controls.Add(Label53)
        grpI010.Controls.Add(txtCodVersLeiaute_I010)
        grpI010.Controls.Add(Label54)
        grpI010.Location = New System.Drawing.Point(13, 150)
        grpI010.Name = "grpI010"
        grpI010.Size = New System.Drawing.Size(908, 372)
        grpI010.TabIndex = 9
        grpI010.TabStop = False
        grpI010.Visible = False
        '
        'cbpIndEscrit_I010
        '
        cbpIndEscrit_I010.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cbpIndEscrit_I010.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cbpIndEscrit_I010.FormattingEnabled = True
        cbpIndEscrit_I010.Items.AddRange(New Object() {"", "G - Livro Diário (Completo sem escrituração auxiliar)", "R - Livro Diário com Escrituração Resumida (com escrituração auxiliar)", "A - Livro Diário Auxiliar ao Diário com Escrituração Resumida", "B - Livro Balancetes Diários e Balanços", "Z – Razão Auxiliar (Livro Contábil Auxiliar conforme leiaute definido nos registros " &
            "I500 a I555)"})
        cbpIndEscrit_I010.Location = New System.Drawing.Point(177, 21)
        cbpIndEscrit_I010.Name = "cbpIndEscrit_I010"
        cbpIndEscrit_I010.Size = New System.Drawing.Size(567, 23)
        cbpIndEscrit_I010.TabIndex = 0
        '
        'Label53
        '
        Label53.AutoSize = True
        Label53.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label53.Location = New System.Drawing.Point(47, 24)
        Label53.Name = "Label53"
        Label53.Size = New System.Drawing.Size(127, 15)
        Label53.TabIndex = 8
        Label53.Text = "Indicador Escrituração:"
        '
        'txtCodVersLeiaute_I010
        '
        txtCodVersLeiaute_I010.Enabled = False
        txtCodVersLeiaute_I010.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtCodVersLeiaute_I010.Location = New System.Drawing.Point(177, 55)
        txtCodVersLeiaute_I010.MaxLength = 30
        txtCodVersLeiaute_I010.Name = "txtCodVersLeiaute_I010"
        txtCodVersLeiaute_I010.Size = New System.Drawing.Size(121, 23)
        txtCodVersLeiaute_I010.TabIndex = 1
        '
        'Label54
        '
        Label54.AutoSize = True
        Label54.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label54.Location = New System.Drawing.Point(13, 59)
        Label54.Name = "Label54"
        Label54.Size = New System.Drawing.Size(161, 15)
        Label54.TabIndex = 8
        Label54.Text = "Cód. Versão Leiaute Contábil:"
        '
        'grpI030
        '
        grpI030.Controls.Add(dtpDataArqConver_I030)
        grpI030.Controls.Add(dtpDataArq_I030)
        grpI030.Controls.Add(txtCNPJ_I030)
        grpI030.Controls.Add(cboNatLivro_I030)
        grpI030.Controls.Add(dtpDataExercSocial_I030)
        grpI030.Controls.Add(txtDNRC_I030)
        grpI030.Controls.Add(Label56)
        grpI030.Controls.Add(Label65)
        grpI030.Controls.Add(txtNomeEmpresarial_I030)
        grpI030.Controls.Add(Label63)
        grpI030.Controls.Add(Label64)
        grpI030.Controls.Add(Label62)
        grpI030.Controls.Add(txtMunicip_I030)
        grpI030.Controls.Add(Label59)
        grpI030.Controls.Add(Label57)
        grpI030.Controls.Add(txtNIRE_I030)
        grpI030.Controls.Add(Label61)
        grpI030.Controls.Add(txtQtdeLinhaArq_I030)
        grpI030.Controls.Add(Label60)
        grpI030.Controls.Add(txtNumOrdem_I030)
        grpI030.Controls.Add(Label58)
        grpI030.Controls.Add(Label55)
        grpI030.Location = New System.Drawing.Point(13, 150)
        grpI030.Name = "grpI030"
        grpI030.Size = New System.Drawing.Size(908, 372)
        grpI030.TabIndex = 10
        grpI030.TabStop = False
        grpI030.Visible = False
        '
        'dtpDataArqConver_I030
        '
        dtpDataArqConver_I030.Location = New System.Drawing.Point(413, 229)
        dtpDataArqConver_I030.Mask = "00/00/0000"
        dtpDataArqConver_I030.Name = "dtpDataArqConver_I030"
        dtpDataArqConver_I030.Size = New System.Drawing.Size(71, 23)
        dtpDataArqConver_I030.TabIndex = 14
        dtpDataArqConver_I030.ValidatingType = GetType(Date)
        '
        'dtpDataArq_I030
        '
        dtpDataArq_I030.Location = New System.Drawing.Point(142, 229)
        dtpDataArq_I030.Mask = "00/00/0000"
        dtpDataArq_I030.Name = "dtpDataArq_I030"
        dtpDataArq_I030.Size = New System.Drawing.Size(71, 23)
        dtpDataArq_I030.TabIndex = 14
        dtpDataArq_I030.ValidatingType = GetType(Date)
        '
        'txtCNPJ_I030
        '
        txtCNPJ_I030.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtCNPJ_I030.HidePromptOnLeave = True
        txtCNPJ_I030.Location = New System.Drawing.Point(348, 194)
        txtCNPJ_I030.Mask = "00,000,000/0000-00"
        txtCNPJ_I030.Name = "txtCNPJ_I030"
        txtCNPJ_I030.Size = New System.Drawing.Size(129, 23)
        txtCNPJ_I030.TabIndex = 13
        txtCNPJ_I030.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboNatLivro_I030
        '
        cboNatLivro_I030.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboNatLivro_I030.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cboNatLivro_I030.FormattingEnabled = True
        cboNatLivro_I030.Items.AddRange(New Object() {"", "Escrituração Contábil Digital do Livro Diário Geral"})
        cboNatLivro_I030.Location = New System.Drawing.Point(142, 87)
        cboNatLivro_I030.Name = "cboNatLivro_I030"
        cboNatLivro_I030.Size = New System.Drawing.Size(424, 23)
        cboNatLivro_I030.TabIndex = 11
        '
        'dtpDataExercSocial_I030
        '
        dtpDataExercSocial_I030.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        dtpDataExercSocial_I030.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        dtpDataExercSocial_I030.Location = New System.Drawing.Point(142, 297)
        dtpDataExercSocial_I030.Name = "dtpDataExercSocial_I030"
        dtpDataExercSocial_I030.Size = New System.Drawing.Size(110, 23)
        dtpDataExercSocial_I030.TabIndex = 10
        dtpDataExercSocial_I030.Value = New Date(2021, 4, 30, 0, 0, 0, 0)
        '
        'txtDNRC_I030
        '
        txtDNRC_I030.Enabled = False
        txtDNRC_I030.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtDNRC_I030.Location = New System.Drawing.Point(142, 15)
        txtDNRC_I030.MaxLength = 11
        txtDNRC_I030.Name = "txtDNRC_I030"
        txtDNRC_I030.ReadOnly = True
        txtDNRC_I030.Size = New System.Drawing.Size(180, 23)
        txtDNRC_I030.TabIndex = 0
        txtDNRC_I030.Text = "TERMO DE ABERTURA"
        '
        'Label56
        '
        Label56.AutoSize = True
        Label56.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label56.Location = New System.Drawing.Point(49, 20)
        Label56.Name = "Label56"
        Label56.Size = New System.Drawing.Size(91, 15)
        Label56.TabIndex = 8
        Label56.Text = "DNRC Abertura:"
        '
        'Label65
        '
        Label65.AutoSize = True
        Label65.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label65.Location = New System.Drawing.Point(38, 301)
        Label65.Name = "Label65"
        Label65.Size = New System.Drawing.Size(102, 15)
        Label65.TabIndex = 8
        Label65.Text = "Data Exerc. Social:"
        '
        'txtNomeEmpresarial_I030
        '
        txtNomeEmpresarial_I030.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtNomeEmpresarial_I030.Location = New System.Drawing.Point(142, 159)
        txtNomeEmpresarial_I030.MaxLength = 100
        txtNomeEmpresarial_I030.Name = "txtNomeEmpresarial_I030"
        txtNomeEmpresarial_I030.Size = New System.Drawing.Size(574, 23)
        txtNomeEmpresarial_I030.TabIndex = 4
        '
        'Label63
        '
        Label63.AutoSize = True
        Label63.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label63.Location = New System.Drawing.Point(240, 234)
        Label63.Name = "Label63"
        Label63.Size = New System.Drawing.Size(172, 15)
        Label63.TabIndex = 8
        Label63.Text = "Data Arquivamento Conversão:"
        '
        'Label64
        '
        Label64.AutoSize = True
        Label64.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label64.Location = New System.Drawing.Point(76, 267)
        Label64.Name = "Label64"
        Label64.Size = New System.Drawing.Size(64, 15)
        Label64.TabIndex = 8
        Label64.Text = "Município:"
        '
        'Label62
        '
        Label62.AutoSize = True
        Label62.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label62.Location = New System.Drawing.Point(27, 234)
        Label62.Name = "Label62"
        Label62.Size = New System.Drawing.Size(113, 15)
        Label62.TabIndex = 8
        Label62.Text = "Data Arquivamento:"
        '
        'txtMunicip_I030
        '
        txtMunicip_I030.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtMunicip_I030.Location = New System.Drawing.Point(142, 263)
        txtMunicip_I030.MaxLength = 70
        txtMunicip_I030.Name = "txtMunicip_I030"
        txtMunicip_I030.Size = New System.Drawing.Size(340, 23)
        txtMunicip_I030.TabIndex = 9
        '
        'Label59
        '
        Label59.AutoSize = True
        Label59.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label59.Location = New System.Drawing.Point(33, 162)
        Label59.Name = "Label59"
        Label59.Size = New System.Drawing.Size(107, 15)
        Label59.TabIndex = 8
        Label59.Text = "Nome Empresarial:"
        '
        'Label57
        '
        Label57.AutoSize = True
        Label57.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label57.Location = New System.Drawing.Point(37, 92)
        Label57.Name = "Label57"
        Label57.Size = New System.Drawing.Size(103, 15)
        Label57.TabIndex = 8
        Label57.Text = "Natureza do Livro:"
        '
        'txtNIRE_I030
        '
        txtNIRE_I030.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtNIRE_I030.Location = New System.Drawing.Point(142, 194)
        txtNIRE_I030.MaxLength = 30
        txtNIRE_I030.Name = "txtNIRE_I030"
        txtNIRE_I030.Size = New System.Drawing.Size(143, 23)
        txtNIRE_I030.TabIndex = 5
        '
        'Label61
        '
        Label61.AutoSize = True
        Label61.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label61.Location = New System.Drawing.Point(311, 200)
        Label61.Name = "Label61"
        Label61.Size = New System.Drawing.Size(37, 15)
        Label61.TabIndex = 8
        Label61.Text = "CNPJ:"
        '
        'txtQtdeLinhaArq_I030
        '
        txtQtdeLinhaArq_I030.BackColor = System.Drawing.SystemColors.Control
        txtQtdeLinhaArq_I030.Enabled = False
        txtQtdeLinhaArq_I030.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtQtdeLinhaArq_I030.Location = New System.Drawing.Point(142, 123)
        txtQtdeLinhaArq_I030.MaxLength = 30
        txtQtdeLinhaArq_I030.Name = "txtQtdeLinhaArq_I030"
        txtQtdeLinhaArq_I030.Size = New System.Drawing.Size(143, 23)
        txtQtdeLinhaArq_I030.TabIndex = 3
        '
        'Label60
        '
        Label60.AutoSize = True
        Label60.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label60.Location = New System.Drawing.Point(105, 200)
        Label60.Name = "Label60"
        Label60.Size = New System.Drawing.Size(35, 15)
        Label60.TabIndex = 8
        Label60.Text = "NIRE:"
        '
        'txtNumOrdem_I030
        '
        txtNumOrdem_I030.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtNumOrdem_I030.Location = New System.Drawing.Point(142, 53)
        txtNumOrdem_I030.MaxLength = 50
        txtNumOrdem_I030.Name = "txtNumOrdem_I030"
        txtNumOrdem_I030.Size = New System.Drawing.Size(143, 23)
        txtNumOrdem_I030.TabIndex = 1
        '
        'Label58
        '
        Label58.AutoSize = True
        Label58.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label58.Location = New System.Drawing.Point(7, 128)
        Label58.Name = "Label58"
        Label58.Size = New System.Drawing.Size(135, 15)
        Label58.TabIndex = 8
        Label58.Text = "Qtde Linhas Arq. Digital:"
        '
        'Label55
        '
        Label55.AutoSize = True
        Label55.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label55.Location = New System.Drawing.Point(46, 56)
        Label55.Name = "Label55"
        Label55.Size = New System.Drawing.Size(94, 15)
        Label55.TabIndex = 8
        Label55.Text = "Número Ordem:"
        '
        'grpJ900
        '
        grpJ900.Controls.Add(lblDNRC_Encer_J900)
        grpJ900.Controls.Add(Label149)
        grpJ900.Controls.Add(dtpDataFimEscrit_J900)
        grpJ900.Controls.Add(dtpDataIniEscrit_J900)
        grpJ900.Controls.Add(txtNome_J900)
        grpJ900.Controls.Add(Label153)
        grpJ900.Controls.Add(txtNatLivro_J900)
        grpJ900.Controls.Add(Label152)
        grpJ900.Controls.Add(Label156)
        grpJ900.Controls.Add(txtQtdeLinha_J900)
        grpJ900.Controls.Add(Label155)
        grpJ900.Controls.Add(Label154)
        grpJ900.Controls.Add(txtNumOrdem_J900)
        grpJ900.Controls.Add(Label151)
        grpJ900.Location = New System.Drawing.Point(13, 150)
        grpJ900.Name = "grpJ900"
        grpJ900.Size = New System.Drawing.Size(908, 372)
        grpJ900.TabIndex = 15
        grpJ900.TabStop = False
        grpJ900.Visible = False
        '
        'lblDNRC_Encer_J900
        '
        lblDNRC_Encer_J900.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblDNRC_Encer_J900.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        lblDNRC_Encer_J900.Location = New System.Drawing.Point(114, 24)
        lblDNRC_Encer_J900.Name = "lblDNRC_Encer_J900"
        lblDNRC_Encer_J900.Size = New System.Drawing.Size(213, 27)
        lblDNRC_Encer_J900.TabIndex = 0
        lblDNRC_Encer_J900.Text = "TERMO DE ENCERRAMENTO"
        lblDNRC_Encer_J900.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label149
        '
        Label149.AutoSize = True
        Label149.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label149.Location = New System.Drawing.Point(34, 30)
        Label149.Name = "Label149"
        Label149.Size = New System.Drawing.Size(77, 15)
        Label149.TabIndex = 8
        Label149.Text = "DNRC Encer.:"
        '
        'dtpDataFimEscrit_J900
        '
        dtpDataFimEscrit_J900.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        dtpDataFimEscrit_J900.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        dtpDataFimEscrit_J900.Location = New System.Drawing.Point(113, 222)
        dtpDataFimEscrit_J900.Name = "dtpDataFimEscrit_J900"
        dtpDataFimEscrit_J900.Size = New System.Drawing.Size(110, 23)
        dtpDataFimEscrit_J900.TabIndex = 6
        dtpDataFimEscrit_J900.Value = New Date(2021, 4, 30, 0, 0, 0, 0)
        '
        'dtpDataIniEscrit_J900
        '
        dtpDataIniEscrit_J900.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        dtpDataIniEscrit_J900.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        dtpDataIniEscrit_J900.Location = New System.Drawing.Point(114, 190)
        dtpDataIniEscrit_J900.Name = "dtpDataIniEscrit_J900"
        dtpDataIniEscrit_J900.Size = New System.Drawing.Size(110, 23)
        dtpDataIniEscrit_J900.TabIndex = 5
        dtpDataIniEscrit_J900.Value = New Date(2021, 4, 30, 0, 0, 0, 0)
        '
        'txtNome_J900
        '
        txtNome_J900.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtNome_J900.Location = New System.Drawing.Point(114, 126)
        txtNome_J900.MaxLength = 100
        txtNome_J900.Name = "txtNome_J900"
        txtNome_J900.Size = New System.Drawing.Size(565, 23)
        txtNome_J900.TabIndex = 3
        '
        'Label153
        '
        Label153.AutoSize = True
        Label153.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label153.Location = New System.Drawing.Point(68, 130)
        Label153.Name = "Label153"
        Label153.Size = New System.Drawing.Size(43, 15)
        Label153.TabIndex = 8
        Label153.Text = "Nome:"
        '
        'txtNatLivro_J900
        '
        txtNatLivro_J900.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtNatLivro_J900.Location = New System.Drawing.Point(114, 95)
        txtNatLivro_J900.MaxLength = 100
        txtNatLivro_J900.Name = "txtNatLivro_J900"
        txtNatLivro_J900.Size = New System.Drawing.Size(565, 23)
        txtNatLivro_J900.TabIndex = 2
        '
        'Label152
        '
        Label152.AutoSize = True
        Label152.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label152.Location = New System.Drawing.Point(50, 98)
        Label152.Name = "Label152"
        Label152.Size = New System.Drawing.Size(61, 15)
        Label152.TabIndex = 8
        Label152.Text = "Nat. Livro:"
        '
        'Label156
        '
        Label156.AutoSize = True
        Label156.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label156.Location = New System.Drawing.Point(20, 226)
        Label156.Name = "Label156"
        Label156.Size = New System.Drawing.Size(91, 15)
        Label156.TabIndex = 8
        Label156.Text = "Data Fim Escrit.:"
        '
        'txtQtdeLinha_J900
        '
        txtQtdeLinha_J900.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtQtdeLinha_J900.Location = New System.Drawing.Point(114, 158)
        txtQtdeLinha_J900.MaxLength = 30
        txtQtdeLinha_J900.Name = "txtQtdeLinha_J900"
        txtQtdeLinha_J900.Size = New System.Drawing.Size(136, 23)
        txtQtdeLinha_J900.TabIndex = 4
        '
        'Label155
        '
        Label155.AutoSize = True
        Label155.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label155.Location = New System.Drawing.Point(24, 195)
        Label155.Name = "Label155"
        Label155.Size = New System.Drawing.Size(87, 15)
        Label155.TabIndex = 8
        Label155.Text = "Data Ini. Escrit.:"
        '
        'Label154
        '
        Label154.AutoSize = True
        Label154.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label154.Location = New System.Drawing.Point(40, 163)
        Label154.Name = "Label154"
        Label154.Size = New System.Drawing.Size(71, 15)
        Label154.TabIndex = 8
        Label154.Text = "Qtde. Linha:"
        '
        'txtNumOrdem_J900
        '
        txtNumOrdem_J900.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtNumOrdem_J900.Location = New System.Drawing.Point(114, 61)
        txtNumOrdem_J900.MaxLength = 50
        txtNumOrdem_J900.Name = "txtNumOrdem_J900"
        txtNumOrdem_J900.Size = New System.Drawing.Size(213, 23)
        txtNumOrdem_J900.TabIndex = 1
        '
        'Label151
        '
        Label151.AutoSize = True
        Label151.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label151.Location = New System.Drawing.Point(31, 66)
        Label151.Name = "Label151"
        Label151.Size = New System.Drawing.Size(80, 15)
        Label151.TabIndex = 8
        Label151.Text = "Num. Ordem:"
        '
        'grp0020
        '
        grp0020.Controls.Add(txtCNPJ_0020)
        grp0020.Controls.Add(cboIndDescentralizacao_0020)
        grp0020.Controls.Add(Label26)
        grp0020.Controls.Add(txtNIRE_0020)
        grp0020.Controls.Add(Label32)
        grp0020.Controls.Add(txtInscMunic_0020)
        grp0020.Controls.Add(Label31)
        grp0020.Controls.Add(txtCodMunic_0020)
        grp0020.Controls.Add(Label30)
        grp0020.Controls.Add(txtIE_0020)
        grp0020.Controls.Add(Label29)
        grp0020.Controls.Add(Label27)
        grp0020.Controls.Add(cboUF_0020)
        grp0020.Controls.Add(Label28)
        grp0020.Location = New System.Drawing.Point(13, 150)
        grp0020.Name = "grp0020"
        grp0020.Size = New System.Drawing.Size(908, 372)
        grp0020.TabIndex = 10
        grp0020.TabStop = False
        grp0020.Visible = False
        '
        'txtCNPJ_0020
        '
        txtCNPJ_0020.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtCNPJ_0020.HidePromptOnLeave = True
        txtCNPJ_0020.Location = New System.Drawing.Point(157, 56)
        txtCNPJ_0020.Mask = "00,000,000/0000-00"
        txtCNPJ_0020.Name = "txtCNPJ_0020"
        txtCNPJ_0020.Size = New System.Drawing.Size(129, 23)
        txtCNPJ_0020.TabIndex = 22
        txtCNPJ_0020.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboIndDescentralizacao_0020
        '
        cboIndDescentralizacao_0020.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboIndDescentralizacao_0020.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cboIndDescentralizacao_0020.FormattingEnabled = True
        cboIndDescentralizacao_0020.Items.AddRange(New Object() {"Anual", "Trimestral"})
        cboIndDescentralizacao_0020.Location = New System.Drawing.Point(157, 25)
        cboIndDescentralizacao_0020.Name = "cboIndDescentralizacao_0020"
        cboIndDescentralizacao_0020.Size = New System.Drawing.Size(178, 23)
        cboIndDescentralizacao_0020.TabIndex = 0
        '
        'Label26
        '
        Label26.AutoSize = True
        Label26.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label26.Location = New System.Drawing.Point(18, 28)
        Label26.Name = "Label26"
        Label26.Size = New System.Drawing.Size(137, 15)
        Label26.TabIndex = 8
        Label26.Text = "Ind. de Descentralização:"
        '
        'txtNIRE_0020
        '
        txtNIRE_0020.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtNIRE_0020.Location = New System.Drawing.Point(157, 223)
        txtNIRE_0020.MaxLength = 50
        txtNIRE_0020.Name = "txtNIRE_0020"
        txtNIRE_0020.Size = New System.Drawing.Size(180, 23)
        txtNIRE_0020.TabIndex = 9
        '
        'Label32
        '
        Label32.AutoSize = True
        Label32.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label32.Location = New System.Drawing.Point(119, 227)
        Label32.Name = "Label32"
        Label32.Size = New System.Drawing.Size(35, 15)
        Label32.TabIndex = 8
        Label32.Text = "NIRE:"
        '
        'txtInscMunic_0020
        '
        txtInscMunic_0020.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtInscMunic_0020.Location = New System.Drawing.Point(157, 189)
        txtInscMunic_0020.MaxLength = 50
        txtInscMunic_0020.Name = "txtInscMunic_0020"
        txtInscMunic_0020.Size = New System.Drawing.Size(180, 23)
        txtInscMunic_0020.TabIndex = 9
        '
        'Label31
        '
        Label31.AutoSize = True
        Label31.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label31.Location = New System.Drawing.Point(83, 193)
        Label31.Name = "Label31"
        Label31.Size = New System.Drawing.Size(71, 15)
        Label31.TabIndex = 8
        Label31.Text = "Insc. Munic:"
        '
        'txtCodMunic_0020
        '
        txtCodMunic_0020.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtCodMunic_0020.Location = New System.Drawing.Point(157, 156)
        txtCodMunic_0020.MaxLength = 50
        txtCodMunic_0020.Name = "txtCodMunic_0020"
        txtCodMunic_0020.Size = New System.Drawing.Size(180, 23)
        txtCodMunic_0020.TabIndex = 9
        '
        'Label30
        '
        Label30.AutoSize = True
        Label30.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label30.Location = New System.Drawing.Point(82, 159)
        Label30.Name = "Label30"
        Label30.Size = New System.Drawing.Size(72, 15)
        Label30.TabIndex = 8
        Label30.Text = "Cód. Munic:"
        '
        'txtIE_0020
        '
        txtIE_0020.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtIE_0020.Location = New System.Drawing.Point(157, 122)
        txtIE_0020.MaxLength = 50
        txtIE_0020.Name = "txtIE_0020"
        txtIE_0020.Size = New System.Drawing.Size(180, 23)
        txtIE_0020.TabIndex = 9
        '
        'Label29
        '
        Label29.AutoSize = True
        Label29.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label29.Location = New System.Drawing.Point(135, 126)
        Label29.Name = "Label29"
        Label29.Size = New System.Drawing.Size(19, 15)
        Label29.TabIndex = 8
        Label29.Text = "IE:"
        '
        'Label27
        '
        Label27.AutoSize = True
        Label27.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label27.Location = New System.Drawing.Point(117, 61)
        Label27.Name = "Label27"
        Label27.Size = New System.Drawing.Size(37, 15)
        Label27.TabIndex = 8
        Label27.Text = "CNPJ:"
        '
        'cboUF_0020
        '
        cboUF_0020.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboUF_0020.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cboUF_0020.FormattingEnabled = True
        cboUF_0020.Items.AddRange(New Object() {"", "AC", "AL", "AP", "AM", "BA", "CE", "DF", "ES", "GO", "MA", "MT", "MS", "MG", "PA", "PB", "PR", "PE", "PI", "RJ", "RN", "RS", "RO", "RR", "SC", "SP", "SE", "TO"})
        cboUF_0020.Location = New System.Drawing.Point(157, 89)
        cboUF_0020.Name = "cboUF_0020"
        cboUF_0020.Size = New System.Drawing.Size(87, 23)
        cboUF_0020.TabIndex = 0
        '
        'Label28
        '
        Label28.AutoSize = True
        Label28.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label28.Location = New System.Drawing.Point(130, 93)
        Label28.Name = "Label28"
        Label28.Size = New System.Drawing.Size(24, 15)
        Label28.TabIndex = 8
        Label28.Text = "UF:"
        '
        'grp0150
        '
        grp0150.Controls.Add(txtCPF_0150)
        grp0150.Controls.Add(txtCNPJ_0150)
        grp0150.Controls.Add(txtNome_0150)
        grp0150.Controls.Add(Label36)
        grp0150.Controls.Add(txtIE_ST_0150)
        grp0150.Controls.Add(Label43)
        grp0150.Controls.Add(txtSuframa_0150)
        grp0150.Controls.Add(Label46)
        grp0150.Controls.Add(txtCodMunicip_0150)
        grp0150.Controls.Add(Label44)
        grp0150.Controls.Add(txtIM_0150)
        grp0150.Controls.Add(Label45)
        grp0150.Controls.Add(txtIE_0150)
        grp0150.Controls.Add(Label42)
        grp0150.Controls.Add(txtNIT_0150)
        grp0150.Controls.Add(Label40)
        grp0150.Controls.Add(cboUF_0150)
        grp0150.Controls.Add(Label41)
        grp0150.Controls.Add(Label39)
        grp0150.Controls.Add(Label38)
        grp0150.Controls.Add(txtCodParticip_0150)
        grp0150.Controls.Add(Label35)
        grp0150.Controls.Add(txtCodPais_0150)
        grp0150.Controls.Add(Label37)
        grp0150.Location = New System.Drawing.Point(13, 150)
        grp0150.Name = "grp0150"
        grp0150.Size = New System.Drawing.Size(908, 372)
        grp0150.TabIndex = 10
        grp0150.TabStop = False
        grp0150.Visible = False
        '
        'txtCPF_0150
        '
        txtCPF_0150.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtCPF_0150.HidePromptOnLeave = True
        txtCPF_0150.Location = New System.Drawing.Point(318, 112)
        txtCPF_0150.Mask = "000,000,000-00"
        txtCPF_0150.Name = "txtCPF_0150"
        txtCPF_0150.Size = New System.Drawing.Size(100, 23)
        txtCPF_0150.TabIndex = 21
        txtCPF_0150.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCNPJ_0150
        '
        txtCNPJ_0150.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtCNPJ_0150.HidePromptOnLeave = True
        txtCNPJ_0150.Location = New System.Drawing.Point(115, 112)
        txtCNPJ_0150.Mask = "00,000,000/0000-00"
        txtCNPJ_0150.Name = "txtCNPJ_0150"
        txtCNPJ_0150.Size = New System.Drawing.Size(129, 23)
        txtCNPJ_0150.TabIndex = 21
        txtCNPJ_0150.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtNome_0150
        '
        txtNome_0150.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtNome_0150.Location = New System.Drawing.Point(115, 51)
        txtNome_0150.MaxLength = 100
        txtNome_0150.Name = "txtNome_0150"
        txtNome_0150.Size = New System.Drawing.Size(336, 23)
        txtNome_0150.TabIndex = 9
        '
        'Label36
        '
        Label36.AutoSize = True
        Label36.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label36.Location = New System.Drawing.Point(66, 55)
        Label36.Name = "Label36"
        Label36.Size = New System.Drawing.Size(43, 15)
        Label36.TabIndex = 8
        Label36.Text = "Nome:"
        '
        'txtIE_ST_0150
        '
        txtIE_ST_0150.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtIE_ST_0150.Location = New System.Drawing.Point(319, 206)
        txtIE_ST_0150.MaxLength = 30
        txtIE_ST_0150.Name = "txtIE_ST_0150"
        txtIE_ST_0150.Size = New System.Drawing.Size(143, 23)
        txtIE_ST_0150.TabIndex = 9
        '
        'Label43
        '
        Label43.AutoSize = True
        Label43.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label43.Location = New System.Drawing.Point(281, 210)
        Label43.Name = "Label43"
        Label43.Size = New System.Drawing.Size(34, 15)
        Label43.TabIndex = 8
        Label43.Text = "IE ST:"
        '
        'txtSuframa_0150
        '
        txtSuframa_0150.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtSuframa_0150.Location = New System.Drawing.Point(115, 269)
        txtSuframa_0150.MaxLength = 30
        txtSuframa_0150.Name = "txtSuframa_0150"
        txtSuframa_0150.Size = New System.Drawing.Size(146, 23)
        txtSuframa_0150.TabIndex = 9
        '
        'Label46
        '
        Label46.AutoSize = True
        Label46.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label46.Location = New System.Drawing.Point(55, 271)
        Label46.Name = "Label46"
        Label46.Size = New System.Drawing.Size(54, 15)
        Label46.TabIndex = 8
        Label46.Text = "Suframa:"
        '
        'txtCodMunicip_0150
        '
        txtCodMunicip_0150.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtCodMunicip_0150.Location = New System.Drawing.Point(115, 238)
        txtCodMunicip_0150.MaxLength = 30
        txtCodMunicip_0150.Name = "txtCodMunicip_0150"
        txtCodMunicip_0150.Size = New System.Drawing.Size(145, 23)
        txtCodMunicip_0150.TabIndex = 9
        '
        'Label44
        '
        Label44.AutoSize = True
        Label44.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label44.Location = New System.Drawing.Point(37, 240)
        Label44.Name = "Label44"
        Label44.Size = New System.Drawing.Size(72, 15)
        Label44.TabIndex = 8
        Label44.Text = "Cód. Munic:"
        '
        'txtIM_0150
        '
        txtIM_0150.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtIM_0150.Location = New System.Drawing.Point(319, 240)
        txtIM_0150.MaxLength = 30
        txtIM_0150.Name = "txtIM_0150"
        txtIM_0150.Size = New System.Drawing.Size(143, 23)
        txtIM_0150.TabIndex = 9
        '
        'Label45
        '
        Label45.AutoSize = True
        Label45.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label45.Location = New System.Drawing.Point(293, 243)
        Label45.Name = "Label45"
        Label45.Size = New System.Drawing.Size(24, 15)
        Label45.TabIndex = 8
        Label45.Text = "IM:"
        '
        'txtIE_0150
        '
        txtIE_0150.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtIE_0150.Location = New System.Drawing.Point(115, 206)
        txtIE_0150.MaxLength = 30
        txtIE_0150.Name = "txtIE_0150"
        txtIE_0150.Size = New System.Drawing.Size(143, 23)
        txtIE_0150.TabIndex = 9
        '
        'Label42
        '
        Label42.AutoSize = True
        Label42.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label42.Location = New System.Drawing.Point(90, 210)
        Label42.Name = "Label42"
        Label42.Size = New System.Drawing.Size(19, 15)
        Label42.TabIndex = 8
        Label42.Text = "IE:"
        '
        'txtNIT_0150
        '
        txtNIT_0150.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtNIT_0150.Location = New System.Drawing.Point(115, 142)
        txtNIT_0150.MaxLength = 30
        txtNIT_0150.Name = "txtNIT_0150"
        txtNIT_0150.Size = New System.Drawing.Size(143, 23)
        txtNIT_0150.TabIndex = 9
        '
        'Label40
        '
        Label40.AutoSize = True
        Label40.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label40.Location = New System.Drawing.Point(81, 148)
        Label40.Name = "Label40"
        Label40.Size = New System.Drawing.Size(28, 15)
        Label40.TabIndex = 8
        Label40.Text = "NIT:"
        '
        'cboUF_0150
        '
        cboUF_0150.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboUF_0150.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cboUF_0150.FormattingEnabled = True
        cboUF_0150.Items.AddRange(New Object() {"", "AC", "AL", "AP", "AM", "BA", "CE", "DF", "ES", "GO", "MA", "MT", "MS", "MG", "PA", "PB", "PR", "PE", "PI", "RJ", "RN", "RS", "RO", "RR", "SC", "SP", "SE", "TO"})
        cboUF_0150.Location = New System.Drawing.Point(115, 174)
        cboUF_0150.Name = "cboUF_0150"
        cboUF_0150.Size = New System.Drawing.Size(87, 23)
        cboUF_0150.TabIndex = 0
        '
        'Label41
        '
        Label41.AutoSize = True
        Label41.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label41.Location = New System.Drawing.Point(85, 177)
        Label41.Name = "Label41"
        Label41.Size = New System.Drawing.Size(24, 15)
        Label41.TabIndex = 8
        Label41.Text = "UF:"
        '
        'Label39
        '
        Label39.AutoSize = True
        Label39.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label39.Location = New System.Drawing.Point(285, 116)
        Label39.Name = "Label39"
        Label39.Size = New System.Drawing.Size(31, 15)
        Label39.TabIndex = 8
        Label39.Text = "CPF:"
        '
        'Label38
        '
        Label38.AutoSize = True
        Label38.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label38.Location = New System.Drawing.Point(72, 116)
        Label38.Name = "Label38"
        Label38.Size = New System.Drawing.Size(37, 15)
        Label38.TabIndex = 8
        Label38.Text = "CNPJ:"
        '
        'txtCodParticip_0150
        '
        txtCodParticip_0150.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtCodParticip_0150.Location = New System.Drawing.Point(115, 20)
        txtCodParticip_0150.MaxLength = 30
        txtCodParticip_0150.Name = "txtCodParticip_0150"
        txtCodParticip_0150.Size = New System.Drawing.Size(143, 23)
        txtCodParticip_0150.TabIndex = 9
        '
        'Label35
        '
        Label35.AutoSize = True
        Label35.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label35.Location = New System.Drawing.Point(8, 26)
        Label35.Name = "Label35"
        Label35.Size = New System.Drawing.Size(101, 15)
        Label35.TabIndex = 8
        Label35.Text = "Cód. Participante:"
        '
        'txtCodPais_0150
        '
        txtCodPais_0150.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtCodPais_0150.Location = New System.Drawing.Point(115, 82)
        txtCodPais_0150.MaxLength = 10
        txtCodPais_0150.Name = "txtCodPais_0150"
        txtCodPais_0150.Size = New System.Drawing.Size(69, 23)
        txtCodPais_0150.TabIndex = 9
        '
        'Label37
        '
        Label37.AutoSize = True
        Label37.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label37.Location = New System.Drawing.Point(50, 87)
        Label37.Name = "Label37"
        Label37.Size = New System.Drawing.Size(59, 15)
        Label37.TabIndex = 8
        Label37.Text = "Cód. País:"
        '
        'grp0035
        '
        grp0035.Controls.Add(txtCNPJ_SCP_0035)
        grp0035.Controls.Add(txtNome_SCP_0035)
        grp0035.Controls.Add(Label34)
        grp0035.Controls.Add(Label33)
        grp0035.Location = New System.Drawing.Point(13, 150)
        grp0035.Name = "grp0035"
        grp0035.Size = New System.Drawing.Size(908, 372)
        grp0035.TabIndex = 10
        grp0035.TabStop = False
        grp0035.Visible = False
        '
        'txtCNPJ_SCP_0035
        '
        txtCNPJ_SCP_0035.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtCNPJ_SCP_0035.HidePromptOnLeave = True
        txtCNPJ_SCP_0035.Location = New System.Drawing.Point(106, 22)
        txtCNPJ_SCP_0035.Mask = "00,000,000/0000-00"
        txtCNPJ_SCP_0035.Name = "txtCNPJ_SCP_0035"
        txtCNPJ_SCP_0035.Size = New System.Drawing.Size(129, 23)
        txtCNPJ_SCP_0035.TabIndex = 22
        txtCNPJ_SCP_0035.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtNome_SCP_0035
        '
        txtNome_SCP_0035.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtNome_SCP_0035.Location = New System.Drawing.Point(106, 51)
        txtNome_SCP_0035.MaxLength = 200
        txtNome_SCP_0035.Name = "txtNome_SCP_0035"
        txtNome_SCP_0035.Size = New System.Drawing.Size(480, 23)
        txtNome_SCP_0035.TabIndex = 9
        '
        'Label34
        '
        Label34.AutoSize = True
        Label34.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label34.Location = New System.Drawing.Point(22, 55)
        Label34.Name = "Label34"
        Label34.Size = New System.Drawing.Size(83, 15)
        Label34.TabIndex = 8
        Label34.Text = "Nome da SCP:"
        '
        'Label33
        '
        Label33.AutoSize = True
        Label33.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label33.Location = New System.Drawing.Point(29, 26)
        Label33.Name = "Label33"
        Label33.Size = New System.Drawing.Size(77, 15)
        Label33.TabIndex = 8
        Label33.Text = "CNPJ da SCP:"
        '
        'grp0180
        '
        grp0180.Controls.Add(dtpDataInicioRelac_0180)
        grp0180.Controls.Add(dtpDataFimRelac_0180)
        grp0180.Controls.Add(txtCodRelac_0180)
        grp0180.Controls.Add(Label49)
        grp0180.Controls.Add(Label48)
        grp0180.Controls.Add(Label47)
        grp0180.Location = New System.Drawing.Point(13, 150)
        grp0180.Name = "grp0180"
        grp0180.Size = New System.Drawing.Size(908, 372)
        grp0180.TabIndex = 10
        grp0180.TabStop = False
        grp0180.Visible = False
        '
        'dtpDataInicioRelac_0180
        '
        dtpDataInicioRelac_0180.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        dtpDataInicioRelac_0180.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        dtpDataInicioRelac_0180.Location = New System.Drawing.Point(122, 56)
        dtpDataInicioRelac_0180.Name = "dtpDataInicioRelac_0180"
        dtpDataInicioRelac_0180.Size = New System.Drawing.Size(110, 23)
        dtpDataInicioRelac_0180.TabIndex = 10
        dtpDataInicioRelac_0180.Value = New Date(2021, 4, 30, 0, 0, 0, 0)
        '
        'dtpDataFimRelac_0180
        '
        dtpDataFimRelac_0180.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        dtpDataFimRelac_0180.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        dtpDataFimRelac_0180.Location = New System.Drawing.Point(122, 89)
        dtpDataFimRelac_0180.Name = "dtpDataFimRelac_0180"
        dtpDataFimRelac_0180.Size = New System.Drawing.Size(110, 23)
        dtpDataFimRelac_0180.TabIndex = 11
        dtpDataFimRelac_0180.Value = New Date(2021, 4, 30, 0, 0, 0, 0)
        '
        'txtCodRelac_0180
        '
        txtCodRelac_0180.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtCodRelac_0180.Location = New System.Drawing.Point(122, 24)
        txtCodRelac_0180.MaxLength = 30
        txtCodRelac_0180.Name = "txtCodRelac_0180"
        txtCodRelac_0180.Size = New System.Drawing.Size(143, 23)
        txtCodRelac_0180.TabIndex = 9
        '
        'Label49
        '
        Label49.AutoSize = True
        Label49.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label49.Location = New System.Drawing.Point(31, 93)
        Label49.Name = "Label49"
        Label49.Size = New System.Drawing.Size(88, 15)
        Label49.TabIndex = 8
        Label49.Text = "Data Fim Relac:"
        '
        'Label48
        '
        Label48.AutoSize = True
        Label48.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label48.Location = New System.Drawing.Point(22, 63)
        Label48.Name = "Label48"
        Label48.Size = New System.Drawing.Size(97, 15)
        Label48.TabIndex = 8
        Label48.Text = "Data Inicio Relac:"
        '
        'Label47
        '
        Label47.AutoSize = True
        Label47.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label47.Location = New System.Drawing.Point(22, 29)
        Label47.Name = "Label47"
        Label47.Size = New System.Drawing.Size(97, 15)
        Label47.TabIndex = 8
        Label47.Text = "Código do Relac:"
        '
        'grpI050
        '
        grpI050.Controls.Add(dtpDataIncAlt_I050)
        grpI050.Controls.Add(Label66)
        grpI050.Controls.Add(txtNomeConta_I050)
        grpI050.Controls.Add(Label72)
        grpI050.Controls.Add(txtCodContaSup_I050)
        grpI050.Controls.Add(Label71)
        grpI050.Controls.Add(txtCodConta_I050)
        grpI050.Controls.Add(Label70)
        grpI050.Controls.Add(txtNivelConta_I050)
        grpI050.Controls.Add(Label69)
        grpI050.Controls.Add(txtCodNatureza_I050)
        grpI050.Controls.Add(Label67)
        grpI050.Controls.Add(cboIndTipoConta_I050)
        grpI050.Controls.Add(Label68)
        grpI050.Location = New System.Drawing.Point(13, 150)
        grpI050.Name = "grpI050"
        grpI050.Size = New System.Drawing.Size(908, 372)
        grpI050.TabIndex = 12
        grpI050.TabStop = False
        grpI050.Visible = False
        '
        'dtpDataIncAlt_I050
        '
        dtpDataIncAlt_I050.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        dtpDataIncAlt_I050.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        dtpDataIncAlt_I050.Location = New System.Drawing.Point(114, 22)
        dtpDataIncAlt_I050.Name = "dtpDataIncAlt_I050"
        dtpDataIncAlt_I050.Size = New System.Drawing.Size(110, 23)
        dtpDataIncAlt_I050.TabIndex = 0
        dtpDataIncAlt_I050.Value = New Date(2021, 4, 30, 0, 0, 0, 0)
        '
        'Label66
        '
        Label66.AutoSize = True
        Label66.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label66.Location = New System.Drawing.Point(37, 28)
        Label66.Name = "Label66"
        Label66.Size = New System.Drawing.Size(73, 15)
        Label66.TabIndex = 8
        Label66.Text = "Data Inc/Alt:"
        '
        'txtNomeConta_I050
        '
        txtNomeConta_I050.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtNomeConta_I050.Location = New System.Drawing.Point(114, 230)
        txtNomeConta_I050.MaxLength = 100
        txtNomeConta_I050.Name = "txtNomeConta_I050"
        txtNomeConta_I050.Size = New System.Drawing.Size(383, 23)
        txtNomeConta_I050.TabIndex = 6
        '
        'Label72
        '
        Label72.AutoSize = True
        Label72.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label72.Location = New System.Drawing.Point(32, 233)
        Label72.Name = "Label72"
        Label72.Size = New System.Drawing.Size(78, 15)
        Label72.TabIndex = 8
        Label72.Text = "Nome Conta:"
        '
        'txtCodContaSup_I050
        '
        txtCodContaSup_I050.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtCodContaSup_I050.Location = New System.Drawing.Point(114, 196)
        txtCodContaSup_I050.MaxLength = 30
        txtCodContaSup_I050.Name = "txtCodContaSup_I050"
        txtCodContaSup_I050.Size = New System.Drawing.Size(143, 23)
        txtCodContaSup_I050.TabIndex = 5
        '
        'Label71
        '
        Label71.AutoSize = True
        Label71.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label71.Location = New System.Drawing.Point(17, 200)
        Label71.Name = "Label71"
        Label71.Size = New System.Drawing.Size(93, 15)
        Label71.TabIndex = 8
        Label71.Text = "Cód. Conta Sup:"
        '
        'txtCodConta_I050
        '
        txtCodConta_I050.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtCodConta_I050.Location = New System.Drawing.Point(114, 163)
        txtCodConta_I050.MaxLength = 30
        txtCodConta_I050.Name = "txtCodConta_I050"
        txtCodConta_I050.Size = New System.Drawing.Size(143, 23)
        txtCodConta_I050.TabIndex = 4
        '
        'Label70
        '
        Label70.AutoSize = True
        Label70.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label70.Location = New System.Drawing.Point(40, 167)
        Label70.Name = "Label70"
        Label70.Size = New System.Drawing.Size(70, 15)
        Label70.TabIndex = 8
        Label70.Text = "Cód. Conta:"
        '
        'txtNivelConta_I050
        '
        txtNivelConta_I050.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtNivelConta_I050.Location = New System.Drawing.Point(114, 129)
        txtNivelConta_I050.MaxLength = 30
        txtNivelConta_I050.Name = "txtNivelConta_I050"
        txtNivelConta_I050.Size = New System.Drawing.Size(143, 23)
        txtNivelConta_I050.TabIndex = 3
        '
        'Label69
        '
        Label69.AutoSize = True
        Label69.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label69.Location = New System.Drawing.Point(38, 134)
        Label69.Name = "Label69"
        Label69.Size = New System.Drawing.Size(72, 15)
        Label69.TabIndex = 8
        Label69.Text = "Nível Conta:"
        '
        'txtCodNatureza_I050
        '
        txtCodNatureza_I050.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtCodNatureza_I050.Location = New System.Drawing.Point(114, 59)
        txtCodNatureza_I050.MaxLength = 30
        txtCodNatureza_I050.Name = "txtCodNatureza_I050"
        txtCodNatureza_I050.Size = New System.Drawing.Size(143, 23)
        txtCodNatureza_I050.TabIndex = 1
        '
        'Label67
        '
        Label67.AutoSize = True
        Label67.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label67.Location = New System.Drawing.Point(25, 61)
        Label67.Name = "Label67"
        Label67.Size = New System.Drawing.Size(85, 15)
        Label67.TabIndex = 8
        Label67.Text = "Cód. Natureza:"
        '
        'cboIndTipoConta_I050
        '
        cboIndTipoConta_I050.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboIndTipoConta_I050.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cboIndTipoConta_I050.FormattingEnabled = True
        cboIndTipoConta_I050.Items.AddRange(New Object() {"S - Sintética (grupo de contas)", "A - Analítica (conta)"})
        cboIndTipoConta_I050.Location = New System.Drawing.Point(114, 96)
        cboIndTipoConta_I050.Name = "cboIndTipoConta_I050"
        cboIndTipoConta_I050.Size = New System.Drawing.Size(264, 23)
        cboIndTipoConta_I050.TabIndex = 2
        '
        'Label68
        '
        Label68.AutoSize = True
        Label68.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label68.Location = New System.Drawing.Point(19, 100)
        Label68.Name = "Label68"
        Label68.Size = New System.Drawing.Size(91, 15)
        Label68.TabIndex = 8
        Label68.Text = "Ind. Tipo Conta:"
        '
        'grp0990
        '
        grp0990.Controls.Add(lblQtdeLinhaBlco_0990)
        grp0990.Controls.Add(Label50)
        grp0990.Location = New System.Drawing.Point(13, 150)
        grp0990.Name = "grp0990"
        grp0990.Size = New System.Drawing.Size(908, 372)
        grp0990.TabIndex = 12
        grp0990.TabStop = False
        grp0990.Visible = False
        '
        'lblQtdeLinhaBlco_0990
        '
        lblQtdeLinhaBlco_0990.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        lblQtdeLinhaBlco_0990.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        lblQtdeLinhaBlco_0990.Location = New System.Drawing.Point(132, 24)
        lblQtdeLinhaBlco_0990.Name = "lblQtdeLinhaBlco_0990"
        lblQtdeLinhaBlco_0990.Size = New System.Drawing.Size(148, 26)
        lblQtdeLinhaBlco_0990.TabIndex = 8
        '
        'Label50
        '
        Label50.AutoSize = True
        Label50.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label50.Location = New System.Drawing.Point(14, 30)
        Label50.Name = "Label50"
        Label50.Size = New System.Drawing.Size(115, 15)
        Label50.TabIndex = 8
        Label50.Text = "Qtde Linhas Bloco 0:"
        '
        'grpI051
        '
        grpI051.Controls.Add(txtCodContaRef_I051)
        grpI051.Controls.Add(Label74)
        grpI051.Controls.Add(txtCodCentroCusto_I051)
        grpI051.Controls.Add(Label73)
        grpI051.Location = New System.Drawing.Point(13, 150)
        grpI051.Name = "grpI051"
        grpI051.Size = New System.Drawing.Size(908, 372)
        grpI051.TabIndex = 10
        grpI051.TabStop = False
        grpI051.Visible = False
        '
        'txtCodContaRef_I051
        '
        txtCodContaRef_I051.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtCodContaRef_I051.Location = New System.Drawing.Point(135, 60)
        txtCodContaRef_I051.MaxLength = 30
        txtCodContaRef_I051.Name = "txtCodContaRef_I051"
        txtCodContaRef_I051.Size = New System.Drawing.Size(143, 23)
        txtCodContaRef_I051.TabIndex = 1
        '
        'Label74
        '
        Label74.AutoSize = True
        Label74.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label74.Location = New System.Drawing.Point(44, 65)
        Label74.Name = "Label74"
        Label74.Size = New System.Drawing.Size(90, 15)
        Label74.TabIndex = 8
        Label74.Text = "Cód. Conta Ref:"
        '
        'txtCodCentroCusto_I051
        '
        txtCodCentroCusto_I051.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtCodCentroCusto_I051.Location = New System.Drawing.Point(135, 28)
        txtCodCentroCusto_I051.MaxLength = 30
        txtCodCentroCusto_I051.Name = "txtCodCentroCusto_I051"
        txtCodCentroCusto_I051.Size = New System.Drawing.Size(143, 23)
        txtCodCentroCusto_I051.TabIndex = 0
        '
        'Label73
        '
        Label73.AutoSize = True
        Label73.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label73.Location = New System.Drawing.Point(26, 32)
        Label73.Name = "Label73"
        Label73.Size = New System.Drawing.Size(108, 15)
        Label73.TabIndex = 8
        Label73.Text = "Cód. Centro Custo:"
        '
        'grpI052
        '
        grpI052.Controls.Add(txtCodAglutinacao_I052)
        grpI052.Controls.Add(Label76)
        grpI052.Controls.Add(txtCodCentroCusto_I052)
        grpI052.Controls.Add(Label75)
        grpI052.Location = New System.Drawing.Point(13, 150)
        grpI052.Name = "grpI052"
        grpI052.Size = New System.Drawing.Size(908, 372)
        grpI052.TabIndex = 10
        grpI052.TabStop = False
        grpI052.Visible = False
        '
        'txtCodAglutinacao_I052
        '
        txtCodAglutinacao_I052.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtCodAglutinacao_I052.Location = New System.Drawing.Point(127, 58)
        txtCodAglutinacao_I052.MaxLength = 50
        txtCodAglutinacao_I052.Name = "txtCodAglutinacao_I052"
        txtCodAglutinacao_I052.Size = New System.Drawing.Size(143, 23)
        txtCodAglutinacao_I052.TabIndex = 1
        '
        'Label76
        '
        Label76.AutoSize = True
        Label76.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label76.Location = New System.Drawing.Point(24, 61)
        Label76.Name = "Label76"
        Label76.Size = New System.Drawing.Size(102, 15)
        Label76.TabIndex = 8
        Label76.Text = "Cód. Aglutinação:"
        '
        'txtCodCentroCusto_I052
        '
        txtCodCentroCusto_I052.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtCodCentroCusto_I052.Location = New System.Drawing.Point(127, 27)
        txtCodCentroCusto_I052.MaxLength = 50
        txtCodCentroCusto_I052.Name = "txtCodCentroCusto_I052"
        txtCodCentroCusto_I052.Size = New System.Drawing.Size(143, 23)
        txtCodCentroCusto_I052.TabIndex = 0
        '
        'Label75
        '
        Label75.AutoSize = True
        Label75.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label75.Location = New System.Drawing.Point(17, 31)
        Label75.Name = "Label75"
        Label75.Size = New System.Drawing.Size(108, 15)
        Label75.TabIndex = 8
        Label75.Text = "Cód. Centro Custo:"
        '
        'grpJ930
        '
        grpJ930.Controls.Add(btAddSignatario)
        grpJ930.Controls.Add(btRemoverSignatario)
        grpJ930.Controls.Add(cboNomeSignatario_J930)
        grpJ930.Controls.Add(cboQualificacao_J930)
        grpJ930.Controls.Add(txtEmail_J930)
        grpJ930.Controls.Add(Label162)
        grpJ930.Controls.Add(dtpDataValCRC_J930)
        grpJ930.Controls.Add(txtNumSeqCRC_J930)
        grpJ930.Controls.Add(Label164)
        grpJ930.Controls.Add(Label165)
        grpJ930.Controls.Add(txtTelefone_J930)
        grpJ930.Controls.Add(Label163)
        grpJ930.Controls.Add(txtNumInscrCRC_J930)
        grpJ930.Controls.Add(Label161)
        grpJ930.Controls.Add(txtCodQualifAssinante_J930)
        grpJ930.Controls.Add(Label160)
        grpJ930.Controls.Add(Label159)
        grpJ930.Controls.Add(txtCpfCnpj_J930)
        grpJ930.Controls.Add(Label158)
        grpJ930.Controls.Add(txtNomeSignatario_J930)
        grpJ930.Controls.Add(cboIndResponLegal_J930)
        grpJ930.Controls.Add(Label167)
        grpJ930.Controls.Add(cboUFCRC_J930)
        grpJ930.Controls.Add(Label166)
        grpJ930.Controls.Add(Label51)
        grpJ930.Controls.Add(Label157)
        grpJ930.Location = New System.Drawing.Point(13, 150)
        grpJ930.Name = "grpJ930"
        grpJ930.Size = New System.Drawing.Size(908, 372)
        grpJ930.TabIndex = 15
        grpJ930.TabStop = False
        grpJ930.Visible = False
        '
        'btAddSignatario
        '
        btAddSignatario.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        btAddSignatario.Image = My.Resources.Resources.add1
        btAddSignatario.Location = New System.Drawing.Point(645, 20)
        btAddSignatario.Name = "btAddSignatario"
        btAddSignatario.Size = New System.Drawing.Size(23, 23)
        btAddSignatario.TabIndex = 36
        btAddSignatario.UseVisualStyleBackColor = True
        btAddSignatario.Visible = False
        '
        'btRemoverSignatario
        '
        btRemoverSignatario.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        btRemoverSignatario.Image = My.Resources.Resources.remove1
        btRemoverSignatario.Location = New System.Drawing.Point(612, 20)
        btRemoverSignatario.Name = "btRemoverSignatario"
        btRemoverSignatario.Size = New System.Drawing.Size(23, 23)
        btRemoverSignatario.TabIndex = 35
        btRemoverSignatario.TabStop = False
        btRemoverSignatario.UseVisualStyleBackColor = True
        '
        'cboNomeSignatario_J930
        '
        cboNomeSignatario_J930.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboNomeSignatario_J930.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cboNomeSignatario_J930.FormattingEnabled = True
        cboNomeSignatario_J930.Location = New System.Drawing.Point(155, 20)
        cboNomeSignatario_J930.Name = "cboNomeSignatario_J930"
        cboNomeSignatario_J930.Size = New System.Drawing.Size(447, 23)
        cboNomeSignatario_J930.TabIndex = 11
        '
        'cboQualificacao_J930
        '
        cboQualificacao_J930.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboQualificacao_J930.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cboQualificacao_J930.FormattingEnabled = True
    End Sub
End Class
