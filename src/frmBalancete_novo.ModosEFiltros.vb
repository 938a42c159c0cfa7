Imports System.IO
Imports System.Xml
Imports Modulos

Partial Public Class frmBalancete_novo
    Inherits System.Windows.Forms.Form

#Region "Modos e filtros"

    ' Accumulated and annual are one mode at a time; each enables its own period.
    Private Sub chkAcumulado_CheckedChanged(sender As Object, e As EventArgs) Handles chkAcumulado.CheckedChanged
        dtpAcumuladoInicial.Enabled = chkAcumulado.Checked
        dtpAcumuladoFinal.Enabled = chkAcumulado.Checked
        ' Unchecking chkAnual here runs its handler, which disables the annual pickers. That
        ' handler clears chkAcumulado only when chkAnual becomes checked, so the two handlers
        ' never toggle each other back.
        If chkAcumulado.Checked Then chkAnual.Checked = False
    End Sub

    Private Sub chkAnual_CheckedChanged(sender As Object, e As EventArgs) Handles chkAnual.CheckedChanged
        dtpAnualInicio.Enabled = chkAnual.Checked
        dtpAnualFinal.Enabled = chkAnual.Checked
        If chkAnual.Checked Then chkAcumulado.Checked = False
    End Sub

    ' Only the "Normal" model offers the books and the period options.
    Private Sub cmbModelo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbModelo.SelectedIndexChanged
        ' Any other index, including -1 when nothing is selected, disables all three controls.
        grpTipoLancto.Enabled = (cmbModelo.SelectedIndex = 0)
        chkAcumulado.Enabled = (cmbModelo.SelectedIndex = 0)
        chkAnual.Enabled = (cmbModelo.SelectedIndex = 0)
    End Sub

    ' Reg x Soc x Fis is an export of the month only: no print and no period modes.
    Private Sub rbRegSocFis_CheckedChanged(sender As Object, e As EventArgs) Handles rbRegSocFis.CheckedChanged
        ' Unchecking here fires each mode's own handler, so their date pickers are disabled as
        ' well. When rbRegSocFis is cleared again, the modes are re-enabled but stay unchecked.
        If rbRegSocFis.Checked Then
            chkAcumulado.Checked = False
            chkAnual.Checked = False
        End If
        btImprimir.Enabled = Not rbRegSocFis.Checked
        chkAcumulado.Enabled = Not rbRegSocFis.Checked
        chkAnual.Enabled = Not rbRegSocFis.Checked
    End Sub

    ' The chosen book's letter; "" for Reg x Soc x Fis.
    Private Function TipoLivro() As String
        If rbRegulatorio.Checked Then Return "R"
        If rbSocietario.Checked Then Return "S"
        If rbFiscal.Checked Then Return "F"
        If rbFiscal2.Checked Then Return "2"
        ' An empty result makes ProcessarBMPAnual return silently and makes ExportarXML ask for a
        ' book.
        Return ""
    End Function

    ' " and grau IN (...)" from the ticked grades.
    Private Function FiltroGrau(Optional prefixo As String = "") As String
        ' Grade g maps to graus(g - 1). For example, grades 1 and 3 with prefixo "b." give " and
        ' b.grau IN (1,3)". With no grade ticked, "0" is written so the IN list is never empty.
        Dim graus = {chkGrau1, chkGrau2, chkGrau3, chkGrau4, chkGrau5, chkGrau6, chkGrau7}
        Dim marcados = Enumerable.Range(1, 7).Where(Function(g) graus(g - 1).Checked).Select(Function(g) CStr(g)).ToArray()
        Return " and " & prefixo & "grau IN (" & If(marcados.Length = 0, "0", String.Join(",", marcados)) & ")"
    End Function

    ' The account filter (range or list), as the other routines of this form build it.
    Private Function FiltroConta(Optional prefixo As String = "") As String
        ' Returning "" when the box is unticked lets callers append the result unconditionally.
        If Not chkConta.Checked Then Return ""
        Dim filtro = ""
        If rbFaixa.Checked Then
            ' Only the digits of the masked text are kept, so the mask format need not be toggled.
            ' For example, "1.1.2" becomes 112 and is compared with the dotless conta_formatada.
            Dim inicial = String.Concat(txtContaInicial.Text.Where(AddressOf Char.IsDigit))
            Dim final = String.Concat(txtContaFinal.Text.Where(AddressOf Char.IsDigit))
            If inicial <> "" Then filtro &= " and CAST(REPLACE(" & prefixo & "conta_formatada,'.','') AS UNSIGNED)>=" & inicial
            If final <> "" Then filtro &= " and CAST(REPLACE(" & prefixo & "conta_formatada,'.','') AS UNSIGNED)<=" & final
        ElseIf lvConta.Items.Count > 0 Then
            ' CLng makes each column-0 text numeric, so ids 10 and 25 give " and id_conta
            ' IN(10,25)". Unlike the list filter in ImprimirBMP, no parent prefixes are added.
            filtro = " and " & prefixo & "id_conta IN(" & String.Join(",", lvConta.Items.Cast(Of ListViewItem)().Select(Function(i) CStr(CLng(i.SubItems(0).Text)))) & ")"
        End If
        Return filtro
    End Function

