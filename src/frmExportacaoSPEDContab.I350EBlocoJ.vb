' Writes the closing records of Bloco I (I350/I355 result balances and the I990 count) and all of
' Bloco J of a SPED accounting export to the open arquivo writer. Each record writer builds a
' pipe-delimited line in the shared lstrLayout. It then registers the line through
' AdicionaLinhaRegistro, writes it, and adds one to the block's line counter, pintQtdlinhasBlocoI
' or pintQtdlinhasBlocoJ. Balances are read from the bmp_s table through classMySQL. Bloco J
' fields come from controls on frmExportacaoECD and from stored J930/J932 rows in arquivos_ecd,
' and BlocoJ fixes the record order and ends with RegistroJ990.
Imports System.IO
Imports Modulos

Imports System.Math
Imports ADODB

Partial Public Class frmExportacaoSPEDContab
    Inherits System.Windows.Forms.Form

#Region "Bloco I - Escrituração Contábil Digital"

#Region "Trimestre"

#Region "Bloco I"

    ''' <summary>
    ''' Each pass writes one I350 header and then one I355 line per matching account, read from
    ''' bmp_s in account order. A pass with no matching rows writes nothing, not even the I350
    ''' header.
    ''' </summary>
    Private Sub GerarArquivoI350_I355()
        Dim strSQL As String = ""
        Dim rst_contasEsc As New Recordset
        Dim rst As New Recordset
        Dim decTotalSaldoAtualCT As Double = 0
        Dim decTotalDebitos As Double = 0, decTotalCreditos As Double = 0
        Dim decSaldoAtualEscriturador As Double = 0, decSaldoDebitoEscriturador As Double = 0, decSaldoCreditoEscriturador As Double = 0
        Dim dataRef As Date, strCTAtuaisEscriturador As String = ""
        Dim varG As Double = 0
        Dim numTrimestre As Integer = 1
        ' Index 1 runs four quarterly passes and every other index runs one pass. Any index other
        ' than 0 still takes the quarterly date branch below.
        If cmbApuracao.SelectedIndex = 1 Then ' Fim-mes
            numTrimestre = 4
        End If

        ' The transaction is opened once before the loop, but COMMIT runs at the end of every
        ' pass, so the later quarterly passes run after the first commit.
        Call classMySQL.Executar("START TRANSACTION;", True, True, 0)

        For tr As Integer = 1 To numTrimestre

            ' definir a data
            If cmbApuracao.SelectedIndex = 0 Then ' Fim anual
                dataRef = dtpDataFinal.Value
                ' varG is a Double, so the string formed by the year and "13" is converted to a
                ' number. For example, 2023 gives 202313, which is then concatenated back into the
                ' anomes filter.
                varG = Year(dtpDataFinal.Value) & "13"
                ' montar a consulta
                strSQL = "SELECT css.* FROM bmp_s css"
            Else ' Fim-mes
                ' The quarter end is the start date plus 3*tr months minus one day, as I150 and
                ' M030 count them. For example, a start of 01/01/2023 with tr 1 gives 31/03/2023.
                dataRef = CDate(dtpDataInicial.Text).AddMonths(3 * (tr - 1))
                dataRef = dataRef.AddMonths(2)
                dataRef = dataRef.AddMonths(1).AddDays(-1)
                ' The balances of the month that closes the quarter; the last quarter's are the
                ' year's before closing (yyyy13), as the annual branch reads them.
                varG = Format(dataRef, "yyyyMM")

                ' montar a consulta
                If tr = numTrimestre Then ' Ultimo trimestre
                    varG = Year(dataRef) & "13"
                    strSQL = "SELECT css.* FROM bmp_s css"
                Else
                    strSQL = "SELECT css.* FROM bmp_s css"
                End If
            End If
            ' Only accounts whose formatted code is greater than 6000, at grau 7, and with at
            ' least one of the four balance columns nonzero are exported.
            strSQL &= " WHERE css.conta_formatada > 6000 and (saldo_anterior<>0 or debito<>0 or credito<>0 or saldo_atual<>0) and grau=7"
            strSQL &= " AND anomes = '" & varG & "'"
            strSQL &= " ORDER BY conta_formatada"
            Call classMySQL.Consultar(strSQL, rst_contasEsc, True, True)

            ' The I350 date is the period end computed above: the final date for an annual run, or
            ' the quarter end for each quarterly pass.
            If rst_contasEsc.RecordCount > 0 Then
                lstrLayout = "|I350"
                lstrLayout &= "|" & Format(dataRef, "ddMMyyyy")
                lstrLayout &= "|"
                Call AdicionaLinhaRegistro("I350")
                arquivo.WriteLine(lstrLayout)
                pintQtdlinhasBlocoI += 1
                pstrMsgImportacao = "(I350: Saldo das Contas de Resultado Antes do Encerramento)" & IIf(cmbApuracao.SelectedIndex = 1, " Trimestre: " & tr, "")
                Call AtualizarBarraProg(0, rst_contasEsc.RecordCount)
                While Not rst_contasEsc.EOF
                    decSaldoAtualEscriturador = classPrincipal.ValidarCampo(rst_contasEsc.Fields("saldo_atual"), "")
                    strCTAtuaisEscriturador = classPrincipal.ValidarCampo(rst_contasEsc.Fields("conta_formatada"), "")

                    ' The value field holds only the magnitude. The sign goes into the D/C field,
                    ' which reads saldo_atual again from the row.
                    If decSaldoAtualEscriturador < 0 Then
                        decSaldoAtualEscriturador *= -1
                    End If

                    ' The layout leaves an empty field between the account code and the value,
                    ' which gives |I355|code||value|indicator|.
                    lstrLayout = "|I355|" & strCTAtuaisEscriturador & "|"
                    lstrLayout &= "|" & FormatValorSped(decSaldoAtualEscriturador)
                    ' A zero or positive balance is marked D and a negative one C. For example,
                    ' -150.5 is written as 150.5 with C, and 0 is written with D.
                    lstrLayout &= "|" & IIf(classPrincipal.ValidarCampo(rst_contasEsc.Fields("saldo_atual"), "") >= 0, "D", "C") & "|"
                    Call AdicionaLinhaRegistro("I355")
                    arquivo.WriteLine(lstrLayout)
                    pintQtdlinhasBlocoI += 1
                    ' DoEvents keeps the form repainting and the progress bar advancing while the
                    ' rows are written.
                    Application.DoEvents()
                    Call AtualizarBarraProg(1, 0)


                    rst_contasEsc.MoveNext()
                End While
            End If
            ' The recordset is closed on every pass, even when it returned no rows, so the next
            ' Consultar call can reopen the same object.
            rst_contasEsc.Close()
            Call classMySQL.Executar("COMMIT;", True, True, 0)
        Next

    End Sub

    Private Function RegistroI990() As String
        pintQtdlinhasBlocoI += 1
        lstrLayout = "|I990"
        lstrLayout &= "|" & pintQtdlinhasBlocoI
        lstrLayout &= "|"
        Call AdicionaLinhaRegistro("I990")
        arquivo.WriteLine(lstrLayout)
        Return lstrLayout
    End Function

#End Region

#Region "Bloco J"

    ''' <summary>
    ''' J801 and J932 are added only when the selected item of the 0000 bookkeeping indicator starts
    ''' with "1". J930 and J932 lines are produced once for each stored arquivos_ecd row of the
    ''' reference year, file version and current user.
    ''' </summary>
    Private Sub BlocoJ()
        RegistroJ001() ' abertura de j100, 150, 210, 215
        RegistroJ100()
        RegistroJ150()
        RegistroJ210()
        RegistroJ215()
        RegistroJ800()

        If Strings.Left(Trim(frmExportacaoECD.cboIndFinEscrit_0000.SelectedItem), 1) = "1" Then ' 1 - Escrituração no regime de COMPETÊNCIA
            RegistroJ801()
        End If


        RegistroJ900()

        Dim strSQL As String = "", rst_doc As New Recordset, strValores As String, strIdRegistro As String
        strSQL = " SELECT * FROM arquivos_ecd  "
        strSQL &= "WHERE cod_registro = 'J930' "
        strSQL &= "AND anoref = '" & dtpAnoRef.Value.Year & "' "
        ' Backslashes and single quotes in the version text are doubled before the text is placed
        ' inside the SQL literal.
        strSQL &= "AND versao_arq = '" & Trim(txtVersaoArquivo.Text).Replace("\", "\\").Replace("'", "''") & "' "
        strSQL &= "AND id_usuario = '" & classPrincipal.usuario.id & "' "
        If classMySQL.Consultar(strSQL, rst_doc, True, True) Then
            If rst_doc.RecordCount > 0 Then
                While Not rst_doc.EOF

                    ' The second element of layout_arquivo, split on "|", is joined with the row
                    ' id as "id - value" to select the record on frmExportacaoECD before
                    ' RegistroJ930 writes it. For example, id 7 with "a|b|c" gives "7 - b". A row
                    ' with fewer than two elements is skipped, and Exit For stops the loop after
                    ' the second element.
                    strIdRegistro = Trim(rst_doc.Fields("id").Value)
                    strValores = Trim(rst_doc.Fields("layout_arquivo").Value)
                    Dim valoresArray As String() = strValores.Split("|")
                    Dim indice As Integer = 1
                    For Each valor As String In valoresArray
                        If indice = 2 Then
                            frmExportacaoECD.ConsultaRegistro("J930", dtpAnoRef.Value.Year, Trim(txtVersaoArquivo.Text), Trim(strIdRegistro & " - " & valor))
                            RegistroJ930()
                            Exit For
                        End If
                        indice += 1
                    Next
                    rst_doc.MoveNext()
                End While
            End If
        End If
        ' rst_doc is closed here so that the J932 query below can reuse the same object.
        rst_doc.Close()
        'IND_FIN_ESC, informado 0000

        If Strings.Left(Trim(frmExportacaoECD.cboIndFinEscrit_0000.SelectedItem), 1) = "1" Then ' 1 - Escrituração no regime de COMPETÊNCIA
            ' This uses the same lookup and id pairing as J930, but only for J932 rows.
            strSQL = " SELECT * FROM arquivos_ecd  "
            strSQL &= "WHERE cod_registro = 'J932' "
            strSQL &= "AND anoref = '" & dtpAnoRef.Value.Year & "' "
            strSQL &= "AND versao_arq = '" & Trim(txtVersaoArquivo.Text).Replace("\", "\\").Replace("'", "''") & "' "
            strSQL &= "AND id_usuario = '" & classPrincipal.usuario.id & "' "
            If classMySQL.Consultar(strSQL, rst_doc, True, True) Then
                If rst_doc.RecordCount > 0 Then
                    While Not rst_doc.EOF

                        strIdRegistro = Trim(rst_doc.Fields("id").Value)
                        strValores = Trim(rst_doc.Fields("layout_arquivo").Value)
                        Dim valoresArray As String() = strValores.Split("|")
                        Dim indice As Integer = 1
                        For Each valor As String In valoresArray
                            If indice = 2 Then
                                frmExportacaoECD.ConsultaRegistro("J932", dtpAnoRef.Value.Year, Trim(txtVersaoArquivo.Text), Trim(strIdRegistro & " - " & valor))
                                RegistroJ932()
                                Exit For
                            End If
                            indice += 1
                        Next
                        rst_doc.MoveNext()
                    End While
                End If
            End If
            rst_doc.Close()
        End If

        ' J990 closes the block after every other J line has been counted.
        RegistroJ990()

    End Sub
    Private Function RegistroJ001() As String
        ' J001 opens the block with the indicator 0, and its line counts toward
        ' pintQtdlinhasBlocoJ.
        pintQtdlinhasBlocoJ += 1

        lstrLayout = "|J001"
        lstrLayout &= "|0"
        lstrLayout &= "|"
        Call AdicionaLinhaRegistro("J001")
        arquivo.WriteLine(lstrLayout)

        Return lstrLayout
    End Function
    Private Function RegistroJ800() As String
        pintQtdlinhasBlocoJ += 1

        lstrLayout = "|J800"
        ' An empty control is replaced by a default: type 099, description OUTROS, an empty hash,
        ' file name x and end marker J800FIM. From a selected type, only its first three
        ' characters are kept.
        lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.cboTipoDoc_J800.SelectedItem), "099", Strings.Left(Trim(frmExportacaoECD.cboTipoDoc_J800.SelectedItem), 3))
        lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtDescRTF_J800.Text), "OUTROS", Trim(frmExportacaoECD.txtDescRTF_J800.Text))
        lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtHashRTF_J800.Text), "", Trim(frmExportacaoECD.txtHashRTF_J800.Text))
        lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtArqRTF_J800.Text), "x", Trim(frmExportacaoECD.txtArqRTF_J800.Text)) ' x - isto é quando não é preenchido o campo no 0007
        lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtIndFimRTF_J800.Text), "J800FIM", Trim(frmExportacaoECD.txtIndFimRTF_J800.Text))
        lstrLayout &= "|"
        Call AdicionaLinhaRegistro("J800")
        arquivo.WriteLine(lstrLayout)

        Return lstrLayout
    End Function
    Private Function RegistroJ801() As String
        pintQtdlinhasBlocoJ += 1

        lstrLayout = "|J801"
        ' Unlike in J800, an empty type, description, substitution motive or hash stays an empty
        ' field. Only the file name falls back to x, and the end marker, read from a label, falls
        ' back to J801FIM.
        lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.cboTipoDocumento_J801.SelectedItem), "", Strings.Left(Trim(frmExportacaoECD.cboTipoDocumento_J801.SelectedItem), 3))
        lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtDescrArqRTF_J801.Text), "", Trim(frmExportacaoECD.txtDescrArqRTF_J801.Text))
        lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.cboCodMotivoSubs_J801.SelectedItem), "", Strings.Left(Trim(frmExportacaoECD.cboCodMotivoSubs_J801.SelectedItem), 3))
        lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtHashArquivoRTF_J801.Text), "", Trim(frmExportacaoECD.txtHashArquivoRTF_J801.Text))
        lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.txtArquivoRTF_J801.Text), "x", Trim(frmExportacaoECD.txtArquivoRTF_J801.Text)) ' x - isto é quando não é preenchido o campo no 0007
        lstrLayout &= "|" & IIf(String.IsNullOrEmpty(frmExportacaoECD.lblIndicadorFimArquivoRTF_J801.Text), "J801FIM", Trim(frmExportacaoECD.lblIndicadorFimArquivoRTF_J801.Text))
        lstrLayout &= "|"
        Call AdicionaLinhaRegistro("J801")
        arquivo.WriteLine(lstrLayout)

        Return lstrLayout
    End Function

    Private Function RegistroJ005() As String
        ' The record is written only when pTipoArquivo is "SPED". Otherwise nothing is written,
        ' the counter is not changed, and the function returns whatever lstrLayout already held.
        If pTipoArquivo = "SPED" Then
            pintQtdlinhasBlocoJ += 1

            lstrLayout = "|J005"
            ' For example, a start of 01/01/2023 and an end of 31/12/2023 give
            ' |J005|01012023|31122023|1||, with one empty field after the 1.
            lstrLayout &= "|" & Format(CDate(dtpDataInicial.Text), "ddMMyyyy")
            lstrLayout &= "|" & Format(CDate(dtpDataFinal.Text), "ddMMyyyy")
            lstrLayout &= "|" & "1"
            lstrLayout &= "|"
            lstrLayout &= "|"
            Call AdicionaLinhaRegistro("J005")
            arquivo.WriteLine(lstrLayout)
        End If

        Return lstrLayout
    End Function

#End Region

#End Region

#End Region

End Class
