' Builds one pipe-delimited record for the selected J register (J800, J801, J930 or J932) from the
' form's controls and passes it to GravaRegistro along with the reference year and file version.
' The record starts as the register code and grows by "|" plus one value per field. Required
' fields are checked in field order; the first empty one stops the build, shows a warning and
' moves focus to that control. The shared fields gerarBlocoJ, linhaArquivo, linhaArquivoGerado and
' totArquivoJ carry the outcome: the flag is False after any failed check, and the counter rises
' only when a record is passed on.
Imports Modulos
Imports ADODB

Imports System.Security.Cryptography

Partial Public Class frmExportacaoECD
    Inherits System.Windows.Forms.Form

#Region "Bloco J"

    Private Sub BlocoJ()
        ' The flag is reset to True on every call, so a failure from an earlier attempt does not
        ' block this one. If the selection matches none of the four codes, nothing is written and
        ' the flag stays True.
        gerarBlocoJ = True

        ' INÍCIO BLOCO J800
        If cmbRegistro.SelectedItem = "J800" Then
            ' Because each later field is added as "|" & value, a blank optional field still
            ' leaves an empty slot. For example, type X with no description and hash H gives
            ' "J800|X||H|...".
            linhaArquivo = CStr(cmbRegistro.SelectedItem)
            If Trim(cboTipoDoc_J800.SelectedItem) = "" Then
                gerarBlocoJ = False
                MsgBox("Campo Tipo Doc. é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                cboTipoDoc_J800.Focus()
            Else
                linhaArquivo &= "|" & cboTipoDoc_J800.SelectedItem
                ' Description and hash are not validated and are sent trimmed, even when empty.
                linhaArquivo &= "|" & Trim(txtDescRTF_J800.Text)
                linhaArquivo &= "|" & Trim(txtHashRTF_J800.Text)
                If Trim(txtArqRTF_J800.Text) = "" Then
                    gerarBlocoJ = False
                    MsgBox("Campo Arq. RTF é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                    txtArqRTF_J800.Focus()
                Else
                    linhaArquivo &= "|" & Trim(txtArqRTF_J800.Text)
                    linhaArquivo &= "|" & Trim(txtIndFimRTF_J800.Text)

                    If gerarBlocoJ = True Then
                        ' Counting, copying to linhaArquivoGerado and writing happen together, so
                        ' totArquivoJ equals the number of records this method has handed to
                        ' GravaRegistro.
                        totArquivoJ += 1
                        linhaArquivoGerado = linhaArquivo
                        ' Only the year part of dtpAnoRef is passed, converted to text, together
                        ' with the trimmed version and the finished line.
                        GravaRegistro(CStr(cmbRegistro.SelectedItem), CStr(dtpAnoRef.Value.Year), Trim(txtVersaoArquivo.Text), linhaArquivoGerado)
                    End If
                End If

            End If
            ' FIM BLOCO J800
            ' INÍCIO BLOCO J801
        ElseIf cmbRegistro.SelectedItem = "J801" Then
            linhaArquivo = CStr(cmbRegistro.SelectedItem)
            If Trim(cboTipoDocumento_J801.SelectedItem) = "" Then
                gerarBlocoJ = False
                MsgBox("Campo Tipo Documento é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                cboTipoDocumento_J801.Focus()
            Else
                linhaArquivo &= "|" & cboTipoDocumento_J801.SelectedItem
                ' Unlike J800, the description is appended untrimmed, so any surrounding spaces
                ' stay in the record.
                linhaArquivo &= "|" & txtDescrArqRTF_J801.Text
                If Trim(cboCodMotivoSubs_J801.SelectedItem) = "" Then
                    gerarBlocoJ = False
                    MsgBox("Campo Cód. Motivo Substituição é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                    cboCodMotivoSubs_J801.Focus()
                Else
                    linhaArquivo &= "|" & cboCodMotivoSubs_J801.SelectedItem
                    linhaArquivo &= "|" & txtHashArquivoRTF_J801.Text
                    If Trim(txtArquivoRTF_J801.Text) = "" Then
                        gerarBlocoJ = False
                        MsgBox("Campo Arquivo RTF é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                        txtArquivoRTF_J801.Focus()
                    Else
                        ' The emptiness check trims, but the value is appended as typed, so
                        ' leading or trailing spaces remain in the field.
                        linhaArquivo &= "|" & txtArquivoRTF_J801.Text
                        ' The end-of-file indicator is read from a label rather than from an input
                        ' control.
                        linhaArquivo &= "|" & Trim(lblIndicadorFimArquivoRTF_J801.Text)

                        If gerarBlocoJ = True Then
                            totArquivoJ += 1
                            linhaArquivoGerado = linhaArquivo
                            GravaRegistro(CStr(cmbRegistro.SelectedItem), CStr(dtpAnoRef.Value.Year), Trim(txtVersaoArquivo.Text), linhaArquivoGerado)
                        End If
                    End If
                End If

            End If
            ' FIM BLOCO J801
            ' INÍCIO BLOCO J930
        ElseIf cmbRegistro.SelectedItem = "J930" Then
            linhaArquivo = CStr(cmbRegistro.SelectedItem)
            If Trim(txtNomeSignatario_J930.Text) = "" Then
                gerarBlocoJ = False
                MsgBox("Campo Nome Signatário é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                txtNomeSignatario_J930.Focus()
            Else
                linhaArquivo &= "|" & Trim(txtNomeSignatario_J930.Text)
                If Trim(txtCpfCnpj_J930.Text) = "" Then
                    gerarBlocoJ = False
                    MsgBox("Campo CPF/CNPJ é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                    txtCpfCnpj_J930.Focus()
                Else
                    linhaArquivo &= "|" & Trim(txtCpfCnpj_J930.Text)
                    If Trim(cboQualificacao_J930.SelectedItem) = "" Then
                        gerarBlocoJ = False
                        MsgBox("Campo Qualificação é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                        cboQualificacao_J930.Focus()
                    Else
                        linhaArquivo &= "|" & Trim(cboQualificacao_J930.SelectedItem)
                        If Trim(txtCodQualifAssinante_J930.Text) = "" Then
                            gerarBlocoJ = False
                            MsgBox("Campo Cód. Qualif. Assinante é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                            txtCodQualifAssinante_J930.Focus()
                        Else
                            linhaArquivo &= "|" & Trim(txtCodQualifAssinante_J930.Text)
                            linhaArquivo &= "|" & Trim(txtNumInscrCRC_J930.Text)
                            linhaArquivo &= "|" & Trim(txtEmail_J930.Text)
                            linhaArquivo &= "|" & Trim(txtTelefone_J930.Text)

                            ' Qualifier code 900 makes UF CRC, sequence number and CRC validity
                            ' date mandatory. Any other code writes the UF as selected and leaves
                            ' the last two fields blank.
                            If Trim(txtCodQualifAssinante_J930.Text) = "900" Then
                                If String.IsNullOrEmpty(CStr(cboUFCRC_J930.SelectedItem)) Then
                                    gerarBlocoJ = False
                                    MsgBox("Campo UF CRC é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                                    cboUFCRC_J930.Focus()
                                    ' Exit Sub stops here so that only one warning appears.
                                    ' Without it, the flow would go on to the Ind. Respon. Legal
                                    ' check and could show a second message for the same attempt.
                                    Exit Sub
                                Else
                                    linhaArquivo &= "|" & Trim(cboUFCRC_J930.SelectedItem)
                                    If Trim(txtNumSeqCRC_J930.Text) = "" Then
                                        gerarBlocoJ = False
                                        MsgBox("Campo Num Seq. CRC é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                                        txtNumSeqCRC_J930.Focus()
                                        Exit Sub
                                    Else
                                        linhaArquivo &= "|" & Trim(txtNumSeqCRC_J930.Text)
                                        ' The date is written as the text CStr produces for the
                                        ' picker's value, which follows the current culture's
                                        ' format.
                                        linhaArquivo &= "|" & CStr(dtpDataValCRC_J930.Value)
                                    End If
                                End If
                            Else
                                ' Writing the UF plus two empty slots keeps the field count equal
                                ' to the 900 path. In both paths, 11 fields follow the code: name,
                                ' CPF/CNPJ, qualification, qualifier code, CRC number, email,
                                ' phone, UF, sequence, date and Ind. Respon. Legal.
                                linhaArquivo &= "|" & Trim(cboUFCRC_J930.SelectedItem)
                                linhaArquivo &= "|"
                                linhaArquivo &= "|"
                            End If
                            ' With no selection, SelectedItem is Nothing, so CStr returns Nothing
                            ' and IsNullOrEmpty reports it as missing.
                            If String.IsNullOrEmpty(CStr(cboIndResponLegal_J930.SelectedItem)) Then
                                gerarBlocoJ = False
                                MsgBox("Campo Ind. Respon. Legal é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                                cboIndResponLegal_J930.Focus()
                            Else
                                linhaArquivo &= "|" & Trim(cboIndResponLegal_J930.SelectedItem)
                                ' This check is what keeps a record from being written if the
                                ' code-900 branch ever cleared the flag without exiting.
                                If gerarBlocoJ = True Then
                                    totArquivoJ += 1
                                    linhaArquivoGerado = linhaArquivo
                                    GravaRegistro(CStr(cmbRegistro.SelectedItem), CStr(dtpAnoRef.Value.Year), Trim(txtVersaoArquivo.Text), linhaArquivoGerado)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
            ' FIM BLOCO J930
            ' INÍCIO BLOCO J932
        ElseIf cmbRegistro.SelectedItem = "J932" Then
            linhaArquivo = CStr(cmbRegistro.SelectedItem)
            If Trim(txtNomeSignatario_J932.Text) = "" Then
                gerarBlocoJ = False
                MsgBox("Campo Nome Signatário é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                txtNomeSignatario_J932.Focus()
            Else
                linhaArquivo &= "|" & Trim(txtNomeSignatario_J932.Text)
                If Trim(txtCpfCnpj_J932.Text) = "" Then
                    gerarBlocoJ = False
                    MsgBox("Campo CPF/CNPJ é obrigatório.", MsgBoxStyle.Exclamation, "Atenção")
                    txtCpfCnpj_J932.Focus()
                Else
                    linhaArquivo &= "|" & Trim(txtCpfCnpj_J932.Text)
                    ' For J932, only name and CPF/CNPJ are required. Every other field is appended
                    ' as entered, and qualification is read as free text here instead of from a
                    ' combo box.
                    linhaArquivo &= "|" & Trim(txtQualificacao_J932.Text)
                    linhaArquivo &= "|" & Trim(txtCodQualifAssinante_J932.Text)
                    linhaArquivo &= "|" & Trim(txtNumInscrCRC_J932.Text)
                    linhaArquivo &= "|" & Trim(txtEmail_J932.Text)
                    linhaArquivo &= "|" & Trim(txtTelefone_J932.Text)
                    linhaArquivo &= "|" & Trim(cboUFCRC_J932.SelectedItem)
                    linhaArquivo &= "|" & Trim(txtNumSeqCRC_J932.Text)
                    ' The validity date is always written for J932, whatever the qualifier code,
                    ' so this record never has a blank date slot.
                    linhaArquivo &= "|" & CStr(dtpDataValCRC_J932.Value)
                    If gerarBlocoJ = True Then
                        totArquivoJ += 1
                        linhaArquivoGerado = linhaArquivo
                        GravaRegistro(CStr(cmbRegistro.SelectedItem), CStr(dtpAnoRef.Value.Year), Trim(txtVersaoArquivo.Text), linhaArquivoGerado)
                    End If
                End If
            End If
            ' FIM BLOCO J932
        End If
    End Sub

#End Region

End Class
