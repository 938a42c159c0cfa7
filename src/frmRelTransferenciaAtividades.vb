' Builds and shows a conference report of transfers to activities for the month chosen in
' DateTimePicker1. The print button passes that month as a yyyyMM number to
' ImprimirConferenciaTransferenciaAtividades. That method first rebuilds the current user's rows
' in rel_trans_atividades from journal entries. It then loads that month's journal entries for the
' Crystal report and hands the report to frmRelatorio.
Imports ADODB
Imports Modulos
Imports Modulos.classBD
Imports Modulos.classMySQL
Imports Modulos.classPrincipal
Imports Apoio.UI
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmRelTransferenciaAtividades

    Private Sub btFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btImprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btImprimir.Click
        ' Format gives the four-digit year followed by the two-digit month, so month 7 ends in
        ' "07", and the string is implicitly converted to the Integer parameter.
        ImprimirConferenciaTransferenciaAtividades(Format(DateTimePicker1.Value, "yyyyMM"))
    End Sub

    Private Sub frmRelTransferenciaAtividades_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If Not (Me.Owner Is Nothing) Then
            Me.Owner.BringToFront()
        End If
        Me.Dispose()
    End Sub

    Private Sub frmRelTransferenciaAtividades_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DateTimePicker1.Value = DataInicialAberto
    End Sub

    ''' <summary>
    ''' Only the final query uses pAnoMes; the staging query and the report header read the month
    ''' and year from DateTimePicker1 directly.
    ''' </summary>
    Public Sub ImprimirConferenciaTransferenciaAtividades(ByVal pAnoMes As Integer)

        ' DECLARAÇÃO DE VARIÁVEIS
        Dim strSQL As String = ""
        Dim rsTemp As New Recordset
        Dim rsMeses As New Recordset
        Dim cryRpt As New ReportDocument

        ' EXCLUI OS DADOS DOS USUÁRIOS NA TABELA TEMPORÁRIA
        strSQL = "DELETE FROM `rel_trans_atividades` WHERE `id_usuario` = " & usuario.id & " "
        ' Each user deletes only their own earlier rows before refilling the table; OPTIMIZE then
        ' runs on the whole table.
        Executar(strSQL)
        strSQL = "OPTIMIZE TABLE `rel_trans_atividades` "
        Executar(strSQL)

        ' TRATAMENTO DO MES 1
        '--------------------
        strSQL = "SELECT "
        ' Accounts are read by position in conta_formatada: characters 8-9 pick the activity (05
        ' Pessoal, 08 Serv. Terceiros) and character 6 picks the column (1, 2, 3 or 5). For
        ' example, an account starting 6105 with character 6 equal to 2 and characters 8-9 equal
        ' to 08 adds its valor to total_transmissao of the Serv. Terceiros row.
        strSQL += "  IF( "
        strSQL += "    MID(`conta_formatada`, 8, 2) = '05', 'Pessoal', IF( "
        strSQL += "      MID(`conta_formatada`, 8, 2) = '08', 'Serv. Terceiros', '' "
        strSQL += "    ) "
        strSQL += "  ) AS `atividade`, LEFT(`conta_formatada`, 9) AS `conta`, ROUND(SUM(`valor`), 2) AS `total`, "
        strSQL += "  ROUND(SUM(IF(MID(`conta_formatada`, 6, 1) = 1, `valor`, 0)), 2) AS `total_geracao`, "
        strSQL += "  ROUND(SUM(IF(MID(`conta_formatada`, 6, 1) = 2, `valor`, 0)), 2) AS `total_transmissao`, "
        strSQL += "  ROUND(SUM(IF(MID(`conta_formatada`, 6, 1) = 3, `valor`, 0)), 2) AS `total_distribuicao`, "
        strSQL += "  ROUND(SUM(IF(MID(`conta_formatada`, 6, 1) = 5, `valor`, 0)), 2) AS `total_comercializacao` "
        strSQL += "FROM "
        strSQL += "  `diario` `d`, `diario_det` `dd` "
        strSQL += "WHERE `d`.`id` = `dd`.`id_diario` "
        strSQL += "  AND MONTH(`d`.`data`) = " & DateTimePicker1.Value.Month & " "
        strSQL += "  AND YEAR(`d`.`data`) = " & DateTimePicker1.Value.Year & " "
        strSQL += "  AND LEFT(`conta_formatada`, 4) = '6105' "
        strSQL += "  AND MID(`conta_formatada`, 6, 1) <> '4' "
        strSQL += "  AND MID(`conta_formatada`, 8, 2) IN ('05', '08') "
        ' This yields one row per activity, with the amount of each business line in its own column.
        strSQL += "GROUP BY LEFT(`conta_formatada`, 4), MID(`conta_formatada`, 8, 2) "
        ' If Consultar fails, nothing is inserted and the later UPDATE finds no rows for this
        ' user.
        If Consultar(strSQL, rsMeses) Then
            Do While Not rsMeses.EOF

                strSQL = "INSERT INTO `rel_trans_atividades` SET "
                strSQL += "`atividade` = '" & rsMeses.Fields("atividade").Value.ToString & "', "
                ' The value column of each business line is set from its own sum for this activity.
                strSQL += "`valor_geracao` = " & SetDoubleMySql(rsMeses.Fields("total_geracao").Value) & ", "
                strSQL += "`valor_transmissao` = " & SetDoubleMySql(rsMeses.Fields("total_transmissao").Value) & ", "
                strSQL += "`valor_distribuicao` = " & SetDoubleMySql(rsMeses.Fields("total_distribuicao").Value) & ", "
                strSQL += "`valor_comercializacao` = " & SetDoubleMySql(rsMeses.Fields("total_comercializacao").Value) & ", "
                strSQL += "`valor_total` = " & SetDoubleMySql(rsMeses.Fields("total").Value) & ", "
                ' Tagging each row with usuario.id lets the earlier DELETE and the following
                ' UPDATE touch only this user's rows.
                strSQL += "`id_usuario` = " & usuario.id & " "
                Executar(strSQL)

                rsMeses.MoveNext()

            Loop
        End If
        ' The state check avoids closing a recordset that Consultar did not leave open.
        If rsMeses.State = ObjectStateEnum.adStateOpen Then rsMeses.Close()

        ' MySQL evaluates single-table UPDATE assignments left to right using the new values. The
        ' percentages therefore divide by the recomputed valor_total, and percentual_total sums
        ' the percentages just set. For example, geracao 30 and transmissao 70 give a total of
        ' 100, percentages of 30 and 70, and a percentual_total of 100.
        strSQL = "UPDATE `rel_trans_atividades` SET "
        strSQL += "`valor_total` = `valor_geracao` + `valor_transmissao` + `valor_distribuicao` + `valor_comercializacao`, "
        strSQL += "`percentual_geracao` = `valor_geracao` * 100 / `valor_total`, "
        strSQL += "`percentual_transmissao` = `valor_transmissao` * 100 / `valor_total`, "
        strSQL += "`percentual_distribuicao` = `valor_distribuicao` * 100 / `valor_total`, "
        strSQL += "`percentual_comercializacao` = `valor_comercializacao` * 100 / `valor_total`, "
        strSQL += "`percentual_total` = `percentual_geracao` + `percentual_transmissao` + `percentual_distribuicao` + `percentual_comercializacao` "
        strSQL += "WHERE `id_usuario` = " & usuario.id & " "
        Executar(strSQL)

        ' The report rows are the detail lines of journal entries with id_origem 998 in pAnoMes.
        ' Each line takes the description of the first plano_contas entry, ordered by
        ' conta_impressao, whose first 12 characters match. The lookup runs in the database named
        ' by strBD_PlanoContas, and the LEFT JOIN keeps entries that have no detail lines.
        strSQL = "SELECT `d`.`id`, `dd`.`conta_formatada` AS `conta`, TRIM((SELECT `descricao` FROM `" & strBD_PlanoContas & "`.`plano_contas` `pc` WHERE LEFT(`dd`.`conta_formatada`, 12) = LEFT(`pc`.`conta`, 12) ORDER BY `pc`.`conta_impressao` LIMIT 1)) AS `descricao`, `dd`.`deb_cred`, `dd`.`valor` "
        strSQL += "FROM `diario` `d` LEFT JOIN `diario_det` `dd` ON (`d`.`id` = `dd`.`id_diario`) "
        strSQL += "WHERE `d`.`id_origem` = 998 "
        strSQL += "AND `d`.`anomes` = " & pAnoMes & " "
        strSQL += "ORDER BY `d`.`id` "
        If Consultar(strSQL, rsTemp) Then
            If rsTemp.RecordCount > 0 Then

                Try
                    ' The .rpt file is read from the rel folder beside the executable; if loading
                    ' fails, the recordset and report are released before leaving.
                    cryRpt.Load(My.Application.Info.DirectoryPath & "\rel\relTransferenciaAtividades.rpt")
                Catch ex As Exception
                    MsgBox("O arquivo """"relTransferenciaAtividades.rpt"""" não foi localizado na pasta de relatórios! ", MsgBoxStyle.Critical)
                    rsTemp.Close()
                    cryRpt.Dispose()
                    Exit Sub
                End Try

                cryRpt.SetDataSource(rsTemp)
                ' The header subreport cab_retrato.rpt gets its title, the picker's period and a
                ' subtitle through GetCabecalhoRelatorio.
                cryRpt.Subreports("cab_retrato.rpt").SetDataSource(GetCabecalhoRelatorio("Relatório de Conferência - Transferência para Atividades", "Período de: " & Format(DateTimePicker1.Value, "MM/yyyy"), "Transferência para Atividades"))

                Dim frm As New frmRelatorio
                ' On success neither cryRpt nor rsTemp is closed here, because frmRelatorio shows
                ' the report non-modally with this form as owner.
                frm.cryRpt = cryRpt
                frm.Show(Me)

            Else
                MsgBox("Sem registros para imprimir!", vbExclamation)
                rsTemp.Close()
                cryRpt.Dispose()
            End If
        Else
            MsgBox("Ocorreu um erro ao imprimir o documento!", vbCritical)
            ' Unlike the empty-result branch, a failed query may leave rsTemp closed, so its state
            ' is checked first.
            If rsTemp.State = ObjectStateEnum.adStateOpen Then rsTemp.Close()
            cryRpt.Dispose()
        End If

    End Sub

End Class
