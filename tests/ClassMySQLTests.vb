''' <summary>
''' Runs classMySQL against a live database. Consultar fills an ADODB recordset, and Executar
''' reports success and the number of affected rows. The table-existence and last-id helpers are
''' checked too, with Banco.Valor reading the results back. Transactions and temporary tables must
''' carry over between separate calls, so every call has to run in one session.
''' </summary>
<Collection("banco")>
Public Class ClassMySQLTests
    Public Sub New(banco As Banco)
        ' Runs before every test, because xUnit builds a new instance of the class for each test.
        banco.Garantir()
    End Sub

    <Fact>
    Public Sub ConsultarGivesTheRowsWithCountAndFieldsInOrder()
        Dim rs As New ADODB.Recordset
        Assert.True(classMySQL.Consultar("SELECT 1 AS n, 'a' AS t UNION ALL SELECT 2, 'b' UNION ALL SELECT 3, NULL", rs, True, True))
        Assert.Equal(3, rs.RecordCount)
        Dim lidos As New List(Of String)
        While Not rs.EOF
            lidos.Add(rs.Fields("n").Value & "=" & If(IsDBNull(rs!t), "null", rs("t").Value))
            rs.MoveNext()
        End While
        Assert.Equal({"1=a", "2=b", "3=null"}, lidos)
        ' Walking back from the last row past the first shows that the recordset can be scrolled
        ' both ways.
        rs.MoveLast()
        Assert.Equal(3, CInt(rs.Fields(0).Value))
        rs.MovePrevious() : rs.MovePrevious() : rs.MovePrevious()
        Assert.True(rs.BOF)
    End Sub

    <Fact>
    Public Sub ConsultarReportsABadQueryAsFalse()
        Dim rs As New ADODB.Recordset
        ' A query on a table that does not exist must give False instead of throwing.
        Assert.False(classMySQL.Consultar("SELECT * FROM tabela_que_nao_existe", rs))
    End Sub

    <Fact>
    Public Sub UpdateThatMatchesNoRowReportsZeroAndOneThatMatchesCountsIt()
        ' Starts at -1, so a call that never sets the count fails both assertions.
        Dim afetados As Double = -1
        Assert.True(classMySQL.Executar("UPDATE config SET valor = valor WHERE chave = 'chave-inexistente'", True, True, afetados))
        Assert.Equal(0, afetados)
        ' Setting valor to itself changes nothing, yet 1 is expected, so the count is of matched
        ' rows and ano_mes must exist exactly once.
        Assert.True(classMySQL.Executar("UPDATE config SET valor = valor WHERE chave = 'ano_mes'", True, True, afetados))
        Assert.Equal(1, afetados)
    End Sub

    <Fact>
    Public Sub RollbackLeavesNoRow()
        ' START TRANSACTION and ROLLBACK are sent as separate calls, so they only act on the
        ' insert if all three run in one session.
        classMySQL.Executar("START TRANSACTION")
        classMySQL.Executar("INSERT INTO tmp_saldo (id_conta, saldo_atual, tipo) VALUES (987654, 1, 'R')")
        Assert.Equal(1L, CLng(Banco.Valor("SELECT COUNT(*) FROM tmp_saldo WHERE id_conta = 987654")))
        classMySQL.Executar("ROLLBACK")
        Assert.Equal(0L, CLng(Banco.Valor("SELECT COUNT(*) FROM tmp_saldo WHERE id_conta = 987654")))
    End Sub

    <Fact>
    Public Sub TemporaryTableMadeByOneCallIsSeenByTheNext()
        ' A MySQL temporary table exists only in the session that made it, so the insert and the
        ' read succeed only if they run there too.
        Assert.True(classMySQL.Executar("CREATE TEMPORARY TABLE IF NOT EXISTS tmp_teste (id int)", True, True))
        Assert.True(classMySQL.Executar("INSERT INTO tmp_teste VALUES (7)", True, True))
        Assert.Equal(7, CInt(Banco.Valor("SELECT id FROM tmp_teste")))
        classMySQL.Executar("DROP TEMPORARY TABLE tmp_teste")
    End Sub

    <Fact>
    Public Sub VerificaSeExisteTabelaAndLastInsertId()
        Assert.True(classMySQL.VerificaSeExisteTabela("saldo_bmp", ""))
        Assert.True(classMySQL.VerificaSeExisteTabela("plano_contas", "ctb"))
        Assert.False(classMySQL.VerificaSeExisteTabela("contabilizacao_x", ""))
        classMySQL.Executar("INSERT INTO ctb.plano_contas_antigo (conta_formatada) VALUES ('9.9')")
        Assert.Equal(CDbl(Banco.Valor("SELECT MAX(id) FROM ctb.plano_contas_antigo")), classMySQL.GetLastInsertID("`ctb`.plano_contas_antigo"))
    End Sub
End Class
