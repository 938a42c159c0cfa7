Imports CTB.NET

' The rows the jobs' tests start from: a chart (ctb.plano_contas, company 1) with two analytic
' accounts and all their parents (id_pc_antigo 0, as IncluirContaNovo makes them), and journal
' entries between them.
Public Module Dados
    Public Const Caixa As String = "1111.1.01.01.01.1.001"
    Public Const Capital As String = "2411.1.01.01.01.1.001"

    ' Each level's code as the trial balance prints it: 1, 11, 1111, 1111.1, … and the full code.
    Public Function ContaImpressao(conta As String, grau As Integer) As String
        Return If(grau = 7, conta, RemoveZeroConta(conta).Replace("1110", "111"))
    End Function

    Public Sub CriarPlano()
        classMySQL.Executar("DELETE FROM ctb.plano_contas")
        For Each analitica In {Caixa, Capital}
            Dim s = analitica.Split("."c)
            Dim contas As New List(Of String)
            For digitos = 1 To 4
                contas.Add(s(0).Substring(0, digitos).PadRight(4, "0"c) & ".0.00.00.00.0.000")
            Next
            For grau = 2 To 7
                contas.Add(String.Join(".", s.Select(Function(seg, i) If(i < grau, seg, New String("0"c, seg.Length)))))
            Next
            For Each conta In contas.Distinct()
                Dim grau = CInt(getGrauConta(conta))
                ExecutarComParametros("INSERT INTO ctb.plano_contas (conta, conta_impressao, descricao, grau, tipo, id_empresa, conta_receita_ecd, grupo_bp) " &
                                      "VALUES (@p0, @p1, @p2, @p3, @p4, 1, @p5, @p6)",
                                      conta, ContaImpressao(conta, grau), "CONTA " & conta, grau, If(grau = 7, "A", "S"), If(grau = 7, Left(conta, 1) & ".01", ""), If(grau = 7, Left(conta, 1), ""))
            Next
        Next
        classMySQL.Executar("DELETE FROM diario_det")
        classMySQL.Executar("DELETE FROM diario")
        For Each tabela In {"saldo", "saldo_bmp", "bmp_r", "bmp_s", "bmp_f", "bmp_2", "tmp_saldo", "tmp_saldo_bmp", "tmp_bmp_saldo"}
            classMySQL.Executar("DELETE FROM " & tabela)
        Next
    End Sub

    ' The open month 01/2026 with two entries (1000 and 250) from Caixa to Capital.
    Public Sub MesDeLancamentos()
        classMySQL.Executar("UPDATE config SET valor = '202601' WHERE chave = 'ano_mes'")
        CriarPlano()
        Lancar(New Date(2026, 1, 10), 1000)
        Lancar(New Date(2026, 1, 20), 250)
    End Sub

    ' An entry of the book (tipo R, S …): valor debited to Caixa and credited to Capital.
    Public Sub Lancar(data As Date, valor As Double, Optional tipo As String = "R")
        ExecutarComParametros("INSERT INTO diario (data, anomes, tipo) VALUES (@p0, @p1, @p2)", data, CInt(Format(data, "yyyyMM")), tipo)
        Dim id = GetLastInsertID("diario")
        ExecutarComParametros("INSERT INTO diario_det (id_diario, id_conta, conta_formatada, valor, deb_cred, descricao_historico_padrao) " &
                              "SELECT @p0, id, conta, @p1, IF(conta = @p2, 'D', 'C'), 'INTEGRALIZAÇÃO DE CAPITAL' FROM ctb.plano_contas WHERE grau = 7",
                              id, valor, Caixa)
    End Sub
End Module
