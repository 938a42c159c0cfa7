' Writes one worksheet: the company name and title in merged rows 1 and 2, a header in row 4, and
' then one row per record of strSQL from row 5 down. The query must return grau, conta_impressao,
' descricao_conta, saldo_reg, saldo_soc and saldo_fisc. Accounts with grau below 6 are set in
' bold. The file goes to the given folder under a name that carries the month, the company and the
' moment of export, and a message reports whether saving worked.
Imports ADODB
Imports Modulos

' The Reg x Soc x Fis workbook (the books' balances side by side), written for frmRelBalancete
' and frmBalancete_novo once their own filters have built the query on tmp_bmp_saldo.
Module modExportacaoSaldos

    Public Sub GravarPlanilhaSaldos(ByVal strSQL As String, ByVal mesAno As Date, ByVal strLocalArquivoExcel As String, ByVal strSufixoFile As String)
        Dim rstMovCont As Recordset = New Recordset

        'BALANCETE VERIFICACAO (TODAS AS CONTAS - ANALITICAS E SINTETICAS)
        'verificar se existe lançamentos nas contas analiticas que nao estao no balancete
        Dim celina As Double = 4
        Dim dblDebito As Double = 0, dblCredito As Double = 0
        Dim strTitulo As String = ""

        strTitulo = "BALANCETE REG/SOC/FISCAL "
        strTitulo = strTitulo & "MENSAL - " & Format(mesAno, "MM/yyyy")


        ' A trailing backslash is added to the folder when it has none. The name is Balancete_ +
        ' MMyyyy + _ + company in upper case + _ + yyyyMMdd_HHmmss + strSufixoFile + .xlsx, so
        ' exports made in different seconds get different names. The parameter is ByVal, so the
        ' caller still holds the bare folder.
        strLocalArquivoExcel = strLocalArquivoExcel & IIf(Strings.Right(strLocalArquivoExcel, 1) = "\", "", "\") & "Balancete_" & Format(mesAno, "MMyyyy") & "_" & UCase(classPrincipal.strNomeEmpresa) & "_" & Format(Now(), "yyyyMMdd_HHmmss") & strSufixoFile & ".xlsx"


        Dim objEX As New GemBox.Spreadsheet.ExcelFile

        objEX.Worksheets.Add("MESANO_" & Format(mesAno, "MMyyyy"))

        'Merge celulas
        objEX.Worksheets(0).Cells.GetSubrange("A1", "E1").Merged = True
        objEX.Worksheets(0).Cells.GetSubrange("A2", "E2").Merged = True

        'configura os estilos de tipos da celula
        objEX.Worksheets(0).Cells("A1").Style.Font.Size = 250
        objEX.Worksheets(0).Cells("A1").Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Center
        objEX.Worksheets(0).Cells("A1").Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight

        'Insere o nome da empresa mesclando as duas celulas
        objEX.Worksheets(0).Cells("A1").Value = modLocal.BuscarDadosEmpresa("razao_social")

        ' GemBox font sizes are in twips (1/20 point): the 250 above gives 12.5 pt, and 300 gives
        ' 15 pt.
        objEX.Worksheets(0).Cells("A2").Style.Font.Size = 300
        objEX.Worksheets(0).Cells("A2").Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Center
        objEX.Worksheets(0).Cells("A2").Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
        objEX.Worksheets(0).Cells("A2").Style.FillPattern.SetSolid(Color.Black)
        objEX.Worksheets(0).Cells("A2").Style.Font.Color = Color.White

        'Insere titulo do relatório
        objEX.Worksheets(0).Cells("A2").Value = strTitulo

        'MONTAR CABEÇALHO
        objEX.Worksheets(0).Cells("A4").Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Center
        objEX.Worksheets(0).Cells("A4").Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
        objEX.Worksheets(0).Cells("A4").Style.FillPattern.SetSolid(Color.Black)
        objEX.Worksheets(0).Cells("A4").Style.Font.Color = Color.White

        objEX.Worksheets(0).Cells("B4").Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Center
        objEX.Worksheets(0).Cells("B4").Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
        objEX.Worksheets(0).Cells("B4").Style.FillPattern.SetSolid(Color.Black)
        objEX.Worksheets(0).Cells("B4").Style.Font.Color = Color.White

        objEX.Worksheets(0).Cells("C4").Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Center
        objEX.Worksheets(0).Cells("C4").Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
        objEX.Worksheets(0).Cells("C4").Style.FillPattern.SetSolid(Color.Black)
        objEX.Worksheets(0).Cells("C4").Style.Font.Color = Color.White

        objEX.Worksheets(0).Cells("D4").Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Center
        objEX.Worksheets(0).Cells("D4").Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
        objEX.Worksheets(0).Cells("D4").Style.FillPattern.SetSolid(Color.Black)
        objEX.Worksheets(0).Cells("D4").Style.Font.Color = Color.White

        objEX.Worksheets(0).Cells("E4").Style.HorizontalAlignment = GemBox.Spreadsheet.HorizontalAlignmentStyle.Center
        objEX.Worksheets(0).Cells("E4").Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
        objEX.Worksheets(0).Cells("E4").Style.FillPattern.SetSolid(Color.Black)
        objEX.Worksheets(0).Cells("E4").Style.Font.Color = Color.White


        objEX.Worksheets(0).Cells("A4").Value = "CONTA CONTÁBIL"
        objEX.Worksheets(0).Cells("B4").Value = "CONTA CONTÁBIL"
        objEX.Worksheets(0).Cells("C4").Value = "SALDO REG"
        objEX.Worksheets(0).Cells("D4").Value = "SALDO SOC"
        objEX.Worksheets(0).Cells("E4").Value = "SALDO FIC"

        'Ajuste do tamanho das colunas
        objEX.Worksheets(0).Columns(0).Width = 6000
        ' Widths are in 1/256 of a character: 6000 is about 23 characters for the code, 15000
        ' about 58 for the description, and 3900 about 15 for each balance.
        objEX.Worksheets(0).Columns(1).Width = 15000
        objEX.Worksheets(0).Columns(2).Width = 3900
        objEX.Worksheets(0).Columns(3).Width = 3900
        objEX.Worksheets(0).Columns(4).Width = 3900

        ' When the query fails, Consultar has already shown and logged the error, the loop is
        ' skipped, and a workbook with only the title and header is still saved. An empty result
        ' is saved the same way.
        If classMySQL.Consultar(strSQL, rstMovCont, True, True) = True Then

            While rstMovCont.EOF = False

                'verifica grau da conta para geração em negrito
                If rstMovCont.Fields("grau").Value < 6 Then
                    ' Rows is zero-based while cell names are one-based. With celina still at 4,
                    ' Rows(4) is sheet row 5, which the increment below fills as A5 to E5, so the
                    ' bold lands on the row being written. Convert.ToInt16 limits the index to
                    ' 32767, and a larger index throws OverflowException.
                    objEX.Worksheets(0).Rows(Convert.ToInt16(celina)).Style.Font.Weight = GemBox.Spreadsheet.ExcelFont.BoldWeight
                End If

                celina = celina + 1
                objEX.Worksheets(0).Cells("A" & celina).Value = rstMovCont.Fields("conta_impressao").Value
                objEX.Worksheets(0).Cells("B" & celina).Value = rstMovCont.Fields("descricao_conta").Value
                objEX.Worksheets(0).Cells("C" & celina).Value = rstMovCont.Fields("saldo_reg").Value
                ' The three balances keep their numeric values and display with thousands
                ' separators and two decimals.
                objEX.Worksheets(0).Cells("C" & celina).Style.NumberFormat = "#,##0.00"
                objEX.Worksheets(0).Cells("D" & celina).Value = rstMovCont.Fields("saldo_soc").Value
                objEX.Worksheets(0).Cells("D" & celina).Style.NumberFormat = "#,##0.00"
                objEX.Worksheets(0).Cells("E" & celina).Value = rstMovCont.Fields("saldo_fisc").Value
                objEX.Worksheets(0).Cells("E" & celina).Style.NumberFormat = "#,##0.00"

                rstMovCont.MoveNext()
            End While

            celina = celina + 1
        End If

        ' Any exception from SaveXlsx shows only the generic message below, without the
        ' exception's text.
        Try
            objEX.SaveXlsx(strLocalArquivoExcel)
            MsgBox("Arquivo " & strLocalArquivoExcel & " exportado com sucesso.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Exportado")
        Catch ex As Exception
            MsgBox("Erro ao exportar o arquivo " & strLocalArquivoExcel & ".", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Atenção")
        End Try
    End Sub

End Module
