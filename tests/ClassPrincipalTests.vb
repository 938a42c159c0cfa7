Imports Modulos.classPrincipal

<Collection("banco")>
Public Class ClassPrincipalTests
    Public Sub New(banco As Banco)
        banco.Garantir()
    End Sub

    <Fact>
    Public Sub GetConfigGivesTheDefaultForAnAbsentKeyAndSetConfigUpserts()
        ' Deleting the key first makes the test independent of what earlier runs left.
        classMySQL.Executar("DELETE FROM config WHERE chave = 'teste.chave'")
        Assert.Equal("", GetConfig("teste.chave"))
        ' With no row, GetConfig returns the default given as its second argument, or an empty
        ' string when none is given.
        Assert.Equal("0.0.0.0", GetConfig("teste.chave", "0.0.0.0", "", ""))
        Assert.True(SetConfig("teste.chave", "String", "1", "Teste", "", 0, "", ""))
        ' Saving the same key twice must update the one row: the read then gives 2 and the count
        ' stays 1.
        Assert.True(SetConfig("teste.chave", "String", "2", "Teste", "", 0, "", ""))
        Assert.Equal("2", GetConfig("teste.chave", "0.0.0.0", "", ""))
        Assert.Equal(1L, CLng(Banco.Valor("SELECT COUNT(*) FROM config WHERE chave = 'teste.chave'")))
    End Sub

    <Fact>
    Public Sub ValidarCampoGivesTheDefaultForNull()
        Dim rs As New ADODB.Recordset
        classMySQL.Consultar("SELECT NULL AS vazio, 5 AS cinco", rs)
        Assert.Equal(0, ValidarCampo(rs.Fields("vazio"), 0))
        ' A NULL field gives the default that is passed, here 0, or Nothing when no default is
        ' passed.
        Assert.Null(ValidarCampo(rs.Fields("vazio")))
        Assert.Equal(5, CInt(ValidarCampo(rs.Fields("cinco"), 0)))
    End Sub

    <Fact>
    Public Sub TestarCamposNamesTheEmptyControlsOnly()
        Dim conta As New TextBox With {.AccessibleDescription = "Conta", .Text = "1.1"}
        Dim descricao As New TextBox With {.AccessibleDescription = "Descrição de Conta"}
        Dim codigo As New MaskedTextBox With {.Mask = "00000", .AccessibleDescription = "Código Conta"}
        ' codigo has a mask but no digits typed, so it counts as empty alongside descricao. Each
        ' control is named by its AccessibleDescription.
        Dim mensagem = TestarCampos({codigo, conta, descricao})
        Assert.Contains("Descrição de Conta", mensagem)
        Assert.Contains("Código Conta", mensagem)
        ' 'Código Conta' contains 'Conta', so that name is cut out before checking that the filled
        ' conta is not listed.
        Assert.DoesNotContain("Conta" & vbCrLf, mensagem.Replace("Código Conta", ""))
        descricao.Text = "Caixa" : codigo.Text = "00001"
        Assert.Equal("", TestarCampos({codigo, conta, descricao}))
    End Sub
End Class
