Partial Class frmExportacaoECD
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grp0000 = New System.Windows.Forms.GroupBox()
        Me.txtCNPJSCP_0000 = New System.Windows.Forms.MaskedTextBox()
        Me.txtCNPJContador_0000 = New System.Windows.Forms.MaskedTextBox()
        Me.cboIndSitPer_0000 = New System.Windows.Forms.ComboBox()
        Me.cmbIndGrdPorte_0000 = New System.Windows.Forms.ComboBox()
        Me.Label179 = New System.Windows.Forms.Label()
        Me.cmbIndTipoECD_0000 = New System.Windows.Forms.ComboBox()
        Me.dtpDataIni_0000 = New System.Windows.Forms.DateTimePicker()
        Me.cboIndSitEspec_0000 = New System.Windows.Forms.ComboBox()
        Me.cboIndFinEscrit_0000 = New System.Windows.Forms.ComboBox()
        Me.dtpDataFim_0000 = New System.Windows.Forms.DateTimePicker()
        Me.cboIdentMoedaFunc_0000 = New System.Windows.Forms.ComboBox()
        Me.cboIND_ESC_CONS_0000 = New System.Windows.Forms.ComboBox()
        Me.cboIND_MUDANC_PC_0000 = New System.Windows.Forms.ComboBox()
        Me.cboIND_CENTRALIZADA_0000 = New System.Windows.Forms.ComboBox()
        Me.cboCOD_PLAN_REF_0000 = New System.Windows.Forms.ComboBox()
        Me.cboIndNIRE_0000 = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cboUF_0000 = New System.Windows.Forms.ComboBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtInscMunicip_0000 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtHashEscrit_0000 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtCodMunicip_0000 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtIE_0000 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label181 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtNomeContador_0000 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblLECD_0000 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label180 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.grp0001 = New System.Windows.Forms.GroupBox()
        Me.cboIndMovimento_0001 = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.grpRegistro = New System.Windows.Forms.GroupBox()
        Me.cmbRegistro = New System.Windows.Forms.ComboBox()
        Me.grp0007 = New System.Windows.Forms.GroupBox()
        Me.cboCodInstResp_0007 = New System.Windows.Forms.ComboBox()
        Me.txtCodInsc_0007 = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.grpI001 = New System.Windows.Forms.GroupBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.cboIndMov_I001 = New System.Windows.Forms.ComboBox()
        Me.grpI010 = New System.Windows.Forms.GroupBox()
        Me.cbpIndEscrit_I010 = New System.Windows.Forms.ComboBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.txtCodVersLeiaute_I010 = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.grpI030 = New System.Windows.Forms.GroupBox()
        Me.dtpDataArqConver_I030 = New System.Windows.Forms.MaskedTextBox()
        Me.dtpDataArq_I030 = New System.Windows.Forms.MaskedTextBox()
        Me.txtCNPJ_I030 = New System.Windows.Forms.MaskedTextBox()
        Me.cboNatLivro_I030 = New System.Windows.Forms.ComboBox()
        Me.dtpDataExercSocial_I030 = New System.Windows.Forms.DateTimePicker()
        Me.txtDNRC_I030 = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.txtNomeEmpresarial_I030 = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.txtMunicip_I030 = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.txtNIRE_I030 = New System.Windows.Forms.TextBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.txtQtdeLinhaArq_I030 = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.txtNumOrdem_I030 = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.grpJ900 = New System.Windows.Forms.GroupBox()
        Me.lblDNRC_Encer_J900 = New System.Windows.Forms.Label()
        Me.Label149 = New System.Windows.Forms.Label()
        Me.dtpDataFimEscrit_J900 = New System.Windows.Forms.DateTimePicker()
        Me.dtpDataIniEscrit_J900 = New System.Windows.Forms.DateTimePicker()
        Me.txtNome_J900 = New System.Windows.Forms.TextBox()
        Me.Label153 = New System.Windows.Forms.Label()
        Me.txtNatLivro_J900 = New System.Windows.Forms.TextBox()
        Me.Label152 = New System.Windows.Forms.Label()
        Me.Label156 = New System.Windows.Forms.Label()
        Me.txtQtdeLinha_J900 = New System.Windows.Forms.TextBox()
        Me.Label155 = New System.Windows.Forms.Label()
        Me.Label154 = New System.Windows.Forms.Label()
        Me.txtNumOrdem_J900 = New System.Windows.Forms.TextBox()
        Me.Label151 = New System.Windows.Forms.Label()
        Me.grp0020 = New System.Windows.Forms.GroupBox()
        Me.txtCNPJ_0020 = New System.Windows.Forms.MaskedTextBox()
        Me.cboIndDescentralizacao_0020 = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtNIRE_0020 = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.txtInscMunic_0020 = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtCodMunic_0020 = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtIE_0020 = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.cboUF_0020 = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.grp0150 = New System.Windows.Forms.GroupBox()
        Me.txtCPF_0150 = New System.Windows.Forms.MaskedTextBox()
        Me.txtCNPJ_0150 = New System.Windows.Forms.MaskedTextBox()
        Me.txtNome_0150 = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtIE_ST_0150 = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtSuframa_0150 = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.txtCodMunicip_0150 = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.txtIM_0150 = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txtIE_0150 = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.txtNIT_0150 = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.cboUF_0150 = New System.Windows.Forms.ComboBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.txtCodParticip_0150 = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtCodPais_0150 = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.grp0035 = New System.Windows.Forms.GroupBox()
        Me.txtCNPJ_SCP_0035 = New System.Windows.Forms.MaskedTextBox()
        Me.txtNome_SCP_0035 = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.grp0180 = New System.Windows.Forms.GroupBox()
        Me.dtpDataInicioRelac_0180 = New System.Windows.Forms.DateTimePicker()
        Me.dtpDataFimRelac_0180 = New System.Windows.Forms.DateTimePicker()
        Me.txtCodRelac_0180 = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.grpI050 = New System.Windows.Forms.GroupBox()
        Me.dtpDataIncAlt_I050 = New System.Windows.Forms.DateTimePicker()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.txtNomeConta_I050 = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.txtCodContaSup_I050 = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.txtCodConta_I050 = New System.Windows.Forms.TextBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.txtNivelConta_I050 = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.txtCodNatureza_I050 = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.cboIndTipoConta_I050 = New System.Windows.Forms.ComboBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.grp0990 = New System.Windows.Forms.GroupBox()
        Me.lblQtdeLinhaBlco_0990 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.grpI051 = New System.Windows.Forms.GroupBox()
        Me.txtCodContaRef_I051 = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.txtCodCentroCusto_I051 = New System.Windows.Forms.TextBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.grpI052 = New System.Windows.Forms.GroupBox()
        Me.txtCodAglutinacao_I052 = New System.Windows.Forms.TextBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.txtCodCentroCusto_I052 = New System.Windows.Forms.TextBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.grpJ930 = New System.Windows.Forms.GroupBox()
        Me.btAddSignatario = New System.Windows.Forms.Button()
        Me.btRemoverSignatario = New System.Windows.Forms.Button()
        Me.cboNomeSignatario_J930 = New System.Windows.Forms.ComboBox()
        Me.cboQualificacao_J930 = New System.Windows.Forms.ComboBox()
        Me.txtEmail_J930 = New System.Windows.Forms.TextBox()
        Me.Label162 = New System.Windows.Forms.Label()
        Me.dtpDataValCRC_J930 = New System.Windows.Forms.DateTimePicker()
        Me.txtNumSeqCRC_J930 = New System.Windows.Forms.TextBox()
        Me.Label164 = New System.Windows.Forms.Label()
        Me.Label165 = New System.Windows.Forms.Label()
        Me.txtTelefone_J930 = New System.Windows.Forms.TextBox()
        Me.Label163 = New System.Windows.Forms.Label()
        Me.txtNumInscrCRC_J930 = New System.Windows.Forms.TextBox()
        Me.Label161 = New System.Windows.Forms.Label()
        Me.txtCodQualifAssinante_J930 = New System.Windows.Forms.TextBox()
        Me.Label160 = New System.Windows.Forms.Label()
        Me.Label159 = New System.Windows.Forms.Label()
        Me.txtCpfCnpj_J930 = New System.Windows.Forms.TextBox()
        Me.Label158 = New System.Windows.Forms.Label()
        Me.txtNomeSignatario_J930 = New System.Windows.Forms.TextBox()
        Me.cboIndResponLegal_J930 = New System.Windows.Forms.ComboBox()
        Me.Label167 = New System.Windows.Forms.Label()
        Me.cboUFCRC_J930 = New System.Windows.Forms.ComboBox()
        Me.Label166 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label157 = New System.Windows.Forms.Label()
        Me.grpJ801 = New System.Windows.Forms.GroupBox()
        Me.Label183 = New System.Windows.Forms.Label()
        Me.lblIndicadorFimArquivoRTF_J801 = New System.Windows.Forms.Label()
        Me.cboCodMotivoSubs_J801 = New System.Windows.Forms.ComboBox()
        Me.cboTipoDocumento_J801 = New System.Windows.Forms.ComboBox()
        Me.Label150 = New System.Windows.Forms.Label()
        Me.Label172 = New System.Windows.Forms.Label()
        Me.Label177 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.txtHashArquivoRTF_J801 = New System.Windows.Forms.TextBox()
        Me.txtArquivoRTF_J801 = New System.Windows.Forms.TextBox()
        Me.txtDescrArqRTF_J801 = New System.Windows.Forms.TextBox()
        Me.grpI200 = New System.Windows.Forms.GroupBox()
        Me.txtValorLancto_I200 = New System.Windows.Forms.TextBox()
        Me.txtNumLancto_I200 = New System.Windows.Forms.TextBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.dtpDataLanctoExt_I200 = New System.Windows.Forms.DateTimePicker()
        Me.dtpDataLancto_I200 = New System.Windows.Forms.DateTimePicker()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.Label86 = New System.Windows.Forms.Label()
        Me.Label85 = New System.Windows.Forms.Label()
        Me.cboIndLancto_I200 = New System.Windows.Forms.ComboBox()
        Me.grpI155 = New System.Windows.Forms.GroupBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.txtIndSitFinan_I155 = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.txtValorSaldoFinal_I155 = New System.Windows.Forms.TextBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.txtValorCredito_I155 = New System.Windows.Forms.TextBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.txtValorDebito_I155 = New System.Windows.Forms.TextBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.txtVlrSaldoIniPeriodo_I155 = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.txtCodCentroCusto_I155 = New System.Windows.Forms.TextBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.txtCodContaAnalitica_I155 = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.cboIndSaldoIni_I155 = New System.Windows.Forms.ComboBox()
        Me.grpI250 = New System.Windows.Forms.GroupBox()
        Me.txtHistCompletoI250 = New System.Windows.Forms.TextBox()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.txtCodPartidaI250 = New System.Windows.Forms.TextBox()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.txtCodHistPadronizado_I250 = New System.Windows.Forms.TextBox()
        Me.Label95 = New System.Windows.Forms.Label()
        Me.txtNumArquivo_I250 = New System.Windows.Forms.TextBox()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.txtValorPartida_I250 = New System.Windows.Forms.TextBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.txtCodCentroCusto_I250 = New System.Windows.Forms.TextBox()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.txtCodConta_I250 = New System.Windows.Forms.TextBox()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.cboIndPartida_I250 = New System.Windows.Forms.ComboBox()
        Me.grpI350 = New System.Windows.Forms.GroupBox()
        Me.dtpDataApurResult_I350 = New System.Windows.Forms.DateTimePicker()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.grpJ100 = New System.Windows.Forms.GroupBox()
        Me.txtNotaExplicRef_J100 = New System.Windows.Forms.TextBox()
        Me.Label120 = New System.Windows.Forms.Label()
        Me.txtValorContaFinal_J100 = New System.Windows.Forms.TextBox()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.txtValorContaInicial_J100 = New System.Windows.Forms.TextBox()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.txtDescCodAglutinacao_J100 = New System.Windows.Forms.TextBox()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.txtCodAglutinacaoSup_J100 = New System.Windows.Forms.TextBox()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.txtNivelAglutinacao_J100 = New System.Windows.Forms.TextBox()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.txtCodAglutinacao_J100 = New System.Windows.Forms.TextBox()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.cboIndGrupoBalanco_J100 = New System.Windows.Forms.ComboBox()
        Me.Label114 = New System.Windows.Forms.Label()
        Me.cboIndContaFinal_J100 = New System.Windows.Forms.ComboBox()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.cboIndContaInicial_J100 = New System.Windows.Forms.ComboBox()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.cboIndCodAglutinacao_J100 = New System.Windows.Forms.ComboBox()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.grpI355 = New System.Windows.Forms.GroupBox()
        Me.txtValorConta_I355 = New System.Windows.Forms.TextBox()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label101 = New System.Windows.Forms.Label()
        Me.txtCodCentroCusto__I355 = New System.Windows.Forms.TextBox()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.txtCodConta_I355 = New System.Windows.Forms.TextBox()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.cboIndSituacao_I355 = New System.Windows.Forms.ComboBox()
        Me.grpI990 = New System.Windows.Forms.GroupBox()
        Me.lblQtdeTotalLinhas_I990 = New System.Windows.Forms.Label()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.grpJ005 = New System.Windows.Forms.GroupBox()
        Me.dtpDataFim_J005 = New System.Windows.Forms.DateTimePicker()
        Me.dtpDataIni_J005 = New System.Windows.Forms.DateTimePicker()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.cboIdentifDemons_J005 = New System.Windows.Forms.ComboBox()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.txtCabecDemonst_J005 = New System.Windows.Forms.TextBox()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.grpJ150 = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.Label131 = New System.Windows.Forms.Label()
        Me.Label123 = New System.Windows.Forms.Label()
        Me.txtDescCodAglut__J150 = New System.Windows.Forms.TextBox()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.txtValorContaFim_J150 = New System.Windows.Forms.TextBox()
        Me.txtValorContaIni_J150 = New System.Windows.Forms.TextBox()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.txtCodAglutSup_J150 = New System.Windows.Forms.TextBox()
        Me.Label125 = New System.Windows.Forms.Label()
        Me.txtNivelAglut_J150 = New System.Windows.Forms.TextBox()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.txtNotaExplicRef_J150 = New System.Windows.Forms.TextBox()
        Me.txtCodAglut__J150 = New System.Windows.Forms.TextBox()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.txtNumOrdem_J150 = New System.Windows.Forms.TextBox()
        Me.Label121 = New System.Windows.Forms.Label()
        Me.cboIndContaFim_J150 = New System.Windows.Forms.ComboBox()
        Me.cboIndContaIni_J150 = New System.Windows.Forms.ComboBox()
        Me.cboIndGrupoDRE_J150 = New System.Windows.Forms.ComboBox()
        Me.cboIndCodAglut_J150 = New System.Windows.Forms.ComboBox()
        Me.grpJ800 = New System.Windows.Forms.GroupBox()
        Me.cboTipoDoc_J800 = New System.Windows.Forms.ComboBox()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.txtArqRTF_J800 = New System.Windows.Forms.TextBox()
        Me.Label147 = New System.Windows.Forms.Label()
        Me.txtHashRTF_J800 = New System.Windows.Forms.TextBox()
        Me.Label146 = New System.Windows.Forms.Label()
        Me.txtDescRTF_J800 = New System.Windows.Forms.TextBox()
        Me.Label145 = New System.Windows.Forms.Label()
        Me.txtIndFimRTF_J800 = New System.Windows.Forms.TextBox()
        Me.Label148 = New System.Windows.Forms.Label()
        Me.grpJ210 = New System.Windows.Forms.GroupBox()
        Me.cboIndTipoDemons_J210 = New System.Windows.Forms.ComboBox()
        Me.Label133 = New System.Windows.Forms.Label()
        Me.txtDescCodAglutinacao_J210 = New System.Windows.Forms.TextBox()
        Me.Label135 = New System.Windows.Forms.Label()
        Me.txtValorContaFim_J210 = New System.Windows.Forms.TextBox()
        Me.txtValorContaIni_J210 = New System.Windows.Forms.TextBox()
        Me.Label139 = New System.Windows.Forms.Label()
        Me.Label136 = New System.Windows.Forms.Label()
        Me.txtCodAglutinacao_J210 = New System.Windows.Forms.TextBox()
        Me.Label134 = New System.Windows.Forms.Label()
        Me.cboIndContaFim_J210 = New System.Windows.Forms.ComboBox()
        Me.Label138 = New System.Windows.Forms.Label()
        Me.cboIndContaIni_J210 = New System.Windows.Forms.ComboBox()
        Me.Label137 = New System.Windows.Forms.Label()
        Me.Label140 = New System.Windows.Forms.Label()
        Me.txtNotaExplicRef_J210 = New System.Windows.Forms.TextBox()
        Me.grpJ215 = New System.Windows.Forms.GroupBox()
        Me.txtDescFatura_J215 = New System.Windows.Forms.TextBox()
        Me.Label142 = New System.Windows.Forms.Label()
        Me.txtValorFaturaContabil_J215 = New System.Windows.Forms.TextBox()
        Me.Label143 = New System.Windows.Forms.Label()
        Me.txtCodHistFatura_J215 = New System.Windows.Forms.TextBox()
        Me.Label141 = New System.Windows.Forms.Label()
        Me.cboIndFatura_J215 = New System.Windows.Forms.ComboBox()
        Me.Label144 = New System.Windows.Forms.Label()
        Me.grpJ935 = New System.Windows.Forms.GroupBox()
        Me.txtNomeAuditor_J935 = New System.Windows.Forms.TextBox()
        Me.Label169 = New System.Windows.Forms.Label()
        Me.txtCodCVMAuditor_J935 = New System.Windows.Forms.TextBox()
        Me.Label170 = New System.Windows.Forms.Label()
        Me.txtCpfCnpj_J935 = New System.Windows.Forms.TextBox()
        Me.Label168 = New System.Windows.Forms.Label()
        Me.grpJ990 = New System.Windows.Forms.GroupBox()
        Me.lblQtdeTotLinhasBlco_J = New System.Windows.Forms.Label()
        Me.Label171 = New System.Windows.Forms.Label()
        Me.grp9001 = New System.Windows.Forms.GroupBox()
        Me.cboIndMov_9001 = New System.Windows.Forms.ComboBox()
        Me.Label173 = New System.Windows.Forms.Label()
        Me.grp9900 = New System.Windows.Forms.GroupBox()
        Me.txtQtdeRegBloco_9900 = New System.Windows.Forms.TextBox()
        Me.Label175 = New System.Windows.Forms.Label()
        Me.txtRegBloco_9900 = New System.Windows.Forms.TextBox()
        Me.Label174 = New System.Windows.Forms.Label()
        Me.grp9990 = New System.Windows.Forms.GroupBox()
        Me.lblQtdeLinhasBlco_9 = New System.Windows.Forms.Label()
        Me.Label176 = New System.Windows.Forms.Label()
        Me.grp9999 = New System.Windows.Forms.GroupBox()
        Me.lblQtdeLinhasArquivoDigital_9999 = New System.Windows.Forms.Label()
        Me.Label178 = New System.Windows.Forms.Label()
        Me.grpJ001 = New System.Windows.Forms.GroupBox()
        Me.cboIndMov_J001 = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.grpExemplo = New System.Windows.Forms.GroupBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lvRegistros = New System.Windows.Forms.ListView()
        Me.colId = New System.Windows.Forms.ColumnHeader()
        Me.txtRegistros = New System.Windows.Forms.TextBox()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dtpAnoRef = New System.Windows.Forms.DateTimePicker()
        Me.sfd = New System.Windows.Forms.FolderBrowserDialog()
        Me.btSalvar = New System.Windows.Forms.ToolStripButton()
        Me.btProcessar = New System.Windows.Forms.ToolStripButton()
        Me.btFechar = New System.Windows.Forms.ToolStripButton()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.txtVersaoArquivo = New System.Windows.Forms.TextBox()
        Me.grpJ932 = New System.Windows.Forms.GroupBox()
        Me.btAddSignatario_J932 = New System.Windows.Forms.Button()
        Me.btRemoverSignatario_J932 = New System.Windows.Forms.Button()
        Me.cboNomeSignatario_J932 = New System.Windows.Forms.ComboBox()
        Me.txtEmail_J932 = New System.Windows.Forms.TextBox()
        Me.Label182 = New System.Windows.Forms.Label()
        Me.dtpDataValCRC_J932 = New System.Windows.Forms.DateTimePicker()
        Me.txtNumSeqCRC_J932 = New System.Windows.Forms.TextBox()
        Me.Label184 = New System.Windows.Forms.Label()
        Me.Label185 = New System.Windows.Forms.Label()
        Me.txtTelefone_J932 = New System.Windows.Forms.TextBox()
        Me.Label186 = New System.Windows.Forms.Label()
        Me.txtNumInscrCRC_J932 = New System.Windows.Forms.TextBox()
        Me.Label187 = New System.Windows.Forms.Label()
        Me.txtCodQualifAssinante_J932 = New System.Windows.Forms.TextBox()
        Me.Label188 = New System.Windows.Forms.Label()
        Me.Label189 = New System.Windows.Forms.Label()
        Me.txtCpfCnpj_J932 = New System.Windows.Forms.TextBox()
        Me.Label190 = New System.Windows.Forms.Label()
        Me.txtQualificacao_J932 = New System.Windows.Forms.TextBox()
        Me.txtNomeSignatario_J932 = New System.Windows.Forms.TextBox()
        Me.cboUFCRC_J932 = New System.Windows.Forms.ComboBox()
        Me.Label192 = New System.Windows.Forms.Label()
        Me.Label193 = New System.Windows.Forms.Label()
        Me.Label194 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New ToolStripEx()
        Me.btnSpedECD = New System.Windows.Forms.ToolStripButton()
        Me.btnSalvar = New System.Windows.Forms.ToolStripButton()
        Me.btnFechar = New System.Windows.Forms.ToolStripButton()
        Me.grp0000.SuspendLayout()
        Me.grp0001.SuspendLayout()
        Me.grpRegistro.SuspendLayout()
        Me.grp0007.SuspendLayout()
        Me.grpI001.SuspendLayout()
        Me.grpI010.SuspendLayout()
        Me.grpI030.SuspendLayout()
        Me.grpJ900.SuspendLayout()
        Me.grp0020.SuspendLayout()
        Me.grp0150.SuspendLayout()
        Me.grp0035.SuspendLayout()
        Me.grp0180.SuspendLayout()
        Me.grpI050.SuspendLayout()
        Me.grp0990.SuspendLayout()
        Me.grpI051.SuspendLayout()
        Me.grpI052.SuspendLayout()
        Me.grpJ930.SuspendLayout()
        Me.grpJ801.SuspendLayout()
        Me.grpI200.SuspendLayout()
        Me.grpI155.SuspendLayout()
        Me.grpI250.SuspendLayout()
        Me.grpI350.SuspendLayout()
        Me.grpJ100.SuspendLayout()
        Me.grpI355.SuspendLayout()
        Me.grpI990.SuspendLayout()
        Me.grpJ005.SuspendLayout()
        Me.grpJ150.SuspendLayout()
        Me.grpJ800.SuspendLayout()
        Me.grpJ210.SuspendLayout()
        Me.grpJ215.SuspendLayout()
        Me.grpJ935.SuspendLayout()
        Me.grpJ990.SuspendLayout()
        Me.grp9001.SuspendLayout()
        Me.grp9900.SuspendLayout()
        Me.grp9990.SuspendLayout()
        Me.grp9999.SuspendLayout()
        Me.grpJ001.SuspendLayout()
        Me.grpExemplo.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.grpJ932.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grp0000
        '
        Me.grp0000.Controls.Add(Me.txtCNPJSCP_0000)
        Me.grp0000.Controls.Add(Me.txtCNPJContador_0000)
        Me.grp0000.Controls.Add(Me.cboIndSitPer_0000)
        Me.grp0000.Controls.Add(Me.cmbIndGrdPorte_0000)
        Me.grp0000.Controls.Add(Me.Label179)
        Me.grp0000.Controls.Add(Me.cmbIndTipoECD_0000)
        Me.grp0000.Controls.Add(Me.dtpDataIni_0000)
        Me.grp0000.Controls.Add(Me.cboIndSitEspec_0000)
        Me.grp0000.Controls.Add(Me.cboIndFinEscrit_0000)
        Me.grp0000.Controls.Add(Me.dtpDataFim_0000)
        Me.grp0000.Controls.Add(Me.cboIdentMoedaFunc_0000)
        Me.grp0000.Controls.Add(Me.cboIND_ESC_CONS_0000)
        Me.grp0000.Controls.Add(Me.cboIND_MUDANC_PC_0000)
        Me.grp0000.Controls.Add(Me.cboIND_CENTRALIZADA_0000)
        Me.grp0000.Controls.Add(Me.cboCOD_PLAN_REF_0000)
        Me.grp0000.Controls.Add(Me.cboIndNIRE_0000)
        Me.grp0000.Controls.Add(Me.Label14)
        Me.grp0000.Controls.Add(Me.cboUF_0000)
        Me.grp0000.Controls.Add(Me.Label19)
        Me.grp0000.Controls.Add(Me.Label11)
        Me.grp0000.Controls.Add(Me.Label18)
        Me.grp0000.Controls.Add(Me.Label10)
        Me.grp0000.Controls.Add(Me.Label9)
        Me.grp0000.Controls.Add(Me.Label8)
        Me.grp0000.Controls.Add(Me.txtInscMunicip_0000)
        Me.grp0000.Controls.Add(Me.Label7)
        Me.grp0000.Controls.Add(Me.txtHashEscrit_0000)
        Me.grp0000.Controls.Add(Me.Label13)
        Me.grp0000.Controls.Add(Me.Label12)
        Me.grp0000.Controls.Add(Me.txtCodMunicip_0000)
        Me.grp0000.Controls.Add(Me.Label6)
        Me.grp0000.Controls.Add(Me.txtIE_0000)
        Me.grp0000.Controls.Add(Me.Label3)
        Me.grp0000.Controls.Add(Me.Label17)
        Me.grp0000.Controls.Add(Me.Label181)
        Me.grp0000.Controls.Add(Me.Label20)
        Me.grp0000.Controls.Add(Me.Label2)
        Me.grp0000.Controls.Add(Me.Label15)
        Me.grp0000.Controls.Add(Me.txtNomeContador_0000)
        Me.grp0000.Controls.Add(Me.Label4)
        Me.grp0000.Controls.Add(Me.lblLECD_0000)
        Me.grp0000.Controls.Add(Me.Label1)
        Me.grp0000.Controls.Add(Me.Label180)
        Me.grp0000.Controls.Add(Me.Label5)
        Me.grp0000.Location = New System.Drawing.Point(13, 150)
        Me.grp0000.Name = "grp0000"
        Me.grp0000.Size = New System.Drawing.Size(908, 372)
        Me.grp0000.TabIndex = 6
        Me.grp0000.TabStop = False
        Me.grp0000.Visible = False
        '
        'txtCNPJSCP_0000
        '
        Me.txtCNPJSCP_0000.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCNPJSCP_0000.HidePromptOnLeave = True
        Me.txtCNPJSCP_0000.Location = New System.Drawing.Point(699, 245)
        Me.txtCNPJSCP_0000.Mask = "00,000,000/0000-00"
        Me.txtCNPJSCP_0000.Name = "txtCNPJSCP_0000"
        Me.txtCNPJSCP_0000.Size = New System.Drawing.Size(129, 23)
        Me.txtCNPJSCP_0000.TabIndex = 16
        Me.txtCNPJSCP_0000.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCNPJContador_0000
        '
        Me.txtCNPJContador_0000.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCNPJContador_0000.HidePromptOnLeave = True
        Me.txtCNPJContador_0000.Location = New System.Drawing.Point(614, 88)
        Me.txtCNPJContador_0000.Mask = "00,000,000/0000-00"
        Me.txtCNPJContador_0000.Name = "txtCNPJContador_0000"
        Me.txtCNPJContador_0000.Size = New System.Drawing.Size(129, 23)
        Me.txtCNPJContador_0000.TabIndex = 4
        Me.txtCNPJContador_0000.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cboIndSitPer_0000
        '
        Me.cboIndSitPer_0000.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndSitPer_0000.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIndSitPer_0000.FormattingEnabled = True
        Me.cboIndSitPer_0000.Items.AddRange(New Object() {"", "0 - Normal (Início no primeiro dia do ano ou do mês)", "1 - Abertura", "2 - Resultante de cisão/fusão ou remanescente de cisão, ou realizou incorporação", "3 - Início de obrigatoriedade da entrega da ECD no curso do ano calendário"})
        Me.cboIndSitPer_0000.Location = New System.Drawing.Point(467, 150)
        Me.cboIndSitPer_0000.Name = "cboIndSitPer_0000"
        Me.cboIndSitPer_0000.Size = New System.Drawing.Size(432, 23)
        Me.cboIndSitPer_0000.TabIndex = 10
        '
        'cmbIndGrdPorte_0000
        '
        Me.cmbIndGrdPorte_0000.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIndGrdPorte_0000.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbIndGrdPorte_0000.FormattingEnabled = True
        Me.cmbIndGrdPorte_0000.Items.AddRange(New Object() {"", "0 - Empresa não é entidade sujeita a auditoria independente", "1 - Empresa é entidade sujeita a auditoria independente"})
        Me.cmbIndGrdPorte_0000.Location = New System.Drawing.Point(144, 214)
        Me.cmbIndGrdPorte_0000.Name = "cmbIndGrdPorte_0000"
        Me.cmbIndGrdPorte_0000.Size = New System.Drawing.Size(444, 23)
        Me.cmbIndGrdPorte_0000.TabIndex = 14
        '
        'Label179
        '
        Me.Label179.AutoSize = True
        Me.Label179.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label179.Location = New System.Drawing.Point(269, 60)
        Me.Label179.Name = "Label179"
        Me.Label179.Size = New System.Drawing.Size(62, 15)
        Me.Label179.TabIndex = 1
        Me.Label179.Text = "Data Final:"
        '
        'cmbIndTipoECD_0000
        '
        Me.cmbIndTipoECD_0000.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbIndTipoECD_0000.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbIndTipoECD_0000.FormattingEnabled = True
        Me.cmbIndTipoECD_0000.Items.AddRange(New Object() {"", "0 - ECD de empresa não participante de SCP como sócio ostensivo", "1 - ECD de empresa participante de SCP como sócio ostensivo", "2 - ECD da SCP"})
        Me.cmbIndTipoECD_0000.Location = New System.Drawing.Point(144, 245)
        Me.cmbIndTipoECD_0000.Name = "cmbIndTipoECD_0000"
        Me.cmbIndTipoECD_0000.Size = New System.Drawing.Size(444, 23)
        Me.cmbIndTipoECD_0000.TabIndex = 15
        '
        'dtpDataIni_0000
        '
        Me.dtpDataIni_0000.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDataIni_0000.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataIni_0000.Location = New System.Drawing.Point(144, 57)
        Me.dtpDataIni_0000.Name = "dtpDataIni_0000"
        Me.dtpDataIni_0000.Size = New System.Drawing.Size(110, 23)
        Me.dtpDataIni_0000.TabIndex = 1
        Me.dtpDataIni_0000.Value = New Date(2021, 4, 30, 0, 0, 0, 0)
        '
        'cboIndSitEspec_0000
        '
        Me.cboIndSitEspec_0000.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndSitEspec_0000.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIndSitEspec_0000.FormattingEnabled = True
        Me.cboIndSitEspec_0000.Items.AddRange(New Object() {"", "1 - Cisão", "2 - Fusão", "3 - Incorporação", "4 - Extinção"})
        Me.cboIndSitEspec_0000.Location = New System.Drawing.Point(145, 150)
        Me.cboIndSitEspec_0000.Name = "cboIndSitEspec_0000"
        Me.cboIndSitEspec_0000.Size = New System.Drawing.Size(147, 23)
        Me.cboIndSitEspec_0000.TabIndex = 9
        '
        'cboIndFinEscrit_0000
        '
        Me.cboIndFinEscrit_0000.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndFinEscrit_0000.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIndFinEscrit_0000.FormattingEnabled = True
        Me.cboIndFinEscrit_0000.Items.AddRange(New Object() {"", "0 - Original", "1 - Substituta"})
        Me.cboIndFinEscrit_0000.Location = New System.Drawing.Point(467, 182)
        Me.cboIndFinEscrit_0000.Name = "cboIndFinEscrit_0000"
        Me.cboIndFinEscrit_0000.Size = New System.Drawing.Size(121, 23)
        Me.cboIndFinEscrit_0000.TabIndex = 12
        '
        'dtpDataFim_0000
        '
        Me.dtpDataFim_0000.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDataFim_0000.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpDataFim_0000.Location = New System.Drawing.Point(334, 57)
        Me.dtpDataFim_0000.Name = "dtpDataFim_0000"
        Me.dtpDataFim_0000.Size = New System.Drawing.Size(110, 23)
        Me.dtpDataFim_0000.TabIndex = 2
        Me.dtpDataFim_0000.Value = New Date(2021, 4, 30, 0, 0, 0, 0)
        '
        'cboIdentMoedaFunc_0000
        '
        Me.cboIdentMoedaFunc_0000.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIdentMoedaFunc_0000.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIdentMoedaFunc_0000.FormattingEnabled = True
        Me.cboIdentMoedaFunc_0000.Items.AddRange(New Object() {"", "S  - Sim", "N - Não"})
        Me.cboIdentMoedaFunc_0000.Location = New System.Drawing.Point(144, 276)
        Me.cboIdentMoedaFunc_0000.Name = "cboIdentMoedaFunc_0000"
        Me.cboIdentMoedaFunc_0000.Size = New System.Drawing.Size(118, 23)
        Me.cboIdentMoedaFunc_0000.TabIndex = 17
        '
        'cboIND_ESC_CONS_0000
        '
        Me.cboIND_ESC_CONS_0000.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIND_ESC_CONS_0000.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIND_ESC_CONS_0000.FormattingEnabled = True
        Me.cboIND_ESC_CONS_0000.Items.AddRange(New Object() {"", "S  - Sim", "N - Não"})
        Me.cboIND_ESC_CONS_0000.Location = New System.Drawing.Point(404, 276)
        Me.cboIND_ESC_CONS_0000.Name = "cboIND_ESC_CONS_0000"
        Me.cboIND_ESC_CONS_0000.Size = New System.Drawing.Size(88, 23)
        Me.cboIND_ESC_CONS_0000.TabIndex = 18
        '
        'cboIND_MUDANC_PC_0000
        '
        Me.cboIND_MUDANC_PC_0000.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIND_MUDANC_PC_0000.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIND_MUDANC_PC_0000.FormattingEnabled = True
        Me.cboIND_MUDANC_PC_0000.Items.AddRange(New Object() {"", "0 - Não houve mudança no plano de contas", "1 - Houve mudança no plano de contas"})
        Me.cboIND_MUDANC_PC_0000.Location = New System.Drawing.Point(144, 307)
        Me.cboIND_MUDANC_PC_0000.Name = "cboIND_MUDANC_PC_0000"
        Me.cboIND_MUDANC_PC_0000.Size = New System.Drawing.Size(348, 23)
        Me.cboIND_MUDANC_PC_0000.TabIndex = 20
        '
        'cboIND_CENTRALIZADA_0000
        '
        Me.cboIND_CENTRALIZADA_0000.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIND_CENTRALIZADA_0000.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIND_CENTRALIZADA_0000.FormattingEnabled = True
        Me.cboIND_CENTRALIZADA_0000.Items.AddRange(New Object() {"", "0 - Escrituração Centralizada", "1 - Escrituração Descentralizada"})
        Me.cboIND_CENTRALIZADA_0000.Location = New System.Drawing.Point(628, 277)
        Me.cboIND_CENTRALIZADA_0000.Name = "cboIND_CENTRALIZADA_0000"
        Me.cboIND_CENTRALIZADA_0000.Size = New System.Drawing.Size(271, 23)
        Me.cboIND_CENTRALIZADA_0000.TabIndex = 19
        '
        'cboCOD_PLAN_REF_0000
        '
        Me.cboCOD_PLAN_REF_0000.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCOD_PLAN_REF_0000.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCOD_PLAN_REF_0000.FormattingEnabled = True
        Me.cboCOD_PLAN_REF_0000.Items.AddRange(New Object() {"", "1  - PJ em Geral – Lucro Real", "2  - PJ em Geral – Lucro Presumido", "3  - Financeiras – Lucro Real", "4  - Seguradoras – Lucro Real", "5  - Imunes e Isentas em Geral", "6  - Imunes e Isentas – Financeiras", "7  - Imunes e Isentas – Seguradoras", "8  - Entidades Fechadas de Previdência Complementar ", "9  - Partidos Políticos ", "10 - Financeiras – Lucro Presumido"})
        Me.cboCOD_PLAN_REF_0000.Location = New System.Drawing.Point(629, 308)
        Me.cboCOD_PLAN_REF_0000.Name = "cboCOD_PLAN_REF_0000"
        Me.cboCOD_PLAN_REF_0000.Size = New System.Drawing.Size(270, 23)
        Me.cboCOD_PLAN_REF_0000.TabIndex = 21
        '
        'cboIndNIRE_0000
        '
        Me.cboIndNIRE_0000.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndNIRE_0000.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIndNIRE_0000.FormattingEnabled = True
        Me.cboIndNIRE_0000.Items.AddRange(New Object() {"", "0 - Não possui NIRE", "1 - Possui NIRE"})
        Me.cboIndNIRE_0000.Location = New System.Drawing.Point(144, 182)
        Me.cboIndNIRE_0000.Name = "cboIndNIRE_0000"
        Me.cboIndNIRE_0000.Size = New System.Drawing.Size(175, 23)
        Me.cboIndNIRE_0000.TabIndex = 11
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label14.Location = New System.Drawing.Point(58, 251)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(81, 15)
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "Ind. Tipo ECD:"
        '
        'cboUF_0000
        '
        Me.cboUF_0000.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUF_0000.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboUF_0000.FormattingEnabled = True
        Me.cboUF_0000.Items.AddRange(New Object() {"", "AC", "AL", "AP", "AM", "BA", "CE", "DF", "ES", "GO", "MA", "MT", "MS", "MG", "PA", "PB", "PR", "PE", "PI", "RJ", "RN", "RS", "RO", "RR", "SC", "SP", "SE", "TO"})
        Me.cboUF_0000.Location = New System.Drawing.Point(800, 88)
        Me.cboUF_0000.Name = "cboUF_0000"
        Me.cboUF_0000.Size = New System.Drawing.Size(87, 23)
        Me.cboUF_0000.TabIndex = 5
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label19.Location = New System.Drawing.Point(5, 309)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(134, 15)
        Me.Label19.TabIndex = 8
        Me.Label19.Text = "Ind. Mud. Plano Contas:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label11.Location = New System.Drawing.Point(347, 185)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(119, 15)
        Me.Label11.TabIndex = 8
        Me.Label11.Text = "Ind. Fin. Escrituração:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label18.Location = New System.Drawing.Point(521, 280)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(104, 15)
        Me.Label18.TabIndex = 8
        Me.Label18.Text = "Ind. Modal. Escrit.:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label10.Location = New System.Drawing.Point(81, 187)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 15)
        Me.Label10.TabIndex = 8
        Me.Label10.Text = "Ind. NIRE:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label9.Location = New System.Drawing.Point(344, 155)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(122, 15)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = "Ind. Situação Período:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label8.Location = New System.Drawing.Point(16, 156)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(123, 15)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Ind. Situação Especial:"
        '
        'txtInscMunicip_0000
        '
        Me.txtInscMunicip_0000.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtInscMunicip_0000.Location = New System.Drawing.Point(614, 120)
        Me.txtInscMunicip_0000.MaxLength = 30
        Me.txtInscMunicip_0000.Name = "txtInscMunicip_0000"
        Me.txtInscMunicip_0000.Size = New System.Drawing.Size(285, 23)
        Me.txtInscMunicip_0000.TabIndex = 8
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label7.Location = New System.Drawing.Point(525, 123)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(90, 15)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Insc. Municipal:"
        '
        'txtHashEscrit_0000
        '
        Me.txtHashEscrit_0000.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtHashEscrit_0000.Location = New System.Drawing.Point(699, 182)
        Me.txtHashEscrit_0000.MaxLength = 50
        Me.txtHashEscrit_0000.Name = "txtHashEscrit_0000"
        Me.txtHashEscrit_0000.Size = New System.Drawing.Size(200, 23)
        Me.txtHashEscrit_0000.TabIndex = 13
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label13.Location = New System.Drawing.Point(37, 219)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(102, 15)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "Ind. Grande Porte:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label12.Location = New System.Drawing.Point(596, 185)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(104, 15)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "Hash Escrituração:"
        '
        'txtCodMunicip_0000
        '
        Me.txtCodMunicip_0000.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtCodMunicip_0000.Location = New System.Drawing.Point(393, 119)
        Me.txtCodMunicip_0000.MaxLength = 30
        Me.txtCodMunicip_0000.Name = "txtCodMunicip_0000"
        Me.txtCodMunicip_0000.Size = New System.Drawing.Size(100, 23)
        Me.txtCodMunicip_0000.TabIndex = 7
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label6.Location = New System.Drawing.Point(300, 123)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(92, 15)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Cód. Município:"
        '
        'txtIE_0000
        '
        Me.txtIE_0000.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtIE_0000.Location = New System.Drawing.Point(144, 119)
        Me.txtIE_0000.MaxLength = 30
        Me.txtIE_0000.Name = "txtIE_0000"
        Me.txtIE_0000.Size = New System.Drawing.Size(144, 23)
        Me.txtIE_0000.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label3.Location = New System.Drawing.Point(120, 123)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(19, 15)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "IE:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label17.Location = New System.Drawing.Point(275, 280)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(127, 15)
        Me.Label17.TabIndex = 8
        Me.Label17.Text = "Escrit. Contabeis Cons:"
        '
        'Label181
        '
        Me.Label181.AutoSize = True
        Me.Label181.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label181.Location = New System.Drawing.Point(23, 281)
        Me.Label181.Name = "Label181"
        Me.Label181.Size = New System.Drawing.Size(116, 15)
        Me.Label181.TabIndex = 8
        Me.Label181.Text = "Identif. Moeda Func:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label20.Location = New System.Drawing.Point(498, 313)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(128, 15)
        Me.Label20.TabIndex = 8
        Me.Label20.Text = "Cód. Plano Contas Ref:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label2.Location = New System.Drawing.Point(773, 93)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(24, 15)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "UF:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label15.Location = New System.Drawing.Point(621, 249)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(77, 15)
        Me.Label15.TabIndex = 8
        Me.Label15.Text = "CNPJ da SCP:"
        '
        'txtNomeContador_0000
        '
        Me.txtNomeContador_0000.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtNomeContador_0000.Location = New System.Drawing.Point(144, 88)
        Me.txtNomeContador_0000.MaxLength = 100
        Me.txtNomeContador_0000.Name = "txtNomeContador_0000"
        Me.txtNomeContador_0000.Size = New System.Drawing.Size(403, 23)
        Me.txtNomeContador_0000.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label4.Location = New System.Drawing.Point(577, 91)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 15)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "CNPJ:"
        '
        'lblLECD_0000
        '
        Me.lblLECD_0000.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLECD_0000.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.lblLECD_0000.Location = New System.Drawing.Point(144, 28)
        Me.lblLECD_0000.Name = "lblLECD_0000"
        Me.lblLECD_0000.Size = New System.Drawing.Size(107, 20)
        Me.lblLECD_0000.TabIndex = 0
        Me.lblLECD_0000.Text = "LECD"
        Me.lblLECD_0000.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label1.Location = New System.Drawing.Point(101, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 15)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "LECD:"
        '
        'Label180
        '
        Me.Label180.AutoSize = True
        Me.Label180.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label180.Location = New System.Drawing.Point(71, 61)
        Me.Label180.Name = "Label180"
        Me.Label180.Size = New System.Drawing.Size(68, 15)
        Me.Label180.TabIndex = 6
        Me.Label180.Text = "Data Inicial:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label5.Location = New System.Drawing.Point(96, 92)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 15)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Nome:"
        '
        'grp0001
        '
        Me.grp0001.Controls.Add(Me.cboIndMovimento_0001)
        Me.grp0001.Controls.Add(Me.Label21)
        Me.grp0001.Location = New System.Drawing.Point(13, 150)
        Me.grp0001.Name = "grp0001"
        Me.grp0001.Size = New System.Drawing.Size(908, 372)
        Me.grp0001.TabIndex = 7
        Me.grp0001.TabStop = False
        Me.grp0001.Visible = False
        '
        'cboIndMovimento_0001
        '
        Me.cboIndMovimento_0001.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIndMovimento_0001.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboIndMovimento_0001.FormattingEnabled = True
        Me.cboIndMovimento_0001.Items.AddRange(New Object() {"", "0 - Bloco COM dados informados", "1 - Bloco SEM dados informados"})
        Me.cboIndMovimento_0001.Location = New System.Drawing.Point(140, 22)
        Me.cboIndMovimento_0001.Name = "cboIndMovimento_0001"
        Me.cboIndMovimento_0001.Size = New System.Drawing.Size(258, 23)
        Me.cboIndMovimento_0001.TabIndex = 0
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label21.Location = New System.Drawing.Point(26, 25)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(111, 15)
        Me.Label21.TabIndex = 10
        Me.Label21.Text = "Ind. de Movimento:"
        '
        'grpRegistro
        '
        Me.grpRegistro.Controls.Add(Me.cmbRegistro)
        Me.grpRegistro.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpRegistro.Location = New System.Drawing.Point(12, 74)
        Me.grpRegistro.Name = "grpRegistro"
        Me.grpRegistro.Size = New System.Drawing.Size(156, 69)
        Me.grpRegistro.TabIndex = 6
        Me.grpRegistro.TabStop = False
        Me.grpRegistro.Text = "Registro"
        '
        'cmbRegistro
        '
        Me.cmbRegistro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbRegistro.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbRegistro.FormattingEnabled = True
        Me.cmbRegistro.Location = New System.Drawing.Point(10, 28)
        Me.cmbRegistro.Name = "cmbRegistro"
        Me.cmbRegistro.Size = New System.Drawing.Size(134, 23)
        Me.cmbRegistro.TabIndex = 0
        '
        'grp0007
        '
        Me.grp0007.Controls.Add(Me.cboCodInstResp_0007)
        Me.grp0007.Controls.Add(Me.txtCodInsc_0007)
        Me.grp0007.Controls.Add(Me.Label25)
        Me.grp0007.Controls.Add(Me.Label24)
        Me.grp0007.Location = New System.Drawing.Point(13, 150)
        Me.grp0007.Name = "grp0007"
        Me.grp0007.Size = New System.Drawing.Size(908, 372)
        Me.grp0007.TabIndex = 11
        Me.grp0007.TabStop = False
        Me.grp0007.Visible = False
        '
        'cboCodInstResp_0007
        '
        Me.cboCodInstResp_0007.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCodInstResp_0007.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboCodInstResp_0007.FormattingEnabled = True
        Me.cboCodInstResp_0007.Items.AddRange(New Object() {"", "00 - Nenhuma inscrição em outras entidades", "01 - Banco Central do Brasil", "02 - Superintendência de Seguros Privados (Susep)", "03 - Comissão de Valores Mobiliários (CVM)", "04 - Agência Nacional de Transportes Terrestres (ANTT)", "05 - Tribunal Superior Eleitoral (TSE)", "AC - Secretaria da Fazenda do Estado do Acre, ou equivalente", "AL - Secretaria da Fazenda de Alagoas, ou equivalente", "AM - Secretaria da Fazenda de Amazonas, ou equivalente", "AP - Secretaria da Fazenda do Amapá, ou equivalente", "BA - Secretaria da Fazenda da Bahia, ou equivalente", "DF - Secretaria da Fazenda do Distrito Federal, ou equivalente", "CE - Secretaria da Fazenda do Ceará, ou equivalente", "ES - Secretaria da Fazenda do Espírito Santo, ou equivalente", "GO - Secretaria da Fazenda de Goiás, ou equivalente", "MA - Secretaria da Fazenda do Maranhão, ou equivalente", "MT - Secretaria da Fazenda do Mato Grosso, ou equivalente", "MS - Secretaria da Fazenda do Mato Grosso do Sul, ou equivalente", "MG - Secretaria da Fazenda de Minas Gerais, ou equivalente", "PA - Secretaria da Fazenda do Pará, ou equivalente", "PB - Secretaria da Fazenda da Paraíba, ou equivalente", "PE - Secretaria da Fazenda de Pernambuco, ou equivalente", "PR - Secretaria da Fazenda do Paraná, ou equivalente", "PI - Secretaria da Fazenda do Piauí, ou equivalente", "RJ - Secretaria da Fazenda do Rio de Janeiro, ou equivalente", "RN - Secretaria da Fazenda do Rio Grande do Norte, ou equivalente", "RS - Secretaria da Fazenda do Rio Grande do Sul, ou equivalente", "RR - Secretaria da Fazenda de Roraima, ou equivalente", "RO - Secretaria da Fazenda de Rondônia, ou equivalente", "SC - Secretaria da Fazenda de Santa Catarina, ou equivalente", "SP - Secretaria da Fazenda de São Paulo, ou equivalente", "SE - Secretaria da Fazenda de Sergipe, ou equivalente", "TO - Secretaria da Fazenda de Tocantins, ou equivalente"})
        Me.cboCodInstResp_0007.Location = New System.Drawing.Point(137, 25)
        Me.cboCodInstResp_0007.Name = "cboCodInstResp_0007"
        Me.cboCodInstResp_0007.Size = New System.Drawing.Size(602, 23)
        Me.cboCodInstResp_0007.TabIndex = 9
        '
        'txtCodInsc_0007
        '
        Me.txtCodInsc_0007.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.txtCodInsc_0007.Location = New System.Drawing.Point(137, 58)
        Me.txtCodInsc_0007.MaxLength = 50
        Me.txtCodInsc_0007.Name = "txtCodInsc_0007"
        Me.txtCodInsc_0007.Size = New System.Drawing.Size(208, 23)
        Me.txtCodInsc_0007.TabIndex = 1
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label25.Location = New System.Drawing.Point(77, 62)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(59, 15)
        Me.Label25.TabIndex = 8
        Me.Label25.Text = "Cód. Insc:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label24.Location = New System.Drawing.Point(8, 30)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(128, 15)
        Me.Label24.TabIndex = 8
        Me.Label24.Text = "Cód. Inst. Responsável:"
        '
        'grpI001
        '
        Me.grpI001.Controls.Add(Me.Label52)
        Me.grpI001.Controls.Add(Me.cboIndMov_I001)
        Me.grpI001.Location = New System.Drawing.Point(13, 150)
        Me.grpI001.Name = "grpI001"
        Me.grpI001.Size = New System.Drawing.Size(908, 372)
        Me.grpI001.TabIndex = 9
        Me.grpI001.TabStop = False
        Me.grpI001.Visible = False
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.Label52.Location = New System.Drawing.Point(16, 31)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(111, 15)
        Me.Label52.TabIndex = 8
        Me.Label52.Text = "Ind. de Movimento:"
        '
        'cboIndMov_I001
        '
        Me.cboIndMov_I001.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
    End Sub
End Class
