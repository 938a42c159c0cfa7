' The search window, as the program's forms use it through modPesquisa.PesquisarConta.
<Collection("banco")>
Public Class PesquisaTests
    Public Sub New(banco As Banco)
        banco.Garantir()
    End Sub

    ''' <summary>
    ''' A form with a public LocalizarConta(Double); PesquisarConta gets this method by name and
    ''' calls it on a pick, and the form keeps the value it receives.
    ''' </summary>
    Public Class Origem
        Inherits Form
        Public Recebido As Object

        Public Sub LocalizarConta(id As Double)
            Recebido = id
        End Sub
    End Class

    <Fact>
    Public Sub PickReachesTheOriginMethodWithTheFirstColumnAndTheFilterNarrowsTheList()
        ' Company 77 keeps the rows apart, and deleting first lets reruns insert the same ids.
        classMySQL.Executar("DELETE FROM ctb.plano_contas WHERE id_empresa = 77")
        ' 90501's id_pc_antigo is 90502, so a filter of "90502" must match only the shown id
        ' column and not that field.
        classMySQL.Executar("INSERT INTO ctb.plano_contas (id, conta, conta_impressao, descricao, grau, tipo, id_empresa, id_pc_antigo) VALUES " &
                            "(90501, '1000.0.00.00.00.0.000', '1', 'ATIVO', 1, 'S', 77, 90502), (90502, '1100.0.00.00.00.0.000', '11', 'CAIXA GERAL', 2, 'S', 77, 0)")
        CTB.NET.modLocal.strBD_PlanoContas = "ctb"
        CTB.NET.modLocal.intIdEmpresa = 77
        CTB.NET.modLocal.blnPlanoUnico = False
        Dim origem As New Origem
        origem.Show()
        ' The method goes in as a string, so the search window calls it by name on origem.
        CTB.NET.modPesquisa.PesquisarConta(origem, "LocalizarConta")
        Janelas.Processar()
        Dim pesquisa = Janelas.Abertas(Of Apoio.UI.frmPesquisaSimples)().Single()
        Dim lista = DirectCast(pesquisa.Controls.Find("lvPesquisa", True)(0), ListView)
        Assert.Equal(2, lista.Items.Count)

        pesquisa.Controls.Find("txtPesquisa", True)(0).Text = "CAIXA"
        ' Setting the text filters the list straight away, with no button press.
        Assert.Equal(1, lista.Items.Count)
        Dim id = "90502"
        Assert.Equal(id, lista.Items(0).Text)
        ' The code the list shows filters it, and not another account's id_pc_antigo.
        pesquisa.Controls.Find("txtPesquisa", True)(0).Text = id
        Assert.Equal({id}, lista.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text))

        lista.Items(0).Selected = True
        ' Selecionar is private, so reflection calls it the way the window's pick would.
        pesquisa.GetType().GetMethod("Selecionar", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(pesquisa, Nothing)
        ' The first column's text "90502" reaches the origin as the Double 90502.
        Assert.Equal(CDbl(id), origem.Recebido)
        Assert.False(pesquisa.Visible)
        origem.Close()
    End Sub
End Class
