' Builds the J930 records of an ECD export, which identify the signatories of the bookkeeping, and
' writes each one to the open output file. The values come from the J930 fields on
' frmExportacaoECD, and this form's director fields, accountant fields and company data fill any
' field left empty. A qualification code of exactly 900 after trimming takes the accountant path,
' and any other code takes the director path. pTipoArquivo and pVersaoArquivo decide which
' trailing fields follow. Each line is built in the shared lstrLayout, passed to
' AdicionaLinhaRegistro("J930"), written with arquivo.WriteLine and counted in
' pintQtdlinhasBlocoJ.
Imports Modulos.classPrincipal

Partial Public Class frmExportacaoSPEDContab
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Bloco J - Demonstrações Contábeis
    ''' Registro J930: Identificação dos Signatários da Escrituração
    ''' Este registro trará as identificações e qualificações dos signatários da escrituração, inclusive 
    ''' do contabilista (segundo códigos estabelecidos pelo Ministério do Trabalho e Emprego, constantes 
    ''' do anexo X do Manual de Orientação do Leiaute da ECD).
    ''' </summary>
    Private Function RegistroJ930() As String
        ' The qualification combo holds "text:code" items, and only the part after the first colon
        ' is used, so "A:B" gives "B". A null selection becomes "" through CStr(...) & "", which
        ' has no colon, so the code is empty.
        Dim codigoQualifAssinante() As String = (CStr(frmExportacaoECD.cboQualificacao_J930.SelectedItem) & "").Split(":")
        ' An item with more than one colon still gives only the second piece, so "A:B:C" yields
        ' "B".
        Dim codQualifAssinante As String = If(codigoQualifAssinante.Length > 1, codigoQualifAssinante(1), "")

        ' The text is trimmed only here, so " 900 " goes to the accountant path. An empty code
        ' goes to the director path, and the code field later becomes "203".
        If Trim(frmExportacaoECD.txtCodQualifAssinante_J930.Text) <> "900" Then
            lstrLayout = "|J930"
            ' IsNullOrEmpty tests the untrimmed text. A name made only of spaces skips the
            ' director fallback and writes an empty field.
            lstrLayout += "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtNomeSignatario_J930.Text), Trim(txtNomeDiretor.Text), Trim(frmExportacaoECD.txtNomeSignatario_J930.Text))
            lstrLayout += "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtCpfCnpj_J930.Text), Trim(txtCpfDiretor.Text), Trim(frmExportacaoECD.txtCpfCnpj_J930.Text))
            ' With no selection the field is empty. Otherwise it holds the part after the colon
            ' found above.
            lstrLayout += "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.cboQualificacao_J930.SelectedItem), "", Trim(codQualifAssinante))
            lstrLayout += "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtCodQualifAssinante_J930.Text), "203", Trim(frmExportacaoECD.txtCodQualifAssinante_J930.Text))
            lstrLayout += "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtNumInscrCRC_J930.Text), "", Trim(frmExportacaoECD.txtNumInscrCRC_J930.Text))
            lstrLayout += "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtEmail_J930.Text), "", Trim(frmExportacaoECD.txtEmail_J930.Text))

            ' Non-SPED files take the else branch and end the line after the email field.
            If pTipoArquivo = "SPED" Then
                ' The typed phone or, when it is empty, the company phone from
                ' BuscarDadosEmpresa("fone") is passed to RetirarCaracter with the set "()-. ".
                lstrLayout += "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtTelefone_J930.Text), RetirarCaracter(BuscarDadosEmpresa("fone"), "()-. "), RetirarCaracter(Trim(frmExportacaoECD.txtTelefone_J930.Text), "()-. "))
                ' Every version branch adds four fields after the phone and a closing pipe, so
                ' columns line up across versions. For example, "|SC||||" gives SC and three empty
                ' fields.
                If pVersaoArquivo = "2.00" Then
                    lstrLayout += "|SC"
                    lstrLayout += "|"
                    lstrLayout += "|"
                    lstrLayout += "|"
                    lstrLayout += "|"
                ElseIf pVersaoArquivo = "3.00" Then
                    lstrLayout += "|SC"
                    lstrLayout += "|"
                    lstrLayout += "|"
                    lstrLayout += "|"
                    lstrLayout += "|"
                ElseIf pVersaoArquivo = "5.00" Then
                    ' Versions 5.00 to 8.00 write the company UF, two empty fields and the
                    ' indicator N.
                    lstrLayout += "|" + BuscarDadosEmpresa("uf")
                    lstrLayout += "|"
                    lstrLayout += "|"
                    lstrLayout += "|N|"
                ElseIf pVersaoArquivo = "6.00" Then
                    lstrLayout += "|" + BuscarDadosEmpresa("uf")
                    lstrLayout += "|"
                    lstrLayout += "|"
                    lstrLayout += "|N|"
                ElseIf pVersaoArquivo = "7.00" Then
                    lstrLayout += "|" + BuscarDadosEmpresa("uf")
                    lstrLayout += "|"
                    lstrLayout += "|"
                    lstrLayout += "|N|"
                ElseIf pVersaoArquivo = "8.00" Then
                    lstrLayout += "|" + BuscarDadosEmpresa("uf")
                    lstrLayout += "|"
                    lstrLayout += "|"
                    lstrLayout += "|N|"
                Else
                    ' Any version not listed reads the CRC UF, sequence number, validity date and
                    ' legal-responsibility indicator from the screen.
                    lstrLayout += "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.cboUFCRC_J930.SelectedItem), "", Trim(frmExportacaoECD.cboUFCRC_J930.SelectedItem))
                    lstrLayout += "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtNumSeqCRC_J930.Text), "", Trim(frmExportacaoECD.txtNumSeqCRC_J930.Text))
                    ' This test compares the untrimmed text with "900", unlike the branch test, so
                    ' a padded " 900 " would still write the date here.
                    lstrLayout += "|" & IIf(frmExportacaoECD.txtCodQualifAssinante_J930.Text <> "900", "", Format(frmExportacaoECD.dtpDataValCRC_J930.Value, "ddMMyyyy"))
                    ' Only the first character of the selected item is kept, so an item starting
                    ' with "S" writes "S". No selection defaults to "N" for the director.
                    lstrLayout += "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.cboIndResponLegal_J930.SelectedItem), "N", Microsoft.VisualBasic.Left(Trim(frmExportacaoECD.cboIndResponLegal_J930.SelectedItem), 1))
                    lstrLayout += "|"
                End If
            Else
                lstrLayout += "|"

            End If

            ' The line is registered under J930 before it is written. The Block J counter then
            ' rises by one for each line written.
            AdicionaLinhaRegistro("J930")
            arquivo.WriteLine(lstrLayout)

            pintQtdlinhasBlocoJ += 1
        Else
            codigoQualifAssinante = (CStr(frmExportacaoECD.cboQualificacao_J930.SelectedItem) & "").Split(":")
            codQualifAssinante = If(codigoQualifAssinante.Length > 1, codigoQualifAssinante(1), "")

            lstrLayout = "|J930"
            ' On the accountant path, the name, CPF and CRC fall back to this form's accountant
            ' fields rather than the director's.
            lstrLayout += "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtNomeSignatario_J930.Text), Trim(txtNomeContador.Text), Trim(frmExportacaoECD.txtNomeSignatario_J930.Text))
            lstrLayout += "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtCpfCnpj_J930.Text), Trim(txtCpfContador.Text), Trim(frmExportacaoECD.txtCpfCnpj_J930.Text))
            ' With no qualification selected, the literal CONTADOR is written instead of a code.
            lstrLayout += "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.cboQualificacao_J930.SelectedItem), "CONTADOR", Trim(codQualifAssinante))
            'Se o contador for Sr(a) foi preenchidono cadastro da empresa, enviar somente o código dela, se não, enviar o Texto CONTADOR
            lstrLayout += "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtCodQualifAssinante_J930.Text), "900", Trim(frmExportacaoECD.txtCodQualifAssinante_J930.Text))
            ' The email is only appended inside the SPED branch, so non-SPED accountant lines end
            ' right after the CRC field.
            lstrLayout += "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtNumInscrCRC_J930.Text), Trim(txtCrcContador.Text), Trim(frmExportacaoECD.txtNumInscrCRC_J930.Text))

            If pTipoArquivo = "SPED" Then

                lstrLayout += "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtEmail_J930.Text), Trim(txtEmail.Text), Trim(frmExportacaoECD.txtEmail_J930.Text))

                If pVersaoArquivo = "2.00" Then
                    ' Versions 2.00 and 3.00 write a fixed telephone literal and SC instead of
                    ' company data.
                    lstrLayout += "|2199999999"
                    lstrLayout += "|SC"
                    lstrLayout += "|"
                    lstrLayout += "|"
                    lstrLayout += "|"
                ElseIf pVersaoArquivo = "3.00" Then
                    lstrLayout += "|2199999999"
                    lstrLayout += "|SC"
                    lstrLayout += "|"
                    lstrLayout += "|"
                    lstrLayout += "|"
                ElseIf pVersaoArquivo = "5.00" Or pVersaoArquivo = "6.00" Then
                    lstrLayout += "|" & RetirarCaracter(BuscarDadosEmpresa("fone"), "()-. ")
                    lstrLayout += "|" + BuscarDadosEmpresa("uf")
                    ' This joins the company UF, the four-digit year of dtpDataFinal and
                    ' txtNrControle with slashes. UF "SP" and control "45" give "SP/yyyy/45".
                    lstrLayout += "|" + BuscarDadosEmpresa("uf") & "/" & Format(dtpDataFinal.Value, "yyyy") & "/" & txtNrControle.Text
                    ' The "ddMMyyyy" format gives day, month and four-digit year with no
                    ' separators.
                    lstrLayout += "|" & Format(dtpValidadeCRC.Value, "ddMMyyyy")
                    lstrLayout += "|N|"
                ElseIf pVersaoArquivo = "7.00" Then
                    ' Version 7.00 writes the trimmed phone as typed and marks the accountant as
                    ' responsible with S.
                    lstrLayout += "|" & Trim(txtFone.Text)
                    lstrLayout += "|"
                    lstrLayout += "|"
                    lstrLayout += "|"
                    lstrLayout += "|S|"
                ElseIf pVersaoArquivo = "8.00" Then
                    lstrLayout += "|" & GetNumericFromString(txtFone.Text)
                    ' Version 8.00 takes the CRC UF from the first two characters of the
                    ' accountant CRC, so "SP123456" gives "SP".
                    lstrLayout += "|" & Microsoft.VisualBasic.Left(txtCrcContador.Text, 2)
                    lstrLayout += "|"
                    lstrLayout += "|" & Format(dtpValidadeCRC.Value, "ddMMyyyy")
                    lstrLayout += "|S|"
                Else
                    lstrLayout += "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtTelefone_J930.Text), Trim(Modulos.classPrincipal.GetNumericFromString(Trim(txtFone.Text))), Modulos.classPrincipal.GetNumericFromString(Trim(frmExportacaoECD.txtTelefone_J930.Text)))
                    lstrLayout += "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.cboUFCRC_J930.SelectedItem), "", Trim(frmExportacaoECD.cboUFCRC_J930.SelectedItem))
                    lstrLayout += "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtNumSeqCRC_J930.Text), Trim(txtCrcContador.Text), Trim(frmExportacaoECD.txtNumSeqCRC_J930.Text))
                    ' A date whose year is 1 is treated as not filled in. The date is also left
                    ' blank unless the untrimmed code equals "900".
                    lstrLayout += "|" & IIf(frmExportacaoECD.dtpDataValCRC_J930.Value.Year = 1 Or frmExportacaoECD.txtCodQualifAssinante_J930.Text <> "900", "", Format(frmExportacaoECD.dtpDataValCRC_J930.Value, "ddMMyyyy"))
                    ' Here an empty indicator defaults to "S", while the director path defaults to
                    ' "N".
                    lstrLayout += "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.cboIndResponLegal_J930.SelectedItem), "S", Microsoft.VisualBasic.Left(Trim(frmExportacaoECD.cboIndResponLegal_J930.SelectedItem), 1))
                    lstrLayout += "|"

                End If

            Else
                lstrLayout += "|"

            End If

            AdicionaLinhaRegistro("J930")
            arquivo.WriteLine(lstrLayout)

            pintQtdlinhasBlocoJ += 1
        End If

        'Registro apenas para estar batento com o EFD Contribuições, que estará apresentando o Nome do Contador e CNPJ do Cabeçalho
        If pVersaoArquivo = "5.00" Or pVersaoArquivo = "6.00" Then
            ' For versions 5.00 and 6.00 this extra line follows either signatory line, whatever
            ' the file type. It writes the company CNPJ passed to RetirarCaracter with ".-/",
            ' qualification code 001 and an empty CRC field.
            lstrLayout = "|J930"
            lstrLayout += "|" & txtNomeContador.Text
            lstrLayout += "|" & RetirarCaracter(BuscarDadosEmpresa("cnpj"), ".-/")
            lstrLayout += "|CONTADOR"
            lstrLayout += "|001"
            lstrLayout += "|"
            lstrLayout += "|" & txtEmail.Text
            lstrLayout += "|" & RetirarCaracter(BuscarDadosEmpresa("fone"), "()-. ")
            lstrLayout += "|"
            lstrLayout += "|"
            lstrLayout += "|"
            lstrLayout += "|S|"

            AdicionaLinhaRegistro("J930")
            arquivo.WriteLine(lstrLayout)

            pintQtdlinhasBlocoJ += 1
        End If

        ' Returns only the last line built, which is the extra accountant line for versions 5.00
        ' and 6.00. The lines themselves have already been written to the file.
        Return (lstrLayout)

    End Function

End Class
