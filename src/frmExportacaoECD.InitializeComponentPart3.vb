Imports Modulos
Imports ADODB
Imports GemBox.Spreadsheet

Partial Public Class frmExportacaoECD
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        ''
        ''cboQualificacao_J930
        ''
        cboQualificacao_J930.Items.AddRange(New Object() {"", "001: Pessoa Jurídica (e-CNPJ ou e-PJ)", "203: Diretor", "204: Conselheiro de Administração", "205: Administrador", "206: Administrador do Grupo", "207: Administrador de Sociedade Filiada", "220: Administrador Judicial – Pessoa Física", "222: Administrador Judicial – Pessoa Jurídica - Profissional Responsável", "223: Administrador Judicial/Gestor", "226: Gestor Judicial", "309: Procurador", "312: Inventariante", "313: Liquidante", "315: Interventor", "401: Titular – Pessoa Física - EIRELI", "801: Empresário", "900: Contador/Contabilista", "940: Auditor Independente", "999: Outros"})
        cboQualificacao_J930.Location = New System.Drawing.Point(155, 109)
        cboQualificacao_J930.Name = "cboQualificacao_J930"
        cboQualificacao_J930.Size = New System.Drawing.Size(449, 23)
        cboQualificacao_J930.TabIndex = 11
        ''
        ''txtEmail_J930
        ''
        txtEmail_J930.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtEmail_J930.Location = New System.Drawing.Point(155, 196)
        txtEmail_J930.MaxLength = 70
        txtEmail_J930.Name = "txtEmail_J930"
        txtEmail_J930.Size = New System.Drawing.Size(448, 23)
        txtEmail_J930.TabIndex = 5
        ''
        ''Label162
        ''
        Label162.AutoSize = True
        Label162.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label162.Location = New System.Drawing.Point(98, 201)
        Label162.Name = "Label162"
        Label162.Size = New System.Drawing.Size(44, 15)
        Label162.TabIndex = 8
        Label162.Text = "E-mail:"
        ''
        ''dtpDataValCRC_J930
        ''
        dtpDataValCRC_J930.Enabled = False
        dtpDataValCRC_J930.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        dtpDataValCRC_J930.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        dtpDataValCRC_J930.Location = New System.Drawing.Point(155, 282)
        dtpDataValCRC_J930.Name = "dtpDataValCRC_J930"
        dtpDataValCRC_J930.Size = New System.Drawing.Size(110, 23)
        dtpDataValCRC_J930.TabIndex = 9
        dtpDataValCRC_J930.Value = New Date(2021, 4, 30, 0, 0, 0, 0)
        ''
        ''txtNumSeqCRC_J930
        ''
        txtNumSeqCRC_J930.Enabled = False
        txtNumSeqCRC_J930.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtNumSeqCRC_J930.Location = New System.Drawing.Point(155, 253)
        txtNumSeqCRC_J930.MaxLength = 30
        txtNumSeqCRC_J930.Name = "txtNumSeqCRC_J930"
        txtNumSeqCRC_J930.Size = New System.Drawing.Size(191, 23)
        txtNumSeqCRC_J930.TabIndex = 8
        ''
        ''Label164
        ''
        Label164.AutoSize = True
        Label164.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label164.Location = New System.Drawing.Point(61, 288)
        Label164.Name = "Label164"
        Label164.Size = New System.Drawing.Size(81, 15)
        Label164.TabIndex = 8
        Label164.Text = "Data Val. CRC:"
        ''
        ''Label165
        ''
        Label165.AutoSize = True
        Label165.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label165.Location = New System.Drawing.Point(54, 257)
        Label165.Name = "Label165"
        Label165.Size = New System.Drawing.Size(88, 15)
        Label165.TabIndex = 8
        Label165.Text = "Num Seq. CRC:"
        ''
        ''txtTelefone_J930
        ''
        txtTelefone_J930.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtTelefone_J930.Location = New System.Drawing.Point(155, 224)
        txtTelefone_J930.MaxLength = 20
        txtTelefone_J930.Name = "txtTelefone_J930"
        txtTelefone_J930.Size = New System.Drawing.Size(191, 23)
        txtTelefone_J930.TabIndex = 6
        ''
        ''Label163
        ''
        Label163.AutoSize = True
        Label163.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label163.Location = New System.Drawing.Point(88, 229)
        Label163.Name = "Label163"
        Label163.Size = New System.Drawing.Size(54, 15)
        Label163.TabIndex = 8
        Label163.Text = "Telefone:"
        ''
        ''txtNumInscrCRC_J930
        ''
        txtNumInscrCRC_J930.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtNumInscrCRC_J930.Location = New System.Drawing.Point(155, 168)
        txtNumInscrCRC_J930.MaxLength = 50
        txtNumInscrCRC_J930.Name = "txtNumInscrCRC_J930"
        txtNumInscrCRC_J930.Size = New System.Drawing.Size(191, 23)
        txtNumInscrCRC_J930.TabIndex = 4
        ''
        ''Label161
        ''
        Label161.AutoSize = True
        Label161.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label161.Location = New System.Drawing.Point(45, 172)
        Label161.Name = "Label161"
        Label161.Size = New System.Drawing.Size(97, 15)
        Label161.TabIndex = 8
        Label161.Text = "Num. Inscr. CRC:"
        ''
        ''txtCodQualifAssinante_J930
        ''
        txtCodQualifAssinante_J930.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtCodQualifAssinante_J930.Location = New System.Drawing.Point(155, 139)
        txtCodQualifAssinante_J930.MaxLength = 30
        txtCodQualifAssinante_J930.Name = "txtCodQualifAssinante_J930"
        txtCodQualifAssinante_J930.ReadOnly = True
        txtCodQualifAssinante_J930.Size = New System.Drawing.Size(191, 23)
        txtCodQualifAssinante_J930.TabIndex = 3
        ''
        ''Label160
        ''
        Label160.AutoSize = True
        Label160.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label160.Location = New System.Drawing.Point(15, 145)
        Label160.Name = "Label160"
        Label160.Size = New System.Drawing.Size(127, 15)
        Label160.TabIndex = 8
        Label160.Text = "Cód. Qualif. Assinante:"
        ''
        ''Label159
        ''
        Label159.AutoSize = True
        Label159.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label159.Location = New System.Drawing.Point(66, 113)
        Label159.Name = "Label159"
        Label159.Size = New System.Drawing.Size(76, 15)
        Label159.TabIndex = 8
        Label159.Text = "Qualificação:"
        ''
        ''txtCpfCnpj_J930
        ''
        txtCpfCnpj_J930.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtCpfCnpj_J930.Location = New System.Drawing.Point(155, 80)
        txtCpfCnpj_J930.MaxLength = 30
        txtCpfCnpj_J930.Name = "txtCpfCnpj_J930"
        txtCpfCnpj_J930.Size = New System.Drawing.Size(191, 23)
        txtCpfCnpj_J930.TabIndex = 1
        ''
        ''Label158
        ''
        Label158.AutoSize = True
        Label158.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label158.Location = New System.Drawing.Point(73, 85)
        Label158.Name = "Label158"
        Label158.Size = New System.Drawing.Size(69, 15)
        Label158.TabIndex = 8
        Label158.Text = "CPF / CNPJ:"
        ''
        ''txtNomeSignatario_J930
        ''
        txtNomeSignatario_J930.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        txtNomeSignatario_J930.Location = New System.Drawing.Point(155, 50)
        txtNomeSignatario_J930.MaxLength = 150
        txtNomeSignatario_J930.Name = "txtNomeSignatario_J930"
        txtNomeSignatario_J930.Size = New System.Drawing.Size(448, 23)
        txtNomeSignatario_J930.TabIndex = 0
        ''
        ''cboIndResponLegal_J930
        ''
        cboIndResponLegal_J930.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboIndResponLegal_J930.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cboIndResponLegal_J930.FormattingEnabled = True
        cboIndResponLegal_J930.Items.AddRange(New Object() {"", "S  - Sim", "N - Não"})
        cboIndResponLegal_J930.Location = New System.Drawing.Point(155, 311)
        cboIndResponLegal_J930.Name = "cboIndResponLegal_J930"
        cboIndResponLegal_J930.Size = New System.Drawing.Size(87, 23)
        cboIndResponLegal_J930.TabIndex = 10
        ''
        ''Label167
        ''
        Label167.AutoSize = True
        Label167.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label167.Location = New System.Drawing.Point(36, 314)
        Label167.Name = "Label167"
        Label167.Size = New System.Drawing.Size(106, 15)
        Label167.TabIndex = 8
        Label167.Text = "Ind. Respon. Legal:"
        ''
        ''cboUFCRC_J930
        ''
        cboUFCRC_J930.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        cboUFCRC_J930.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        cboUFCRC_J930.FormattingEnabled = True
        cboUFCRC_J930.Items.AddRange(New Object() {"", "AC", "AL", "AP", "AM", "BA", "CE", "DF", "ES", "GO", "MA", "MT", "MS", "MG", "PA", "PB", "PR", "PE", "PI", "RJ", "RN", "RS", "RO", "RR", "SC", "SP", "SE", "TO"})
        cboUFCRC_J930.Location = New System.Drawing.Point(410, 225)
        cboUFCRC_J930.Name = "cboUFCRC_J930"
        cboUFCRC_J930.Size = New System.Drawing.Size(87, 23)
        cboUFCRC_J930.TabIndex = 7
        ''
        ''Label166
        ''
        Label166.AutoSize = True
        Label166.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label166.Location = New System.Drawing.Point(357, 229)
        Label166.Name = "Label166"
        Label166.Size = New System.Drawing.Size(50, 15)
        Label166.TabIndex = 8
        Label166.Text = "UF CRC:"
        ''
        ''Label51
        ''
        Label51.AutoSize = True
        Label51.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label51.Location = New System.Drawing.Point(4, 24)
        Label51.Name = "Label51"
        Label51.Size = New System.Drawing.Size(148, 15)
        Label51.TabIndex = 8
        Label51.Text = "Pesquisa Nome Signatário:"
        ''
        ''Label157
        ''
        Label157.AutoSize = True
        Label157.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Label157.Location = New System.Drawing.Point(41, 56)
        Label157.Name = "Label157"
        Label157.Size = New System.Drawing.Size(99, 15)
        Label157.TabIndex = 8
        Label157.Text = "Nome Signatário:"
        ''
        ''grpJ801
        ''
        grpJ801.Controls.Add(Me.Label183)
        grpJ801.Controls.Add(Me.lblIndicadorFimArquivoRTF_J801)
        grpJ801.Controls.Add(Me.cboCodMotivoSubs_J801)
        grpJ801.Controls.Add(Me.cboTipoDocumento_J801)
        grpJ801.Controls.Add(Me.Label150)
        grpJ801.Controls.Add(Me.Label172)
        grpJ801.Controls.Add(Me.Label177)
        grpJ801.Controls.Add(Me.Label104)
        grpJ801.Controls.Add(Me.Label105)
        grpJ801.Controls.Add(Me.txtHashArquivoRTF_J801)
        grpJ801.Controls.Add(Me.txtArquivoRTF_J801)
        grpJ801.Controls.Add(Me.txtDescrArqRTF_J801)
        grpJ801.Location = New System.Drawing.Point(13, 150)
        grpJ801.Name = "grpJ801"
        grpJ801.Size = New System.Drawing.Size(908, 372)
        grpJ801.TabIndex = 20
        grpJ801.TabStop = False
        grpJ801.Visible = False
        ''
        ''Label183
        ''
        Me.Label183.AutoSize = True
        Me.Label183.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label183.Location = New System.Drawing.Point(24, 177)
        Me.Label183.Name = "Label183"
        Me.Label183.Size = New System.Drawing.Size(122, 15)
        Me.Label183.TabIndex = 12
        Me.Label183.Text = "Ind. Fim Arquivo .RTF:"
        ''
        ''lblIndicadorFimArquivoRTF_J801
        ''
        Me.lblIndicadorFimArquivoRTF_J801.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblIndicadorFimArquivoRTF_J801.Location = New System.Drawing.Point(148, 172)
        Me.lblIndicadorFimArquivoRTF_J801.Name = "lblIndicadorFimArquivoRTF_J801"
        Me.lblIndicadorFimArquivoRTF_J801.Size = New System.Drawing.Size(102, 23)
        Me.lblIndicadorFimArquivoRTF_J801.TabIndex = 11
        Me.lblIndicadorFimArquivoRTF_J801.Text = "J801FIM"
        Me.lblIndicadorFimArquivoRTF_J801.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        ''
        ''cboCodMotivoSubs_J801
        ''
        Me.cboCodMotivoSubs_J801.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCodMotivoSubs_J801.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCodMotivoSubs_J801.FormattingEnabled = True
        Me.cboCodMotivoSubs_J801.Items.AddRange(New Object() {"", "001 - Mudanças de saldos das contas que não podem ser realizadas por meio de lançamentos ext" &
                    "emporâneos", "002 - Alteração de assinatura", "003 – Alteração de demonstrações contábeis", "004 - Alteração da forma de escrituração contábil", "005 - Alteração do número do livro", "099 - Outros"})
        Me.cboCodMotivoSubs_J801.Location = New System.Drawing.Point(148, 84)
        Me.cboCodMotivoSubs_J801.Name = "cboCodMotivoSubs_J801"
        Me.cboCodMotivoSubs_J801.Size = New System.Drawing.Size(590, 23)
        Me.cboCodMotivoSubs_J801.TabIndex = 0
        ''
        ''cboTipoDocumento_J801
        ''
        Me.cboTipoDocumento_J801.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTipoDocumento_J801.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTipoDocumento_J801.FormattingEnabled = True
        Me.cboTipoDocumento_J801.Items.AddRange(New Object() {"", "001 - Termo de Verificação para Fins Substituição da ECD"})
        Me.cboTipoDocumento_J801.Location = New System.Drawing.Point(148, 22)
        Me.cboTipoDocumento_J801.Name = "cboTipoDocumento_J801"
        Me.cboTipoDocumento_J801.Size = New System.Drawing.Size(350, 23)
        Me.cboTipoDocumento_J801.TabIndex = 0
        ''
        ''Label150
        ''
        Me.Label150.AutoSize = True
        Me.Label150.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label150.Location = New System.Drawing.Point(39, 89)
        Me.Label150.Name = "Label150"
        Me.Label150.Size = New System.Drawing.Size(107, 15)
        Me.Label150.TabIndex = 8
        Me.Label150.Text = "Cód. Motivo Subs.:"
        ''
        ''Label172
        ''
        Me.Label172.AutoSize = True
        Me.Label172.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label172.Location = New System.Drawing.Point(43, 116)
        Me.Label172.Name = "Label172"
        Me.Label172.Size = New System.Drawing.Size(103, 15)
        Me.Label172.TabIndex = 10
        Me.Label172.Text = "Hash Arquivo RTF:"
        ''
        ''Label177
        ''
        Me.Label177.AutoSize = True
        Me.Label177.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label177.Location = New System.Drawing.Point(73, 147)
        Me.Label177.Name = "Label177"
        Me.Label177.Size = New System.Drawing.Size(73, 15)
        Me.Label177.TabIndex = 10
        Me.Label177.Text = "Arquivo RTF:"
        ''
        ''Label104
        ''
        Me.Label104.AutoSize = True
        Me.Label104.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label104.Location = New System.Drawing.Point(16, 58)
        Me.Label104.Name = "Label104"
        Me.Label104.Size = New System.Drawing.Size(130, 15)
        Me.Label104.TabIndex = 10
        Me.Label104.Text = "Descrição Arquivo .RTF:"
        ''
        ''Label105
        ''
        Me.Label105.AutoSize = True
        Me.Label105.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label105.Location = New System.Drawing.Point(47, 27)
        Me.Label105.Name = "Label105"
        Me.Label105.Size = New System.Drawing.Size(99, 15)
        Me.Label105.TabIndex = 8
        Me.Label105.Text = "Tipo Documento:"
        ''
        ''txtHashArquivoRTF_J801
        ''
        Me.txtHashArquivoRTF_J801.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtHashArquivoRTF_J801.Location = New System.Drawing.Point(148, 113)
        Me.txtHashArquivoRTF_J801.MaxLength = 30
        Me.txtHashArquivoRTF_J801.Name = "txtHashArquivoRTF_J801"
        Me.txtHashArquivoRTF_J801.Size = New System.Drawing.Size(590, 23)
        Me.txtHashArquivoRTF_J801.TabIndex = 1
        ''
        ''txtArquivoRTF_J801
        ''
        Me.txtArquivoRTF_J801.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtArquivoRTF_J801.Location = New System.Drawing.Point(148, 142)
        Me.txtArquivoRTF_J801.MaxLength = 30
        Me.txtArquivoRTF_J801.Name = "txtArquivoRTF_J801"
        Me.txtArquivoRTF_J801.Size = New System.Drawing.Size(590, 23)
        Me.txtArquivoRTF_J801.TabIndex = 1
        ''
        ''txtDescrArqRTF_J801
        ''
        Me.txtDescrArqRTF_J801.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtDescrArqRTF_J801.Location = New System.Drawing.Point(148, 53)
        Me.txtDescrArqRTF_J801.MaxLength = 30
        Me.txtDescrArqRTF_J801.Name = "txtDescrArqRTF_J801"
        Me.txtDescrArqRTF_J801.Size = New System.Drawing.Size(350, 23)
        Me.txtDescrArqRTF_J801.TabIndex = 1
        ''
        ''grpI200
        ''
        grpI200.Controls.Add(Me.txtValorLancto_I200)
        grpI200.Controls.Add(Me.txtNumLancto_I200)
        grpI200.Controls.Add(Me.Label88)
        grpI200.Controls.Add(Me.dtpDataLanctoExt_I200)
        grpI200.Controls.Add(Me.dtpDataLancto_I200)
        grpI200.Controls.Add(Me.Label89)
        grpI200.Controls.Add(Me.Label87)
        grpI200.Controls.Add(Me.Label86)
        grpI200.Controls.Add(Me.Label85)
        grpI200.Controls.Add(Me.cboIndLancto_I200)
        grpI200.Location = New System.Drawing.Point(13, 150)
        grpI200.Name = "grpI200"
        grpI200.Size = New System.Drawing.Size(908, 372)
        grpI200.TabIndex = 10
        grpI200.TabStop = False
        grpI200.Visible = False
        ''
        ''txtValorLancto_I200
        ''
        Me.txtValorLancto_I200.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtValorLancto_I200.Location = New System.Drawing.Point(113, 92)
        Me.txtValorLancto_I200.MaxLength = 50
        Me.txtValorLancto_I200.Name = "txtValorLancto_I200"
        Me.txtValorLancto_I200.Size = New System.Drawing.Size(143, 23)
        Me.txtValorLancto_I200.TabIndex = 2
        ''
        ''txtNumLancto_I200
        ''
        Me.txtNumLancto_I200.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtNumLancto_I200.Location = New System.Drawing.Point(113, 25)
        Me.txtNumLancto_I200.MaxLength = 50
        Me.txtNumLancto_I200.Name = "txtNumLancto_I200"
        Me.txtNumLancto_I200.Size = New System.Drawing.Size(143, 23)
        Me.txtNumLancto_I200.TabIndex = 0
        ''
        ''Label88
        ''
        Me.Label88.AutoSize = True
        Me.Label88.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label88.Location = New System.Drawing.Point(41, 130)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(69, 15)
        Me.Label88.TabIndex = 8
        Me.Label88.Text = "Ind. Lancto:"
        ''
        ''dtpDataLanctoExt_I200
        ''
        Me.dtpDataLanctoExt_I200.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDataLanctoExt_I200.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataLanctoExt_I200.Location = New System.Drawing.Point(113, 164)
        Me.dtpDataLanctoExt_I200.Name = "dtpDataLanctoExt_I200"
        Me.dtpDataLanctoExt_I200.Size = New System.Drawing.Size(110, 23)
        Me.dtpDataLanctoExt_I200.TabIndex = 4
        Me.dtpDataLanctoExt_I200.Value = New Date(2021, 4, 30, 0, 0, 0, 0)
        ''
        ''dtpDataLancto_I200
        ''
        Me.dtpDataLancto_I200.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDataLancto_I200.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataLancto_I200.Location = New System.Drawing.Point(113, 58)
        Me.dtpDataLancto_I200.Name = "dtpDataLancto_I200"
        Me.dtpDataLancto_I200.Size = New System.Drawing.Size(110, 23)
        Me.dtpDataLancto_I200.TabIndex = 1
        Me.dtpDataLancto_I200.Value = New Date(2021, 4, 30, 0, 0, 0, 0)
        ''
        ''Label89
        ''
        Me.Label89.AutoSize = True
        Me.Label89.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label89.Location = New System.Drawing.Point(18, 168)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(92, 15)
        Me.Label89.TabIndex = 8
        Me.Label89.Text = "Data Lancto Ext:"
        ''
        ''Label87
        ''
        Me.Label87.AutoSize = True
        Me.Label87.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label87.Location = New System.Drawing.Point(35, 97)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(75, 15)
        Me.Label87.TabIndex = 8
        Me.Label87.Text = "Valor Lancto:"
        ''
        ''Label86
        ''
        Me.Label86.AutoSize = True
        Me.Label86.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label86.Location = New System.Drawing.Point(37, 62)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(73, 15)
        Me.Label86.TabIndex = 8
        Me.Label86.Text = "Data Lancto:"
        ''
        ''Label85
        ''
        Me.Label85.AutoSize = True
        Me.Label85.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label85.Location = New System.Drawing.Point(31, 31)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(79, 15)
        Me.Label85.TabIndex = 8
        Me.Label85.Text = "Num. Lancto:"
        ''
        ''cboIndLancto_I200
        ''
        Me.cboIndLancto_I200.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndLancto_I200.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIndLancto_I200.FormattingEnabled = True
        Me.cboIndLancto_I200.Items.AddRange(New Object() {"N - Lançamento normal", "E - Lançamento de encerramento de contas de resultado", "X - Lançamento extemporâneo"})
        Me.cboIndLancto_I200.Location = New System.Drawing.Point(113, 128)
        Me.cboIndLancto_I200.Name = "cboIndLancto_I200"
        Me.cboIndLancto_I200.Size = New System.Drawing.Size(411, 23)
        Me.cboIndLancto_I200.TabIndex = 3
        ''
        ''grpI155
        ''
        grpI155.Controls.Add(Me.Label80)
        grpI155.Controls.Add(Me.txtIndSitFinan_I155)
        grpI155.Controls.Add(Me.Label84)
        grpI155.Controls.Add(Me.txtValorSaldoFinal_I155)
        grpI155.Controls.Add(Me.Label83)
        grpI155.Controls.Add(Me.txtValorCredito_I155)
        grpI155.Controls.Add(Me.Label82)
        grpI155.Controls.Add(Me.txtValorDebito_I155)
        grpI155.Controls.Add(Me.Label81)
        grpI155.Controls.Add(Me.txtVlrSaldoIniPeriodo_I155)
        grpI155.Controls.Add(Me.Label79)
        grpI155.Controls.Add(Me.txtCodCentroCusto_I155)
        grpI155.Controls.Add(Me.Label78)
        grpI155.Controls.Add(Me.txtCodContaAnalitica_I155)
        grpI155.Controls.Add(Me.Label77)
        grpI155.Controls.Add(Me.cboIndSaldoIni_I155)
        grpI155.Location = New System.Drawing.Point(13, 150)
        grpI155.Name = "grpI155"
        grpI155.Size = New System.Drawing.Size(908, 372)
        grpI155.TabIndex = 10
        grpI155.TabStop = False
        grpI155.Visible = False
        ''
        ''Label80
        ''
        Me.Label80.AutoSize = True
        Me.Label80.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label80.Location = New System.Drawing.Point(75, 134)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(84, 15)
        Me.Label80.TabIndex = 8
        Me.Label80.Text = "Ind. Saldo Inic:"
        ''
        ''txtIndSitFinan_I155
        ''
        Me.txtIndSitFinan_I155.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtIndSitFinan_I155.Location = New System.Drawing.Point(161, 263)
        Me.txtIndSitFinan_I155.MaxLength = 50
        Me.txtIndSitFinan_I155.Name = "txtIndSitFinan_I155"
        Me.txtIndSitFinan_I155.Size = New System.Drawing.Size(143, 23)
        Me.txtIndSitFinan_I155.TabIndex = 7
        ''
        ''Label84
        ''
        Me.Label84.AutoSize = True
        Me.Label84.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label84.Location = New System.Drawing.Point(49, 267)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(110, 15)
        Me.Label84.TabIndex = 8
        Me.Label84.Text = "Ind. Situacão Finan:"
        ''
        ''txtValorSaldoFinal_I155
        ''
        Me.txtValorSaldoFinal_I155.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtValorSaldoFinal_I155.Location = New System.Drawing.Point(161, 230)
        Me.txtValorSaldoFinal_I155.MaxLength = 50
        Me.txtValorSaldoFinal_I155.Name = "txtValorSaldoFinal_I155"
        Me.txtValorSaldoFinal_I155.Size = New System.Drawing.Size(143, 23)
        Me.txtValorSaldoFinal_I155.TabIndex = 6
        ''
        ''Label83
        ''
        Me.Label83.AutoSize = True
        Me.Label83.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label83.Location = New System.Drawing.Point(63, 233)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(96, 15)
        Me.Label83.TabIndex = 8
        Me.Label83.Text = "Valor Saldo Final:"
        ''
        ''txtValorCredito_I155
        ''
        Me.txtValorCredito_I155.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtValorCredito_I155.Location = New System.Drawing.Point(161, 196)
        Me.txtValorCredito_I155.MaxLength = 50
        Me.txtValorCredito_I155.Name = "txtValorCredito_I155"
        Me.txtValorCredito_I155.Size = New System.Drawing.Size(143, 23)
        Me.txtValorCredito_I155.TabIndex = 5
        ''
        ''Label82
        ''
        Me.Label82.AutoSize = True
        Me.Label82.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label82.Location = New System.Drawing.Point(81, 200)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(78, 15)
        Me.Label82.TabIndex = 8
        Me.Label82.Text = "Valor Crédito:"
        ''
        ''txtValorDebito_I155
        ''
        Me.txtValorDebito_I155.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtValorDebito_I155.Location = New System.Drawing.Point(161, 163)
        Me.txtValorDebito_I155.MaxLength = 50
        Me.txtValorDebito_I155.Name = "txtValorDebito_I155"
        Me.txtValorDebito_I155.Size = New System.Drawing.Size(143, 23)
        Me.txtValorDebito_I155.TabIndex = 4
        ''
        ''Label81
        ''
        Me.Label81.AutoSize = True
        Me.Label81.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label81.Location = New System.Drawing.Point(85, 166)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(74, 15)
        Me.Label81.TabIndex = 8
        Me.Label81.Text = "Valor Débito:"
        ''
        ''txtVlrSaldoIniPeriodo_I155
        ''
        Me.txtVlrSaldoIniPeriodo_I155.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtVlrSaldoIniPeriodo_I155.Location = New System.Drawing.Point(161, 95)
        Me.txtVlrSaldoIniPeriodo_I155.MaxLength = 30
        Me.txtVlrSaldoIniPeriodo_I155.Name = "txtVlrSaldoIniPeriodo_I155"
        Me.txtVlrSaldoIniPeriodo_I155.Size = New System.Drawing.Size(143, 23)
        Me.txtVlrSaldoIniPeriodo_I155.TabIndex = 2
        ''
        ''Label79
        ''
        Me.Label79.AutoSize = True
        Me.Label79.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label79.Location = New System.Drawing.Point(13, 98)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(146, 15)
        Me.Label79.TabIndex = 8
        Me.Label79.Text = "Valor Saldo Inicial Período:"
        ''
        ''txtCodCentroCusto_I155
        ''
        Me.txtCodCentroCusto_I155.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtCodCentroCusto_I155.Location = New System.Drawing.Point(161, 60)
        Me.txtCodCentroCusto_I155.MaxLength = 30
        Me.txtCodCentroCusto_I155.Name = "txtCodCentroCusto_I155"
        Me.txtCodCentroCusto_I155.Size = New System.Drawing.Size(143, 23)
        Me.txtCodCentroCusto_I155.TabIndex = 1
        ''
        ''Label78
        ''
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label78.Location = New System.Drawing.Point(51, 65)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(108, 15)
        Me.Label78.TabIndex = 8
        Me.Label78.Text = "Cód. Centro Custo:"
        ''
        ''txtCodContaAnalitica_I155
        ''
        Me.txtCodContaAnalitica_I155.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtCodContaAnalitica_I155.Location = New System.Drawing.Point(161, 27)
        Me.txtCodContaAnalitica_I155.MaxLength = 50
        Me.txtCodContaAnalitica_I155.Name = "txtCodContaAnalitica_I155"
        Me.txtCodContaAnalitica_I155.Size = New System.Drawing.Size(143, 23)
        Me.txtCodContaAnalitica_I155.TabIndex = 0
        ''
        ''Label77
        ''
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label77.Location = New System.Drawing.Point(40, 32)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(119, 15)
        Me.Label77.TabIndex = 8
        Me.Label77.Text = "Cód. Conta Analítica:"
        ''
        ''cboIndSaldoIni_I155
        ''
        Me.cboIndSaldoIni_I155.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndSaldoIni_I155.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIndSaldoIni_I155.FormattingEnabled = True
        Me.cboIndSaldoIni_I155.Items.AddRange(New Object() {"D - Devedor", "C - Credor"})
        Me.cboIndSaldoIni_I155.Location = New System.Drawing.Point(161, 128)
        Me.cboIndSaldoIni_I155.Name = "cboIndSaldoIni_I155"
        Me.cboIndSaldoIni_I155.Size = New System.Drawing.Size(203, 23)
        Me.cboIndSaldoIni_I155.TabIndex = 3
        ''
        ''grpI250
        ''
        grpI250.Controls.Add(Me.txtHistCompletoI250)
        grpI250.Controls.Add(Me.Label96)
        grpI250.Controls.Add(Me.txtCodPartidaI250)
        grpI250.Controls.Add(Me.Label97)
        grpI250.Controls.Add(Me.txtCodHistPadronizado_I250)
        grpI250.Controls.Add(Me.Label95)
        grpI250.Controls.Add(Me.txtNumArquivo_I250)
        grpI250.Controls.Add(Me.Label94)
        grpI250.Controls.Add(Me.Label93)
        grpI250.Controls.Add(Me.txtValorPartida_I250)
        grpI250.Controls.Add(Me.Label92)
        grpI250.Controls.Add(Me.txtCodCentroCusto_I250)
        grpI250.Controls.Add(Me.Label91)
        grpI250.Controls.Add(Me.txtCodConta_I250)
        grpI250.Controls.Add(Me.Label90)
        grpI250.Controls.Add(Me.cboIndPartida_I250)
        grpI250.Location = New System.Drawing.Point(13, 150)
        grpI250.Name = "grpI250"
        grpI250.Size = New System.Drawing.Size(908, 372)
        grpI250.TabIndex = 10
        grpI250.TabStop = False
        grpI250.Visible = False
        ''
        ''txtHistCompletoI250
        ''
        Me.txtHistCompletoI250.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtHistCompletoI250.Location = New System.Drawing.Point(154, 231)
        Me.txtHistCompletoI250.MaxLength = 100
        Me.txtHistCompletoI250.Name = "txtHistCompletoI250"
        Me.txtHistCompletoI250.Size = New System.Drawing.Size(513, 23)
        Me.txtHistCompletoI250.TabIndex = 6
        ''
        ''Label96
        ''
        Me.Label96.AutoSize = True
        Me.Label96.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label96.Location = New System.Drawing.Point(61, 233)
        Me.Label96.Name = "Label96"
        Me.Label96.Size = New System.Drawing.Size(90, 15)
        Me.Label96.TabIndex = 8
        Me.Label96.Text = "Hist. Completo:"
        ''
        ''txtCodPartidaI250
        ''
        Me.txtCodPartidaI250.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtCodPartidaI250.Location = New System.Drawing.Point(154, 264)
        Me.txtCodPartidaI250.MaxLength = 50
        Me.txtCodPartidaI250.Name = "txtCodPartidaI250"
        Me.txtCodPartidaI250.Size = New System.Drawing.Size(143, 23)
        Me.txtCodPartidaI250.TabIndex = 7
        ''
        ''Label97
        ''
        Me.Label97.AutoSize = True
        Me.Label97.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label97.Location = New System.Drawing.Point(76, 267)
        Me.Label97.Name = "Label97"
        Me.Label97.Size = New System.Drawing.Size(75, 15)
        Me.Label97.TabIndex = 8
        Me.Label97.Text = "Cód. Partida:"
        ''
        ''txtCodHistPadronizado_I250
        ''
        Me.txtCodHistPadronizado_I250.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtCodHistPadronizado_I250.Location = New System.Drawing.Point(154, 197)
        Me.txtCodHistPadronizado_I250.MaxLength = 50
        Me.txtCodHistPadronizado_I250.Name = "txtCodHistPadronizado_I250"
        Me.txtCodHistPadronizado_I250.Size = New System.Drawing.Size(143, 23)
        Me.txtCodHistPadronizado_I250.TabIndex = 5
        ''
        ''Label95
        ''
        Me.Label95.AutoSize = True
        Me.Label95.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label95.Location = New System.Drawing.Point(20, 200)
        Me.Label95.Name = "Label95"
        Me.Label95.Size = New System.Drawing.Size(131, 15)
        Me.Label95.TabIndex = 8
        Me.Label95.Text = "Cód. Hist. Padronizado:"
        ''
        ''txtNumArquivo_I250
        ''
        Me.txtNumArquivo_I250.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtNumArquivo_I250.Location = New System.Drawing.Point(154, 164)
        Me.txtNumArquivo_I250.MaxLength = 50
        Me.txtNumArquivo_I250.Name = "txtNumArquivo_I250"
        Me.txtNumArquivo_I250.Size = New System.Drawing.Size(143, 23)
        Me.txtNumArquivo_I250.TabIndex = 4
        ''
        ''Label94
        ''
        Me.Label94.AutoSize = True
        Me.Label94.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label94.Location = New System.Drawing.Point(66, 166)
        Me.Label94.Name = "Label94"
        Me.Label94.Size = New System.Drawing.Size(85, 15)
        Me.Label94.TabIndex = 8
        Me.Label94.Text = "Num. Arquivo:"
        ''
        ''Label93
        ''
        Me.Label93.AutoSize = True
        Me.Label93.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label93.Location = New System.Drawing.Point(81, 130)
        Me.Label93.Name = "Label93"
        Me.Label93.Size = New System.Drawing.Size(70, 15)
        Me.Label93.TabIndex = 8
        Me.Label93.Text = "Ind. Partida:"
        ''
        ''txtValorPartida_I250
        ''
        Me.txtValorPartida_I250.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtValorPartida_I250.Location = New System.Drawing.Point(154, 92)
        Me.txtValorPartida_I250.MaxLength = 50
        Me.txtValorPartida_I250.Name = "txtValorPartida_I250"
        Me.txtValorPartida_I250.Size = New System.Drawing.Size(143, 23)
        Me.txtValorPartida_I250.TabIndex = 2
        ''
        ''Label92
        ''
        Me.Label92.AutoSize = True
        Me.Label92.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label92.Location = New System.Drawing.Point(75, 97)
        Me.Label92.Name = "Label92"
        Me.Label92.Size = New System.Drawing.Size(76, 15)
        Me.Label92.TabIndex = 8
        Me.Label92.Text = "Valor Partida:"
        ''
        ''txtCodCentroCusto_I250
        ''
        Me.txtCodCentroCusto_I250.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtCodCentroCusto_I250.Location = New System.Drawing.Point(154, 58)
        Me.txtCodCentroCusto_I250.MaxLength = 30
        Me.txtCodCentroCusto_I250.Name = "txtCodCentroCusto_I250"
        Me.txtCodCentroCusto_I250.Size = New System.Drawing.Size(143, 23)
        Me.txtCodCentroCusto_I250.TabIndex = 1
        ''
        ''Label91
        ''
        Me.Label91.AutoSize = True
        Me.Label91.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label91.Location = New System.Drawing.Point(43, 62)
        Me.Label91.Name = "Label91"
        Me.Label91.Size = New System.Drawing.Size(108, 15)
        Me.Label91.TabIndex = 8
        Me.Label91.Text = "Cód. Centro Custo:"
        ''
        ''txtCodConta_I250
        ''
        Me.txtCodConta_I250.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtCodConta_I250.Location = New System.Drawing.Point(154, 23)
        Me.txtCodConta_I250.MaxLength = 50
        Me.txtCodConta_I250.Name = "txtCodConta_I250"
        Me.txtCodConta_I250.Size = New System.Drawing.Size(143, 23)
        Me.txtCodConta_I250.TabIndex = 0
        ''
        ''Label90
        ''
        Me.Label90.AutoSize = True
        Me.Label90.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label90.Location = New System.Drawing.Point(81, 28)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(70, 15)
        Me.Label90.TabIndex = 8
        Me.Label90.Text = "Cód. Conta:"
        ''
        ''cboIndPartida_I250
        ''
        Me.cboIndPartida_I250.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndPartida_I250.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIndPartida_I250.FormattingEnabled = True
        Me.cboIndPartida_I250.Items.AddRange(New Object() {"D - Débito", "C - Crédito"})
        Me.cboIndPartida_I250.Location = New System.Drawing.Point(154, 127)
        Me.cboIndPartida_I250.Name = "cboIndPartida_I250"
        Me.cboIndPartida_I250.Size = New System.Drawing.Size(143, 23)
        Me.cboIndPartida_I250.TabIndex = 3
        ''
        ''grpI350
        ''
        grpI350.Controls.Add(Me.dtpDataApurResult_I350)
        grpI350.Controls.Add(Me.Label98)
        grpI350.Location = New System.Drawing.Point(13, 150)
        grpI350.Name = "grpI350"
        grpI350.Size = New System.Drawing.Size(908, 372)
        grpI350.TabIndex = 10
        grpI350.TabStop = False
        grpI350.Visible = False
        ''
        ''dtpDataApurResult_I350
        ''
        Me.dtpDataApurResult_I350.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDataApurResult_I350.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataApurResult_I350.Location = New System.Drawing.Point(131, 28)
        Me.dtpDataApurResult_I350.Name = "dtpDataApurResult_I350"
        Me.dtpDataApurResult_I350.Size = New System.Drawing.Size(110, 23)
        Me.dtpDataApurResult_I350.TabIndex = 0
        Me.dtpDataApurResult_I350.Value = New Date(2021, 4, 30, 0, 0, 0, 0)
        ''
        ''Label98
        ''
        Me.Label98.AutoSize = True
        Me.Label98.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label98.Location = New System.Drawing.Point(28, 33)
        Me.Label98.Name = "Label98"
        Me.Label98.Size = New System.Drawing.Size(101, 15)
        Me.Label98.TabIndex = 8
        Me.Label98.Text = "Data Apur. Result:"
        ''
        ''grpJ100
        ''
        grpJ100.Controls.Add(Me.txtNotaExplicRef_J100)
        grpJ100.Controls.Add(Me.Label120)
        grpJ100.Controls.Add(Me.txtValorContaFinal_J100)
        grpJ100.Controls.Add(Me.Label118)
        grpJ100.Controls.Add(Me.txtValorContaInicial_J100)
        grpJ100.Controls.Add(Me.Label116)
        grpJ100.Controls.Add(Me.txtDescCodAglutinacao_J100)
        grpJ100.Controls.Add(Me.Label115)
        grpJ100.Controls.Add(Me.txtCodAglutinacaoSup_J100)
        grpJ100.Controls.Add(Me.Label113)
        grpJ100.Controls.Add(Me.txtNivelAglutinacao_J100)
        grpJ100.Controls.Add(Me.Label112)
        grpJ100.Controls.Add(Me.txtCodAglutinacao_J100)
        grpJ100.Controls.Add(Me.Label110)
        grpJ100.Controls.Add(Me.cboIndGrupoBalanco_J100)
        grpJ100.Controls.Add(Me.Label114)
        grpJ100.Controls.Add(Me.cboIndContaFinal_J100)
        grpJ100.Controls.Add(Me.Label119)
        grpJ100.Controls.Add(Me.cboIndContaInicial_J100)
        grpJ100.Controls.Add(Me.Label117)
        grpJ100.Controls.Add(Me.cboIndCodAglutinacao_J100)
        grpJ100.Controls.Add(Me.Label111)
        grpJ100.Location = New System.Drawing.Point(13, 150)
        grpJ100.Name = "grpJ100"
        grpJ100.Size = New System.Drawing.Size(908, 372)
        grpJ100.TabIndex = 12
        grpJ100.TabStop = False
        grpJ100.Visible = False
        ''
        ''txtNotaExplicRef_J100
        ''
        Me.txtNotaExplicRef_J100.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtNotaExplicRef_J100.Location = New System.Drawing.Point(154, 293)
        Me.txtNotaExplicRef_J100.MaxLength = 50
        Me.txtNotaExplicRef_J100.Name = "txtNotaExplicRef_J100"
        Me.txtNotaExplicRef_J100.Size = New System.Drawing.Size(143, 23)
        Me.txtNotaExplicRef_J100.TabIndex = 10
        ''
        ''Label120
        ''
        Me.Label120.AutoSize = True
        Me.Label120.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label120.Location = New System.Drawing.Point(54, 297)
        Me.Label120.Name = "Label120"
        Me.Label120.Size = New System.Drawing.Size(96, 15)
        Me.Label120.TabIndex = 8
        Me.Label120.Text = "Nota Explic. Ref.:"
        ''
        ''txtValorContaFinal_J100
        ''
        Me.txtValorContaFinal_J100.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtValorContaFinal_J100.Location = New System.Drawing.Point(154, 260)
        Me.txtValorContaFinal_J100.MaxLength = 50
        Me.txtValorContaFinal_J100.Name = "txtValorContaFinal_J100"
        Me.txtValorContaFinal_J100.Size = New System.Drawing.Size(143, 23)
        Me.txtValorContaFinal_J100.TabIndex = 8
        ''
        ''Label118
        ''
        Me.Label118.AutoSize = True
        Me.Label118.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label118.Location = New System.Drawing.Point(51, 263)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(99, 15)
        Me.Label118.TabIndex = 8
        Me.Label118.Text = "Valor Conta Final:"
        ''
        ''txtValorContaInicial_J100
        ''
        Me.txtValorContaInicial_J100.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtValorContaInicial_J100.Location = New System.Drawing.Point(154, 227)
        Me.txtValorContaInicial_J100.MaxLength = 50
        Me.txtValorContaInicial_J100.Name = "txtValorContaInicial_J100"
        Me.txtValorContaInicial_J100.Size = New System.Drawing.Size(143, 23)
        Me.txtValorContaInicial_J100.TabIndex = 6
        ''
        ''Label116
        ''
        Me.Label116.AutoSize = True
        Me.Label116.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label116.Location = New System.Drawing.Point(45, 231)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(105, 15)
        Me.Label116.TabIndex = 8
        Me.Label116.Text = "Valor Conta Inicial:"
        ''
        ''txtDescCodAglutinacao_J100
        ''
        Me.txtDescCodAglutinacao_J100.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtDescCodAglutinacao_J100.Location = New System.Drawing.Point(154, 194)
        Me.txtDescCodAglutinacao_J100.MaxLength = 100
        Me.txtDescCodAglutinacao_J100.Name = "txtDescCodAglutinacao_J100"
        Me.txtDescCodAglutinacao_J100.Size = New System.Drawing.Size(416, 23)
        Me.txtDescCodAglutinacao_J100.TabIndex = 5
        ''
        ''Label115
        ''
        Me.Label115.AutoSize = True
        Me.Label115.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label115.Location = New System.Drawing.Point(14, 201)
        Me.Label115.Name = "Label115"
        Me.Label115.Size = New System.Drawing.Size(136, 15)
        Me.Label115.TabIndex = 8
        Me.Label115.Text = "Desc. Cód.  Aglutinação:"
        ''
        ''txtCodAglutinacaoSup_J100
        ''
        Me.txtCodAglutinacaoSup_J100.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtCodAglutinacaoSup_J100.Location = New System.Drawing.Point(154, 127)
        Me.txtCodAglutinacaoSup_J100.MaxLength = 30
        Me.txtCodAglutinacaoSup_J100.Name = "txtCodAglutinacaoSup_J100"
        Me.txtCodAglutinacaoSup_J100.Size = New System.Drawing.Size(143, 23)
        Me.txtCodAglutinacaoSup_J100.TabIndex = 3
        ''
        ''Label113
        ''
        Me.Label113.AutoSize = True
        Me.Label113.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label113.Location = New System.Drawing.Point(28, 134)
        Me.Label113.Name = "Label113"
        Me.Label113.Size = New System.Drawing.Size(125, 15)
        Me.Label113.TabIndex = 8
        Me.Label113.Text = "Cód. Aglutinação Sup:"
        ''
        ''txtNivelAglutinacao_J100
        ''
        Me.txtNivelAglutinacao_J100.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtNivelAglutinacao_J100.Location = New System.Drawing.Point(154, 93)
        Me.txtNivelAglutinacao_J100.MaxLength = 30
        Me.txtNivelAglutinacao_J100.Name = "txtNivelAglutinacao_J100"
        Me.txtNivelAglutinacao_J100.Size = New System.Drawing.Size(143, 23)
        Me.txtNivelAglutinacao_J100.TabIndex = 2
        ''
        ''Label112
        ''
        Me.Label112.AutoSize = True
        Me.Label112.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label112.Location = New System.Drawing.Point(46, 100)
        Me.Label112.Name = "Label112"
        Me.Label112.Size = New System.Drawing.Size(104, 15)
        Me.Label112.TabIndex = 8
        Me.Label112.Text = "Nível Aglutinação:"
        ''
        ''txtCodAglutinacao_J100
        ''
        Me.txtCodAglutinacao_J100.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtCodAglutinacao_J100.Location = New System.Drawing.Point(154, 24)
        Me.txtCodAglutinacao_J100.MaxLength = 30
        Me.txtCodAglutinacao_J100.Name = "txtCodAglutinacao_J100"
        Me.txtCodAglutinacao_J100.Size = New System.Drawing.Size(143, 23)
        Me.txtCodAglutinacao_J100.TabIndex = 0
        ''
        ''Label110
        ''
        Me.Label110.AutoSize = True
        Me.Label110.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label110.Location = New System.Drawing.Point(48, 31)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(102, 15)
        Me.Label110.TabIndex = 8
        Me.Label110.Text = "Cód. Aglutinação:"
        ''
        ''cboIndGrupoBalanco_J100
        ''
        Me.cboIndGrupoBalanco_J100.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndGrupoBalanco_J100.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIndGrupoBalanco_J100.FormattingEnabled = True
        Me.cboIndGrupoBalanco_J100.Items.AddRange(New Object() {"A – Ativo", "P – Passivo e Patrimônio Líquido"})
        Me.cboIndGrupoBalanco_J100.Location = New System.Drawing.Point(154, 160)
        Me.cboIndGrupoBalanco_J100.Name = "cboIndGrupoBalanco_J100"
        Me.cboIndGrupoBalanco_J100.Size = New System.Drawing.Size(241, 23)
        Me.cboIndGrupoBalanco_J100.TabIndex = 4
        ''
        ''Label114
        ''
        Me.Label114.AutoSize = True
        Me.Label114.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label114.Location = New System.Drawing.Point(39, 164)
        Me.Label114.Name = "Label114"
        Me.Label114.Size = New System.Drawing.Size(111, 15)
        Me.Label114.TabIndex = 8
        Me.Label114.Text = "Ind. Grupo Balanço:"
        ''
        ''cboIndContaFinal_J100
        ''
        Me.cboIndContaFinal_J100.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndContaFinal_J100.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIndContaFinal_J100.FormattingEnabled = True
        Me.cboIndContaFinal_J100.Items.AddRange(New Object() {"C – Credor", "D – Devedor"})
        Me.cboIndContaFinal_J100.Location = New System.Drawing.Point(420, 261)
        Me.cboIndContaFinal_J100.Name = "cboIndContaFinal_J100"
        Me.cboIndContaFinal_J100.Size = New System.Drawing.Size(143, 23)
        Me.cboIndContaFinal_J100.TabIndex = 9
        ''
        ''Label119
        ''
        Me.Label119.AutoSize = True
        Me.Label119.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label119.Location = New System.Drawing.Point(327, 265)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(93, 15)
        Me.Label119.TabIndex = 8
        Me.Label119.Text = "Ind. Conta Final:"
        ''
        ''cboIndContaInicial_J100
        ''
        Me.cboIndContaInicial_J100.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndContaInicial_J100.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIndContaInicial_J100.FormattingEnabled = True
        Me.cboIndContaInicial_J100.Items.AddRange(New Object() {"C – Credor", "D – Devedor"})
        Me.cboIndContaInicial_J100.Location = New System.Drawing.Point(420, 227)
        Me.cboIndContaInicial_J100.Name = "cboIndContaInicial_J100"
        Me.cboIndContaInicial_J100.Size = New System.Drawing.Size(143, 23)
        Me.cboIndContaInicial_J100.TabIndex = 7
        ''
        ''Label117
        ''
        Me.Label117.AutoSize = True
        Me.Label117.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label117.Location = New System.Drawing.Point(321, 232)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(99, 15)
        Me.Label117.TabIndex = 8
        Me.Label117.Text = "Ind. Conta Inicial:"
        ''
        ''cboIndCodAglutinacao_J100
        ''
        Me.cboIndCodAglutinacao_J100.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndCodAglutinacao_J100.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIndCodAglutinacao_J100.FormattingEnabled = True
        Me.cboIndCodAglutinacao_J100.Items.AddRange(New Object() {"D – Detalhe", "T – Totalizador"})
        Me.cboIndCodAglutinacao_J100.Location = New System.Drawing.Point(154, 59)
        Me.cboIndCodAglutinacao_J100.Name = "cboIndCodAglutinacao_J100"
        Me.cboIndCodAglutinacao_J100.Size = New System.Drawing.Size(143, 23)
        Me.cboIndCodAglutinacao_J100.TabIndex = 1
        ''
        ''Label111
        ''
        Me.Label111.AutoSize = True
        Me.Label111.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label111.Location = New System.Drawing.Point(25, 62)
        Me.Label111.Name = "Label111"
        Me.Label111.Size = New System.Drawing.Size(125, 15)
        Me.Label111.TabIndex = 8
        Me.Label111.Text = "Ind. Cód. Aglutinação:"
        ''
        ''grpI355
        ''
        grpI355.Controls.Add(Me.txtValorConta_I355)
        grpI355.Controls.Add(Me.Label102)
        grpI355.Controls.Add(Me.Label101)
        grpI355.Controls.Add(Me.txtCodCentroCusto__I355)
        grpI355.Controls.Add(Me.Label100)
        grpI355.Controls.Add(Me.txtCodConta_I355)
        grpI355.Controls.Add(Me.Label99)
        grpI355.Controls.Add(Me.cboIndSituacao_I355)
        grpI355.Location = New System.Drawing.Point(13, 150)
        grpI355.Name = "grpI355"
        grpI355.Size = New System.Drawing.Size(908, 372)
        grpI355.TabIndex = 9
        grpI355.TabStop = False
        grpI355.Visible = False
        ''
        ''txtValorConta_I355
        ''
        Me.txtValorConta_I355.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtValorConta_I355.Location = New System.Drawing.Point(135, 97)
        Me.txtValorConta_I355.MaxLength = 50
        Me.txtValorConta_I355.Name = "txtValorConta_I355"
        Me.txtValorConta_I355.Size = New System.Drawing.Size(143, 23)
        Me.txtValorConta_I355.TabIndex = 2
        ''
        ''Label102
        ''
        Me.Label102.AutoSize = True
        Me.Label102.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label102.Location = New System.Drawing.Point(54, 138)
        Me.Label102.Name = "Label102"
        Me.Label102.Size = New System.Drawing.Size(78, 15)
        Me.Label102.TabIndex = 8
        Me.Label102.Text = "Ind. Situação:"
        ''
        ''Label101
        ''
        Me.Label101.AutoSize = True
        Me.Label101.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label101.Location = New System.Drawing.Point(61, 100)
        Me.Label101.Name = "Label101"
        Me.Label101.Size = New System.Drawing.Size(71, 15)
        Me.Label101.TabIndex = 8
        Me.Label101.Text = "Valor Conta:"
        ''
        ''txtCodCentroCusto__I355
        ''
        Me.txtCodCentroCusto__I355.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtCodCentroCusto__I355.Location = New System.Drawing.Point(135, 62)
        Me.txtCodCentroCusto__I355.MaxLength = 30
        Me.txtCodCentroCusto__I355.Name = "txtCodCentroCusto__I355"
        Me.txtCodCentroCusto__I355.Size = New System.Drawing.Size(143, 23)
        Me.txtCodCentroCusto__I355.TabIndex = 1
        ''
        ''Label100
        ''
        Me.Label100.AutoSize = True
        Me.Label100.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label100.Location = New System.Drawing.Point(24, 67)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(108, 15)
        Me.Label100.TabIndex = 8
        Me.Label100.Text = "Cód. Centro Custo:"
        ''
        ''txtCodConta_I355
        ''
        Me.txtCodConta_I355.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtCodConta_I355.Location = New System.Drawing.Point(135, 27)
        Me.txtCodConta_I355.MaxLength = 30
        Me.txtCodConta_I355.Name = "txtCodConta_I355"
        Me.txtCodConta_I355.Size = New System.Drawing.Size(143, 23)
        Me.txtCodConta_I355.TabIndex = 0
        ''
        ''Label99
        ''
        Me.Label99.AutoSize = True
        Me.Label99.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label99.Location = New System.Drawing.Point(62, 31)
        Me.Label99.Name = "Label99"
        Me.Label99.Size = New System.Drawing.Size(70, 15)
        Me.Label99.TabIndex = 8
        Me.Label99.Text = "Cód. Conta:"
        ''
        ''cboIndSituacao_I355
        ''
        Me.cboIndSituacao_I355.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndSituacao_I355.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIndSituacao_I355.FormattingEnabled = True
        Me.cboIndSituacao_I355.Items.AddRange(New Object() {"D - Devedor", "C - Credor"})
        Me.cboIndSituacao_I355.Location = New System.Drawing.Point(135, 135)
        Me.cboIndSituacao_I355.Name = "cboIndSituacao_I355"
        Me.cboIndSituacao_I355.Size = New System.Drawing.Size(143, 23)
        Me.cboIndSituacao_I355.TabIndex = 3
        ''
        ''grpI990
        ''
        grpI990.Controls.Add(Me.lblQtdeTotalLinhas_I990)
        grpI990.Controls.Add(Me.Label103)
        grpI990.Location = New System.Drawing.Point(13, 150)
        grpI990.Name = "grpI990"
        grpI990.Size = New System.Drawing.Size(908, 372)
        grpI990.TabIndex = 10
        grpI990.TabStop = False
        grpI990.Visible = False
        ''
        ''lblQtdeTotalLinhas_I990
        ''
        Me.lblQtdeTotalLinhas_I990.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblQtdeTotalLinhas_I990.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblQtdeTotalLinhas_I990.Location = New System.Drawing.Point(131, 32)
        Me.lblQtdeTotalLinhas_I990.Name = "lblQtdeTotalLinhas_I990"
        Me.lblQtdeTotalLinhas_I990.Size = New System.Drawing.Size(158, 26)
        Me.lblQtdeTotalLinhas_I990.TabIndex = 8
        ''
        ''Label103
        ''
        Me.Label103.AutoSize = True
        Me.Label103.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label103.Location = New System.Drawing.Point(22, 36)
        Me.Label103.Name = "Label103"
        Me.Label103.Size = New System.Drawing.Size(107, 15)
        Me.Label103.TabIndex = 8
        Me.Label103.Text = "Qtde Total Linhas I:"
        ''
        ''grpJ005
        ''
        grpJ005.Controls.Add(Me.dtpDataFim_J005)
        grpJ005.Controls.Add(Me.dtpDataIni_J005)
        grpJ005.Controls.Add(Me.Label107)
        grpJ005.Controls.Add(Me.Label106)
        grpJ005.Controls.Add(Me.cboIdentifDemons_J005)
        grpJ005.Controls.Add(Me.Label108)
        grpJ005.Controls.Add(Me.txtCabecDemonst_J005)
        grpJ005.Controls.Add(Me.Label109)
        grpJ005.Location = New System.Drawing.Point(13, 150)
        grpJ005.Name = "grpJ005"
        grpJ005.Size = New System.Drawing.Size(908, 372)
        grpJ005.TabIndex = 9
        grpJ005.TabStop = False
        grpJ005.Visible = False
        ''
        ''dtpDataFim_J005
        ''
        Me.dtpDataFim_J005.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDataFim_J005.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataFim_J005.Location = New System.Drawing.Point(145, 54)
        Me.dtpDataFim_J005.Name = "dtpDataFim_J005"
        Me.dtpDataFim_J005.Size = New System.Drawing.Size(110, 23)
        Me.dtpDataFim_J005.TabIndex = 1
        Me.dtpDataFim_J005.Value = New Date(2021, 4, 30, 0, 0, 0, 0)
        ''
        ''dtpDataIni_J005
        ''
        Me.dtpDataIni_J005.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDataIni_J005.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataIni_J005.Location = New System.Drawing.Point(145, 24)
        Me.dtpDataIni_J005.Name = "dtpDataIni_J005"
        Me.dtpDataIni_J005.Size = New System.Drawing.Size(110, 23)
        Me.dtpDataIni_J005.TabIndex = 0
        Me.dtpDataIni_J005.Value = New Date(2021, 4, 30, 0, 0, 0, 0)
        ''
        ''Label107
        ''
        Me.Label107.AutoSize = True
        Me.Label107.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label107.Location = New System.Drawing.Point(86, 58)
        Me.Label107.Name = "Label107"
        Me.Label107.Size = New System.Drawing.Size(57, 15)
        Me.Label107.TabIndex = 8
        Me.Label107.Text = "Data Fim:"
        ''
        ''Label106
        ''
        Me.Label106.AutoSize = True
        Me.Label106.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label106.Location = New System.Drawing.Point(93, 27)
        Me.Label106.Name = "Label106"
        Me.Label106.Size = New System.Drawing.Size(50, 15)
        Me.Label106.TabIndex = 8
        Me.Label106.Text = "Data Ini:"
        ''
        ''cboIdentifDemons_J005
        ''
        Me.cboIdentifDemons_J005.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIdentifDemons_J005.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIdentifDemons_J005.FormattingEnabled = True
        Me.cboIdentifDemons_J005.Items.AddRange(New Object() {"1 – demonstrações contábeis da pessoa jurídica a que se refere a escrituração", "2 – demonstrações consolidadas ou de outras pessoas jurídicas"})
        Me.cboIdentifDemons_J005.Location = New System.Drawing.Point(145, 86)
        Me.cboIdentifDemons_J005.Name = "cboIdentifDemons_J005"
        Me.cboIdentifDemons_J005.Size = New System.Drawing.Size(559, 23)
        Me.cboIdentifDemons_J005.TabIndex = 2
        ''
        ''Label108
        ''
        Me.Label108.AutoSize = True
        Me.Label108.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label108.Location = New System.Drawing.Point(11, 90)
        Me.Label108.Name = "Label108"
        Me.Label108.Size = New System.Drawing.Size(132, 15)
        Me.Label108.TabIndex = 8
        Me.Label108.Text = "Identif. Demonstrações:"
        ''
        ''txtCabecDemonst_J005
        ''
        Me.txtCabecDemonst_J005.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtCabecDemonst_J005.Location = New System.Drawing.Point(145, 118)
        Me.txtCabecDemonst_J005.MaxLength = 100
        Me.txtCabecDemonst_J005.Name = "txtCabecDemonst_J005"
        Me.txtCabecDemonst_J005.Size = New System.Drawing.Size(298, 23)
        Me.txtCabecDemonst_J005.TabIndex = 3
        ''
        ''Label109
        ''
        Me.Label109.AutoSize = True
        Me.Label109.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label109.Location = New System.Drawing.Point(43, 122)
        Me.Label109.Name = "Label109"
        Me.Label109.Size = New System.Drawing.Size(100, 15)
        Me.Label109.TabIndex = 8
        Me.Label109.Text = "Cabec. Demonst.:"
        ''
        ''grpJ150
        ''
        grpJ150.Controls.Add(Me.Label22)
        grpJ150.Controls.Add(Me.Label128)
        grpJ150.Controls.Add(Me.Label131)
        grpJ150.Controls.Add(Me.Label123)
        grpJ150.Controls.Add(Me.txtDescCodAglut__J150)
        grpJ150.Controls.Add(Me.Label126)
        grpJ150.Controls.Add(Me.txtValorContaFim_J150)
        grpJ150.Controls.Add(Me.txtValorContaIni_J150)
        grpJ150.Controls.Add(Me.Label129)
        grpJ150.Controls.Add(Me.Label127)
        grpJ150.Controls.Add(Me.txtCodAglutSup_J150)
        grpJ150.Controls.Add(Me.Label125)
        grpJ150.Controls.Add(Me.txtNivelAglut_J150)
        grpJ150.Controls.Add(Me.Label132)
        grpJ150.Controls.Add(Me.Label124)

    End Sub

End Class
