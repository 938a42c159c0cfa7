' Two balances are computed here. SaldoAtual gives the Almox side: VerificaAlmoxEmTransito decides
' whether it sums material_transito, bounded by pDataFinal, or material_detalhe, both in the
' database named by strBD_Almox. processarSaldoCtb gives the ledger side: last month's closing
' saldo plus this month's debits minus credits, for rows of tipo 'R'. The SQL is built as text,
' with string values passed through TextoSql and numbers concatenated as they are. Every query
' goes through Consultar, which shows and logs its errors.
Imports Modulos

' The balances the Conciliação Contábil compares (and the Relatório de Saldos shows): an Almox
' account's stock balance and a ledger account's balance in a month.
Module modConciliacao

    Public Function SaldoAtual(almox As String, regional As Integer, pDataFinal As String) As Double
        Dim strSQL As String
        Dim rs As New ADODB.Recordset
        Dim dataAtivaAlmox As String = ""
        ' The lookup of the regional's active day shows a message when none is found.
        buscarDataAtivaAlmox(regional, dataAtivaAlmox)

        If Not VerificaAlmoxEmTransito(almox) Then
            strSQL = "SELECT SUM(`saldo_financeiro`) saldo FROM " & strBD_Almox & ".`material_detalhe` "
            strSQL = strSQL & " WHERE `almox` ='" & TextoSql(almox) & "' AND `regional` =" & regional
        Else
            strSQL = "SELECT sum(`saldo_financeiro`) saldo FROM " & strBD_Almox & ".`material_transito` "
            strSQL = strSQL & " WHERE `almox` ='" & TextoSql(almox) & "' AND `regional` =" & regional & " AND `data_saida` <= '" & TextoSql(pDataFinal) & "' LIMIT 1"
        End If

        SaldoAtual = 0
        ' The first row with a non-NULL saldo gives the result. SUM over no rows returns NULL, so
        ' an almox with no stock rows yields 0, and so does a failed query.
        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                While Not rs.EOF
                    If Not IsDBNull(rs!saldo) Then
                        SaldoAtual = rs!saldo
                        Exit While
                    End If
                    rs.MoveNext()
                End While
            End If
            rs.Close()
        End If

    End Function

    Public Sub buscarDataAtivaAlmox(regional As Integer, ByRef dataAtivaAlmox As String)
        Dim strSQL As String
        Dim rs As New ADODB.Recordset
        Dim DtAtv As Date

        strSQL = "SELECT MAX(`data_ativa`) AS `DtAtv` FROM " & strBD_Almox & ".`fechamento_diario` WHERE regional=" & regional & " ORDER BY `data_ativa` "
        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If Not IsDBNull(rs!DtAtv) Then
                DtAtv = rs!DtAtv
                ' Month and day are padded to two digits, so day 5 of month 3 becomes -03-05 after
                ' the year, in yyyy-MM-dd form.
                dataAtivaAlmox = DtAtv.Year & "-" & Format(DtAtv.Month, "00") & "-" & Format(DtAtv.Day, "00")
            Else
                MsgBox("Problemas na seleção da Data Ativa do sistema.", vbCritical)
            End If
        Else
            MsgBox("Problemas na seleção da Data Ativa do sistema.", vbCritical)
        End If
        rs.Close()
    End Sub
    Public Function VerificaAlmoxEmTransito(almox As String) As Boolean
        Dim strSQL As String
        strSQL = "SELECT `estocado` FROM " & strBD_Almox & ".`almox` WHERE `id`='" & TextoSql(almox) & "'"

        Dim rs As New ADODB.Recordset

        ' The result is True only when the almox row exists and its estocado is false. A missing
        ' almox, a NULL flag or a failed query all give False, which sends SaldoAtual to
        ' material_detalhe.
        VerificaAlmoxEmTransito = False
        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                If Not IsDBNull(rs.Fields("estocado").Value) Then
                    If rs.Fields("estocado").Value = False Then
                        VerificaAlmoxEmTransito = True
                    End If
                End If
            End If
            rs.Close()
        End If
    End Function

    Public Function TextoSql(valor As String) As String
        If valor Is Nothing Then Return ""
        Return valor.Replace("\", "\\").Replace("'", "''")
    End Function

    Public Sub processarSaldoCtb(data_mes As String, _
                                  data_ano As String, _
                                  ByRef saldo_atual_ctb As Double, _
                                  contaFormatada As String)
        Dim strSQL As String
        Dim rs As New ADODB.Recordset
        Dim rsD As New ADODB.Recordset

        ' The month's first day is parsed from text as day/month/year. Stepping back one day gives
        ' last month as yyyyMM, so month 01 yields month 12 of the year before.
        Dim dataAnterior As Date = "01/" & data_mes & "/" & data_ano
        Dim Data As String = Format(dataAnterior.AddDays(-1), "yyyyMM")
        Dim debito As Double = 0
        Dim credito As Double = 0
        ' Year and month are joined as text and read as a number; data_mes needs two digits for
        ' this to be in yyyyMM form.
        Dim anomes As Double = data_ano & data_mes
        Dim saldoAnt As Double

        ' The UNION finds the account if it had a nonzero 'R' balance last month or 'R' journal
        ' entries this month. Only the first row's id_conta is used.
        strSQL = "SELECT `id_conta`, `conta_formatada` FROM `saldo` "
        strSQL = strSQL & "WHERE `anomes` = " & Data & " AND `tipo` = 'R' AND `saldo_atual` <> 0 AND `conta_formatada` = '" & TextoSql(contaFormatada) & "' "
        strSQL = strSQL & "UNION "
        strSQL = strSQL & "SELECT `id_conta`, `conta_formatada` FROM `diario_det` `d`, `diario` `c` "
        strSQL = strSQL & "WHERE MONTH(`c`.`data`) = " & data_mes & " "
        strSQL = strSQL & "AND YEAR(`c`.`data`) = " & data_ano & " "
        strSQL = strSQL & "AND `c`.`id` = `d`.`id_diario` AND `c`.`tipo`='R' AND `d`.`conta_formatada` = '" & TextoSql(contaFormatada) & "' "

        If classMySQL.Consultar(strSQL, rs, True, True) Then
            ' The result is saldoAnt + debito - credito, for example 1000 + 300 - 100 = 1200. A
            ' missing saldo row for last month leaves saldoAnt at 0. With no account row,
            ' saldo_atual_ctb keeps the caller's value.
            If rs.RecordCount > 0 Then
                GetDebitoCredito(rs!id_conta, debito, credito, "c.tipo='R'", anomes, False)
                strSQL = "SELECT `saldo_atual` FROM `saldo` WHERE `anomes`=" & Data & " AND `tipo`='R' AND `id_conta`=" & rs!id_conta & ""
                If classMySQL.Consultar(strSQL, rsD, True, True) Then
                    If rsD.RecordCount > 0 Then
                        saldoAnt = IIf(IsDBNull(rsD!saldo_atual), 0, rsD!saldo_atual)
                    End If
                    rsD.Close()
                End If

                'conta da despesa tem saldo inverso.
                saldo_atual_ctb = saldoAnt + debito - credito
            End If
            rs.Close()
        End If
    End Sub

End Module
