' Lets the user pick a MySQL database and one of its tables, choose an Excel file, and load every
' worksheet row into that table. Loading the form fills the database list, and each database
' selection refills the table list. An import can first truncate the table. It then reads the
' first row as the header and stores its cell texts in order in the temporary table
' tmp_colunas_importacao. Each later row becomes one INSERT ... SET statement whose column names
' are looked up there by cell position, with values normalised, escaped and quoted.
Imports Modulos
Imports GemBox
Imports GemBox.Spreadsheet
Imports ADODB


Public Class frmImportacaoTabelaExcel


    Private Sub btnFechar_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFechar.Click
        Me.Close()
    End Sub


    Private Sub frmImportacaoTabelaExcel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load


        CarregarBD()

    End Sub

    ''' <summary>
    ''' Fills cmbBD from SHOW DATABASES. Selecting index 0 raises cmbBD.SelectedIndexChanged, which
    ''' loads the table list for the first database straight away.
    ''' </summary>
    Private Sub CarregarBD()
        Dim astrSEL As String
        Dim rs As New Recordset
        astrSEL = "SHOW DATABASES"

        If classMySQL.Consultar(astrSEL, rs) Then
            If rs.RecordCount > 0 Then
                Do While Not rs.EOF
                    cmbBD.Items.Add(rs.Fields("Database").Value.ToString)
                    rs.MoveNext()
                Loop

            End If
        End If

        If cmbBD.Items.Count > 0 Then
            cmbBD.SelectedIndex = 0
        End If
    End Sub


    ''' <summary>
    ''' Clears cmbTabela before refilling it, so switching databases never mixes table names from
    ''' two databases.
    ''' </summary>
    Private Sub CarregarTabela()
        Dim astrSEL As String
        Dim rs As New Recordset
        astrSEL = "SHOW TABLES FROM " + NomeSQL(cmbBD.Text)
        cmbTabela.Items.Clear()

        If classMySQL.Consultar(astrSEL, rs) Then
            If rs.RecordCount > 0 Then
                Do While Not rs.EOF
                    ' SHOW TABLES names its single result column "Tables_in_" plus the database
                    ' name, so the field name is built from the selected database text.
                    cmbTabela.Items.Add(rs.Fields("Tables_in_" + cmbBD.Text).Value.ToString)
                    rs.MoveNext()
                Loop

            End If
            rs.Close()
        End If

        If cmbTabela.Items.Count > 0 Then
            cmbTabela.SelectedIndex = 0
        End If

    End Sub


    Private Sub cmbBD_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBD.SelectedIndexChanged
        ' Skips index -1, when no database is selected.
        If cmbBD.SelectedIndex >= 0 Then
            CarregarTabela()
        End If
    End Sub


    Private Sub Limpar()
        txtNomeArqImportacao.Text = ""
        pgb.Value = 0
    End Sub

    Private Sub btPesqArqImp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesqArqImp.Click
        ofd.ShowDialog(Me)
        txtNomeArqImportacao.Text = ofd.FileName
    End Sub

    Private Sub btImportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btImportar.Click
        ImportarPlanilha()
    End Sub

    ''' <summary>
    ''' Reads the chosen file with GemBox and runs one MySQL statement per header cell and one
    ''' INSERT per data row.
    ''' </summary>
    Private Sub ImportarPlanilha()
        Dim excel As New ExcelFile
        Dim astrSQL As String = ""
        Dim iCont, aintCont As Integer
        iCont = 0
        aintCont = 0

        Dim aastrAux As String = ""
        Dim avarControl As String = ""
        Dim vCta_debito As String = ""
        Dim vCta_Credito As String = ""
        Dim rotina As String = ""
        Dim rotina_titulo As String = ""
        Dim rotina_classe As String = ""
        Dim rotina_prog As String = ""
        Dim possui_vinculo As String = ""
        Dim aintControl As Integer
        Dim acurTotalOrigem, acurControl, acurTotalDif As Double
        Dim Lote, auxControlOri As String
        acurControl = 0
        Dim aseq As Double = 0
        Dim auxControlDes As String = ""
        Dim aauxcta_id As Double = 0
        Dim auxct_id As Double = 0
        Dim avarControlEscrituracao As Boolean = True

        Dim sqlCols As String = ""
        Dim rsCols As New Recordset
        Dim contCol As Integer = 0
        Dim var_nome_coluna As String = ""
        Dim var_valor_coluna As String = ""
        ' Holds the quote placed around a value. It is set to an empty string for NULL and to a
        ' single quote for text.
        Dim sinal_coluna As String = """"
        ' Index of the header cell named "Depreciação Suspensa". That header is not stored in the
        ' temporary table. -1 means no such column.
        Dim aintColExcluida As Integer = -1

        ' All three inputs are required, otherwise nothing happens.
        If txtNomeArqImportacao.Text = "" Or cmbTabela.Text = "" Or cmbBD.Text = "" Then
            Exit Sub
        End If

        'passa todos os registros da tabela para inativo
        Dim avarControl1 As Integer


        ' Answering No keeps the existing rows, and the file's rows are appended to them.
        If MsgBox("Apagar tudo?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Atenção") = MsgBoxResult.Yes Then

            classMySQL.Executar("TRUNCATE " + NomeSQL(cmbBD.Text) + "." + NomeSQL(cmbTabela.Text), True, True, avarControl1)

        End If

        pgb.Value = 0

        acurTotalOrigem = 0
        acurControl = 0

        excel.LoadXls(txtNomeArqImportacao.Text)
        Dim ws As Object
        Dim rw As Object
        For Each ws In excel.Worksheets
            pgb.Value = 0
            ' The progress bar restarts for every worksheet and counts its rows.
            pgb.Maximum = ws.Rows.count
            For Each rw In ws.Rows
                ' Lets the form repaint and handle input while the loop runs.
                Application.DoEvents()
                pgb.Value += 1
                contCol = 0

                For Each Cell In rw.AllocatedCells
                    ' aintCont counts rows across all worksheets and is never reset. So only the
                    ' very first row of the file is read as the header, and later sheets' first
                    ' rows are inserted as data.
                    If aintCont > 0 Then
                        If contCol = 0 Then
                            astrSQL = "INSERT INTO " + NomeSQL(cmbBD.Text) + "." + NomeSQL(cmbTabela.Text) + " SET "
                        End If

                        ' Each data cell is matched to a column by position: the Nth cell takes
                        ' the name stored for the Nth header cell.
                        sqlCols = "SELECT * FROM tmp_colunas_importacao LIMIT " & If(aintColExcluida >= 0 AndAlso contCol > aintColExcluida, contCol - 1, contCol) & ", 1"
                        'Consultar colunas inserindo no sql
                        If contCol <> aintColExcluida AndAlso classMySQL.Consultar(sqlCols, rsCols) Then
                            ' With aintColExcluida = 2, data cell 4 reads the header at LIMIT 3, 1
                            ' because the skipped header was never stored. Cell 2 itself runs no
                            ' query, so its value is dropped. A cell beyond the last stored header
                            ' finds no row and is ignored.
                            If rsCols.RecordCount > 0 Then
                                var_nome_coluna = rsCols.Fields("coluna").Value

                                var_valor_coluna = Trim(Cell.Value)

                                ' Numeric columns get decimal commas turned into points, so "12,5"
                                ' becomes "12.5".
                                If var_nome_coluna = "valor_imob" Or var_nome_coluna = "valor_imob" Or var_nome_coluna = "valor_reav" Or _
                                    var_nome_coluna = "valor" Or var_nome_coluna = "cota_depreciacao" Or var_nome_coluna = "depreciacao" Or _
                                    var_nome_coluna = "depreciacao_baixa" Or var_nome_coluna = "taxa_depreciacao" Or var_nome_coluna = "quantidade" Or _
                                    var_nome_coluna = "cota_depreciacao_fisc" Or var_nome_coluna = "cota_depreciacao_soc" Or var_nome_coluna = "depreciacao_fisc" Or _
                                    var_nome_coluna = "depreciacao_soc" Or var_nome_coluna = "quantb" Or var_nome_coluna = "taxa_depreciacao_fisc" Or _
                                    var_nome_coluna = "taxa_depreciacao_soc" Or var_nome_coluna = "cota_cmc" Or var_nome_coluna = "cota_reav" Or _
                                    var_nome_coluna = "depre_cmc" Or var_nome_coluna = "depre_reav" Or var_nome_coluna = "valor_cmc" Or var_nome_coluna = "tensao_trab" Then
                                    var_valor_coluna = Replace(var_valor_coluna, ",", ".")
                                End If

                                ' Date columns go through TratarData, which never returns an empty
                                ' string. These columns therefore get a date or "0000-00-00",
                                ' never NULL.
                                If var_nome_coluna = "dta_entra_operacao" Then
                                    var_valor_coluna = TratarData(var_valor_coluna)

                                End If
                                If var_nome_coluna = "data_registro" Then
                                    var_valor_coluna = TratarData(var_valor_coluna)

                                End If
                                If var_nome_coluna = "data" Then
                                    var_valor_coluna = TratarData(var_valor_coluna)

                                End If

                                If var_nome_coluna = "data_hora_usuario" Then
                                    var_valor_coluna = TratarData(var_valor_coluna)

                                End If
                                ' An empty cell becomes an unquoted SQL NULL. Any other value is
                                ' escaped and wrapped in single quotes.
                                If var_valor_coluna = "" Then
                                    var_valor_coluna = "NULL"
                                    sinal_coluna = ""
                                Else
                                    var_valor_coluna = EscaparTexto(var_valor_coluna)
                                    sinal_coluna = "'"
                                End If


                                ' Every pair ends in ", ". The trailing separator is cut off just
                                ' before the statement runs.
                                astrSQL += NomeSQL(var_nome_coluna) + " = " + sinal_coluna + var_valor_coluna + sinal_coluna + ", "
                            End If
                            rsCols.Close()
                        End If

                        ' The counter also advances past the excluded column, which keeps the
                        ' positions used by the LIMIT offset aligned with the header.
                        contCol += 1

                    Else
                        ' The temporary table is created on the first header cell. Its leftover
                        ' rows from an earlier import are deleted, so header positions start at
                        ' zero.
                        If contCol = 0 Then
                            astrSQL = "CREATE TEMPORARY TABLE IF NOT EXISTS `tmp_colunas_importacao` ("
                            astrSQL += "    `coluna` varchar(255) NOT NULL)"

                            classMySQL.Executar(astrSQL, True, True, aintControl)

                            classMySQL.Executar("DELETE FROM tmp_colunas_importacao", True, True, aintControl)
                        End If

                        ' This header is left out of the temporary table, and its position is
                        ' remembered so the data cells below it are skipped.
                        If Trim(Cell.Value) <> "Depreciação Suspensa" Then
                            astrSQL = "INSERT INTO tmp_colunas_importacao SET coluna = """ + EscaparTexto(Trim(Cell.Value)) + """"

                            classMySQL.Executar(astrSQL, True, True, aintControl)
                        Else
                            aintColExcluida = contCol
                        End If

                        contCol += 1

                    End If


                    iCont += 1
                Next

                ' Runs the row's INSERT only for data rows that had at least one allocated cell.
                ' Left removes the final ", ".
                If aintCont > 0 And avarControlEscrituracao = True And contCol > 0 Then
                    If classPrincipal.usuario.nome = "admin" Or classPrincipal.usuario.nome = "suporte" Then
                    End If

                    classMySQL.Executar(Microsoft.VisualBasic.Left(astrSQL, astrSQL.Length - 2), True, True, aintControl)

                End If
                avarControlEscrituracao = True

                vCta_debito = ""
                vCta_Credito = ""
                iCont = 0
                ' Moves to the next row, so every row after the first is treated as data.
                aintCont += 1
            Next

        Next

        MsgBox("Importação Realizada com Sucesso", MsgBoxStyle.Information, "Importação Realizada")


    End Sub

    ''' <summary>
    ''' Truncates the selected table after confirmation. It needs a file name in the box even though
    ''' no file is read.
    ''' </summary>
    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click
        If txtNomeArqImportacao.Text = "" Or cmbTabela.Text = "" Or cmbBD.Text = "" Then
            Exit Sub
        End If

        'passa todos os registros da tabela para inativo
        Dim avarControl As Integer


        If MsgBox("Apagar tudo?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Atenção") = MsgBoxResult.Yes Then

            classMySQL.Executar("TRUNCATE " + NomeSQL(cmbBD.Text) + "." + NomeSQL(cmbTabela.Text), True, True, avarControl)

        End If
    End Sub


    ''' <summary>
    ''' Converts a cell date to MySQL's yyyy-MM-dd form using CDate, which follows the current
    ''' culture. Text that is empty or made only of slashes and spaces, such as "/ /", or that CDate
    ''' cannot parse, gives "0000-00-00".
    ''' </summary>
    Public Function TratarData(ByVal astrData As String) As String

        If Len(Trim(classPrincipal.RetirarCaracter(astrData, "/"))) = 0 Then
            TratarData = "0000-00-00"
        Else
            Try
                TratarData = Format(CDate(astrData), "yyyy-MM-dd")
            Catch ex As Exception
                TratarData = "0000-00-00"
            End Try
        End If

    End Function

    Private Function NomeSQL(ByVal nome As String) As String
        ' Quotes an identifier with backticks and doubles any backtick inside it, so a`b becomes
        ' `a``b`.
        Return "`" + Replace(nome, "`", "``") + "`"
    End Function

    Private Function EscaparTexto(ByVal valor As String) As String
        ' Backslashes are doubled first so that the backslashes added before quotes are not
        ' doubled again. For example, it's becomes it\'s.
        Return Replace(Replace(Replace(valor, "\", "\\"), "'", "\'"), """", "\""")
    End Function


End Class
