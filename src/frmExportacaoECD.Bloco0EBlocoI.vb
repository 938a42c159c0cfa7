Partial Public Class frmExportacaoECD
    Inherits System.Windows.Forms.Form

#Region "Bloco 0 e Bloco I"

    ''' <summary>
    ''' Saves register 0000, 0001 or 0007, as BlocoJ does for the J registers: the line is built in
    ''' the positions ConsultaRegistro reads back, and the first missing required field shows its
    ''' message, takes the focus and nothing is saved.
    ''' </summary>
    Private Sub Bloco0()
        ' The flag starts True and turns False only when a required field is missing. An unhandled
        ' register returns with it still True, though no line is saved.
        gerarBloco0 = True
        ' CStr turns no selection into "", which falls through to the Else branch.
        Dim registro = CStr(cmbRegistro.SelectedItem)
        ' The line begins with the register code, and each field is appended behind a pipe. For
        ' example, 0001 with indicator "0" gives "0001|0".
        linhaArquivo = registro

        If registro = "0000" Then
            ' OrElse stops at the first missing field, so only one message appears. The hash is
            ' required only when Ind. Fin. Escrituração starts with "1", because AndAlso skips its
            ' Falta call otherwise.
            If Falta(cboIndSitPer_0000, "Ind. Situação Período") OrElse Falta(cboIndNIRE_0000, "Ind. NIRE") OrElse
               Falta(cboIndFinEscrit_0000, "Ind. Fin. Escrituração") OrElse
               (Strings.Left(Trim(cboIndFinEscrit_0000.SelectedItem), 1) = "1" AndAlso Falta(txtHashEscrit_0000, "Hash Escrituração")) OrElse
               Falta(cmbIndGrdPorte_0000, "Ind. Grande Porte") OrElse Falta(cmbIndTipoECD_0000, "Ind. Tipo ECD") OrElse
               Falta(cboIdentMoedaFunc_0000, "Identif. Moeda Func.") OrElse Falta(cboIND_ESC_CONS_0000, "Escrit. Contabeis Cons.") OrElse
               Falta(cboIND_CENTRALIZADA_0000, "Ind. Modal. Escrit.") OrElse Falta(cboIND_MUDANC_PC_0000, "Ind. Mud. Plano Contas") Then
                gerarBloco0 = False
                Return
            End If
            ' These 22 values fill positions 2 to 23 in this exact order, the positions
            ' ConsultaRegistro maps back to controls. Reordering them would load saved values into
            ' the wrong fields.
            For Each campo In {lblLECD_0000.Text, Format(dtpDataIni_0000.Value, "dd/MM/yyyy"), Format(dtpDataFim_0000.Value, "dd/MM/yyyy"),
                               txtNomeContador_0000.Text, txtCNPJContador_0000.Text, cboUF_0000.SelectedItem, txtIE_0000.Text,
                               txtCodMunicip_0000.Text, txtInscMunicip_0000.Text, cboIndSitEspec_0000.SelectedItem, cboIndSitPer_0000.SelectedItem,
                               cboIndNIRE_0000.SelectedItem, cboIndFinEscrit_0000.SelectedItem, txtHashEscrit_0000.Text,
                               cmbIndGrdPorte_0000.SelectedItem, cmbIndTipoECD_0000.SelectedItem, txtCNPJSCP_0000.Text,
                               cboIdentMoedaFunc_0000.SelectedItem, cboIND_ESC_CONS_0000.SelectedItem, cboIND_CENTRALIZADA_0000.SelectedItem,
                               cboIND_MUDANC_PC_0000.SelectedItem, cboCOD_PLAN_REF_0000.SelectedItem}
                ' Optional fields that are blank, and unselected combo items, which Trim turns
                ' into "", still add an empty element, so later positions never shift.
                linhaArquivo &= "|" & Trim(campo)
            Next
        ElseIf registro = "0001" Then
            If Falta(cboIndMovimento_0001, "Indicador de movimento") Then gerarBloco0 = False : Return
            linhaArquivo &= "|" & Trim(cboIndMovimento_0001.SelectedItem)
        ElseIf registro = "0007" Then
            If Falta(cboCodInstResp_0007, "Cód. Inst. Responsável") Then gerarBloco0 = False : Return
            ' The registration code is not checked and may be empty, which gives a line such as
            ' "0007|x|".
            linhaArquivo &= "|" & Trim(cboCodInstResp_0007.SelectedItem) & "|" & Trim(txtCodInsc_0007.Text)
        Else
            ' Other block 0 registers, such as 0990, are not saved here.
            Return
        End If

        ' The counter is passed ByRef, so Gravar's increment lands in block 0's total.
        Gravar(registro, totArquivo0)
    End Sub

    ''' <summary>
    ''' Saves register I001, I010 or I030, in the manner of Bloco0.
    ''' </summary>
    Private Sub BlocoI()
        gerarBlocoI = True
        Dim registro = CStr(cmbRegistro.SelectedItem)
        linhaArquivo = registro

        If registro = "I001" Then
            If Falta(cboIndMov_I001, "Ind. de Movimento") Then gerarBlocoI = False : Return
            linhaArquivo &= "|" & Trim(cboIndMov_I001.SelectedItem)
        ElseIf registro = "I010" Then
            If Falta(cbpIndEscrit_I010, "Ind. de Escrituração") OrElse Falta(txtCodVersLeiaute_I010, "Cód. Versão Leiaute Contábil") Then
                gerarBlocoI = False
                Return
            End If
            linhaArquivo &= "|" & Trim(cbpIndEscrit_I010.SelectedItem) & "|" & Trim(txtCodVersLeiaute_I010.Text)
        ElseIf registro = "I030" Then
            If Falta(txtNumOrdem_I030, "Número Ordem") OrElse Falta(cboNatLivro_I030, "Natureza do Livro") OrElse
               Falta(txtNomeEmpresarial_I030, "Nome Empresarial") OrElse
               (Trim(txtCNPJ_I030.Text.Replace("_", "").Replace("-", "").Replace("/", "").Replace(".", "")) = "" AndAlso Falta(txtCNPJ_I030, "CNPJ", True)) Then
                gerarBlocoI = False
                Return
            End If
            ' Position 2 is always "TERMO DE ABERTURA", and ConsultaRegistro sets that text itself
            ' instead of reading it back. The two archive dates go in as the pickers' Text, and
            ' only the exercise date is formatted.
            For Each campo In {"TERMO DE ABERTURA", txtNumOrdem_I030.Text, cboNatLivro_I030.SelectedItem, txtQtdeLinhaArq_I030.Text,
                               txtNomeEmpresarial_I030.Text, txtNIRE_I030.Text, txtCNPJ_I030.Text, dtpDataArq_I030.Text,
                               dtpDataArqConver_I030.Text, txtMunicip_I030.Text, Format(dtpDataExercSocial_I030.Value, "dd/MM/yyyy")}
                linhaArquivo &= "|" & Trim(campo)
            Next
        Else
            Return
        End If

        Gravar(registro, totArquivoI)
    End Sub

    ' Counts the line in its block and saves it for the year and layout version.
    Private Sub Gravar(registro As String, ByRef total As Integer)
        ' The block total rises once for every line passed to GravaRegistro.
        total += 1
        linhaArquivoGerado = linhaArquivo
        ' The year, the trimmed version and the register code are the values ConsultaRegistro
        ' filters on, so the line saved here is the one it loads later.
        GravaRegistro(registro, CStr(dtpAnoRef.Value.Year), Trim(txtVersaoArquivo.Text), linhaArquivoGerado)
    End Sub

    ''' <summary>
    ''' True when the required control is empty (a text box's text, a combo box's item), after
    ''' telling the user which field and moving the focus there; vazio forces it.
    ''' </summary>
    Private Function Falta(controle As Control, nomeCampo As String, Optional vazio As Boolean = False) As Boolean
        ' A combo box counts only its SelectedItem, so text typed into it that matches no item
        ' counts as empty. CStr turns no selection into "".
        Dim valor = If(TypeOf controle Is ComboBox, CStr(DirectCast(controle, ComboBox).SelectedItem), controle.Text)
        ' With vazio True the emptiness test is skipped, and the message always appears.
        If Not vazio AndAlso Trim(valor) <> "" Then Return False
        MsgBox("Campo " & nomeCampo & " é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
        ' The focus goes to the missing field so the user can fill it and save again.
        controle.Focus()
        Return True
    End Function

#End Region

End Class