#End Region

#Region "Anual, Reg x Soc x Fis e XML"

    ''' <summary>
    ''' The annual trial balance of the chosen book for dtpAnualInicio..dtpAnualFinal: per account,
    ''' the opening balance, each month's movement (deb_cred1..12, debit less credit) and the
    ''' closing balance. modo 1 prints it; modo 2 exports it (ExportarBMPAnual).
    ''' </summary>
    Private Sub ProcessarBMPAnual(modo As Integer)
        Dim tipo = TipoLivro()
        If tipo = "" Then Return
        ' Periods become yyyyMM integers so they compare numerically, for example 202401 to
        ' 202412.
        Dim inicio = CInt(Format(dtpAnualInicio.Value, "yyyyMM"))
        Dim fim = CInt(Format(dtpAnualFinal.Value, "yyyyMM"))
        If inicio > fim Then
            MsgBox("O período anual é inválido.", MsgBoxStyle.Exclamation, "Atenção")
            Return
        End If

        ' The open month is processed before it is read, as the other modes do.
        If intAnoMesAberto >= inicio And intAnoMesAberto <= fim Then
            ' Autocommit is off while the open month is processed, so its writes are committed
            ' together. The last statement in this block switches it back on.
            Executar("SET autocommit=0;", True, True, 0)
            ProcessarBalancete(tipo, intAnoMesAberto, pgb, False)
            Executar("COMMIT;", True, True, 0)
            Executar("SET autocommit=1;", True, True, 0)
        End If

        ' Builds twelve columns; deb_cred m sums debit minus credit of rows whose anomes ends in
        ' m. A range crossing years adds both 202303 and 202403 into deb_cred3.
        Dim meses = String.Concat(Enumerable.Range(1, 12).Select(Function(m) ", SUM(IF(MOD(b.anomes,100)=" & m & ", b.debito - b.credito, 0)) AS deb_cred" & m))
        ' The opening balance comes only from the first month @p0, and the closing balance is that
        ' plus all movement. For example, an opening of 100 with movements of +30 and -10 gives
        ' 120. MIN picks a conta_formatada because that column is not grouped.
        Dim sql = "SELECT MIN(b.conta_formatada) AS conta_formatada, b.conta_impressao AS conta, b.grau, b.descricao_conta AS descricao, " &
                  "SUM(IF(b.anomes = @p0, b.saldo_anterior, 0)) AS saldo_anterior" & meses & ", SUM(IF(b.anomes = @p0, b.saldo_anterior, 0)) + SUM(b.debito - b.credito) AS saldo_atual, " &
                  "SUM(b.debito) AS debito, SUM(b.credito) AS credito " &
                  "FROM bmp_" & LCase(tipo) & " b WHERE b.anomes BETWEEN @p0 AND @p1" & FiltroGrau("b.") & FiltroConta("b.") &
                  " GROUP BY b.id_conta, b.conta_impressao, b.grau, b.descricao_conta" &
                  If(chkSaldoZero.Checked, "", " HAVING (saldo_anterior<>0 OR debito<>0 OR credito<>0 OR saldo_atual<>0)") &
                  " ORDER BY conta_formatada"
        Dim rst As New ADODB.Recordset
        ' inicio binds @p0 and fim binds @p1.
        If Not ConsultarComParametros(sql, rst, inicio, fim) Then Return
        If rst.RecordCount = 0 Then
            MsgBox("Sem registros para " & If(modo = 1, "imprimir", "exportar") & "!", MsgBoxStyle.Exclamation)
            Return
        End If
        ' Export takes the recordset as is, so it skips the totals query and the report-file
        ' check.
        If modo = 2 Then
            ExportarBMPAnual(rst)
            Return
        End If

        Dim totais As New ADODB.Recordset
        Dim ttDeb As Double = 0, ttCre As Double = 0
        ' COALESCE turns the no-grade-7-rows case into 0, so CDbl never meets DBNull. This query
        ' has no alias, so FiltroConta gets no prefix, and grau = 7 replaces the grade boxes.
        If ConsultarComParametros("SELECT COALESCE(SUM(debito),0) AS deb, COALESCE(SUM(credito),0) AS cred FROM bmp_" & LCase(tipo) &
                                  " WHERE anomes BETWEEN @p0 AND @p1 AND grau = 7" & FiltroConta(), totais, inicio, fim) Then
            ttDeb = CDbl(totais.Fields("deb").Value)
            ttCre = CDbl(totais.Fields("cred").Value)
        End If
        Dim arquivoRpt = My.Application.Info.DirectoryPath & "\Rel\relBMPAnual.rpt"
        If Not File.Exists(arquivoRpt) Then
            MsgBox("O arquivo `relBMPAnual.rpt` não foi encontrado!", MsgBoxStyle.Exclamation)
            Return
        End If
        ' tipo is always one of these keys, because TipoLivro returned a letter or the method
        ' already exited.
        Dim livros As New Dictionary(Of String, String) From {{"R", "Regulatório"}, {"S", "Societário"}, {"F", "Fiscal"}, {"2", "Fiscal 2"}}
        Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        rpt.Load(arquivoRpt)
        rpt.SetDataSource(rst)
        rpt.Subreports("cab_retrato.rpt").SetDataSource(classPrincipal.GetCabecalhoRelatorio("Balancete " & livros(tipo) & " Anual",
            "Competências de: " & Format(dtpAnualInicio.Value, "MM/yyyy") & " até " & Format(dtpAnualFinal.Value, "MM/yyyy"), "BMP"))
        ' Unlike the monthly print, the book number is used as typed, without zero padding.
        rpt.SetParameterValue("pLivro", If(txtLivro.Text.Length > 0, "Livro N.º " & txtLivro.Text, ""), "cab_retrato.rpt")
        rpt.SetParameterValue("pPagina", IIf(txtPagina.Text.Length <> 0, txtPagina.Text, 0))
        ' As in the monthly print, an account filter forces 0. Otherwise the flag is 1 only when
        ' the rounded totals differ; for example, 1000.004 and 1000.00 both round to 1000.00 and
        ' give 0.
        rpt.SetParameterValue("pDiferenca", If(chkConta.Checked OrElse Math.Round(ttDeb, 2) = Math.Round(ttCre, 2), 0, 1))
        rpt.SetParameterValue("pTTCredito", ttCre)
        rpt.SetParameterValue("pTTDebito", ttDeb)
        Dim frmRelatorio As New Apoio.UI.frmRelatorio
        frmRelatorio.cryRpt = rpt
        frmRelatorio.Show(Me)
    End Sub

    ''' <summary>
    ''' Reg x Soc x Fis: the month's balance of the three books side by side (ProcessarRelSaldos),
    ''' written by the workbook routine frmRelBalancete uses too.
    ''' </summary>
    Private Sub ExportarSaldos()
        ' Cancelling the dialog or getting an empty path stops here, before any processing.
        If fbd.ShowDialog(Me) <> DialogResult.OK OrElse fbd.SelectedPath = "" Then
            MsgBox("Selecione o local onde será salvo o arquivo antes de continuar.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Atenção!")
            Return
        End If
        ' Runs before the select on tmp_bmp_saldo below; keep this order.
        ProcessarRelSaldos()
        ' Only books F, R and S are read. Unless chkSaldoZero is ticked, rows with all three
        ' balances at zero are dropped unless imprimir=1.
        Dim strSQL = "select * from tmp_bmp_saldo where `anomes`=" & Format(dtpMesAno.Value, "yyyyMM") & " AND (`tipo`='F' or `tipo`='R' or `tipo`='S') " &
                     If(chkSaldoZero.Checked, "", " and (`saldo_reg`<>0 or `saldo_fisc`<>0 or `saldo_soc`<>0 or imprimir=1)") &
                     FiltroConta() & FiltroGrau() & " ORDER BY conta_formatada"
        GravarPlanilhaSaldos(strSQL, dtpMesAno.Value, fbd.SelectedPath, "_SALDOSRFS_")
    End Sub

    ''' <summary>
    ''' The month's balance of the chosen book as an XML file in the chosen folder. For the open
    ''' month (the caller has turned autocommit off) the month is processed first and committed.
    ''' </summary>
    Private Sub ExportarXML()
        ' Both values are set before Try so the Finally block can test anomes on every exit path.
        Dim tipo = TipoLivro()
        Dim anomes = CInt(Format(dtpMesAno.Value, "yyyyMM"))
        Try
            If tipo = "" Then
                MsgBox("Escolha o livro (Regulatório, Societário, Fiscal ou Fiscal 2).", MsgBoxStyle.Exclamation, "Atenção")
                Return
            End If
            If fbd.ShowDialog(Me) <> DialogResult.OK OrElse fbd.SelectedPath = "" Then
                MsgBox("Selecione o local onde será salvo o arquivo antes de continuar.", MsgBoxStyle.Exclamation, "Atenção!")
                Return
            End If
            ' Only the open month is reprocessed; closed months are read as stored.
            If anomes = intAnoMesAberto Then ProcessarBalancete(tipo, anomes, pgb, False)

            Dim rs As New ADODB.Recordset
            ' Unprefixed filters are used because this query has no table alias.
            If Not ConsultarComParametros("SELECT * FROM bmp_" & LCase(tipo) & " WHERE anomes = @p0" & FiltroGrau() & FiltroConta() & " ORDER BY conta_formatada", rs, anomes) Then Return
            ' The timestamp down to the second keeps repeated exports of the same month and book
            ' from overwriting each other.
            Dim arquivo = Path.Combine(fbd.SelectedPath, "Balancete_" & Format(dtpMesAno.Value, "MMyyyy") & "_" & UCase(classPrincipal.strNomeEmpresa) & "_" & Format(Now, "yyyyMMdd_HHmmss") & "_" & tipo & ".xml")
            ' Using closes the file even if writing throws partway.
            Using xml = XmlWriter.Create(arquivo, New XmlWriterSettings With {.Indent = True})
                xml.WriteStartElement("balancete")
                xml.WriteAttributeString("empresa", BuscarDadosEmpresa("razao_social"))
                xml.WriteAttributeString("competencia", Format(dtpMesAno.Value, "MM/yyyy"))
                xml.WriteAttributeString("livro", tipo)
                While Not rs.EOF
                    xml.WriteStartElement("conta")
                    For Each campo In {"conta_impressao", "conta_formatada", "descricao_conta", "grau", "saldo_anterior", "debito", "credito", "saldo_atual"}
                        ' InvariantCulture writes decimals with "." whatever the machine locale. A
                        ' DBNull field becomes an empty element.
                        xml.WriteElementString(campo, Convert.ToString(rs.Fields(campo).Value, Globalization.CultureInfo.InvariantCulture))
                    Next
                    xml.WriteEndElement()
                    rs.MoveNext()
                End While
                xml.WriteEndElement()
            End Using
            MsgBox("Arquivo " & arquivo & " exportado com sucesso.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Exportado")
        Finally
            ' Runs on every exit while the month is open, including the early returns for no book
            ' or a cancelled dialog. The commit and the autocommit restore therefore always
            ' follow.
            If anomes = intAnoMesAberto Then
                Executar("COMMIT;", True, True, 0)
                Executar("SET autocommit=1;", True, True, 0)
            End If
        End Try
    End Sub

#End Region

End Class
