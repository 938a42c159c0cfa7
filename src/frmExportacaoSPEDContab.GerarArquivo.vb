Imports System.IO
Imports Modulos
Imports ADODB

Partial Public Class frmExportacaoSPEDContab
    Inherits System.Windows.Forms.Form

#Region " Variáveis de parâmetro "
    'Verifica se é para gerar o bloco 0 
    'Verifica se é para gerar o bloco I 
    'Verifica se é para gerar o bloco J 
    'Verifica se é para gerar o bloco M 
    'Verifica se é para gerar o bloco 9 

    'Guarda a linha que será gerada 
    'Variável que manipula o arquivo de texto 

    'Nome do arquivo gerado 
    'Caminho do arquivo gerado 

    'Controle de linha 

    'Guarda se teve falha para poder validar 
#End Region

    Private Sub GerarArquivo()

        Dim sSQL As String = ""
        ' These counters are form-level fields, so they are zeroed on every run; Bloco0's 0990
        ' register is derived from pintQtdlinhasBloco0, and a stale value would corrupt it.
        pintQtdlinhasBloco0 = 0
        pintQtdlinhasBlocoI = 0
        pintQtdlinhasBlocoJ = 0
        pintQtdlinhasBlocoM = 0
        pintQtdlinhasBloco9 = 0
        ' Clears the validation state left over from any previous run before the new file is
        ' built.
        pErrosI050 = False
        pErrosI051 = False
        pContasSemReceita = ""

        'Verifica se o caminho esta informado
        If InformaCaminhoArquivo() = False Then Return

        'Limpa tabela temporary 
        sSQL = "CREATE TEMPORARY TABLE IF NOT EXISTS `tmp_registro` ("
        ' id holds a register code of up to 5 characters, such as "0000", and qtdade holds an
        ' integer count.
        sSQL = sSQL & " `id` varchar(5) NOT NULL,"
        sSQL = sSQL & " `qtdade` int(11) NOT NULL)"
        ' A MySQL temporary table lives for the whole connection session, so IF NOT EXISTS reuses
        ' it on later runs.
        classMySQL.Executar(sSQL, True, True, 0)

        ' Because the table can survive from an earlier run, its rows are deleted so counts do not
        ' accumulate.
        sSQL = "DELETE FROM tmp_registro"
        classMySQL.Executar(sSQL, True, True, 0)

        ' False overwrites any existing file, and the output is UTF-16 text because of
        ' Encoding.Unicode.
        arquivo = New StreamWriter(caminhoArquivo & "\" & nomeArquivo, False, System.Text.Encoding.Unicode)

        ' The blocks write sequentially to one stream, so this call order is the order of the
        ' blocks in the file.
        If gerarBloco0 = True Then Call Bloco0()
        If gerarBlocoI = True Then Call BlocoI()
        If gerarBlocoJ = True Then Call BlocoJ()
        If gerarBlocoM = True Then Call BlocoM()
        If gerarBloco9 = True Then Call Bloco9()

        ' Closing flushes the buffered text, so the file on disk is complete before it is passed
        ' by path below.
        arquivo.Close()

        ' Passes the "[QTDE_TOTAL_LINHA]" tag, the count returned for an empty register id, and
        ' the full file path.
        GravarConfigArquivo("[QTDE_TOTAL_LINHA]", RetornaQtdLinhaRegistro(""), (caminhoArquivo & "\" & nomeArquivo))

        If gerarBlocoI = True Then
            ValidaBlocos("I050")
            ValidaBlocos("I051")
        End If

        MsgBox("Fim do processamento. " & vbCrLf & vbCrLf & "Arquivo Gerado: " & caminhoArquivo & "\" & nomeArquivo, MsgBoxStyle.Information, classPrincipal.pstrSistema)

    End Sub

#Region "Bloco0"
    ''' <summary>
    ''' IIf evaluates both arguments, so every BuscarDadosEmpresa fallback in this routine runs even
    ''' when the form field is filled. A date whose year is 1 is the unset Date value and falls back
    ''' to this form's pickers; ddMMyyyy turns 31 Jan 2023 into "31012023".
    ''' </summary>
    Private Sub Bloco0()

        'Limpa o layout 
        lstrLayout = "|0000"
        'Tipo do livro - 006 
        lstrLayout &= "|" & IIf(pTipoArquivo = "FCONT", "LALU", "LECD")
        'Data inicial da escrituração - 007 
        lstrLayout &= "|" & IIf(frmExportacaoECD.dtpDataIni_0000.Value.Year <> 1, Format(frmExportacaoECD.dtpDataIni_0000.Value, "ddMMyyyy"), Format(dtpDataInicial.Value, "ddMMyyyy"))


        'Data final da escrituração
        lstrLayout &= "|" & IIf(frmExportacaoECD.dtpDataFim_0000.Value.Year <> 1, Format(frmExportacaoECD.dtpDataFim_0000.Value, "ddMMyyyy"), Format(dtpDataFinal.Value, "ddMMyyyy"))
        'Nome empresarial 008
        lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtNomeContador_0000.Text), BuscarDadosEmpresa("razao_social"), Trim(frmExportacaoECD.txtNomeContador_0000.Text))
        'CNPJ 009
        lstrLayout &= "|" & IIf(String.IsNullOrEmpty(classPrincipal.RetirarCaracter(Trim(frmExportacaoECD.txtCNPJContador_0000.Text), "/.-")), classPrincipal.RetirarCaracter(BuscarDadosEmpresa("cnpj"), "/.-"), (classPrincipal.RetirarCaracter(Trim(frmExportacaoECD.txtCNPJContador_0000.Text), "/.-")))
        'UF 010
        lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.cboUF_0000.SelectedItem), BuscarDadosEmpresa("uf"), Trim(frmExportacaoECD.cboUF_0000.SelectedItem))
        'IE 011
        lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtIE_0000.Text), classPrincipal.RetirarCaracter(BuscarDadosEmpresa("inscricao_estadual"), "/.-"), Trim(classPrincipal.RetirarCaracter(frmExportacaoECD.txtIE_0000.Text, "/.-")))
        'COD_MUN 012
        lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtCodMunicip_0000.Text), classPrincipal.RetirarCaracter(BuscarDadosEmpresa("cod_cidade"), "/.-"), Trim(classPrincipal.RetirarCaracter(frmExportacaoECD.txtCodMunicip_0000.Text, "/.-")))
        'IM 013
        lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtInscMunicip_0000.Text), classPrincipal.RetirarCaracter(BuscarDadosEmpresa("inscricao_municipal"), "/.-"), Trim(classPrincipal.RetirarCaracter(frmExportacaoECD.txtInscMunicip_0000.Text, "/.-")))

        'IND_SIT_ESP 014
        If pTipoArquivo = "FCONT" Then
            ' FCONT ends register 0000 with an empty field, a fixed "0" and the closing pipe, and
            ' skips all the fields below.
            lstrLayout = lstrLayout & "||0|"
        Else
            ' Left(…, 1) keeps only the first character of the selected combo item as the field
            ' value; no selection gives an empty field.
            lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.cboIndSitEspec_0000.SelectedItem), "", Microsoft.VisualBasic.Left(Trim(frmExportacaoECD.cboIndSitEspec_0000.SelectedItem), 1))
            'IND_SIT_INI_PER 015
            lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.cboIndSitPer_0000.SelectedItem), "0", Microsoft.VisualBasic.Left(Trim(frmExportacaoECD.cboIndSitPer_0000.SelectedItem), 1))

            'IND_NIRE 016
            lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.cboIndNIRE_0000.SelectedItem), "1", Microsoft.VisualBasic.Left(Trim(frmExportacaoECD.cboIndNIRE_0000.SelectedItem), 1))


            'IND_FIN_ESCRIT 017
            lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.cboIndFinEscrit_0000.SelectedItem), "0", Microsoft.VisualBasic.Left(Trim(frmExportacaoECD.cboIndFinEscrit_0000.SelectedItem), 1))

            'HASHCODE ECD ANTERIOR (SPED CONTÁBIL) 018
            lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtHashEscrit_0000.Text), "", Trim(frmExportacaoECD.txtHashEscrit_0000.Text))
            'IND_GRANDE_PORTE 0
            lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.cmbIndGrdPorte_0000.SelectedItem), "0", Microsoft.VisualBasic.Left(Trim(frmExportacaoECD.cmbIndGrdPorte_0000.SelectedItem), 1))
            'TIPO_ESCRIT 0
            lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.cmbIndTipoECD_0000.SelectedItem), "0", Microsoft.VisualBasic.Left(Trim(frmExportacaoECD.cmbIndTipoECD_0000.SelectedItem), 1))

            'CNPJ 0
            lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtCNPJSCP_0000.Text), classPrincipal.RetirarCaracter(BuscarDadosEmpresa("cnpj"), "/.-"), Trim(classPrincipal.RetirarCaracter(frmExportacaoECD.txtCNPJSCP_0000.Text, "/.-")))


            'IDENTIFICAÇÃO DE MOEDA NO LIVRO 0
            lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.cboIdentMoedaFunc_0000.SelectedItem), "N", Microsoft.VisualBasic.Left(Trim(frmExportacaoECD.cboIdentMoedaFunc_0000.SelectedItem), 1))

            'IND_ESC_CONS
            lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.cboIND_ESC_CONS_0000.SelectedItem), "N", Microsoft.VisualBasic.Left(Trim(frmExportacaoECD.cboIND_ESC_CONS_0000.SelectedItem), 1))
            ' This pipe separates the fields, which is why the next value in either branch is
            ' appended without a leading pipe.
            lstrLayout &= "|"


            ' For version "8.00", the three trailing fields are fixed at 0, 0 and 1 instead of
            ' being read from the combos.
            If pVersaoArquivo = "8.00" Then
                lstrLayout &= "0|0|1|"
            Else
                'IND_CENTRALIZADA
                lstrLayout &= IIf(String.IsNullOrEmpty(frmExportacaoECD.cboIND_CENTRALIZADA_0000.SelectedItem), "0", Microsoft.VisualBasic.Left(Trim(frmExportacaoECD.cboIND_CENTRALIZADA_0000.SelectedItem), 1))
                'IND_MUDANC_PC
                lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.cboIND_MUDANC_PC_0000.SelectedItem), "0", Microsoft.VisualBasic.Left(Trim(frmExportacaoECD.cboIND_MUDANC_PC_0000.SelectedItem), 1))
                'COD_PLAN_REF
                lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.cboCOD_PLAN_REF_0000.SelectedItem), "1", Microsoft.VisualBasic.Trim(Microsoft.VisualBasic.Left(Trim(frmExportacaoECD.cboCOD_PLAN_REF_0000.SelectedItem), 2)))
                ' Terminates the register with its closing pipe.
                lstrLayout &= "|"
            End If
        End If

        'Adiciona registro na temporary 
        AdicionaLinhaRegistro("0000")

        ' Each register is one line; the block's line counter is incremented right after the
        ' write.
        arquivo.WriteLine(lstrLayout)
        pintQtdlinhasBloco0 += 1

        ' 0001, 0007 and 0990 are written only for "SPED". Any pTipoArquivo other than "FCONT" or
        ' "SPED" gets the full 0000 field set but none of these registers.
        If pTipoArquivo = "SPED" Then

            lstrLayout = "|0001"
            ' With no selection, the indicator defaults to "0".
            lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.cboIndMovimento_0001.SelectedItem), "0", Microsoft.VisualBasic.Left(Trim(frmExportacaoECD.cboIndMovimento_0001.SelectedItem), 1)) & "|"
            AdicionaLinhaRegistro("0001")
            arquivo.WriteLine(lstrLayout)
            pintQtdlinhasBloco0 += 1

            lstrLayout = "|0007"
            ' Keeps the first two characters of the selected item, with the company UF as the
            ' fallback.
            lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.cboCodInstResp_0007.SelectedItem), BuscarDadosEmpresa("uf"), Microsoft.VisualBasic.Left(Trim(frmExportacaoECD.cboCodInstResp_0007.SelectedItem), 2))
            ' The "/", "." and "-" characters are stripped, and an empty text box leaves the field
            ' empty.
            lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtCodInsc_0007.Text), "", Trim(classPrincipal.RetirarCaracter(frmExportacaoECD.txtCodInsc_0007.Text, "/.-")))
            lstrLayout &= "|"
            AdicionaLinhaRegistro("0007")
            arquivo.WriteLine(lstrLayout)
            pintQtdlinhasBloco0 += 1

            lstrLayout = "|0990"
            ' + binds tighter than &, so the number is added before concatenation; after 0000,
            ' 0001 and 0007 the counter is 3, and the register reports 4, which includes 0990
            ' itself.
            lstrLayout &= "|" & pintQtdlinhasBloco0 + 1
            lstrLayout &= "|"
            AdicionaLinhaRegistro("0990")
            arquivo.WriteLine(lstrLayout)
            ' The counter ends at 4, matching the value just written into 0990.
            pintQtdlinhasBloco0 += 1

        End If
    End Sub

#End Region

End Class
