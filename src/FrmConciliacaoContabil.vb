' Compares, for one month, the ledger figure of each mapped account with the figure yielded by the
' system picked through rbAlmox, rbImob or rbVida (printed as Almoxarifado, Imobilizado or Ordens
' em Curso). btPorcessar_Click checks the MMYYYY competência in txtMesAno, clears dgvBlocoConta
' and fills it through the branch for the checked button, each branch pairing system accounts with
' ledger accounts through the contabilizacao table. The Vida branch first rebuilds the work table
' temp_balancete_vida, filling it once per order model, and then aggregates it. Printing copies
' the grid's formatted text into the table rel_concialiacao and hands it to a Crystal Reports
' file, so it shows the last processing run.
Imports Modulos

Public Class FrmConciliacaoContabil
    Private Sub btFechar_Click(sender As System.Object, e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub FrmConciliacaoContabil_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Pre-fills the competência as a two-digit month followed by the four-digit year of
        ' DataInicialAberto, so month 3 gives "03" and then the year. btPorcessar_Click and
        ' salvaInfoTela read it back with Mid, taking characters 1-2 as the month and 3-6 as the
        ' year.
        txtMesAno.Text = Format(DataInicialAberto.Month, "00") & DataInicialAberto.Year
        iniciarGrid()
    End Sub
    ''' <summary>
    ''' Hides the first nine columns until a run picks a layout. Column 9, which holds the section
    ''' or type label, is touched by none of the layout methods, and each of them re-shows columns 0
    ''' to 4 and 8 plus one system column.
    ''' </summary>
    Private Sub iniciarGrid()
        dgvBlocoConta.Columns(0).Visible = False
        dgvBlocoConta.Columns(1).Visible = False
        dgvBlocoConta.Columns(2).Visible = False
        dgvBlocoConta.Columns(3).Visible = False
        dgvBlocoConta.Columns(4).Visible = False
        dgvBlocoConta.Columns(5).Visible = False
        dgvBlocoConta.Columns(6).Visible = False
        dgvBlocoConta.Columns(7).Visible = False
        dgvBlocoConta.Columns(8).Visible = False
    End Sub
    Private Sub btPorcessar_Click(sender As System.Object, e As System.EventArgs) Handles btPorcessar.Click
        ' Every branch below joins the contabilizacao mapping table, so the run stops here, before
        ' the wait form is shown, when that table does not exist.
        If Not VerificaSeExisteTabela("contabilizacao", "") Then
            Dim str As String = "Tabela contabilização não existe." & vbNewLine
            str = str & "Favor entrar no cadastro -> contabilização " & vbNewLine
            str = str & "Para criar as associações de contas " & vbNewLine
            MsgBox(str, MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' The wait form stays open during the queries, and every path after this point closes it,
        ' including the exit for an invalid competência.
        Dim f As New Apoio.UI.frmAguarde
        f.Show(Me)

        Dim strSQL As String
        Dim rs As New ADODB.Recordset
        Dim saldo_almox_ctb As Double
        Dim saldo_atual_almox As Double
        Dim ano_processado As String = Mid(txtMesAno.Text, 3, 4)
        Dim mes_processado As String = Mid(txtMesAno.Text, 1, 2)

        ' The strings are converted to Integer. A partly typed or invalid competência is refused
        ' first, as DaysInMonth would throw on it.
        If Len(ano_processado) < 4 Or Not IsDate(ano_processado & "-" & mes_processado & "-01") Then
            f.Close()
            MsgBox("Informe uma competência válida (MM/AAAA).", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        ' dataFinal is the last day of the month: for month 02 of a leap year DaysInMonth gives
        ' 29, so dataFinal ends in "-02-29".
        Dim diasNoMes As Integer = DateTime.DaysInMonth(ano_processado, mes_processado)
        Dim dataInicial As String = ano_processado & "-" & mes_processado & "-" & "01"
        Dim dataFinal As String = ano_processado & "-" & mes_processado & "-" & diasNoMes

        Dim comp As String = ano_processado & mes_processado

        Dim DifTotalAlmox As Double
        Dim diferencaSaldo As Double


        ' Clears the previous run so rows from different systems or months never mix; the column
        ' layout is then set by the habilitar call of the chosen branch.
        dgvBlocoConta.Rows.Clear()

        If rbAlmox.Checked = True Then
            habilitarAlmox()
            ' Returns one row per contabilizacao mapping of sistema 'Almox' whose plano_contas
            ' entry in the Almox database is flagged balancete, carrying the almox and regional
            ' codes that SaldoAtual receives.
            strSQL = "SELECT `a`.*, `b`.`almox`, `b`.`regional` " & vbNewLine
            strSQL = strSQL & "FROM `contabilizacao` a " & vbNewLine
            strSQL = strSQL & "INNER JOIN " & strBD_Almox & ".`plano_contas`  b ON (`a`.`id_conta_sistema` = `b`.`id`) " & vbNewLine
            strSQL = strSQL & "WHERE `sistema`= 'Almox' AND `b`.`balancete`=true " & vbNewLine
            strSQL = strSQL & "ORDER BY `a`.`id_conta_contabilidade`"
            ' When Consultar fails or returns no rows, the grid stays empty and no message is
            ' shown.
            If classMySQL.Consultar(strSQL, rs, True, True) Then
                If rs.RecordCount > 0 Then
                    While Not rs.EOF
                        ' Both are reset for each account so a value from the previous row cannot
                        ' carry over. saldo_atual_almox is read back after processarSaldoCtb has
                        ' been handed the row's conta_contabilidade.
                        saldo_atual_almox = 0
                        DifTotalAlmox = 0
                        ' The system-side figure for this account is the value SaldoAtual returns
                        ' for the row's almox and regional up to dataFinal, the last day of the
                        ' month.
                        saldo_almox_ctb = SaldoAtual(rs!almox, rs!regional, dataFinal)
                        processarSaldoCtb(mes_processado, ano_processado, saldo_atual_almox, rs!conta_contabilidade)

                        ' The system figure takes the sign of the ledger figure: when the ledger
                        ' value is negative, the system value is negated so both sit on the same
                        ' side. Example: a ledger value of -1,500.00 and a system value of
                        ' 1,200.00 give a shown system value of -1,200.00.
                        If saldo_atual_almox < 0 Then
                            DifTotalAlmox = saldo_almox_ctb * -1
                        Else
                            DifTotalAlmox = saldo_almox_ctb
                        End If

                        ' The difference is ledger minus system. Continuing the example, -1,500.00
                        ' - (-1,200.00) = -300.00, and zero means the two figures agree.
                        diferencaSaldo = saldo_atual_almox - DifTotalAlmox

                        ' Adds ten cells in grid order: ledger account, its description, system
                        ' account, its description, ledger figure, the Almox value in column 5,
                        ' empty Imob and Vida columns 6 and 7, the difference, and an empty label
                        ' in column 9. Numbers are stored as text formatted "Standard" (thousand
                        ' separators, two decimals), which salvaInfoTela later parses back.
                        dgvBlocoConta.Rows.Add(
                            rs!conta_contabilidade,
                            rs!descricao_contabilidade,
                            rs!conta_sistema,
                            rs!descricao_sistema,
                            Format(saldo_atual_almox, "Standard"),
                            Format(DifTotalAlmox, "Standard"), "", "",
                            Format(diferencaSaldo, "Standard"), "")

                        rs.MoveNext()
                    End While
                End If
            End If
            rs.Close()
        ElseIf rbImob.Checked = True Then
            ' Imob rows put their system value in column 6 under section header rows; Vida rows
            ' put theirs in column 7 without headers.
            habilitarImob()
            prepararDadosImob(mes_processado, ano_processado)

        ElseIf rbVida.Checked = True Then
            habilitarVida()
            prepararDadosVida(mes_processado, ano_processado)

        End If

        ' Closes the wait form and forces an immediate repaint of the filled grid.
        f.Close()
        With dgvBlocoConta
            .SuspendLayout()
            .Update()
            .ResumeLayout()
        End With

    End Sub
    ''' <summary>
    ''' The Almox layout shows columns 0-5 and 8 and hides the Imob and Vida value columns 6 and 7.
    ''' </summary>
    Private Sub habilitarAlmox()
        dgvBlocoConta.Columns(0).Visible = True
        dgvBlocoConta.Columns(1).Visible = True
        dgvBlocoConta.Columns(2).Visible = True
        dgvBlocoConta.Columns(3).Visible = True
        dgvBlocoConta.Columns(4).Visible = True
        dgvBlocoConta.Columns(5).Visible = True
        dgvBlocoConta.Columns(6).Visible = False
        dgvBlocoConta.Columns(7).Visible = False
        dgvBlocoConta.Columns(8).Visible = True
    End Sub

    ''' <summary>
    ''' The Imob layout shows columns 0-4, 6 and 8 and hides the Almox and Vida value columns 5 and
    ''' 7.
    ''' </summary>
    Private Sub habilitarImob()
        dgvBlocoConta.Columns(0).Visible = True
        dgvBlocoConta.Columns(1).Visible = True
        dgvBlocoConta.Columns(2).Visible = True
        dgvBlocoConta.Columns(3).Visible = True
        dgvBlocoConta.Columns(4).Visible = True
        dgvBlocoConta.Columns(5).Visible = False
        dgvBlocoConta.Columns(6).Visible = True
        dgvBlocoConta.Columns(7).Visible = False
        dgvBlocoConta.Columns(8).Visible = True
    End Sub

    ''' <summary>
    ''' Builds four blocks of rows, one per asset tipo in the Imob database: Imobilizado,
    ''' Depreciação, Valor Novo Reposição (VNR) and its depreciation. Each block uses the same query
    ''' shape and the same sign and difference rule as the Almox branch. A block's header row and
    ''' its account rows appear only when its query returns records. The rs recordset is reused, so
    ''' each block closes it before the next query opens it.
    ''' </summary>
    Private Sub prepararDadosImob(dataMes As String, dataAno As String)
        Dim strSQL As String
        Dim rs As New ADODB.Recordset


        ' Rows are grouped by the first nine characters of the item account plus the mapped ledger
        ' account and descriptions, so items whose accounts share that prefix and mapping are
        ' added into a single row.
        strSQL = "SELECT LEFT(`ib`.`conta`, 9) conta,  `a`.`conta_contabilidade`, `a`.`descricao_contabilidade`, `a`.`descricao_sistema`, " & vbNewLine
        ' Each item counts only its remaining units: value divided by quantidade, times
        ' (quantidade - quantb), with a NULL quantb taken as 0. Example: valor_imob 1,000,
        ' quantidade 4 and quantb 1 give 250 × 3 = 750.
        strSQL = strSQL & "SUM(((`ib`.`valor_imob` / `ib`.`quantidade`) * (`ib`.`quantidade` - COALESCE(`ib`.`quantb`, 0)))) valor_imob " & vbNewLine
        strSQL = strSQL & "FROM " & strBD_Imob & ".`imob` `ib` " & vbNewLine
        strSQL = strSQL & "LEFT JOIN " & strBD_Imob & ".`plano_contas` ON (`ib`.`conta` = `plano_contas`.`id`) " & vbNewLine
        strSQL = strSQL & "INNER JOIN `contabilizacao` `a` ON (`a`.`conta_sistema` = `ib`.`conta`)  " & vbNewLine
        strSQL = strSQL & "WHERE `tipo` = 'Imobilizado' " & vbNewLine
        strSQL = strSQL & "GROUP BY 1, 2, 3, 4 " & vbNewLine
        strSQL = strSQL & "ORDER BY `ib`.`conta`, `ib`.`odi` "

        Dim saldoImobAtual As Double
        Dim diferencaSaldo As Double
        Dim valor_imob As Double

        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                ' This header row fills only the first seven cells, and its empty description
                ' makes salvaInfoTela skip it when printing.
                dgvBlocoConta.Rows.Add("Imobilizado", "", "", "", "", "", "")
                While Not rs.EOF
                    saldoImobAtual = 0
                    valor_imob = 0

                    ' The ledger figure comes from processarSaldoCtb for the mapped
                    ' conta_contabilidade, after being reset to 0 as in the Almox branch.
                    processarSaldoCtb(dataMes, dataAno, saldoImobAtual, rs!conta_contabilidade)

                    If saldoImobAtual < 0 Then
                        valor_imob = rs!valor_imob * -1
                    Else
                        valor_imob = rs!valor_imob
                    End If

                    diferencaSaldo = saldoImobAtual - valor_imob


                    ' The system value goes to column 6, and column 9 gets the numbered section
                    ' label, which salvaInfoTela stores in the report's sistema field.
                    dgvBlocoConta.Rows.Add(rs!conta_contabilidade, _
                                           rs!descricao_contabilidade, _
                                           rs!conta, _
                                           rs!descricao_sistema, _
                                           Format(saldoImobAtual, "Standard"), _
                                           "", Format(valor_imob, "Standard"), "", _
                                           Format(diferencaSaldo, "Standard"), _
                                           "1 - Imobilizado")
                    rs.MoveNext()
                End While

            End If
            rs.Close()
        End If

        strSQL = "SELECT LEFT(`ib`.`conta`, 9) conta,  `a`.`conta_contabilidade`, `a`.`descricao_contabilidade`, `a`.`descricao_sistema`, " & vbNewLine
        ' Unlike the asset value above, each item's depreciation share is rounded to two decimals
        ' before summing, so the total can differ by cents from rounding only the sum.
        strSQL = strSQL & " SUM(ROUND(((`depreciacao` / `quantidade`) * (`quantidade` - COALESCE(`quantb`, 0))),2)) depreciacao " & vbNewLine
        strSQL = strSQL & "FROM " & strBD_Imob & ".`imob` `ib` " & vbNewLine
        strSQL = strSQL & "LEFT JOIN " & strBD_Imob & ".`plano_contas` ON (`ib`.`conta` = `plano_contas`.`id`) " & vbNewLine
        strSQL = strSQL & "INNER JOIN `contabilizacao` `a` ON (`a`.`conta_sistema` = `ib`.`conta`)  " & vbNewLine
        strSQL = strSQL & "WHERE `tipo` = 'Depreciação' " & vbNewLine
        strSQL = strSQL & "GROUP BY LEFT(`ib`.`conta`, 9), `a`.`conta_contabilidade`, `a`.`descricao_contabilidade`, `a`.`descricao_sistema` " & vbNewLine
        strSQL = strSQL & "ORDER BY `ib`.`conta`, `ib`.`odi` "

        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                dgvBlocoConta.Rows.Add("Depreciação", "", "", "", "", "", "")
                While Not rs.EOF
                    saldoImobAtual = 0
                    valor_imob = 0

                    processarSaldoCtb(dataMes, dataAno, saldoImobAtual, rs!conta_contabilidade)

                    If saldoImobAtual < 0 Then
                        valor_imob = rs!depreciacao * -1
                    Else
                        valor_imob = rs!depreciacao
                    End If

                    diferencaSaldo = saldoImobAtual - valor_imob

                    dgvBlocoConta.Rows.Add(rs!conta_contabilidade, _
                                           rs!descricao_contabilidade, _
                                           rs!conta, _
                                           rs!descricao_sistema, _
                                           Format(saldoImobAtual, "Standard"), _
                                           "", Format(valor_imob, "Standard"), "", _
                                           Format(diferencaSaldo, "Standard"), _
                                           "2 - Depreciação")

                    rs.MoveNext()
                End While

            End If
            rs.Close()
        End If


        strSQL = "SELECT LEFT(`ib`.`conta`, 9) conta,  `a`.`conta_contabilidade`, `a`.`descricao_contabilidade`, `a`.`descricao_sistema`, " & vbNewLine
        ' A NULL valor_reav counts as 0, so a group whose items all lack one sums to 0 rather than
        ' NULL.
        strSQL = strSQL & " SUM(((COALESCE(`ib`.`valor_reav`, 0) / `ib`.`quantidade`) * (`ib`.`quantidade` - COALESCE(`ib`.`quantb`, 0)))) valor_reav " & vbNewLine
        strSQL = strSQL & "FROM " & strBD_Imob & ".`imob` `ib` " & vbNewLine
        strSQL = strSQL & "LEFT JOIN " & strBD_Imob & ".`plano_contas` ON (`ib`.`conta` = `plano_contas`.`id`) " & vbNewLine
        strSQL = strSQL & "INNER JOIN `contabilizacao` `a` ON (`a`.`conta_sistema` = `ib`.`conta`)  " & vbNewLine
        strSQL = strSQL & "WHERE `tipo` = 'Valor Novo Reposição (VNR)' " & vbNewLine
        strSQL = strSQL & "GROUP BY LEFT(`ib`.`conta`, 9), `a`.`conta_contabilidade`, `a`.`descricao_contabilidade`, `a`.`descricao_sistema` " & vbNewLine
        strSQL = strSQL & "ORDER BY `ib`.`conta`, `ib`.`odi` "

        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                dgvBlocoConta.Rows.Add("Valor Novo Reposição (VNR)", "", "", "", "", "", "")
                While Not rs.EOF
                    saldoImobAtual = 0
                    valor_imob = 0

                    processarSaldoCtb(dataMes, dataAno, saldoImobAtual, rs!conta_contabilidade)

                    If saldoImobAtual < 0 Then
                        valor_imob = rs!valor_reav * -1
                    Else
                        valor_imob = rs!valor_reav
                    End If

                    diferencaSaldo = saldoImobAtual - valor_imob


                    dgvBlocoConta.Rows.Add(rs!conta_contabilidade, _
                                           rs!descricao_contabilidade, _
                                           rs!conta, _
                                           rs!descricao_sistema, _
                                           Format(saldoImobAtual, "Standard"), _
                                           "", Format(valor_imob, "Standard"), "", _
                                           Format(diferencaSaldo, "Standard"), _
                                           "3 - Valor Novo Reposição (VNR)")


                    rs.MoveNext()
                End While

            End If
            rs.Close()
        End If

        strSQL = "SELECT LEFT(`ib`.`conta`, 9) conta,  `a`.`conta_contabilidade`, `a`.`descricao_contabilidade`, `a`.`descricao_sistema`, " & vbNewLine
        ' Uses the same per-item rounding as the depreciation block, with a NULL depre_reav
        ' counted as 0.
        strSQL = strSQL & "SUM(ROUND(((COALESCE(`ib`.`depre_reav`, 0) / `ib`.`quantidade`) * (`ib`.`quantidade` - COALESCE(`ib`.`quantb`, 0))),2)) depre_reav " & vbNewLine
        strSQL = strSQL & "FROM " & strBD_Imob & ".`imob` `ib` " & vbNewLine
        strSQL = strSQL & "LEFT JOIN " & strBD_Imob & ".`plano_contas` ON (`ib`.`conta` = `plano_contas`.`id`) " & vbNewLine
        strSQL = strSQL & "INNER JOIN `contabilizacao` `a` ON (`a`.`conta_sistema` = `ib`.`conta`)  " & vbNewLine
        ' The spaces inside this tipo value are non-breaking (ChrW(160)), so it matches only tipo
        ' text stored with that character. The header and label below use the same string.
        strSQL = strSQL & "WHERE `tipo` = 'Depreciação Valor Novo" & ChrW(160) & "Reposição" & ChrW(160) & "(VNR)' " & vbNewLine
        strSQL = strSQL & "GROUP BY LEFT(`ib`.`conta`, 9), `a`.`conta_contabilidade`, `a`.`descricao_contabilidade`, `a`.`descricao_sistema` " & vbNewLine
        strSQL = strSQL & "ORDER BY `ib`.`conta`, `ib`.`odi` "

        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                dgvBlocoConta.Rows.Add("Depreciação Valor Novo" & ChrW(160) & "Reposição" & ChrW(160) & "(VNR)", "", "", "", "", "", "")
                While Not rs.EOF
                    saldoImobAtual = 0
                    valor_imob = 0

                    processarSaldoCtb(dataMes, dataAno, saldoImobAtual, rs!conta_contabilidade)

                    If saldoImobAtual < 0 Then
                        valor_imob = rs!depre_reav * -1
                    Else
                        valor_imob = rs!depre_reav
                    End If

                    diferencaSaldo = saldoImobAtual - valor_imob

                    dgvBlocoConta.Rows.Add(rs!conta_contabilidade, _
                                           rs!descricao_contabilidade, _
                                           rs!conta, _
                                           rs!descricao_sistema, _
                                           Format(saldoImobAtual, "Standard"), _
                                           "", Format(valor_imob, "Standard"), "", _
                                           Format(diferencaSaldo, "Standard"), _
                                           "4 - Depreciação Valor Novo" & ChrW(160) & "Reposição" & ChrW(160) & "(VNR)")


                    rs.MoveNext()
                End While

            End If
            rs.Close()
        End If
    End Sub


    'VIDA
    Private Sub habilitarVida()
        ' The Vida layout shows columns 0-4, 7 and 8 and hides the Almox and Imob value columns 5
        ' and 6.
        dgvBlocoConta.Columns(0).Visible = True
        dgvBlocoConta.Columns(1).Visible = True
        dgvBlocoConta.Columns(2).Visible = True
        dgvBlocoConta.Columns(3).Visible = True
        dgvBlocoConta.Columns(4).Visible = True
        dgvBlocoConta.Columns(5).Visible = False
        dgvBlocoConta.Columns(6).Visible = False
        dgvBlocoConta.Columns(7).Visible = True
        dgvBlocoConta.Columns(8).Visible = True
    End Sub

    ''' <summary>
    ''' Order matters here: the work table must be recreated before the four buscarInformacoesVida
    ''' calls append to it, and prepararInfoVida reads only what those calls left. Each call tags
    ''' its rows with its own tipo, so the ODI, ODD, ODC and ODS rows sit side by side without
    ''' overwriting one another.
    ''' </summary>
    Private Sub prepararDadosVida(dataMes As String, dataAno As String)

        '1. criar tabela temporária balancete de vida
        criarTabelaTemporaria()

        'buscar informações do sistema de vida e inserir 
        'buscar informações ODI
        buscarInformacoesVida("ODI", dataMes, dataAno)

        'buscar informações ODD
        buscarInformacoesVida("ODD", dataMes, dataAno)

        'buscar informações ODC
        buscarInformacoesVida("ODC", dataMes, dataAno)

        'buscar informações ODS
        buscarInformacoesVida("ODS", dataMes, dataAno)

        'fazer bloco de informações da tabela contábil
        prepararInfoVida(dataMes, dataAno)
    End Sub

    ''' <summary>
    ''' temp_balancete_vida is a regular table, not a TEMPORARY one. It is dropped and recreated on
    ''' every Vida run, so it always starts empty, and its rows remain in the database after the
    ''' run.
    ''' </summary>
    Private Sub criarTabelaTemporaria()
        Dim strSQL As String
        strSQL = "DROP TABLE IF EXISTS `temp_balancete_vida`;"
        classMySQL.Executar(strSQL, True, True, 0)

        ' anterior, debito and credito start as NULL. buscarInformacoesVida fills them only for
        ' rows with movement and then deletes the rows whose anterior is still NULL.
        strSQL = "CREATE TABLE `temp_balancete_vida` ( " & vbNewLine
        strSQL = strSQL & "`cod_ordem` varchar(10) NOT NULL DEFAULT '', " & vbNewLine
        strSQL = strSQL & "`sub_ordem` varchar(20) NULL DEFAULT NULL, " & vbNewLine
        strSQL = strSQL & "`conta` varchar(30) NULL DEFAULT NULL, " & vbNewLine
        strSQL = strSQL & "`titulo` varchar(255) NULL DEFAULT NULL, " & vbNewLine
        strSQL = strSQL & "`tipo` varchar(3) NULL DEFAULT NULL, " & vbNewLine
        strSQL = strSQL & "`descricao_conta` varchar(255) NULL DEFAULT NULL, " & vbNewLine
        strSQL = strSQL & "`descricao_ordem` varchar(255) NULL DEFAULT NULL, " & vbNewLine
        strSQL = strSQL & "`anterior` double NULL DEFAULT NULL, " & vbNewLine
        strSQL = strSQL & "`debito` double NULL DEFAULT NULL, " & vbNewLine
        strSQL = strSQL & "`credito` double NULL DEFAULT NULL); "
        classMySQL.Executar(strSQL, True, True, 0)
    End Sub
    ''' <summary>
    ''' Runs two passes for one order model, tippo. The first pass inserts one row per distinct
    ''' cod_ordem, sub_ordem and conta found in lan_custo for that model and mapped in
    ''' contabilizacao with the same tipo. The second pass computes the opening balance and the
    ''' month's debits and credits for those rows and writes them back. tippo is placed in the SQL
    ''' as a literal and must match the modelo_ordem and tipo values exactly.
    ''' </summary>
    Private Sub buscarInformacoesVida(tippo As String, dataMes As String, dataAno As String)
        Dim strSQL As String
        Dim rs As New ADODB.Recordset

        strSQL = "SELECT `c`.`cod_ordem` cod_ordem, `c`.`sub_ordem` sub_ordem, `c`.`conta`, " & vbNewLine
        ' titulo is taken from cad_ordem for the same order, sub-order and model; LIMIT 1 keeps
        ' the subquery to a single value when several cad_ordem rows match.
        strSQL = strSQL & "(SELECT `cd`.`descricao` FROM `" & strBD_Vida & "`.`cad_ordem` cd WHERE `cd`.`sub_ordem`=`c`.`sub_ordem` AND `c`.`cod_ordem`= `cd`.`cod_ordem` AND `cd`.`modelo_ordem` = '" & tippo & "' LIMIT 1) AS titulo, " & vbNewLine
        strSQL = strSQL & "`o`.`descricao` descricao_conta, `t`.`descricao` descricao_ordem " & vbNewLine
        strSQL = strSQL & "FROM `" & strBD_Vida & "`.`lan_custo` `c` " & vbNewLine
        strSQL = strSQL & "INNER JOIN `" & strBD_Vida & "`.`cad_conta` `o` ON (`c`.`conta` = `o`.`cod_conta`)  " & vbNewLine
        strSQL = strSQL & "INNER JOIN `" & strBD_Vida & "`.`cad_tipo_ordem` `t` ON (`c`.`conta` = `t`.`cod_conta` AND `c`.`cod_ordem` = `t`.`cod_tipo_ordem` AND  `c`.`modelo_ordem` = `t`.`modelo_ordem`)  " & vbNewLine
        strSQL = strSQL & "INNER JOIN `contabilizacao` `a` ON (`a`.`conta_sistema` = `c`.`conta`)  " & vbNewLine
        strSQL = strSQL & "WHERE `a`.`tipo` = '" & tippo & "' " & vbNewLine
        strSQL = strSQL & "AND `c`.`modelo_ordem` = '" & tippo & "' " & vbNewLine
        strSQL = strSQL & "AND `t`.`modelo_ordem` = '" & tippo & "' " & vbNewLine
        strSQL = strSQL & "AND `o`.`modelo_ordem` = '" & tippo & "' " & vbNewLine
        ' Grouping by order, sub-order and account keeps one row per combination even when
        ' lan_custo holds many entries for it, so the insert loop adds no duplicates.
        strSQL = strSQL & "GROUP BY `c`.`cod_ordem`, `c`.`sub_ordem`, `c`.`conta` " & vbNewLine
        strSQL = strSQL & "ORDER BY `c`.`conta`, `c`.`cod_ordem`, `c`.`sub_ordem` "
        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                Do While Not rs.EOF
                    ' Text values pass through TextoSql before being quoted, and anterior, debito
                    ' and credito are left NULL here.
                    strSQL = "INSERT INTO temp_balancete_vida SET " & vbNewLine
                    strSQL = strSQL & " cod_ordem = '" & TextoSql(rs.Fields("cod_ordem").Value.ToString) & "', " & vbNewLine
                    strSQL = strSQL & " sub_ordem = '" & TextoSql(rs.Fields("sub_ordem").Value.ToString) & "', " & vbNewLine
                    strSQL = strSQL & " conta = '" & TextoSql(rs.Fields("conta").Value.ToString) & "', " & vbNewLine
                    strSQL = strSQL & " tipo = '" & TextoSql(tippo) & "', " & vbNewLine
                    strSQL = strSQL & " titulo = '" & TextoSql(rs.Fields("titulo").Value.ToString) & "', " & vbNewLine
                    strSQL = strSQL & " descricao_conta = '" & TextoSql(rs.Fields("descricao_conta").Value.ToString) & "', " & vbNewLine
                    strSQL = strSQL & " descricao_ordem = '" & TextoSql(rs.Fields("descricao_ordem").Value.ToString) & "' "
                    classMySQL.Executar(strSQL, True, True, 0)


                    rs.MoveNext()
                Loop
            End If
            rs.Close()
        End If

        'buscando anterior
        strSQL = "SELECT `c`.`cod_ordem`, `c`.`sub_ordem`, `c`.`conta`, COALESCE((SELECT SUM(`custo`.`valor`) " & vbNewLine
        strSQL = strSQL & "FROM `" & strBD_Vida & "`.`lan_custo` `custo`, `" & strBD_Vida & "`.`cad_tipo_custo` `tipo_custo` " & vbNewLine
        strSQL = strSQL & "WHERE `custo`.`cod_ordem` = `c`.`cod_ordem` AND `custo`.`sub_ordem` = `c`.`sub_ordem` AND `custo`.`conta` = `c`.`conta` " & vbNewLine
        strSQL = strSQL & "AND `custo`.`data` < '" & dataAno & "-" & dataMes & "-01' AND `tipo_custo`.`modelo_ordem` = '" & tippo & "'" & vbNewLine
        strSQL = strSQL & "AND `custo`.`modelo_ordem` = '" & tippo & "'" & vbNewLine
        strSQL = strSQL & "AND `custo`.`cod_tipo_custo` = `tipo_custo`.`cod_tipo_custo` AND `tipo_custo`.`tipo` = 'D'),0) - COALESCE((SELECT SUM(`custo`.`valor`) FROM  `" & strBD_Vida & "`.`lan_custo` `custo`, `" & strBD_Vida & "`.`cad_tipo_custo` `tipo_custo` " & vbNewLine
        strSQL = strSQL & "WHERE `custo`.`cod_ordem` = `c`.`cod_ordem` AND `custo`.`sub_ordem` = `c`.`sub_ordem` " & vbNewLine
        strSQL = strSQL & "AND `custo`.`conta` = `c`.`conta` AND `custo`.`data` < '" & dataAno & "-" & dataMes & "-01' AND `tipo_custo`.`modelo_ordem` = '" & tippo & "'" & vbNewLine
        strSQL = strSQL & "AND `custo`.`modelo_ordem` = '" & tippo & "' AND `custo`.`cod_tipo_custo` = `tipo_custo`.`cod_tipo_custo` AND `tipo_custo`.`tipo` = 'C'),0) anterior, " & vbNewLine
        strSQL = strSQL & "COALESCE((SELECT SUM(`custo`.`valor`) FROM `" & strBD_Vida & "`.`lan_custo` `custo`, `" & strBD_Vida & "`.`cad_tipo_custo` `tipo_custo` " & vbNewLine
        strSQL = strSQL & "WHERE `custo`.`cod_ordem` = `c`.`cod_ordem` AND `custo`.`sub_ordem` = `c`.`sub_ordem` AND `custo`.`conta` = `c`.`conta` " & vbNewLine
        strSQL = strSQL & "AND `custo`.`data` >= '" & dataAno & "-" & dataMes & "-01' AND `custo`.`data` <= '" & dataAno & "-" & dataMes & "-" & UltimoDiaMes(dataMes, dataAno) & "'" & vbNewLine
        strSQL = strSQL & "AND `tipo_custo`.`modelo_ordem` = '" & tippo & "' AND `custo`.`modelo_ordem` = '" & tippo & "' AND `custo`.`cod_tipo_custo` = `tipo_custo`.`cod_tipo_custo` AND `tipo_custo`.`tipo` = 'D'),0) debito, " & vbNewLine
        strSQL = strSQL & "COALESCE((SELECT SUM(`custo`.`valor`) FROM `" & strBD_Vida & "`.`lan_custo` `custo`, `" & strBD_Vida & "`.`cad_tipo_custo` `tipo_custo` " & vbNewLine
        strSQL = strSQL & "WHERE `custo`.`cod_ordem` = `c`.`cod_ordem` AND `custo`.`sub_ordem` = `c`.`sub_ordem` AND `custo`.`conta` = `c`.`conta` " & vbNewLine
        strSQL = strSQL & "AND `custo`.`data` >= '" & dataAno & "-" & dataMes & "-01' AND `custo`.`data` <= '" & dataAno & "-" & dataMes & "-" & UltimoDiaMes(dataMes, dataAno) & "'" & vbNewLine
        strSQL = strSQL & "AND `tipo_custo`.`modelo_ordem` = '" & tippo & "' AND `custo`.`modelo_ordem` = '" & tippo & "' AND `custo`.`cod_tipo_custo` = `tipo_custo`.`cod_tipo_custo` AND `tipo_custo`.`tipo` = 'C'),0) credito " & vbNewLine
        strSQL = strSQL & "FROM `temp_balancete_vida` `c` " & vbNewLine
        strSQL = strSQL & "INNER JOIN `contabilizacao` `cont` ON (`c`.`conta` = `cont`.`conta_sistema` AND `c`.`tipo` = `cont`.`tipo`) " & vbNewLine
        strSQL = strSQL & "WHERE `cont`.`tipo` = '" & tippo & "'"
        ' For each work row of this tippo, anterior is the debits (cad_tipo_custo tipo 'D') minus
        ' the credits ('C') dated before the first day of the month. debito and credito sum the
        ' entries from the first day to the last day, which UltimoDiaMes gives, and COALESCE turns
        ' an empty sum into 0. Example: 500 of debits and 200 of credits before the month give
        ' anterior = 300.
        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                Dim anterior As Double
                Dim debito As Double
                Dim credito As Double

                While Not rs.EOF
                    anterior = rs.Fields("anterior").Value
                    debito = rs.Fields("debito").Value
                    credito = rs.Fields("credito").Value

                    ' A row is written only when at least one of the three amounts is non-zero
                    ' after rounding to two decimals; rows with no movement keep NULL and are
                    ' removed below.
                    If Not CDbl(Math.Round(anterior, 2)) = "0.00" _
                        Or Not CDbl(Math.Round(debito, 2)) = "0.00" _
                        Or Not CDbl(Math.Round(credito, 2)) = "0.00" Then


                        strSQL = "UPDATE temp_balancete_vida Set " & vbNewLine
                        ' Each value is turned into text with the current culture, and a decimal
                        ' comma is swapped for a dot so MySQL reads it as a number; for example,
                        ' 1234,5 becomes 1234.5.
                        strSQL = strSQL & "anterior = '" & Replace(anterior, ",", ".") & "', " & vbNewLine
                        strSQL = strSQL & "debito = '" & Replace(debito, ",", ".") & "', " & vbNewLine
                        strSQL = strSQL & "credito = '" & Replace(credito, ",", ".") & "' " & vbNewLine
                        ' The WHERE clause uses the same four keys as the inserted row, tipo
                        ' included, so only this model's row is updated.
                        strSQL = strSQL & "WHERE cod_ordem = '" & TextoSql(rs.Fields("cod_ordem").Value.ToString) & "' " & vbNewLine
                        strSQL = strSQL & "AND sub_ordem = '" & TextoSql(rs.Fields("sub_ordem").Value.ToString) & "' " & vbNewLine
                        strSQL = strSQL & "AND conta = '" & TextoSql(rs.Fields("conta").Value.ToString) & "' " & vbNewLine
                        strSQL = strSQL & "AND tipo = '" & TextoSql(tippo) & "' "
                        classMySQL.Executar(strSQL, True, True, 0)

                    End If

                    rs.MoveNext()
                End While
            End If
            rs.Close()
        End If

        ' Removes the rows skipped by the zero test, leaving only combinations with some opening
        ' balance or movement for prepararInfoVida. Rows of models handled by earlier calls were
        ' already filled or removed, so this delete does not touch them.
        strSQL = "DELETE FROM `temp_balancete_vida` WHERE `anterior` IS NULL "
        classMySQL.Executar(strSQL, True, True, 0)

    End Sub

    ''' <summary>
    ''' Returns the last day of month mes in year ano: DateSerial builds the first day of the next
    ''' month, and asking for day 0 of it rolls back one day. Month 12 becomes month 13, which
    ''' DateSerial carries into January of the next year, so the result is 31; February of a leap
    ''' year gives 29. Callers pass the month and year strings, which are converted to Integer.
    ''' </summary>
    Public Function UltimoDiaMes(mes As Integer, ano As Integer) As Integer
        Dim d As Date = DateSerial(ano, mes + 1, 1)
        Dim dia As Integer = DateAndTime.Day(DateSerial(Year(d), Month(d), DateAndTime.Day(d) - 1))
        Return dia
    End Function

    ''' <summary>
    ''' Aggregates temp_balancete_vida per model and system account together with its mapped ledger
    ''' account, and appends one grid row for each. The system value goes in column 7 and the model
    ''' (ODI, ODD, ODC or ODS) becomes the label in column 9.
    ''' </summary>
    Private Sub prepararInfoVida(dataMes As String, dataAno As String)
        Dim strSQL As String
        Dim rs As New ADODB.Recordset


        strSQL = "SELECT `a`.`tipo`, `a`.`conta`, `b`.`conta_contabilidade`, `b`.`descricao_contabilidade`, `b`.`descricao_sistema`, " & vbNewLine
        strSQL = strSQL & "SUM(`a`.`anterior`) anterior, SUM(`a`.`debito`) debito, SUM(`a`.`credito`) credito, " & vbNewLine
        ' The system figure, total, is the opening balance plus debits minus credits; for example,
        ' anterior 300, debito 100 and credito 50 give 350.
        strSQL = strSQL & "(SUM(`a`.`anterior`)+SUM(`a`.`debito`))-SUM(`a`.`credito`) total " & vbNewLine
        strSQL = strSQL & "FROM `temp_balancete_vida` `a` " & vbNewLine
        strSQL = strSQL & "INNER JOIN `contabilizacao` `b` ON (`a`.`conta` = `b`.`conta_sistema` AND `a`.`tipo` = `b`.`tipo`) " & vbNewLine
        strSQL = strSQL & "GROUP BY `a`.`tipo`, `a`.`conta`, `b`.`conta_contabilidade`, `b`.`descricao_contabilidade`, `b`.`descricao_sistema` " & vbNewLine
        strSQL = strSQL & "ORDER BY `a`.`tipo`, `a`.`conta` "

        Dim saldoVidaAtual As Double
        Dim diferencaSaldo As Double
        Dim valor_vida As Double

        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then

                While Not rs.EOF
                    saldoVidaAtual = 0
                    valor_vida = 0

                    'buscar saldo atual
                    processarSaldoCtb(dataMes, dataAno, saldoVidaAtual, rs!conta_contabilidade)

                    ' Applies the same sign rule as the other branches: a negative ledger figure
                    ' negates the system total before the difference is taken.
                    If saldoVidaAtual < 0 Then
                        valor_vida = rs!total * -1
                    Else
                        valor_vida = rs!total
                    End If

                    diferencaSaldo = saldoVidaAtual - valor_vida

                    dgvBlocoConta.Rows.Add(rs!conta_contabilidade, _
                                           rs!descricao_contabilidade, _
                                           rs!conta, _
                                           rs!descricao_sistema, _
                                           Format(saldoVidaAtual, "Standard"), _
                                           "", "", Format(valor_vida, "Standard"), _
                                           Format(diferencaSaldo, "Standard"), rs!tipo)
                    rs.MoveNext()
                End While
            End If
            rs.Close()
        End If
    End Sub
    ''' <summary>
    ''' The order of these calls is required: the report table is rebuilt empty, then filled from
    ''' the grid as it stands, then read by imprimir. Printing before any processing run yields no
    ''' rows and shows the no-information message.
    ''' </summary>
    Private Sub btImprimir_Click(sender As System.Object, e As System.EventArgs) Handles btImprimir.Click
        criarTempRelatorio()
        salvaInfoTela()
        imprimir()
    End Sub

    ''' <summary>
    ''' rel_concialiacao is dropped and recreated on every print, so it holds only the rows of the
    ''' current grid.
    ''' </summary>
    Private Sub criarTempRelatorio()
        Dim strSQL As String
        strSQL = "DROP TABLE IF EXISTS `rel_concialiacao`;"
        classMySQL.Executar(strSQL, True, True, 0)

        strSQL = "CREATE TABLE `rel_concialiacao` ( " & vbNewLine
        strSQL = strSQL & "`conta_contab` varchar(30) NULL DEFAULT '', " & vbNewLine
        strSQL = strSQL & "`nome_contab` varchar(200) NULL DEFAULT NULL, " & vbNewLine
        strSQL = strSQL & "`conta_sistema` varchar(30) NULL DEFAULT NULL, " & vbNewLine
        strSQL = strSQL & "`nome_sistema` varchar(200) NULL DEFAULT NULL, " & vbNewLine
        strSQL = strSQL & "`sistema` varchar(200) NULL DEFAULT NULL, " & vbNewLine
        strSQL = strSQL & "`competencia` varchar(7) NULL DEFAULT NULL, " & vbNewLine
        strSQL = strSQL & "`saldo_contab` double NULL DEFAULT NULL, " & vbNewLine
        strSQL = strSQL & "`saldo_sistema` double NULL DEFAULT NULL, " & vbNewLine
        strSQL = strSQL & "`diferenca` double NULL DEFAULT NULL); "
        classMySQL.Executar(strSQL, True, True, 0)
    End Sub

    ''' <summary>
    ''' Copies each grid row into rel_concialiacao and turns the formatted text back into numbers.
    ''' Dots used as thousand separators are removed and the decimal comma becomes a dot, so
    ''' "1.234,56" is written as 1234.56. The grid text must therefore use a comma decimal separator
    ''' and dot grouping.
    ''' </summary>
    Private Sub salvaInfoTela()
        Dim strSQL As String
        Dim conta_contab As String
        Dim nome_contab As String
        Dim conta_sistema As String
        Dim nome_sistema As String
        Dim saldo_contab As String
        Dim saldo_almox As String
        Dim saldo_imob As String
        Dim saldo_vida As String
        Dim diferenca_saldo As String
        Dim competencia As String
        Dim sistema As String
        Dim tipo As String

        ' The competência is stored as MM/YYYY, which fits the varchar(7) competencia column.
        competencia = Mid(txtMesAno.Text, 1, 2) & "/" & Mid(txtMesAno.Text, 3, 4)


        If rbAlmox.Checked Then
            sistema = "Almoxarifado"
        ElseIf rbImob.Checked Then
            sistema = "Imobilizado"
        ElseIf rbVida.Checked Then
            sistema = "Ordens em Curso"
        Else
            sistema = ""
        End If

        For Each linha As DataGridViewRow In dgvBlocoConta.Rows
            conta_contab = linha.Cells(0).Value.ToString
            nome_contab = linha.Cells(1).Value.ToString
            conta_sistema = linha.Cells(2).Value.ToString
            nome_sistema = linha.Cells(3).Value.ToString

            ' Empty cells, such as those past the seventh cell of a header row or in the unused
            ' system columns, become empty strings, and their fields are left out of the insert.
            If Not linha.Cells(4).Value = Nothing Then
                saldo_contab = linha.Cells(4).Value.ToString
            Else
                saldo_contab = ""
            End If

            If Not linha.Cells(5).Value = Nothing Then
                saldo_almox = linha.Cells(5).Value.ToString
            Else
                saldo_almox = ""
            End If

            If Not linha.Cells(6).Value = Nothing Then
                saldo_imob = linha.Cells(6).Value.ToString
            Else
                saldo_imob = ""
            End If

            If Not linha.Cells(7).Value = Nothing Then
                saldo_vida = linha.Cells(7).Value
            Else
                saldo_vida = ""
            End If

            If Not linha.Cells(8).Value = Nothing Then
                diferenca_saldo = linha.Cells(8).Value.ToString
            Else
                diferenca_saldo = ""
            End If

            If Not linha.Cells(9).Value = Nothing Then
                tipo = linha.Cells(9).Value.ToString
            Else
                tipo = ""
            End If

            ' Header rows have an empty description in cell 1 and are not stored, so the report
            ' receives only account rows.
            If Not nome_contab = "" Then
                strSQL = "INSERT INTO rel_concialiacao SET " & vbNewLine
                strSQL = strSQL & " conta_contab = '" & TextoSql(conta_contab) & "', " & vbNewLine
                strSQL = strSQL & " nome_contab = '" & TextoSql(nome_contab) & "', " & vbNewLine
                strSQL = strSQL & " conta_sistema = '" & TextoSql(conta_sistema) & "', " & vbNewLine
                strSQL = strSQL & " nome_sistema = '" & TextoSql(nome_sistema) & "', " & vbNewLine
                strSQL = strSQL & " sistema = '" & TextoSql(tipo) & "', " & vbNewLine
                If Not saldo_contab = "" Then
                    ' Each field is added only when present and ends with a comma, because
                    ' competencia always comes last and closes the SET list. Absent fields stay
                    ' NULL.
                    strSQL = strSQL & "saldo_contab = " & saldo_contab.Replace(".", "").Replace(",", ".") & ", " & vbNewLine
                End If
                ' The column stored as saldo_sistema depends on the radio button checked at print
                ' time, so it must be the same button that was checked when the grid was filled.
                If rbAlmox.Checked Then
                    If Not saldo_almox = "" Then
                        strSQL = strSQL & "saldo_sistema = " & saldo_almox.Replace(".", "").Replace(",", ".") & ", " & vbNewLine
                    End If
                ElseIf rbImob.Checked Then
                    If Not saldo_imob = "" Then
                        strSQL = strSQL & "saldo_sistema = " & saldo_imob.Replace(".", "").Replace(",", ".") & ", " & vbNewLine
                    End If

                ElseIf rbVida.Checked Then
                    If Not saldo_vida = "" Then
                        strSQL = strSQL & "saldo_sistema = " & saldo_vida.Replace(".", "").Replace(",", ".") & ", " & vbNewLine
                    End If

                End If

                If Not diferenca_saldo = "" Then
                    strSQL = strSQL & "diferenca = " & diferenca_saldo.Replace(".", "").Replace(",", ".") & ", " & vbNewLine
                End If
                strSQL = strSQL & " competencia = '" & competencia & "' " & vbNewLine
                classMySQL.Executar(strSQL, True, True, 0)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Loads the report file for the checked system from the rel folder beside the executable and
    ''' binds it to the rows of rel_concialiacao sorted by ledger account. A missing file, an empty
    ''' table or a failed query each ends in a message box instead of a report viewer.
    ''' </summary>
    Private Sub imprimir()
        Dim cry As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim f As New Apoio.UI.frmAguarde("Aguarde a impressão")
        f.Show(Me)

        Dim strSQL As String = ""
        Dim rs As New ADODB.Recordset
        Dim rel As String = ""

        strSQL = "SELECT * FROM `rel_concialiacao` ORDER BY `conta_contab` "

        If rbAlmox.Checked = True Then
            rel = "\rel\relConciliacaoAlmox.rpt"
        ElseIf rbImob.Checked Then
            rel = "\rel\relConciliacaoCtb.rpt"
        ElseIf rbVida.Checked Then
            rel = "\rel\relConciliacaoVida.rpt"
        End If

        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                If System.IO.File.Exists(My.Application.Info.DirectoryPath & rel) Then
                    cry.Load(My.Application.Info.DirectoryPath & rel)
                    cry.SetDataSource(rs)
                    ' The header subreport gets its own data source from GetCabecalhoRelatorio,
                    ' separate from the main rows.
                    cry.Subreports("relatorioCabecalhoPadrao.rpt").SetDataSource(GetCabecalhoRelatorio("Título", "Sub-Título", ""))
                    ' pZebrado receives 1 when chkZebrado is checked and 0 otherwise.
                    cry.SetParameterValue("pZebrado", IIf(chkZebrado.Checked = True, 1, 0))

                    Dim rp As New Apoio.UI.frmRelatorio
                    rp.cryRpt = cry
                    rp.Show(Me)
                Else
                    MsgBox("Relatório não encontrado.", vbCritical, "Contabilidade.Net")
                End If
            Else
                MsgBox("Não existe informações para geração do relatório.", vbCritical, "Contabilidade.Net")
            End If
        Else
            MsgBox("Não existe informações para geração do relatório.", vbCritical, "Contabilidade.Net")
        End If

        rs = Nothing
        ' The wait form is closed on every branch, after the viewer has been shown or the message
        ' box dismissed.
        f.Close()
        f = Nothing
    End Sub

End Class
