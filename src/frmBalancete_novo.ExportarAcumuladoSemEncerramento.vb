' Exports an accumulated trial balance for a chosen month range to an .xlsx workbook in a folder
' the user picks. Control runs from the folder dialog, through a check that the range holds no
' open month, to ProcessarAumulado with a type code, then a query on tmp_saldo_bmp filtered by
' month, type, zero balances, grades and accounts. Rows are then written under a styled header,
' debit and credit totals are added, and the file is saved. The method reads form controls plus
' DataInicialAberto, strBD_PlanoContas and strNomeEmpresa, and each early exit after the wait form
' opens closes it first.
Imports ADODB
Imports Modulos
Imports Modulos.classPrincipal
Imports Modulos.classMySQL
Imports System.Text.RegularExpressions
Imports GemBox.Spreadsheet

Partial Public Class frmBalancete_novo
    Inherits System.Windows.Forms.Form

    Private Sub ExportarAcumuladoSemEncerramento()
        Dim strSQL As String = ""
        Dim nome_arq As String = ""
        Dim strLocal As String = ""
        ' A cancelled folder dialog ends the export silently, before the wait form is shown.
        If fbd.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        strLocal = fbd.SelectedPath
        ' SelectedPath stays empty when no folder was chosen, so the export
        ' stops here.
        If strLocal.Length <= 0 Then
            MsgBox("Selecione o local onde será salvo o arquivo antes de continuar.", MsgBoxStyle.Exclamation, "Atenção!")
            Exit Sub
        End If

        Dim frm As New Apoio.UI.frmAguarde("Aguarde! Exportando...")
        frm.Show(Me)

        Dim rsTMP As New ADODB.Recordset
        Dim strTipo As String = ""

        Dim ano As Double
        Dim mes As Double

        ' Both bounds become numbers of the form year times 100 plus month, so months compare in
        ' calendar order as plain numbers.
        ano = CDbl(Format(Me.dtpAcumuladoInicial.Value, "yyyyMM"))
        mes = CDbl(Format(Me.dtpAcumuladoFinal.Value, "yyyyMM"))

        ' The loop steps by one, so across a year boundary it also passes values ending in 13 to
        ' 99. None of these can equal a real yyyyMM value, so the check is unaffected. If the
        ' final month is before the initial one, the loop does not run.
        For i = ano To mes
            ' When DataInicialAberto's month falls anywhere in the range, the export aborts.
            If i = CDbl(Format(DataInicialAberto, "yyyyMM")) Then
                frm.Close()
                MsgBox("Existe mês aberto no periodo!", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
        Next

        ' Regulatory, corporate and fiscal map to R, S and F, and anything else maps to "2". The
        ' same codes filter the tipo column further down.
        If Me.rbRegulatorio.Checked = True Then
            strTipo = "R"
        ElseIf Me.rbSocietario.Checked = True Then
            strTipo = "S"
        ElseIf Me.rbFiscal.Checked = True Then
            strTipo = "F"
        Else
            strTipo = "2"
        End If

        Me.ProcessarAumulado(strTipo)

        ' These hold the running debit and credit totals written under the last data row.
        Dim d1 As Double = 0
        Dim d2 As Double = 0

        'FILTROS
        Dim sFiltro_Anomes As String = ""
        Dim sFiltro_Grau As String = ""
        Dim intFlag As Integer = 0
        Dim iMinGrau As Integer
        iMinGrau = 7

        'FIXO
        strSQL = "select *, (select tipo from `" & strBD_PlanoContas & "`.plano_contas pc where pc.id=id_conta) as tipo_conta from tmp_saldo_bmp"

        ' Only rows whose anomes equals the starting month are read. Every later filter begins
        ' with " and", so it depends on this leading where clause.
        sFiltro_Anomes = " where anomes=" & Format(Me.dtpAcumuladoInicial.Value, "yyyyMM")

        ' Unless zero balances are wanted, rows whose four amounts are all zero are dropped,
        ' except rows flagged imprimir=1.
        If Me.chkSaldoZero.Checked = False Then
            sFiltro_Anomes = sFiltro_Anomes & " and (saldo_anterior<>0 or debito<>0 or credito<>0 or saldo_atual<>0 or imprimir=1)"
        End If

        If Me.rbRegulatorio.Checked = True Then
            sFiltro_Anomes = sFiltro_Anomes & " and tipo='R'"
        ElseIf Me.rbFiscal.Checked = True Then
            sFiltro_Anomes = sFiltro_Anomes & " and tipo='F'"
        ElseIf Me.rbSocietario.Checked = True Then
            sFiltro_Anomes = sFiltro_Anomes & " and tipo='S'"
        Else
            sFiltro_Anomes = sFiltro_Anomes & " and tipo='2'"
        End If

        ' Each checked grade is appended with a trailing comma, except 7, which is always last.
        ' With grades 1 and 3 the text is " and  grau IN (1,3," before trimming.
        sFiltro_Grau = sFiltro_Grau & " and  grau IN ("

        If chkGrau1.Checked Then
            sFiltro_Grau = sFiltro_Grau & "1,"
            iMinGrau = 1
        End If

        If chkGrau2.Checked Then
            sFiltro_Grau = sFiltro_Grau & "2,"
            iMinGrau = 2
        End If

        If chkGrau3.Checked Then
            sFiltro_Grau = sFiltro_Grau & "3,"
            iMinGrau = 3
        End If

        If chkGrau4.Checked Then
            sFiltro_Grau = sFiltro_Grau & "4,"
            iMinGrau = 4
        End If

        If chkGrau5.Checked Then
            sFiltro_Grau = sFiltro_Grau & "5,"
            iMinGrau = 5
        End If

        If chkGrau6.Checked Then
            sFiltro_Grau = sFiltro_Grau & "6,"
            iMinGrau = 6
        End If

        If chkGrau7.Checked Then
            sFiltro_Grau = sFiltro_Grau & "7"
            iMinGrau = 7
        End If

        ' Trimming the last comma turns "(1,3," into "(1,3", and the closing parenthesis is added
        ' after the empty check.
        If Strings.Right(sFiltro_Grau, 1) = "," Then sFiltro_Grau = Strings.Left(sFiltro_Grau, sFiltro_Grau.Length - 1)

        ' With no grade checked, the text still ends at the opening parenthesis, so the export
        ' stops.
        If Strings.Right(sFiltro_Grau, 1) = "(" Then
            frm.Close()
            MsgBox("Selecione ao menos um grau antes de continuar.", MsgBoxStyle.Exclamation, "Atenção!")
            Exit Sub
        End If

        sFiltro_Grau = sFiltro_Grau & ")"


        'FAIXA
        If chkConta.Checked Then
            'POR FAIXA
            If rbFaixa.Checked = True Then
                ' Switching the mask format makes Text return only the typed characters. The
                ' formats are restored after both bounds are read, so the boxes show their
                ' literals again.
                txtContaInicial.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals
                txtContaFinal.TextMaskFormat = MaskFormat.ExcludePromptAndLiterals

                If txtContaInicial.Text.Length > 0 Then
                    ' The comparison is numeric on the code with dots removed, so "1.1" becomes 11
                    ' and sorts below "1.1.1" as 111. Any non-digit left in the typed bound is
                    ' stripped before it enters the SQL.
                    sFiltro_Anomes = sFiltro_Anomes & " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)>=" & Regex.Replace(Replace(txtContaInicial.Text, ".", "", 1), "[^0-9]", "")
                End If
                If txtContaFinal.Text.Length > 0 Then
                    sFiltro_Anomes = sFiltro_Anomes & " and CAST(REPLACE(conta_formatada,'.','') AS UNSIGNED)<=" & Regex.Replace(Replace(txtContaFinal.Text, ".", "", 1), "[^0-9]", "")
                End If

                txtContaInicial.TextMaskFormat = MaskFormat.IncludeLiterals
                txtContaFinal.TextMaskFormat = MaskFormat.IncludeLiterals
            Else
                'POR CONTA
                If lvConta.Items.Count > 0 Then
                    Dim strConta As String()
                    ' Each listed account adds itself and every dotted prefix, so "1.2.3" adds
                    ' '1', '1.2' and '1.2.3' and its parent accounts appear too. Backslashes and
                    ' single quotes are doubled so they stay inside the MySQL string literal.
                    sFiltro_Anomes = sFiltro_Anomes & " AND `conta_impressao` IN ("
                    For Each lvi As ListViewItem In lvConta.Items
                        Dim str_tmp As String = ""
                        strConta = Split(lvi.SubItems.Item(1).Text, ".")
                        For Each s As String In strConta
                            str_tmp = str_tmp & s & "."
                            sFiltro_Anomes = sFiltro_Anomes & "'" & Replace(Replace(Strings.Left(str_tmp, str_tmp.Length - 1), "\", "\\"), "'", "''") & "', "
                        Next
                    Next
                    ' This drops the final ", " left after the last account before the list is
                    ' closed.
                    sFiltro_Anomes = Strings.Left(sFiltro_Anomes, sFiltro_Anomes.Length - 2)
                    sFiltro_Anomes = sFiltro_Anomes & ")"
                End If
            End If

            intFlag = -1
        End If

        ' The grade filter goes last because it also starts with " and", after the where clause
        ' and the other filters.
        strSQL = strSQL & sFiltro_Anomes & sFiltro_Grau
        strSQL = strSQL & " ORDER BY conta_formatada"

        ' Row 4 holds the headers. The counter is raised before each data row is written, so data
        ' starts at row 5.
        Dim rowItem As Double

        rowItem = 4

        ' The file-name suffix names the balance type and stays empty for the fourth type.
        If Me.rbRegulatorio.Checked = True Then
            nome_arq = "_REGULATORIO_"
        ElseIf Me.rbSocietario.Checked = True Then
            nome_arq = "_SOCIETARIO_"
        ElseIf Me.rbFiscal.Checked = True Then
            nome_arq = "_FISCAL_"
        End If

        ' The title gets a type qualifier only for the three named types.
        Dim tipo As String = "BALANCETE ACUMULADO "

        If Me.rbFiscal.Checked = True Then
            tipo = tipo & "FISCAL "
        End If
        If Me.rbRegulatorio.Checked = True Then
            tipo = tipo & "REGULATÓRIO "
        End If
        If Me.rbSocietario.Checked = True Then
            tipo = tipo & "SOCIETÁRIO "
        End If

        tipo = tipo & " - " & Format(Me.dtpAcumuladoInicial.Value, "MM/yyyy") & " À " & Format(Me.dtpAcumuladoFinal.Value, "MM/yyyy")


        'CRIA XLS
        strLocal = strLocal & IIf(Strings.Right(strLocal, 1) = "\", "", "\") & "Balancete_Acumulado_" & Format(Me.dtpAcumuladoInicial.Value, "MMyyyy") & "_" & Format(Me.dtpAcumuladoFinal.Value, "MMyyyy") & "_" & UCase(strNomeEmpresa) & "_" & Format(Now, "yyyyMMdd_HHmmss") & nome_arq & ".xlsx"

        ' The path above adds a separator only when the folder lacks one, and the seconds-level
        ' timestamp keeps repeated exports from overwriting each other.
        Dim ef As New ExcelFile
        ' The single sheet is named after the two months, for example 012024_032024.
        ef.Worksheets.Add(Format(Me.dtpAcumuladoInicial.Value, "MMyyyy") & "_" & Format(Me.dtpAcumuladoFinal.Value, "MMyyyy"))

        ' The company name and title rows span the seven data columns A to G.
        ef.Worksheets.Item(0).Cells.GetSubrange("A1", "G1").Merged = True
        ef.Worksheets.Item(0).Cells.GetSubrange("A2", "G2").Merged = True

        ' GemBox measures font size in twentieths of a point, so 250 is 12.5 pt and 300 is 15 pt,
        ' and weight 700 is bold.
        ef.Worksheets.Item(0).Cells.Item("A1").Style.Font.Size = 250
        ef.Worksheets.Item(0).Cells.Item("A1").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
        ef.Worksheets.Item(0).Cells.Item("A1").Style.Font.Weight = 700
        ef.Worksheets.Item(0).Cells.Item("A1").Value = BuscarDadosEmpresa("razao_social")

        ef.Worksheets.Item(0).Cells.Item("A2").Style.Font.Size = 300
        ef.Worksheets.Item(0).Cells.Item("A2").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
        ef.Worksheets.Item(0).Cells.Item("A2").Style.Font.Weight = 700
        ef.Worksheets.Item(0).Cells.Item("A2").Style.FillPattern.SetSolid(System.Drawing.Color.Black)
        ef.Worksheets.Item(0).Cells.Item("A2").Style.Font.Color = System.Drawing.Color.White
        ef.Worksheets.Item(0).Cells.Item("A2").Value = tipo

        ' The seven header cells A4 to G4 get the same white-on-black bold centred style.
        ef.Worksheets.Item(0).Cells.Item("A4").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
        ef.Worksheets.Item(0).Cells.Item("A4").Style.Font.Weight = 700
        ef.Worksheets.Item(0).Cells.Item("A4").Style.FillPattern.SetSolid(System.Drawing.Color.Black)
        ef.Worksheets.Item(0).Cells.Item("A4").Style.Font.Color = System.Drawing.Color.White

        ef.Worksheets.Item(0).Cells.Item("B4").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
        ef.Worksheets.Item(0).Cells.Item("B4").Style.Font.Weight = 700
        ef.Worksheets.Item(0).Cells.Item("B4").Style.FillPattern.SetSolid(System.Drawing.Color.Black)
        ef.Worksheets.Item(0).Cells.Item("B4").Style.Font.Color = System.Drawing.Color.White

        ef.Worksheets.Item(0).Cells.Item("C4").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
        ef.Worksheets.Item(0).Cells.Item("C4").Style.Font.Weight = 700
        ef.Worksheets.Item(0).Cells.Item("C4").Style.FillPattern.SetSolid(System.Drawing.Color.Black)
        ef.Worksheets.Item(0).Cells.Item("C4").Style.Font.Color = System.Drawing.Color.White

        ef.Worksheets.Item(0).Cells.Item("D4").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
        ef.Worksheets.Item(0).Cells.Item("D4").Style.Font.Weight = 700
        ef.Worksheets.Item(0).Cells.Item("D4").Style.FillPattern.SetSolid(System.Drawing.Color.Black)
        ef.Worksheets.Item(0).Cells.Item("D4").Style.Font.Color = System.Drawing.Color.White

        ef.Worksheets.Item(0).Cells.Item("E4").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
        ef.Worksheets.Item(0).Cells.Item("E4").Style.Font.Weight = 700
        ef.Worksheets.Item(0).Cells.Item("E4").Style.FillPattern.SetSolid(System.Drawing.Color.Black)
        ef.Worksheets.Item(0).Cells.Item("E4").Style.Font.Color = System.Drawing.Color.White

        ef.Worksheets.Item(0).Cells.Item("F4").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
        ef.Worksheets.Item(0).Cells.Item("F4").Style.Font.Weight = 700
        ef.Worksheets.Item(0).Cells.Item("F4").Style.FillPattern.SetSolid(System.Drawing.Color.Black)
        ef.Worksheets.Item(0).Cells.Item("F4").Style.Font.Color = System.Drawing.Color.White

        ef.Worksheets.Item(0).Cells.Item("G4").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
        ef.Worksheets.Item(0).Cells.Item("G4").Style.Font.Weight = 700
        ef.Worksheets.Item(0).Cells.Item("G4").Style.FillPattern.SetSolid(System.Drawing.Color.Black)
        ef.Worksheets.Item(0).Cells.Item("G4").Style.Font.Color = System.Drawing.Color.White

        ef.Worksheets.Item(0).Cells.Item("A4").Value = "CONTA CONTÁBIL"
        ef.Worksheets.Item(0).Cells.Item("B4").Value = "GRAU"
        ef.Worksheets.Item(0).Cells.Item("C4").Value = "NOME DA CONTA CONTÁBIL"
        ef.Worksheets.Item(0).Cells.Item("D4").Value = "SALDO ANTERIOR"
        ef.Worksheets.Item(0).Cells.Item("E4").Value = "DÉBITO"
        ef.Worksheets.Item(0).Cells.Item("F4").Value = "CRÉDITO"
        ef.Worksheets.Item(0).Cells.Item("G4").Value = "SALDO ATUAL"

        ' GemBox column widths are in 1/256 of a character width, so 6000 is about 23 characters
        ' and 15000 about 58.
        ef.Worksheets.Item(0).Columns(0).Width = 6000
        ef.Worksheets.Item(0).Columns(1).Width = 2000
        ef.Worksheets.Item(0).Columns(2).Width = 15000
        ef.Worksheets.Item(0).Columns(3).Width = 3900
        ef.Worksheets.Item(0).Columns(4).Width = 3900
        ef.Worksheets.Item(0).Columns(5).Width = 3900
        ef.Worksheets.Item(0).Columns(6).Width = 3900

        'CONSULTA QUE LISTA O BMP
        If classMySQL.Consultar(strSQL, rsTMP, True, True) Then
            While Not rsTMP.EOF
                ' Rows is zero-based while cell names are one-based, so Rows(rowItem) before the
                ' increment is the Excel row about to be filled. Accounts of grade below 6 are
                ' bolded this way.
                If rsTMP.Fields.Item("grau").Value < 6 Then ef.Worksheets.Item(0).Rows(Convert.ToInt16(rowItem)).Style.Font.Weight = 700

                rowItem = rowItem + 1
                ef.Worksheets.Item(0).Cells.Item("A" & CStr(rowItem)).Value = rsTMP.Fields.Item("conta_impressao").Value
                ef.Worksheets.Item(0).Cells.Item("B" & CStr(rowItem)).Value = rsTMP.Fields.Item("grau").Value
                ef.Worksheets.Item(0).Cells.Item("C" & CStr(rowItem)).Value = rsTMP.Fields.Item("descricao_conta").Value
                ef.Worksheets.Item(0).Cells.Item("D" & CStr(rowItem)).Value = rsTMP.Fields.Item("saldo_anterior").Value
                ef.Worksheets.Item(0).Cells.Item("D" & CStr(rowItem)).Style.NumberFormat = "#,##0.00"
                ef.Worksheets.Item(0).Cells.Item("E" & CStr(rowItem)).Value = rsTMP.Fields.Item("debito").Value
                ef.Worksheets.Item(0).Cells.Item("E" & CStr(rowItem)).Style.NumberFormat = "#,##0.00"
                ef.Worksheets.Item(0).Cells.Item("F" & CStr(rowItem)).Value = rsTMP.Fields.Item("credito").Value
                ef.Worksheets.Item(0).Cells.Item("F" & CStr(rowItem)).Style.NumberFormat = "#,##0.00"
                ef.Worksheets.Item(0).Cells.Item("G" & CStr(rowItem)).Value = rsTMP.Fields.Item("saldo_atual").Value
                ef.Worksheets.Item(0).Cells.Item("G" & CStr(rowItem)).Style.NumberFormat = "#,##0.00"

                ' Only grade-7 rows feed the totals. If the grade filter leaves out grade 7, both
                ' totals stay zero.
                If rsTMP.Fields.Item("grau").Value = 7 Then
                    d1 += rsTMP.Fields.Item("debito").Value
                    d2 += rsTMP.Fields.Item("credito").Value
                End If

                rsTMP.MoveNext()
            End While
            ' The recordset is closed only after a successful query and full iteration.
            rsTMP.Close()

            ' The totals go one row below the last account, under the debit and credit columns.
            rowItem = rowItem + 1

            ef.Worksheets.Item(0).Cells.Item("E" & CStr(rowItem)).Style.Font.Weight = 700
            ef.Worksheets.Item(0).Cells.Item("E" & CStr(rowItem)).Value = d1
            ef.Worksheets.Item(0).Cells.Item("E" & CStr(rowItem)).Style.NumberFormat = "#,##0.00"

            ef.Worksheets.Item(0).Cells.Item("F" & CStr(rowItem)).Style.Font.Weight = 700
            ef.Worksheets.Item(0).Cells.Item("F" & CStr(rowItem)).Value = d2
            ef.Worksheets.Item(0).Cells.Item("F" & CStr(rowItem)).Style.NumberFormat = "#,##0.00"
        Else
            frm.Close()
            MsgBox("Erro ao exportar o arquivo " & strLocal & ".", MsgBoxStyle.Exclamation, "Atenção")
            Exit Sub
        End If

        ' The wait form closes before saving.
        frm.Close()

        ' A save failure is caught and reported with the same message as a failed query, without
        ' the exception detail, and the workbook in memory is discarded.
        Try
            ef.SaveXlsx(strLocal)
            MsgBox("Arquivo " & strLocal & " exportado com sucesso.", MsgBoxStyle.Information, "Exportado")
        Catch ex As Exception
            MsgBox("Erro ao exportar o arquivo " & strLocal & ".", MsgBoxStyle.Exclamation, "Atenção")
        End Try

    End Sub


End Class
