' Builds and opens search windows over the accounting tables. Each Pesquisar routine creates a new
' frmPesquisaSimples and fills its numbered p0 to p10 properties: a title, the calling form and
' method name, a table expression, an optional criterion, an ordering column and three column
' arrays. It then shows the window owned by the caller. The module-level arrays come in sets of
' three sharing a suffix: p6 holds header text with a one-letter code per column, p7 the SQL
' select expressions, and p8 the expressions handed over for filtering. Because Show is not modal,
' each routine returns before the user picks anything.
Imports Apoio.UI
Imports CTB.NET.modLocal

Module modPesquisa

    ''' <summary>
    ''' Nine header rows that line up in order with the nine select expressions below, so Reg, Soc,
    ''' Fis and Fis2 head the four flag expressions.
    ''' </summary>
    Public p6_planocontas_colunas As String(,) = New String(,) { _
        {"Código", "D"}, _
        {"Conta", "E"}, _
        {"Descrição", "E"}, _
        {"Grau", "D"}, _
        {"Tipo", "E"}, _
        {"Reg", "E"}, _
        {"Soc", "E"}, _
        {"Fis", "E"}, _
            {"Fis2", "E"}}
    ''' <summary>
    ''' Each IF turns a flag into text: a value of 1 gives 'S', while 0 or NULL gives 'N', since
    ''' NULL=1 is not true.
    ''' </summary>
    Public p7_planocontas_colunasLista As String() = {"`id`", "`conta`", "`descricao`", "`grau`", "`tipo`", "IF(regulatoria=1,'S','N')" _
                                                      , "IF(societaria=1,'S','N')", "IF(fiscal=1,'S','N')", "IF(fiscal2=1,'S','N')"}
    ''' <summary>
    ''' Only id, conta, descricao and tipo are passed for filtering; grau and the four flag
    ''' expressions have no filter entry.
    ''' </summary>
    Public p8_planocontas_colunasFiltro As String() = {"`id`", "`conta`", "`descricao`", "`tipo`"}

    Public p6_lote_colunas As String(,) = New String(,) { _
       {"Código", "D"}, _
       {"Código Lote", "E"}, _
       {"Descrição", "E"}, _
       {"Status", "C"}, _
       {"Tipo", "C"}}
    ''' <summary>
    ''' The id is left-padded to seven digits and converted to utf8 text, so 42 is listed as
    ''' '0000042'; the alias keeps the result column named id.
    ''' </summary>
    Public p7_lote_colunasLista As String() = {"CONVERT(LPAD(`id`, 7, '0') USING utf8) AS `id`", "`id_string`", "`descricao`", "`status`", "`tipo`"}
    ''' <summary>
    ''' Repeats the padded expression without its AS alias, which would not be valid inside a
    ''' condition, so filter text meets the same seven-digit form the grid shows.
    ''' </summary>
    Public p8_lote_colunasFiltro As String() = {"CONVERT(LPAD(`id`, 7, '0') USING utf8)", "`id_string`", "`descricao`", "`status`", "`tipo`"}

    Public p6_hp_colunas As String(,) = New String(,) { _
     {"Código", "D"}, _
     {"Descrição", "E"}, _
     {"Ativo", "C"}}
    ''' <summary>
    ''' Same padding as lotes but to five digits, so 42 appears as '00042'.
    ''' </summary>
    Public p7_hp_colunasLista As String() = {"CONVERT(LPAD(`id`, 5, '0') USING utf8) AS `id`", "`descricao`", "`ativo`"}
    ''' <summary>
    ''' The ativo column is listed but not passed for filtering.
    ''' </summary>
    Public p8_hp_colunasFiltro As String() = {"CONVERT(LPAD(`id`, 5, '0') USING utf8)", "`descricao`"}

    Public p6_grupo_colunas As String(,) = New String(,) { _
         {"Código", "E"}, _
         {"Descrição", "E"}, _
         {"Tipo", "E"}, _
         {"Somatório", "E"}, _
         {"Cálculo", "E"}}
    ''' <summary>
    ''' Five select expressions for the five headers above, in the same order.
    ''' </summary>
    Public p7_grupo_colunasLista As String() = {"`id`", "`descricao`", "`tipo`", "somatorio", "calculo"}
    Public p8_grupo_colunasFiltro As String() = {"`id`", "`descricao`", "`tipo`"}

    Public p6_ficha_colunas As String(,) = New String(,) { _
           {"Código", "E"}, _
         {"Histórico", "E"}, _
              {"Arquivo", "E"}}
    Public p7_ficha_colunasLista As String() = {"`id`", "`historico`"}
    Public p8_ficha_colunasFiltro As String() = {"`id`", "`historico`"}

    Public p6_pc_referencial As String(,) = New String(,) { _
         {"Código", "E"}, _
         {"Código String", "E"}, _
         {"Descrição", "E"}, _
         {"Histórico", "E"}, _
         {"Tipo", "E"}}
    ''' <summary>
    ''' The select list and the filter list are identical, so every listed column is also passed for
    ''' filtering.
    ''' </summary>
    Public p7_pc_referencial As String() = {"`id`", "`id_string`", "`descricao`", "observacao", "tipo"}
    Public p8_pc_referencial As String() = {"`id`", "`id_string`", "`descricao`", "observacao", "tipo"}

    ''' <summary>
    ''' Thirteen headers matching the thirteen select expressions below; R, S and F head the
    ''' regulatoria, societaria and fiscal values.
    ''' </summary>
    Public p6_diario_completo As String(,) = New String(,) { _
            {"Código", "E"}, _
            {"P", "E"}, _
        {"Lote", "E"}, _
         {"Data", "C"}, _
         {"Conta", "E"}, _
         {"Valor", "E"}, _
         {"D/C", "E"}, _
         {"Cód HP", "E"}, _
         {"Descrição HP", "E"}, _
         {"Origem", "E"}, _
         {"R", "E"}, _
         {"S", "E"}, _
         {"F", "E"}}
    ''' <summary>
    ''' The id is qualified with diario because three tables are joined, then padded to ten digits,
    ''' so 42 shows as '0000000042'.
    ''' </summary>
    Public p7_diario_completo As String() = {"CONVERT(LPAD(`diario`.`id`, 10, '0') USING utf8) AS `id`", "partida", "id_string_lote", "data", "conta_formatada", "valor", "deb_cred", "id_historico_padrao", "descricao_historico_padrao", "descricao_origem", "regulatoria", "societaria", "fiscal"}
    ''' <summary>
    ''' Filters use the unpadded diario.id and stop after descricao_origem, so the three flag
    ''' columns have no filter entry.
    ''' </summary>
    Public p8_diario_completo As String() = {"diario.id", "partida", "id_string_lote", "data", "conta_formatada", "valor", "deb_cred", "id_historico_padrao", "descricao_historico_padrao", "descricao_origem"}


    Public p6_planocontas As String(,) = New String(,) { _
            {"Código", "D"}, _
            {"Conta", "E"}, _
            {"Descrição", "E"}}
    ''' <summary>
    ''' A three-column account set whose select and filter lists are identical.
    ''' </summary>
    Public p7_planocontas As String() = {"`id`", "`conta`", "`descricao`"}
    Public p8_planocontas As String() = {"`id`", "`conta`", "`descricao`"}

    Public p6_planocontasImob As String(,) = New String(,) { _
           {"Conta", "E"}, _
           {"Descrição", "E"}}
    Public p7_planocontasImob As String() = {"`id`", "`descricao`"}
    Public p8_planocontasImob As String() = {"`id`", "`descricao`"}

    Public p6_planocontasVida As String(,) = New String(,) { _
              {"Conta", "E"}, _
              {"Descrição", "E"}, _
            {"Modelo Ordem", "E"}}
    ''' <summary>
    ''' Keyed by cod_conta rather than id; select and filter lists are identical.
    ''' </summary>
    Public p7_planocontasVida As String() = {"`cod_conta`", "`descricao`", "`modelo_ordem`"}
    Public p8_planocontasVida As String() = {"`cod_conta`", "`descricao`", "`modelo_ordem`"}

    ''' <summary>
    ''' The join conditions travel in the criterion, so a caller's criterion is only appended after
    ''' " and " and never replaces them. For example, "partida=1" gives
    ''' "diario.id=diario_det.id_diario and `&lt;db&gt;`.plano_contas.id=diario_det.id_conta and
    ''' partida=1".
    ''' </summary>
    Public Sub PesquisarDiarioCompleto(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, Optional ByVal pCriterioOpcional As String = "")
        Dim pesquisa As New frmPesquisaSimples
        pesquisa.p0TituloJanelaPesquisa = "Pesquisar Diario"
        pesquisa.p1FormOrigem = pFormOrigem
        pesquisa.p2MetodoOrigem = pMetodoOrigem
        ' The account table is qualified with the database name in strBD_PlanoContas, so it may
        ' live in a different schema from diario and diario_det.
        pesquisa.p3Tabela = "`diario`,`diario_det`,`" & strBD_PlanoContas & "`.`plano_contas`"
        pesquisa.p4CriterioOpcional = "diario.id=diario_det.id_diario and `" & strBD_PlanoContas & "`.plano_contas.id=diario_det.id_conta" & IIf(pCriterioOpcional.Length > 0, " and " & pCriterioOpcional, "")
        pesquisa.p5OrdemListagem = ""
        pesquisa.p6Colunas = p6_diario_completo
        pesquisa.p7ColunasLista = p7_diario_completo
        pesquisa.p8ColunasFiltro = p8_diario_completo
        pesquisa.p9RetornarResultado = True
        pesquisa.p10GroupBy = ""
        ' Show with an owner returns at once and keeps the window above the calling form; no
        ' result is returned from this routine.
        pesquisa.Show(pFormOrigem)
    End Sub
    ''' <summary>
    ''' Abre a janela de pesquisa de lotes.
    ''' </summary>
    ''' <param name="pFormOrigem">Objeto este form que chama a janela de pesquisa.</param>
    ''' <param name="pMetodoOrigem">String com o nome do método a ser chamado.</param>
    ''' <param name="pCriterioOpcional">String com o critério para pré-filtro</param>
    Public Sub PesquisarLote(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, Optional ByVal pCriterioOpcional As String = "")
        Dim pesquisa As New frmPesquisaSimples
        pesquisa.p0TituloJanelaPesquisa = "Pesquisar Lote"
        pesquisa.p1FormOrigem = pFormOrigem
        pesquisa.p2MetodoOrigem = pMetodoOrigem
        pesquisa.p3Tabela = "`lote`"
        ' The caller's criterion is passed on unchanged, with no company restriction added, unlike
        ' the account-plan searches.
        pesquisa.p4CriterioOpcional = pCriterioOpcional
        pesquisa.p5OrdemListagem = ""
        pesquisa.p6Colunas = p6_lote_colunas
        pesquisa.p7ColunasLista = p7_lote_colunasLista
        pesquisa.p8ColunasFiltro = p8_lote_colunasFiltro
        pesquisa.p9RetornarResultado = True
        pesquisa.p10GroupBy = ""
        pesquisa.Show(pFormOrigem)
    End Sub

    ''' <summary>
    ''' Abre a janela de pesquisa de ficha.
    ''' </summary>
    ''' <param name="pFormOrigem">Objeto este form que chama a janela de pesquisa.</param>
    ''' <param name="pMetodoOrigem">String com o nome do método a ser chamado.</param>
    ''' <param name="pCriterioOpcional">String com o critério para pré-filtro</param>
    Public Sub PesquisarFicha(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, Optional ByVal pCriterioOpcional As String = "")
        Dim pesquisa As New frmPesquisaSimples
        pesquisa.p0TituloJanelaPesquisa = "Pesquisar Ficha"
        pesquisa.p1FormOrigem = pFormOrigem
        pesquisa.p2MetodoOrigem = pMetodoOrigem
        ' Uses the bare table name, so it resolves in the connection's current database.
        pesquisa.p3Tabela = "`historico_ficha`"
        pesquisa.p4CriterioOpcional = pCriterioOpcional
        pesquisa.p5OrdemListagem = ""
        pesquisa.p6Colunas = p6_ficha_colunas
        pesquisa.p7ColunasLista = p7_ficha_colunasLista
        pesquisa.p8ColunasFiltro = p8_ficha_colunasFiltro
        pesquisa.p9RetornarResultado = True
        pesquisa.p10GroupBy = ""
        pesquisa.Show(pFormOrigem)
    End Sub

    ''' <summary>
    ''' Abre a janela de pesquisa de plano de contas referencial.
    ''' </summary>
    ''' <param name="pFormOrigem">Objeto este form que chama a janela de pesquisa.</param>
    ''' <param name="pMetodoOrigem">String com o nome do método a ser chamado.</param>
    ''' <param name="pCriterioOpcional">String com o critério para pré-filtro</param>
    Public Sub PesquisarPCReferencial(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, Optional ByVal pCriterioOpcional As String = "")
        Dim pesquisa As New frmPesquisaSimples
        pesquisa.p0TituloJanelaPesquisa = "Pesquisar PC Referencial"
        pesquisa.p1FormOrigem = pFormOrigem
        pesquisa.p2MetodoOrigem = pMetodoOrigem
        ' The schema here is fixed as ctb, while PesquisarGrupo takes it from strBD_PlanoContas
        ' for the same table.
        pesquisa.p3Tabela = "`ctb`.`plano_contas_referencial`"

        ' When blnPlanoUnico is False the rows are narrowed to the company in intIdEmpresa. With
        ' company 7, "tipo='S'" becomes "tipo='S' and id_empresa=7", and an empty criterion
        ' becomes "id_empresa=7". When blnPlanoUnico is True, the caller's criterion passes
        ' through untouched and may stay empty.
        If pCriterioOpcional.Length > 0 Then
            pesquisa.p4CriterioOpcional = pCriterioOpcional & IIf(Not blnPlanoUnico, " and id_empresa=" & intIdEmpresa, "")
        Else
            pesquisa.p4CriterioOpcional = IIf(Not blnPlanoUnico, "id_empresa=" & intIdEmpresa, "")
        End If

        pesquisa.p5OrdemListagem = "id"
        pesquisa.p6Colunas = p6_pc_referencial
        pesquisa.p7ColunasLista = p7_pc_referencial
        pesquisa.p8ColunasFiltro = p8_pc_referencial
        pesquisa.p9RetornarResultado = True
        pesquisa.p10GroupBy = ""
        pesquisa.Show(pFormOrigem)
    End Sub

    ''' <summary>
    ''' Abre a janela de pesquisa de plano de contas.
    ''' </summary>
    ''' <param name="pFormOrigem">Objeto este form que chama a janela de pesquisa.</param>
    ''' <param name="pMetodoOrigem">String com o nome do método a ser chamado.</param>
    ''' <param name="pCriterioOpcional">String com o critério para pré-filtro</param>
    Public Sub PesquisarConta(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, Optional ByVal pCriterioOpcional As String = "")
        Dim pesquisa As New frmPesquisaSimples
        pesquisa.p0TituloJanelaPesquisa = "Pesquisar Conta Contábil"
        pesquisa.p1FormOrigem = pFormOrigem
        pesquisa.p2MetodoOrigem = pMetodoOrigem
        pesquisa.p3Tabela = "`" & strBD_PlanoContas & "`.`plano_contas`"

        If pCriterioOpcional.Length > 0 Then
            ' With company 3, "tipo='A'" becomes "tipo='A' and (id_empresa=3 or (id_empresa=0 and
            ' grau<=5))". The parentheses keep the OR from loosening the caller's condition.
            pesquisa.p4CriterioOpcional = pCriterioOpcional & IIf(Not blnPlanoUnico, " and (id_empresa=" & intIdEmpresa & " or (id_empresa=0 and grau<=5))", "")
        Else
            ' Without a caller criterion the company clause stands alone. It admits the current
            ' company's accounts plus shared accounts (id_empresa 0) of grau 5 or less.
            pesquisa.p4CriterioOpcional = IIf(Not blnPlanoUnico, "(id_empresa=" & intIdEmpresa & " or (id_empresa=0 and grau<=5))", "")
        End If

        ' Ordered by conta_impressao, which is not in the select list; SQL allows this because it
        ' is a column of the queried table.
        pesquisa.p5OrdemListagem = "conta_impressao"
        pesquisa.p6Colunas = p6_planocontas_colunas
        pesquisa.p7ColunasLista = p7_planocontas_colunasLista
        pesquisa.p8ColunasFiltro = p8_planocontas_colunasFiltro
        pesquisa.p9RetornarResultado = True
        pesquisa.p10GroupBy = ""
        pesquisa.Show(pFormOrigem)
    End Sub

    ''' <summary>
    ''' Abre a janela de pesquisa de históricos.
    ''' </summary>
    ''' <param name="pFormOrigem">Objeto este form que chama a janela de pesquisa.</param>
    ''' <param name="pMetodoOrigem">String com o nome do método a ser chamado.</param>
    ''' <param name="pCriterioOpcional">String com o critério para pré-filtro</param>
    Public Sub PesquisarHistorico(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, Optional ByVal pCriterioOpcional As String = "")
        Dim pesquisa As New frmPesquisaSimples
        pesquisa.p0TituloJanelaPesquisa = "Pesquisar Históricio Padrão"
        pesquisa.p1FormOrigem = pFormOrigem
        pesquisa.p2MetodoOrigem = pMetodoOrigem
        ' Like lotes, the table name is unqualified and the caller's criterion gets no company
        ' restriction.
        pesquisa.p3Tabela = "`historico_padrao`"
        pesquisa.p4CriterioOpcional = pCriterioOpcional
        pesquisa.p5OrdemListagem = ""
        pesquisa.p6Colunas = p6_hp_colunas
        pesquisa.p7ColunasLista = p7_hp_colunasLista
        pesquisa.p8ColunasFiltro = p8_hp_colunasFiltro
        pesquisa.p9RetornarResultado = True
        pesquisa.p10GroupBy = ""
        pesquisa.Show(pFormOrigem)
    End Sub

    ''' <summary>
    ''' Abre a janela de pesquisa de grupos de contas.
    ''' </summary>
    ''' <param name="pFormOrigem">Objeto este form que chama a janela de pesquisa.</param>
    ''' <param name="pMetodoOrigem">String com o nome do método a ser chamado.</param>
    ''' <param name="pCriterioOpcional">String com o critério para pré-filtro</param>
    Public Sub PesquisarGrupo(ByVal pFormOrigem As Form, ByVal pMetodoOrigem As String, Optional ByVal pCriterioOpcional As String = "")
        Dim pesquisa As New frmPesquisaSimples
        pesquisa.p0TituloJanelaPesquisa = "Pesquisar PC Referencial"
        pesquisa.p1FormOrigem = pFormOrigem
        pesquisa.p2MetodoOrigem = pMetodoOrigem
        pesquisa.p3Tabela = "`" & strBD_PlanoContas & "`.`plano_contas_referencial`"

        ' Builds the criterion exactly as PesquisarPCReferencial does, appending " and
        ' id_empresa=" plus the company only when blnPlanoUnico is False.
        If pCriterioOpcional.Length > 0 Then
            pesquisa.p4CriterioOpcional = pCriterioOpcional & IIf(Not blnPlanoUnico, " and id_empresa=" & intIdEmpresa, "")
        Else
            pesquisa.p4CriterioOpcional = IIf(Not blnPlanoUnico, "id_empresa=" & intIdEmpresa, "")
        End If

        pesquisa.p5OrdemListagem = "id"
        ' Takes the grupo column arrays, whose five headers line up with the five select
        ' expressions in order.
        pesquisa.p6Colunas = p6_grupo_colunas
        pesquisa.p7ColunasLista = p7_grupo_colunasLista
        pesquisa.p8ColunasFiltro = p8_grupo_colunasFiltro
        pesquisa.p9RetornarResultado = True
        pesquisa.p10GroupBy = ""
        pesquisa.Show(pFormOrigem)
    End Sub
End Module
