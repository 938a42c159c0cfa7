' Checks that the required fields of a fixed series of registers are filled in on the
' frmExportacaoECD form. For each register it first calls that form's ConsultaRegistro with the
' register code, the year from dtpAnoRef and the trimmed version text, then reads that form's
' controls. Checks run in a fixed order and stop at the first empty field. On that failure this
' form is hidden, the other form is shown with the register selected in cmbRegistro, a warning
' appears, the field gets focus and control jumps to LocalErro, where AbrirEditor is called. Some
' checks are conditional: a leading "1" in the 0000 Ind. Fin. Escrituração selection adds the hash
' field and registers J801 and J932, and qualifier code 900 in J930 adds the CRC fields.
Partial Public Class frmExportacaoSPEDContab
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True when no check fails. bProibir is the only result flag: every failure branch
    ''' clears it and nothing sets it back to True, so False always describes the first missing
    ''' field met.
    ''' </summary>
    Private Function ValidarBlocosDoArquivo() As Boolean
        Dim sCodMensagem As String = ""
        Dim rst As New ADODB.Recordset
        ' Starts True so that a run reaching LocalErro by falling through, with no GoTo taken,
        ' reports success and opens no editor.
        Dim bProibir As Boolean = True

        '--- Validação do Registro 0000 - Abertura do Arquivo Digital
        '--- de Escrituração Contábil Digital.
        frmExportacaoECD.ConsultaRegistro("0000", Me.dtpAnoRef.Value.Year, Trim(Me.txtVersaoArquivo.Text), "")

        ' Trim gets SelectedItem as an Object. With no selection that is Nothing, which Trim turns
        ' into an empty string, so an unselected combo and a blank item both count as missing. The
        ' 0000 checks are nested Else branches, so each runs only when every earlier one passed.
        If Trim(frmExportacaoECD.cboIndSitPer_0000.SelectedItem) = "" Then
            ' Every failure branch follows this same sequence. The other form is made visible
            ' before Focus is called further down because a control on a hidden form cannot take
            ' focus. Moving Focus ahead of this line would leave the cursor elsewhere.
            Me.Visible = False
            frmExportacaoECD.Visible = True
            ' Putting the register code in cmbRegistro also records which register failed.
            ' LocalErro reads it back from there to choose the register passed to AbrirEditor.
            frmExportacaoECD.cmbRegistro.SelectedItem = "0000"
            bProibir = False
            MsgBox("Registro 0000: Campo Ind. Situação Período é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
            frmExportacaoECD.cboIndSitPer_0000.Focus()
            ' The jump skips every later register, so each call reports only one missing field
            ' even when several are empty.
            GoTo LocalErro
        Else
            If Trim(frmExportacaoECD.cboIndNIRE_0000.SelectedItem) = "" Then
                Me.Visible = False
                frmExportacaoECD.Visible = True
                frmExportacaoECD.cmbRegistro.SelectedItem = "0000"
                bProibir = False
                MsgBox("Registro 0000: Campo Ind. NIRE é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                frmExportacaoECD.cboIndNIRE_0000.Focus()
                GoTo LocalErro
            Else
                If Trim(frmExportacaoECD.cboIndFinEscrit_0000.SelectedItem) = "" Then
                    Me.Visible = False
                    frmExportacaoECD.Visible = True
                    frmExportacaoECD.cmbRegistro.SelectedItem = "0000"
                    bProibir = False
                    MsgBox("Registro 0000: Campo Ind. Fin. Escrituração é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                    frmExportacaoECD.cboIndFinEscrit_0000.Focus()
                    GoTo LocalErro
                Else
                    ' The hash becomes required only when the trimmed indicator's first character
                    ' is 1. An item whose text begins with 1 and an empty hash box fails here,
                    ' while an item beginning with any other character skips this check. The same
                    ' first-character test later decides whether J801 and J932 are checked.
                    If Microsoft.VisualBasic.Left(Trim(frmExportacaoECD.cboIndFinEscrit_0000.SelectedItem), 1) = "1" And Trim(frmExportacaoECD.txtHashEscrit_0000.Text) = "" Then
                        Me.Visible = False
                        frmExportacaoECD.Visible = True
                        frmExportacaoECD.cmbRegistro.SelectedItem = "0000"
                        bProibir = False
                        MsgBox("Registro 0000: Campo Hash Escrituração é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                        frmExportacaoECD.txtHashEscrit_0000.Focus()
                        GoTo LocalErro
                    Else
                        ' Reached only after the situation, NIRE and finalidade indicators, and
                        ' the hash when it applies, have passed.
                        If Trim(frmExportacaoECD.cmbIndGrdPorte_0000.SelectedItem) = "" Then
                            Me.Visible = False
                            frmExportacaoECD.Visible = True
                            frmExportacaoECD.cmbRegistro.SelectedItem = "0000"
                            bProibir = False
                            MsgBox("Registro 0000: Campo Ind. Grande Porte é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                            frmExportacaoECD.cmbIndGrdPorte_0000.Focus()
                            GoTo LocalErro
                        Else
                            If Trim(frmExportacaoECD.cmbIndTipoECD_0000.SelectedItem) = "" Then
                                Me.Visible = False
                                frmExportacaoECD.Visible = True
                                frmExportacaoECD.cmbRegistro.SelectedItem = "0000"
                                bProibir = False
                                MsgBox("Registro 0000: Campo Ind. Tipo ECD é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                                frmExportacaoECD.cmbIndTipoECD_0000.Focus()
                                GoTo LocalErro
                            Else
                                If Trim(frmExportacaoECD.cboIdentMoedaFunc_0000.SelectedItem) = "" Then
                                    Me.Visible = False
                                    frmExportacaoECD.Visible = True
                                    frmExportacaoECD.cmbRegistro.SelectedItem = "0000"
                                    bProibir = False
                                    MsgBox("Registro 0000: Campo Identif. Moeda Func. é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                                    frmExportacaoECD.cboIdentMoedaFunc_0000.Focus()
                                    GoTo LocalErro
                                Else
                                    If Trim(frmExportacaoECD.cboIND_ESC_CONS_0000.SelectedItem) = "" Then
                                        Me.Visible = False
                                        frmExportacaoECD.Visible = True
                                        frmExportacaoECD.cmbRegistro.SelectedItem = "0000"
                                        bProibir = False
                                        MsgBox("Registro 0000: Campo Escrit. Contabeis Cons. é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                                        frmExportacaoECD.cboIND_ESC_CONS_0000.Focus()
                                        GoTo LocalErro
                                    Else
                                        If Trim(frmExportacaoECD.cboIND_CENTRALIZADA_0000.SelectedItem) = "" Then
                                            Me.Visible = False
                                            frmExportacaoECD.Visible = True
                                            frmExportacaoECD.cmbRegistro.SelectedItem = "0000"
                                            bProibir = False
                                            MsgBox("Registro 0000: Campo Ind. Modal. Escrit. é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                                            frmExportacaoECD.cboIND_CENTRALIZADA_0000.Focus()
                                            GoTo LocalErro
                                        Else
                                            ' Last check of 0000. When it passes, the nested block
                                            ' closes and validation moves on to 0001.
                                            If Trim(frmExportacaoECD.cboIND_MUDANC_PC_0000.SelectedItem) = "" Then
                                                Me.Visible = False
                                                frmExportacaoECD.Visible = True
                                                frmExportacaoECD.cmbRegistro.SelectedItem = "0000"
                                                bProibir = False
                                                MsgBox("Registro 0000: Campo Ind. Mud. Plano Contas é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                                                frmExportacaoECD.cboIND_MUDANC_PC_0000.Focus()
                                                GoTo LocalErro
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        '--- Validação do Registro 0001 - Abertura dos blocos.
        frmExportacaoECD.ConsultaRegistro("0001", Me.dtpAnoRef.Value.Year, Trim(Me.txtVersaoArquivo.Text), "")

        ' 0001, 0007 and I001 each have one required field, so their blocks use a single If with
        ' no nesting.
        If Trim(frmExportacaoECD.cboIndMovimento_0001.SelectedItem) = "" Then
            Me.Visible = False
            frmExportacaoECD.Visible = True
            frmExportacaoECD.cmbRegistro.SelectedItem = "0001"
            bProibir = False
            MsgBox("Registro 0001: Campo Indicador de movimento é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
            frmExportacaoECD.cboIndMovimento_0001.Focus()
            GoTo LocalErro
        End If

        '--- Validação do Registro 0007 - Outras informações - Órgão Registro Junta Comercial.
        frmExportacaoECD.ConsultaRegistro("0007", Me.dtpAnoRef.Value.Year, Trim(Me.txtVersaoArquivo.Text), "")

        ' Looked at only after all of 0000 and 0001 passed. The responsible-institution combo must
        ' have an item.
        If Trim(frmExportacaoECD.cboCodInstResp_0007.SelectedItem) = "" Then
            Me.Visible = False
            frmExportacaoECD.Visible = True
            frmExportacaoECD.cmbRegistro.SelectedItem = "0007"
            bProibir = False
            MsgBox("Registro 0007: Campo Cód. Inst. Responsável é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
            frmExportacaoECD.cboCodInstResp_0007.Focus()
            GoTo LocalErro
        End If

        '--- Validações do registro I001 - Abertura do bloco I.
        frmExportacaoECD.ConsultaRegistro("I001", Me.dtpAnoRef.Value.Year, Trim(Me.txtVersaoArquivo.Text), "")

        If Trim(frmExportacaoECD.cboIndMov_I001.SelectedItem) = "" Then
            Me.Visible = False
            frmExportacaoECD.Visible = True
            frmExportacaoECD.cmbRegistro.SelectedItem = "I001"
            bProibir = False
            MsgBox("Registro I001: Campo Ind. de Movimento é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
            frmExportacaoECD.cboIndMov_I001.Focus()
            GoTo LocalErro
        End If

        '--- Validações do registro I010 - Identificação da Escrituração Contábil.
        frmExportacaoECD.ConsultaRegistro("I010", Me.dtpAnoRef.Value.Year, Trim(Me.txtVersaoArquivo.Text), "")

        ' I010 checks a combo and then a text box. Text boxes are tested on their trimmed Text, so
        ' a value made only of spaces counts as empty.
        If Trim(frmExportacaoECD.cbpIndEscrit_I010.SelectedItem) = "" Then
            Me.Visible = False
            frmExportacaoECD.Visible = True
            frmExportacaoECD.cmbRegistro.SelectedItem = "I010"
            bProibir = False
            MsgBox("Registro I010: Campo Ind. de Escrituração é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
            frmExportacaoECD.cbpIndEscrit_I010.Focus()
            GoTo LocalErro
        Else
            ' Reached only when the I010 indicator combo has an item. The layout version text is
            ' then required, but only for being non-empty.
            If Trim(frmExportacaoECD.txtCodVersLeiaute_I010.Text) = "" Then
                Me.Visible = False
                frmExportacaoECD.Visible = True
                frmExportacaoECD.cmbRegistro.SelectedItem = "I010"
                bProibir = False
                MsgBox("Registro I010: Campo Cód. Versão Leiaute Contábil é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                frmExportacaoECD.txtCodVersLeiaute_I010.Focus()
                GoTo LocalErro
            End If
        End If

        '--- Validações do Registro I030 - Formalização do Balanço Patrimonial.
        frmExportacaoECD.ConsultaRegistro("I030", Me.dtpAnoRef.Value.Year, Trim(Me.txtVersaoArquivo.Text), "")

        ' A Número Ordem made only of spaces fails. Its content is not otherwise checked here.
        If Trim(frmExportacaoECD.txtNumOrdem_I030.Text) = "" Then
            Me.Visible = False
            frmExportacaoECD.Visible = True
            frmExportacaoECD.cmbRegistro.SelectedItem = "I030"
            bProibir = False
            MsgBox("Registro I030: Campo Número Ordem é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
            frmExportacaoECD.txtNumOrdem_I030.Focus()
            GoTo LocalErro
        Else
            If Trim(frmExportacaoECD.cboNatLivro_I030.SelectedItem) = "" Then
                Me.Visible = False
                frmExportacaoECD.Visible = True
                frmExportacaoECD.cmbRegistro.SelectedItem = "I030"
                bProibir = False
                MsgBox("Registro I030: Campo Natureza do Livro é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                frmExportacaoECD.cboNatLivro_I030.Focus()
                GoTo LocalErro
            Else
                If Trim(frmExportacaoECD.txtNomeEmpresarial_I030.Text) = "" Then
                    Me.Visible = False
                    frmExportacaoECD.Visible = True
                    frmExportacaoECD.cmbRegistro.SelectedItem = "I030"
                    bProibir = False
                    MsgBox("Registro I030: Campo Nome Empresarial é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                    frmExportacaoECD.txtNomeEmpresarial_I030.Focus()
                    GoTo LocalErro
                Else
                    ' The CNPJ box may hold mask characters, so underscores, hyphens, slashes and
                    ' dots are removed before the empty test. An untouched mask such as
                    ' "__.___.___/____-__" reduces to an empty string and fails, while any
                    ' leftover digit passes. Only emptiness is checked, not length.
                    If Trim(frmExportacaoECD.txtCNPJ_I030.Text.Replace("_", "").Replace("-", "").Replace("/", "").Replace(".", "")) = "" Then
                        Me.Visible = False
                        frmExportacaoECD.Visible = True
                        frmExportacaoECD.cmbRegistro.SelectedItem = "I030"
                        bProibir = False
                        MsgBox("Registro I030: Campo CNPJ é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                        frmExportacaoECD.txtCNPJ_I030.Focus()
                        GoTo LocalErro
                    End If
                End If
            End If
        End If

        '--- Validação do Registro J800 - Texto Livre.
        frmExportacaoECD.ConsultaRegistro("J800", Me.dtpAnoRef.Value.Year, Trim(Me.txtVersaoArquivo.Text), "")

        ' J800 needs both a document type and non-empty Arq. RTF text. The text is only tested for
        ' being blank here.
        If Trim(frmExportacaoECD.cboTipoDoc_J800.SelectedItem) = "" Then
            Me.Visible = False
            frmExportacaoECD.Visible = True
            frmExportacaoECD.cmbRegistro.SelectedItem = "J800"
            bProibir = False
            MsgBox("Registro J800: Campo Tipo documento é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
            frmExportacaoECD.cboTipoDoc_J800.Focus()
            GoTo LocalErro
        Else
            If Trim(frmExportacaoECD.txtArqRTF_J800.Text) = "" Then
                Me.Visible = False
                frmExportacaoECD.Visible = True
                frmExportacaoECD.cmbRegistro.SelectedItem = "J800"
                bProibir = False
                MsgBox("Registro J800: Campo Arq. RTF é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                frmExportacaoECD.txtArqRTF_J800.Focus()
                GoTo LocalErro
            Else
                ' J801 is checked only after both J800 fields pass and only when the 0000 Ind.
                ' Fin. Escrituração item starts with 1. That combo is read again here, after
                ' several more ConsultaRegistro calls, so the test uses whatever the control holds
                ' at this point.
                If Microsoft.VisualBasic.Left(Trim(frmExportacaoECD.cboIndFinEscrit_0000.SelectedItem), 1) = "1" Then
                    ' The J801 consult sits inside this branch, so when the indicator does not
                    ' start with 1, J801 is neither consulted nor validated.
                    frmExportacaoECD.ConsultaRegistro("J801", Me.dtpAnoRef.Value.Year, Trim(Me.txtVersaoArquivo.Text), "")

                    ' Tipo Documento, the substitution motive code and the Arquivo RTF text are
                    ' required in that order, each checked only when the previous one is present.
                    If Trim(frmExportacaoECD.cboTipoDocumento_J801.SelectedItem) = "" Then
                        Me.Visible = False
                        frmExportacaoECD.Visible = True
                        frmExportacaoECD.cmbRegistro.SelectedItem = "J801"
                        bProibir = False
                        MsgBox("Registro J801: Campo Tipo Documento é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                        frmExportacaoECD.cboTipoDocumento_J801.Focus()
                        GoTo LocalErro
                    Else
                        If Trim(frmExportacaoECD.cboCodMotivoSubs_J801.SelectedItem) = "" Then
                            Me.Visible = False
                            frmExportacaoECD.Visible = True
                            frmExportacaoECD.cmbRegistro.SelectedItem = "J801"
                            bProibir = False
                            MsgBox("Registro J801: Campo Cód. Motivo Substituição é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                            frmExportacaoECD.cboCodMotivoSubs_J801.Focus()
                            GoTo LocalErro
                        Else
                            If Trim(frmExportacaoECD.txtArquivoRTF_J801.Text) = "" Then
                                Me.Visible = False
                                frmExportacaoECD.Visible = True
                                frmExportacaoECD.cmbRegistro.SelectedItem = "J801"
                                bProibir = False
                                MsgBox("Registro J801: Campo Arquivo RTF é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                                frmExportacaoECD.txtArquivoRTF_J801.Focus()
                                GoTo LocalErro
                            End If
                        End If
                    End If
                End If
            End If
        End If

        '--- Validação do Registro J930 - Identificação dos Signatários.
        frmExportacaoECD.ConsultaRegistro("J930", Me.dtpAnoRef.Value.Year, Trim(Me.txtVersaoArquivo.Text), "")

        ' J930 runs through a nested chain. Name, CPF/CNPJ, qualification and qualifier code must
        ' all be present before the conditional CRC fields and the legal-responsibility indicator
        ' are looked at.
        If Trim(frmExportacaoECD.txtNomeSignatario_J930.Text) = "" Then
            Me.Visible = False
            frmExportacaoECD.Visible = True
            frmExportacaoECD.cmbRegistro.SelectedItem = "J930"
            bProibir = False
            MsgBox("Registro J930: Campo Nome Signatário é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
            frmExportacaoECD.txtNomeSignatario_J930.Focus()
            GoTo LocalErro
        Else
            ' Only the trimmed Text is tested here. Mask characters are not removed as they are in
            ' the I030 CNPJ check.
            If Trim(frmExportacaoECD.txtCpfCnpj_J930.Text) = "" Then
                Me.Visible = False
                frmExportacaoECD.Visible = True
                frmExportacaoECD.cmbRegistro.SelectedItem = "J930"
                bProibir = False
                MsgBox("Registro J930: Campo CPF/CNPJ é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                frmExportacaoECD.txtCpfCnpj_J930.Focus()
                GoTo LocalErro
            Else
                If Trim(frmExportacaoECD.cboQualificacao_J930.SelectedItem) = "" Then
                    Me.Visible = False
                    frmExportacaoECD.Visible = True
                    frmExportacaoECD.cmbRegistro.SelectedItem = "J930"
                    bProibir = False
                    MsgBox("Registro J930: Campo Qualificação é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                    frmExportacaoECD.cboQualificacao_J930.Focus()
                    GoTo LocalErro
                Else
                    If Trim(frmExportacaoECD.txtCodQualifAssinante_J930.Text) = "" Then
                        Me.Visible = False
                        frmExportacaoECD.Visible = True
                        frmExportacaoECD.cmbRegistro.SelectedItem = "J930"
                        bProibir = False
                        MsgBox("Registro J930: Campo Cód. Qualif. Assinante é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                        frmExportacaoECD.txtCodQualifAssinante_J930.Focus()
                        GoTo LocalErro
                    Else
                        ' Qualifier code 900 makes the CRC state and sequence number required. The
                        ' comparison is on trimmed text, so " 900 " matches but "0900" does not.
                        If Trim(frmExportacaoECD.txtCodQualifAssinante_J930.Text) = "900" Then
                            ' This combo is tested with String.IsNullOrEmpty instead of Trim.
                            ' Nothing or an empty item fails, but an item made only of spaces
                            ' passes.
                            If String.IsNullOrEmpty(frmExportacaoECD.cboUFCRC_J930.SelectedItem) Then
                                Me.Visible = False
                                frmExportacaoECD.Visible = True
                                frmExportacaoECD.cmbRegistro.SelectedItem = "J930"
                                bProibir = False
                                MsgBox("Registro J930: Campo UF CRC é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                                frmExportacaoECD.cboUFCRC_J930.Focus()
                                GoTo LocalErro
                            Else
                                ' Reached only with code 900 and a CRC state selected. An empty
                                ' sequence number stops validation here.
                                If Trim(frmExportacaoECD.txtNumSeqCRC_J930.Text) = "" Then
                                    Me.Visible = False
                                    frmExportacaoECD.Visible = True
                                    frmExportacaoECD.cmbRegistro.SelectedItem = "J930"
                                    bProibir = False
                                    MsgBox("Registro J930: Campo Num Seq. CRC é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                                    frmExportacaoECD.txtNumSeqCRC_J930.Focus()
                                    GoTo LocalErro
                                End If
                            End If
                        End If

                        ' This check sits after the code-900 block, not inside it. It therefore
                        ' runs for any qualifier code once the first four J930 fields are filled.
                        ' A code other than 900 only skips the CRC checks.
                        If Trim(frmExportacaoECD.cboIndResponLegal_J930.SelectedItem) = "" Then
                            Me.Visible = False
                            frmExportacaoECD.Visible = True
                            frmExportacaoECD.cmbRegistro.SelectedItem = "J930"
                            bProibir = False
                            MsgBox("Registro J930: Campo Ind. Respon. Legal é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                            frmExportacaoECD.cboIndResponLegal_J930.Focus()
                            GoTo LocalErro
                        Else
                            ' J932 depends on the same first-character test as the hash and J801.
                            ' It is consulted only when that test holds and every earlier J930
                            ' field passed.
                            If Microsoft.VisualBasic.Left(Trim(frmExportacaoECD.cboIndFinEscrit_0000.SelectedItem), 1) = "1" Then
                                frmExportacaoECD.ConsultaRegistro("J932", Me.dtpAnoRef.Value.Year, Trim(Me.txtVersaoArquivo.Text), "")

                                ' J932 requires only the signatory name and CPF/CNPJ. When both
                                ' are present, the empty Else branches fall through to LocalErro
                                ' with bProibir still True.
                                If Trim(frmExportacaoECD.txtNomeSignatario_J932.Text) = "" Then
                                    Me.Visible = False
                                    frmExportacaoECD.Visible = True
                                    frmExportacaoECD.cmbRegistro.SelectedItem = "J932"
                                    bProibir = False
                                    MsgBox("Registro J932: Campo Nome Signatário é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                                    frmExportacaoECD.txtNomeSignatario_J932.Focus()
                                    GoTo LocalErro
                                Else
                                    If Trim(frmExportacaoECD.txtCpfCnpj_J932.Text) = "" Then
                                        Me.Visible = False
                                        frmExportacaoECD.Visible = True
                                        frmExportacaoECD.cmbRegistro.SelectedItem = "J932"
                                        bProibir = False
                                        MsgBox("Registro J932: Campo CPF/CNPJ é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                                        frmExportacaoECD.txtCpfCnpj_J932.Focus()
                                        GoTo LocalErro
                                    Else

                                    End If
                                End If
                            Else

                            End If
                        End If
                    End If
                End If
            End If
        End If
' Both outcomes meet here. Failures arrive by GoTo with bProibir False, and a full pass arrives by
' falling out of the last block with bProibir still True, so reaching the label alone does not
' signal an error.
LocalErro:
        ' The editor shown on a failure takes this form's year and version, as AbrirEditor hands them.
        If Not bProibir Then AbrirEditor(CStr(frmExportacaoECD.cmbRegistro.SelectedItem))

        ' False comes back only after the warning, the switch to frmExportacaoECD and the
        ' AbrirEditor call, with this form left hidden. True comes back with both forms'
        ' visibility untouched.
        Return bProibir
    End Function

End Class
