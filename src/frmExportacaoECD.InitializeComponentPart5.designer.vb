Partial Class frmExportacaoECD
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()

        '
        'Label184
        '
        Me.Label184.Size = New System.Drawing.Size(81, 15)
        Me.Label184.TabIndex = 8
        Me.Label184.Text = "Data Val. CRC:"
        '
        'Label185
        '
        Me.Label185.AutoSize = True
        Me.Label185.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label185.Location = New System.Drawing.Point(54, 257)
        Me.Label185.Name = "Label185"
        Me.Label185.Size = New System.Drawing.Size(88, 15)
        Me.Label185.TabIndex = 8
        Me.Label185.Text = "Num Seq. CRC:"
        '
        'txtTelefone_J932
        '
        Me.txtTelefone_J932.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtTelefone_J932.Location = New System.Drawing.Point(155, 224)
        Me.txtTelefone_J932.MaxLength = 20
        Me.txtTelefone_J932.Name = "txtTelefone_J932"
        Me.txtTelefone_J932.Size = New System.Drawing.Size(191, 23)
        Me.txtTelefone_J932.TabIndex = 8
        '
        'Label186
        '
        Me.Label186.AutoSize = True
        Me.Label186.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label186.Location = New System.Drawing.Point(88, 229)
        Me.Label186.Name = "Label186"
        Me.Label186.Size = New System.Drawing.Size(54, 15)
        Me.Label186.TabIndex = 8
        Me.Label186.Text = "Telefone:"
        '
        'txtNumInscrCRC_J932
        '
        Me.txtNumInscrCRC_J932.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtNumInscrCRC_J932.Location = New System.Drawing.Point(155, 168)
        Me.txtNumInscrCRC_J932.MaxLength = 50
        Me.txtNumInscrCRC_J932.Name = "txtNumInscrCRC_J932"
        Me.txtNumInscrCRC_J932.Size = New System.Drawing.Size(191, 23)
        Me.txtNumInscrCRC_J932.TabIndex = 6
        '
        'Label187
        '
        Me.Label187.AutoSize = True
        Me.Label187.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label187.Location = New System.Drawing.Point(45, 172)
        Me.Label187.Name = "Label187"
        Me.Label187.Size = New System.Drawing.Size(97, 15)
        Me.Label187.TabIndex = 8
        Me.Label187.Text = "Num. Inscr. CRC:"
        '
        'txtCodQualifAssinante_J932
        '
        Me.txtCodQualifAssinante_J932.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtCodQualifAssinante_J932.Location = New System.Drawing.Point(155, 139)
        Me.txtCodQualifAssinante_J932.MaxLength = 30
        Me.txtCodQualifAssinante_J932.Name = "txtCodQualifAssinante_J932"
        Me.txtCodQualifAssinante_J932.ReadOnly = True
        Me.txtCodQualifAssinante_J932.Size = New System.Drawing.Size(191, 23)
        Me.txtCodQualifAssinante_J932.TabIndex = 5
        Me.txtCodQualifAssinante_J932.Text = "910"
        '
        'Label188
        '
        Me.Label188.AutoSize = True
        Me.Label188.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label188.Location = New System.Drawing.Point(15, 145)
        Me.Label188.Name = "Label188"
        Me.Label188.Size = New System.Drawing.Size(127, 15)
        Me.Label188.TabIndex = 8
        Me.Label188.Text = "Cód. Qualif. Assinante:"
        '
        'Label189
        '
        Me.Label189.AutoSize = True
        Me.Label189.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label189.Location = New System.Drawing.Point(66, 113)
        Me.Label189.Name = "Label189"
        Me.Label189.Size = New System.Drawing.Size(76, 15)
        Me.Label189.TabIndex = 8
        Me.Label189.Text = "Qualificação:"
        '
        'txtCpfCnpj_J932
        '
        Me.txtCpfCnpj_J932.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtCpfCnpj_J932.Location = New System.Drawing.Point(155, 80)
        Me.txtCpfCnpj_J932.MaxLength = 30
        Me.txtCpfCnpj_J932.Name = "txtCpfCnpj_J932"
        Me.txtCpfCnpj_J932.Size = New System.Drawing.Size(191, 23)
        Me.txtCpfCnpj_J932.TabIndex = 3
        '
        'Label190
        '
        Me.Label190.AutoSize = True
        Me.Label190.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label190.Location = New System.Drawing.Point(73, 85)
        Me.Label190.Name = "Label190"
        Me.Label190.Size = New System.Drawing.Size(69, 15)
        Me.Label190.TabIndex = 8
        Me.Label190.Text = "CPF / CNPJ:"
        '
        'txtQualificacao_J932
        '
        Me.txtQualificacao_J932.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtQualificacao_J932.Location = New System.Drawing.Point(155, 109)
        Me.txtQualificacao_J932.MaxLength = 150
        Me.txtQualificacao_J932.Name = "txtQualificacao_J932"
        Me.txtQualificacao_J932.ReadOnly = True
        Me.txtQualificacao_J932.Size = New System.Drawing.Size(513, 23)
        Me.txtQualificacao_J932.TabIndex = 4
        Me.txtQualificacao_J932.Text = "Contador/Contabilista Responsável Pelo Termo de Verificação para Fins de Substitu" & _
            "ição da ECD"
        '
        'txtNomeSignatario_J932
        '
        Me.txtNomeSignatario_J932.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtNomeSignatario_J932.Location = New System.Drawing.Point(155, 50)
        Me.txtNomeSignatario_J932.MaxLength = 150
        Me.txtNomeSignatario_J932.Name = "txtNomeSignatario_J932"
        Me.txtNomeSignatario_J932.Size = New System.Drawing.Size(448, 23)
        Me.txtNomeSignatario_J932.TabIndex = 2
        '
        'cboUFCRC_J932
        '
        Me.cboUFCRC_J932.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUFCRC_J932.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboUFCRC_J932.FormattingEnabled = True
        Me.cboUFCRC_J932.Items.AddRange(New Object() {"", "AC", "AL", "AP", "AM", "BA", "CE", "DF", "ES", "GO", "MA", "MT", "MS", "MG", "PA", "PB", "PR", "PE", "PI", "RJ", "RN", "RS", "RO", "RR", "SC", "SP", "SE", "TO"})
        Me.cboUFCRC_J932.Location = New System.Drawing.Point(410, 225)
        Me.cboUFCRC_J932.Name = "cboUFCRC_J932"
        Me.cboUFCRC_J932.Size = New System.Drawing.Size(87, 23)
        Me.cboUFCRC_J932.TabIndex = 9
        '
        'Label192
        '
        Me.Label192.AutoSize = True
        Me.Label192.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label192.Location = New System.Drawing.Point(357, 229)
        Me.Label192.Name = "Label192"
        Me.Label192.Size = New System.Drawing.Size(50, 15)
        Me.Label192.TabIndex = 8
        Me.Label192.Text = "UF CRC:"
        '
        'Label193
        '
        Me.Label193.AutoSize = True
        Me.Label193.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label193.Location = New System.Drawing.Point(4, 24)
        Me.Label193.Name = "Label193"
        Me.Label193.Size = New System.Drawing.Size(148, 15)
        Me.Label193.TabIndex = 8
        Me.Label193.Text = "Pesquisa Nome Signatário:"
        '
        'Label194
        '
        Me.Label194.AutoSize = True
        Me.Label194.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label194.Location = New System.Drawing.Point(41, 56)
        Me.Label194.Name = "Label194"
        Me.Label194.Size = New System.Drawing.Size(99, 15)
        Me.Label194.TabIndex = 8
        Me.Label194.Text = "Nome Signatário:"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnSpedECD, Me.btnSalvar, Me.btnFechar})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(932, 54)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnSpedECD
        '
        Me.btnSpedECD.Image = My.Resources.Resources.folder_process
        Me.btnSpedECD.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSpedECD.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSpedECD.Name = "btnSpedECD"
        Me.btnSpedECD.Size = New System.Drawing.Size(63, 51)
        Me.btnSpedECD.Text = "&SPED ECD"
        Me.btnSpedECD.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.btnSpedECD.Visible = False
        '
        'btnSalvar
        '
        Me.btnSalvar.Image = My.Resources.Resources.accept
        Me.btnSalvar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnSalvar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSalvar.Name = "btnSalvar"
        Me.btnSalvar.Size = New System.Drawing.Size(42, 51)
        Me.btnSalvar.Text = "&Salvar"
        Me.btnSalvar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'btnFechar
        '
        Me.btnFechar.Image = My.Resources.Resources.home
        Me.btnFechar.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.btnFechar.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFechar.Name = "btnFechar"
        Me.btnFechar.Size = New System.Drawing.Size(46, 51)
        Me.btnFechar.Text = "&Fechar"
        Me.btnFechar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'frmExportacaoECD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(932, 534)
        Me.ControlBox = False
        Me.Controls.Add(Me.grpJ932)
        Me.Controls.Add(Me.grpJ801)
        Me.Controls.Add(Me.grpJ930)
        Me.Controls.Add(Me.grp0007)
        Me.Controls.Add(Me.GroupBox11)
        Me.Controls.Add(Me.grp0000)
        Me.Controls.Add(Me.grpI350)
        Me.Controls.Add(Me.grpJ990)
        Me.Controls.Add(Me.grpJ935)
        Me.Controls.Add(Me.grpJ900)
        Me.Controls.Add(Me.grpJ800)
        Me.Controls.Add(Me.grpJ215)
        Me.Controls.Add(Me.grp0150)
        Me.Controls.Add(Me.grpI030)
        Me.Controls.Add(Me.grp0035)
        Me.Controls.Add(Me.grp0020)
        Me.Controls.Add(Me.grpJ210)
        Me.Controls.Add(Me.grpI010)
        Me.Controls.Add(Me.grpJ150)
        Me.Controls.Add(Me.grpJ100)
        Me.Controls.Add(Me.grpJ005)
        Me.Controls.Add(Me.grp0990)
        Me.Controls.Add(Me.grpI355)
        Me.Controls.Add(Me.grpI052)
        Me.Controls.Add(Me.grpI250)
        Me.Controls.Add(Me.grpI200)
        Me.Controls.Add(Me.grpI155)
        Me.Controls.Add(Me.grpI051)
        Me.Controls.Add(Me.grpI050)
        Me.Controls.Add(Me.grp9999)
        Me.Controls.Add(Me.grp9990)
        Me.Controls.Add(Me.grp9900)
        Me.Controls.Add(Me.grp0180)
        Me.Controls.Add(Me.grp0001)
        Me.Controls.Add(Me.grpI001)
        Me.Controls.Add(Me.grpI990)
        Me.Controls.Add(Me.grpJ001)
        Me.Controls.Add(Me.grp9001)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpExemplo)
        Me.Controls.Add(Me.grpRegistro)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmExportacaoECD"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Formulário de Orientação do Leiaute ECD"
        Me.grp0000.ResumeLayout(False)
        Me.grp0000.PerformLayout()
        Me.grp0001.ResumeLayout(False)
        Me.grp0001.PerformLayout()
        Me.grpRegistro.ResumeLayout(False)
        Me.grp0007.ResumeLayout(False)
        Me.grp0007.PerformLayout()
        Me.grpI001.ResumeLayout(False)
        Me.grpI001.PerformLayout()
        Me.grpI010.ResumeLayout(False)
        Me.grpI010.PerformLayout()
        Me.grpI030.ResumeLayout(False)
        Me.grpI030.PerformLayout()
        Me.grpJ900.ResumeLayout(False)
        Me.grpJ900.PerformLayout()
        Me.grp0020.ResumeLayout(False)
        Me.grp0020.PerformLayout()
        Me.grp0150.ResumeLayout(False)
        Me.grp0150.PerformLayout()
        Me.grp0035.ResumeLayout(False)
        Me.grp0035.PerformLayout()
        Me.grp0180.ResumeLayout(False)
        Me.grp0180.PerformLayout()
        Me.grpI050.ResumeLayout(False)
        Me.grpI050.PerformLayout()
        Me.grp0990.ResumeLayout(False)
        Me.grp0990.PerformLayout()
        Me.grpI051.ResumeLayout(False)
        Me.grpI051.PerformLayout()
        Me.grpI052.ResumeLayout(False)
        Me.grpI052.PerformLayout()
        Me.grpJ930.ResumeLayout(False)
        Me.grpJ930.PerformLayout()
        Me.grpJ801.ResumeLayout(False)
        Me.grpJ801.PerformLayout()
        Me.grpI200.ResumeLayout(False)
        Me.grpI200.PerformLayout()
        Me.grpI155.ResumeLayout(False)
        Me.grpI155.PerformLayout()
        Me.grpI250.ResumeLayout(False)
        Me.grpI250.PerformLayout()
        Me.grpI350.ResumeLayout(False)
        Me.grpI350.PerformLayout()
        Me.grpJ100.ResumeLayout(False)
        Me.grpJ100.PerformLayout()
        Me.grpI355.ResumeLayout(False)
        Me.grpI355.PerformLayout()
        Me.grpI990.ResumeLayout(False)
        Me.grpI990.PerformLayout()
        Me.grpJ005.ResumeLayout(False)
        Me.grpJ005.PerformLayout()
        Me.grpJ150.ResumeLayout(False)
        Me.grpJ150.PerformLayout()
        Me.grpJ800.ResumeLayout(False)
        Me.grpJ800.PerformLayout()
        Me.grpJ210.ResumeLayout(False)
        Me.grpJ210.PerformLayout()
        Me.grpJ215.ResumeLayout(False)
        Me.grpJ215.PerformLayout()
        Me.grpJ935.ResumeLayout(False)
        Me.grpJ935.PerformLayout()
        Me.grpJ990.ResumeLayout(False)
        Me.grpJ990.PerformLayout()
        Me.grp9001.ResumeLayout(False)
        Me.grp9001.PerformLayout()
        Me.grp9900.ResumeLayout(False)
        Me.grp9900.PerformLayout()
        Me.grp9990.ResumeLayout(False)
        Me.grp9990.PerformLayout()
        Me.grp9999.ResumeLayout(False)
        Me.grp9999.PerformLayout()
        Me.grpJ001.ResumeLayout(False)
        Me.grpJ001.PerformLayout()
        Me.grpExemplo.ResumeLayout(False)
        Me.grpExemplo.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.grpJ932.ResumeLayout(False)
        Me.grpJ932.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
