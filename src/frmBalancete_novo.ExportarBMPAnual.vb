' Exports an annual trial balance, read from an ADODB recordset, to an .xlsx file built with
' GemBox. It asks the user for a folder and shows a wait form. It then builds a title and a file
' name from the selected radio button and the two date pickers. Rows 1 to 4 get the company name,
' the title and the column headers, and each record below them fills one row from column A to Q.
' The file is saved last, and either outcome is reported in a message box.
Imports GemBox.Spreadsheet
Imports ADODB

Partial Public Class frmBalancete_novo
    Inherits System.Windows.Forms.Form

#Region "Funções ExportarBMPAnual"
    Private Sub ExportarBMPAnual(ByVal rst As Recordset)
        Dim arquivo As String = ""
        Dim frmGrd As Apoio.UI.frmAguarde

        Dim caminhoArquivo As String

        Dim linha As Double
        Dim titulo As String

        ' Cancelling the folder dialog ends the export before the wait form opens, so nothing is
        ' left on screen.
        If fbd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            caminhoArquivo = fbd.SelectedPath
        Else
            MsgBox("Selecione o local onde será salvo o arquivo antes de continuar.", vbExclamation, "Atenção!")
            Exit Sub
        End If


        frmGrd = New Apoio.UI.frmAguarde("Aguarde! Exportando...")
        frmGrd.Show(Me)

        '----- INFORMAR O NOME DA PASTA E ARQ.

        If rbRegulatorio.Checked = True Then
            ' If no option is checked, the suffix stays empty and the file name ends in ".xlsx"
            ' straight after the timestamp.
            arquivo = "_REGULATORIO_"
        ElseIf rbSocietario.Checked = True Then
            arquivo = "_SOCIETARIO_"
        ElseIf rbFiscal.Checked = True Then
            arquivo = "_FISCAL_"
        ElseIf rbFiscal2.Checked = True Then
            arquivo = "_FISCAL2_"
        End If


        linha = 4

        ' Only the fiscal, regulatory and corporate options add a word to the title, and each If
        ' is checked on its own.
        titulo = "BALANCETE "
        If rbFiscal.Checked = True Then titulo = titulo & "FISCAL "
        If rbRegulatorio.Checked = True Then titulo = titulo & "REGULATÓRIO "
        If rbSocietario.Checked = True Then titulo = titulo & "SOCIETÁRIO "

        titulo = titulo & "ANUAL - " & Format(dtpAnualInicio.Value, "MM/yyyy") & " à " & Format(dtpAnualFinal.Value, "MM/yyyy")

        ' A backslash is added only when the chosen path lacks one. The timestamp goes down to the
        ' second, so repeated exports for the same period get distinct names.
        caminhoArquivo = caminhoArquivo & IIf(Microsoft.VisualBasic.Right(caminhoArquivo, 1) = "\", "", "\") & "Balancete_" & Format(dtpAnualInicio.Value, "MMyyyy") & "_" & Format(dtpAnualFinal.Value, "MMyyyy") & "_" & UCase(Modulos.classPrincipal.strNomeEmpresa) & "_" & Format(Now(), "yyyyMMdd_HHmmss") & arquivo & ".xlsx"

        'Criar Arquivo Excel

        Dim ef As New ExcelFile
        ef.Worksheets.Add("ANO_" & Format(dtpAnualInicio.Value, "yyyy"))

        ' Rows 1 and 2 are merged across A to Q, matching the 17 header columns written below.
        ef.Worksheets.Item(0).Cells.GetSubrange("A1", "Q1").Merged = True
        ef.Worksheets.Item(0).Cells.GetSubrange("A2", "Q2").Merged = True

        ef.Worksheets.Item(0).Cells("A1").Style.Font.Size = 25 * 10
        ef.Worksheets.Item(0).Cells("A1").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
        ef.Worksheets.Item(0).Cells("A1").Style.Font.Weight = ExcelFont.BoldWeight

        ef.Worksheets.Item(0).Cells("A1").Value = BuscarDadosEmpresa("razao_social")

        ef.Worksheets.Item(0).Cells("A2").Style.Font.Size = 30 * 10
        ef.Worksheets.Item(0).Cells("A2").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
        ef.Worksheets.Item(0).Cells("A2").Style.Font.Weight = ExcelFont.BoldWeight

        ef.Worksheets.Item(0).Cells("A2").Style.FillPattern.SetSolid(Drawing.Color.Black)
        ef.Worksheets.Item(0).Cells("A2").Style.Font.Color = Drawing.Color.White

        ef.Worksheets.Item(0).Cells("A2").Value = titulo

        Dim i As Integer
        Dim letra As Char

        ' Character codes 65 to 81 are "A" to "Q", so every header cell in row 4 is centred and
        ' bold.
        For i = 65 To 81
            letra = Chr(i)
            ef.Worksheets.Item(0).Cells(letra & "4").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
            ef.Worksheets.Item(0).Cells(letra & "4").Style.Font.Weight = ExcelFont.BoldWeight
        Next


        ef.Worksheets.Item(0).Cells("A4").Value = "CONTA CONTÁBIL"
        ef.Worksheets.Item(0).Cells("B4").Value = "GRAU"
        ef.Worksheets.Item(0).Cells("C4").Value = "NOME DA CONTA CONTÁBIL"
        ef.Worksheets.Item(0).Cells("D4").Value = "SALDO ANTERIOR"
        ef.Worksheets.Item(0).Cells("E4").Value = "JANEIRO"
        ef.Worksheets.Item(0).Cells("F4").Value = "FEVEREIRO"
        ef.Worksheets.Item(0).Cells("G4").Value = "MARÇO"
        ef.Worksheets.Item(0).Cells("H4").Value = "ABRIL"
        ef.Worksheets.Item(0).Cells("I4").Value = "MAIO"
        ef.Worksheets.Item(0).Cells("J4").Value = "JUNHO"
        ef.Worksheets.Item(0).Cells("K4").Value = "JULHO"
        ef.Worksheets.Item(0).Cells("L4").Value = "AGOSTO"
        ef.Worksheets.Item(0).Cells("M4").Value = "SETEMBRO"
        ef.Worksheets.Item(0).Cells("N4").Value = "OUTUBRO"
        ef.Worksheets.Item(0).Cells("O4").Value = "NOVEMBRO"
        ef.Worksheets.Item(0).Cells("P4").Value = "DEZEMBRO"
        ef.Worksheets.Item(0).Cells("Q4").Value = "SALDO ATUAL"

        ' Widths are in the library's column unit. The loop sets D to O, and F is then widened
        ' again to 6000, while P and Q keep the default width.
        ef.Worksheets.Item(0).Columns(0).Width = 6000
        ef.Worksheets.Item(0).Columns(1).Width = 2000
        ef.Worksheets.Item(0).Columns(2).Width = 15000

        For i = 0 To 11
            ef.Worksheets.Item(0).Columns(3 + i).Width = 3900
        Next

        ef.Worksheets.Item(0).Columns(5).Width = 6000


        ' Reading starts at the recordset's current position, not from the first record, and
        ' leaves the recordset at EOF.
        While Not rst.EOF

            ' Rows is zero-based, so Rows(linha) is the row about to be written. For example, with
            ' linha at 4, Rows(4) is sheet row 5, which gets the data once linha becomes 5.
            ' Accounts with a grau below 6 are bolded.
            If rst.Fields("grau").Value < 6 Then
                ef.Worksheets.Item(0).Rows(Convert.ToInt16(linha)).Style.Font.Weight = ExcelFont.BoldWeight
            End If

            linha += 1

            ef.Worksheets.Item(0).Cells("A" & linha).Value = rst.Fields("conta").Value
            ef.Worksheets.Item(0).Cells("B" & linha).Value = rst.Fields("grau").Value
            ef.Worksheets.Item(0).Cells("C" & linha).Value = rst.Fields("descricao").Value
            ef.Worksheets.Item(0).Cells("D" & linha).Value = rst.Fields("saldo_anterior").Value
            ef.Worksheets.Item(0).Cells("D" & linha).Style.NumberFormat = "#,##0.00"

            Dim z As Integer

            z = 0
            ' Codes 69 to 80 are columns "E" to "P", and z runs from 1 to 12, so deb_cred1 lands
            ' under JANEIRO and deb_cred12 under DEZEMBRO.
            For x = 69 To 80
                letra = Chr(x)
                z = z + 1
                ef.Worksheets.Item(0).Cells(letra & linha).Value = rst.Fields("deb_cred" & z).Value
                ef.Worksheets.Item(0).Cells(letra & linha).Style.NumberFormat = "#,##0.00"
            Next

            ef.Worksheets.Item(0).Cells("Q" & linha).Value = rst.Fields("saldo_atual").Value
            ef.Worksheets.Item(0).Cells("Q" & linha).Style.NumberFormat = "#,##0.00"

            ' Without MoveNext, EOF is never reached and the loop does not end.
            rst.MoveNext()

        End While

        ' The wait form is closed before saving, so it does not stay open if the save fails.
        frmGrd.Close()

        '------ EXPORTAR EXCEL
        Try
            'Salvar arquivo Excel
            ef.SaveXlsx(caminhoArquivo)

            'Com Sucesso
            MsgBox("Arquivo " & caminhoArquivo & " exportado com sucesso.", MsgBoxStyle.Information, "Exportado")
        Catch ex As Exception
            'Com erro
            MsgBox("Erro ao exportar o arquivo " & caminhoArquivo & ".", MsgBoxStyle.Exclamation, "Atenção")
        End Try

    End Sub

#End Region

End Class
