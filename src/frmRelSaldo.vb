' Produces a monthly balance report that is either printed or exported. Both buttons go through
' Processar, which can read the Almox database name from configuration and then passes the result
' of SaldosDaCompetencia to the print or export routine.
Imports Modulos
Imports ADODB

Public Class frmRelSaldo

    Private Sub frmRelSaldo_Load(sender As Object, e As EventArgs) Handles Me.Load
        dtpData.Value = modLocal.DataInicialAberto
    End Sub

    Private Sub btFechar_Click(sender As Object, e As EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    Private Sub btImprimir_Click(sender As Object, e As EventArgs) Handles btImprimir.Click

        Processar()

    End Sub

    Private Sub btExportar_Click(sender As Object, e As EventArgs) Handles btExportar.Click
        Processar(True)
    End Sub

    Private Sub Processar(Optional exportar As Boolean = False)
        Dim strSQL As String = ""
        Dim rdoTemp As New ADODB.Recordset
        Dim dtFim As DateTime
        ' Last day of the picked month, e.g. 15 March gives 1 March, then 1 April, then 31 March.
        dtFim = New DateTime(dtpData.Value.Year, dtpData.Value.Month, 1).AddMonths(1).AddDays(-1)

        Dim Bd_almox As String = ""

        If chkAlmox.Checked Then
            Bd_almox = CStr(classPrincipal.GetConfig("integracao.bd.almox", Nothing, "", ""))
            ' A missing setting warns and stops before SaldosDaCompetencia is called.
            If Bd_almox.Length = 0 Then
                MsgBox("É necessário configurar o banco de dados do módulo Almox (`integracao.bd.almox`)." & vbCrLf & vbCrLf & "Verifique e tente novamente.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Atenção!")
                Exit Sub
            End If

        End If

        ' With the Almox box unchecked, Bd_almox is passed on as an empty string.
        If exportar Then ExportarSaldos(SaldosDaCompetencia(Bd_almox)) Else ImprimirSaldos(SaldosDaCompetencia(Bd_almox))
    End Sub
End Class
