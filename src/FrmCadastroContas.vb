' Maps accounts from the accounting chart of accounts to accounts of one of three source systems,
' and stores each pair in the table contabilizacao. The key is the accounting account id plus a
' short system code. On load the form creates the table if needed, sets up the combos and fills
' the grid. The user picks both accounts through search forms, and the Localizar methods fill
' visible code and description fields plus hidden id fields. Saving runs the field check, the
' duplicate-key check and the insert in that order, then clears the form and reloads the grid. The
' combo texts such as "1 - Almoxarifado" drive every branch and map to the codes Almox, Vida and
' Imob.
Imports ADODB
Imports Modulos
Imports Modulos.classPrincipal


Public Class FrmCadastroContas

    Private Sub FrmCadastroContas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Creating the table on first use gives the SELECT, INSERT and DELETE statements below a
        ' target; the second argument is passed empty.
        If VerificaSeExisteTabela("contabilizacao", "") = False Then
            criarTabelaContabilizacao()
        End If

        ' carregarTipos reads cboSistemas.Text; while that text is empty it hides both type combos
        ' and Label2.
        carregarTipos()
        carregarSistemas()
        carregarContabilizacao()

    End Sub

    Private Sub carregarSistemas()
        cboSistemas.Items.Clear()
        ' Format(1, "0") yields "1", so the item text is "1 - Almoxarifado", the exact string
        ' every other method compares against; renaming an item here means changing each
        ' comparison as well.
        cboSistemas.Items.Add(Format(1, "0") & " - Almoxarifado")
        cboSistemas.Items.Add(Format(2, "0") & " - Ordens em Curso")
        cboSistemas.Items.Add(Format(3, "0") & " - Patrimônio")
    End Sub

    Private Sub btBuscaContaContabilidade_Click(sender As System.Object, e As System.EventArgs) Handles btBuscaContaContabilidade.Click
        buscarContaContabilidade()
    End Sub

    Private Sub buscarContaContabilidade()
        ' Passes this form and the name of its public method LocalizarContaContabil, which takes
        ' the chosen plan id.
        PesquisarConta(Me, "LocalizarContaContabil", "")
    End Sub
    ''' <summary>
    ''' Clears all three fields first, so a failed query or an unknown id leaves them empty instead
    ''' of showing the previous account.
    ''' </summary>
    Public Sub LocalizarContaContabil(id As Double)

        ' The Double id is concatenated with default conversion, so id 15 gives "WHERE `id`=15".
        Dim strSQL As String = "SELECT `conta`, `descricao` FROM `" & strBD_PlanoContas & "`.`plano_contas` WHERE `id`=" & id
        Dim objRst As New Recordset

        txtCCContabilidade.Text = ""
        txtDescricaoContaContabilidade.Text = ""
        txtID_Contabilidade.Text = ""

        If Modulos.classMySQL.Consultar(strSQL, objRst, True, True) Then
            If objRst.RecordCount > 0 Then
                txtCCContabilidade.Text = objRst.Fields("conta").Value.ToString
                txtDescricaoContaContabilidade.Text = objRst.Fields("descricao").Value.ToString
                ' txtID_Contabilidade keeps the id; VerificarChave and salvarContabilizacao later
                ' place it unquoted as a number.
                txtID_Contabilidade.Text = id
            End If
            objRst.Close()
        End If

    End Sub

    Private Sub btBuscaContaSistema_Click(sender As System.Object, e As System.EventArgs) Handles btBuscaContaSistema.Click
        ' The search table depends on the system, so no search form opens until a system is
        ' chosen.
        If cboSistemas.Text = "" Then
            MsgBox("O campo sistemas é obrigatório.", MsgBoxStyle.Critical, "Folha.Net")
            Exit Sub
        End If
        buscarContaSistema()
    End Sub

    Private Sub buscarContaSistema()

        ' Configures the search per system: the table, the column sets p6, p7 and p8, and the
        ' ordering column. The chosen result is meant for the public method LocalizarContaSistema.
        Dim frmPesquisar As New Apoio.UI.frmPesquisaSimples

        frmPesquisar.p1FormOrigem = Me
        frmPesquisar.p2MetodoOrigem = "LocalizarContaSistema"

        ' Almoxarifado and Patrimônio both search a plano_contas table ordered by numeric id,
        ' while Ordens em Curso searches cad_conta ordered by cod_conta.
        If cboSistemas.Text = "1 - Almoxarifado" Then
            frmPesquisar.p3Tabela = strBD_Almox & ".plano_contas"
            frmPesquisar.p6Colunas = p6_planocontas
            frmPesquisar.p7ColunasLista = p7_planocontas
            frmPesquisar.p8ColunasFiltro = p8_planocontas
            frmPesquisar.p5OrdemListagem = "`id`"
        ElseIf cboSistemas.Text = "3 - Patrimônio" Then

            frmPesquisar.p3Tabela = strBD_Imob & ".plano_contas"
            frmPesquisar.p6Colunas = p6_planocontasImob
            frmPesquisar.p7ColunasLista = p7_planocontasImob
            frmPesquisar.p8ColunasFiltro = p8_planocontasImob
            frmPesquisar.p5OrdemListagem = "`id`"

        ElseIf cboSistemas.Text = "2 - Ordens em Curso" Then

            frmPesquisar.p3Tabela = strBD_Vida & ".cad_conta"
            frmPesquisar.p6Colunas = p6_planocontasVida
            frmPesquisar.p7ColunasLista = p7_planocontasVida
            frmPesquisar.p8ColunasFiltro = p8_planocontasVida
            frmPesquisar.p5OrdemListagem = "`cod_conta`"

        End If

        frmPesquisar.Show(Me)
    End Sub

    ''' <summary>
    ''' id arrives as a String because Ordens em Curso codes are text. For the other two systems it
    ''' must parse as Long, otherwise the method exits with the fields left blank. For example, "12"
    ''' gives WHERE `id`=12, and the code A7 gives WHERE `cod_conta`='A7'.
    ''' </summary>
    Public Sub LocalizarContaSistema(id As String)

        Dim strSQL As String = String.Empty
        Dim objRst As New Recordset
        Dim idConta As Long

        txtCCSistema.Text = ""
        txtDescricaoContaSistema.Text = ""
        txtID_Sistema.Text = ""

        If cboSistemas.Text = "1 - Almoxarifado" Then

            If Not Long.TryParse(id, idConta) Then Exit Sub
            strSQL = "SELECT `conta`, `descricao` FROM `" & strBD_Almox & "`.`plano_contas` WHERE `id`=" & idConta.ToString(System.Globalization.CultureInfo.InvariantCulture)

        ElseIf cboSistemas.Text = "3 - Patrimônio" Then

            If Not Long.TryParse(id, idConta) Then Exit Sub
            strSQL = "SELECT `id`, `descricao` FROM `" & strBD_Imob & "`.`plano_contas` WHERE `id`=" & idConta.ToString(System.Globalization.CultureInfo.InvariantCulture)

        ElseIf cboSistemas.Text = "2 - Ordens em Curso" Then

            ' Doubling single quotes keeps a code containing an apostrophe inside one SQL literal.
            strSQL = "SELECT `cod_conta`, `descricao` FROM `" & strBD_Vida & "`.`cad_conta` WHERE `cod_conta`='" & id.Replace("'", "''") & "'"

        End If


        If Modulos.classMySQL.Consultar(strSQL, objRst, True, True) Then
            If objRst.RecordCount > 0 Then

                If cboSistemas.Text = "1 - Almoxarifado" Then
                    txtCCSistema.Text = objRst.Fields("conta").Value.ToString
                ElseIf cboSistemas.Text = "3 - Patrimônio" Then
                    ' For Patrimônio only id and descricao are selected, so the displayed system
                    ' account code is the row id itself.
                    txtCCSistema.Text = objRst.Fields("id").Value.ToString
                ElseIf cboSistemas.Text = "2 - Ordens em Curso" Then
                    txtCCSistema.Text = objRst.Fields("cod_conta").Value.ToString
                End If

                txtDescricaoContaSistema.Text = objRst.Fields("descricao").Value.ToString
                ' Stores the raw id string received, not the parsed Long; the insert writes this
                ' value to id_conta_sistema.
                txtID_Sistema.Text = id
            End If
            objRst.Close()
        End If

    End Sub

    ''' <summary>
    ''' Collects every missing-field message instead of stopping at the first, and returns True only
    ''' when none are found. A type is required only for Patrimônio and Ordens em Curso, the two
    ''' systems for which carregarTipos shows a type combo.
    ''' </summary>
    Private Function VerificarCampos(ByRef mensagem As String) As Boolean
        VerificarCampos = True

        If cboSistemas.Text.Length <= 0 Then
            VerificarCampos = False
            ' The first message assigns rather than appends, which is harmless because it is the
            ' first check.
            mensagem = "O campo sistemas é obrigátorio" & vbCrLf
        Else
            If cboSistemas.Text = "3 - Patrimônio" Then
                If cboTipo.Text.Length <= 0 Then
                    VerificarCampos = False
                    mensagem = mensagem & "O campo tipo para o patrimônio é obrigátorio" & vbCrLf
                End If
            ElseIf cboSistemas.Text = "2 - Ordens em Curso" Then
                If cboTipoVida.Text.Length <= 0 Then
                    VerificarCampos = False
                    mensagem = mensagem & "O campo tipo para as ordens em curso é obrigátoria" & vbCrLf
                End If
            End If
        End If

        If txtCCContabilidade.Text.Length <= 0 Then
            VerificarCampos = False
            mensagem = mensagem & "O campo conta contábil da contabilidade é obrigátorio" & vbCrLf
        End If

        If txtCCSistema.Text.Length <= 0 Then
            VerificarCampos = False
            mensagem = mensagem & "O campo conta contábil do sistema é obrigátorio" & vbCrLf
        End If

    End Function

    ''' <summary>
    ''' Matches the table's primary key (id_conta_contabilidade, sistema). One accounting account
    ''' can map to at most one account per system. For example, account 15 already mapped for Almox
    ''' blocks a second Almox mapping but still allows Imob.
    ''' </summary>
    Private Function VerificarChave(ByRef mensagem As String) As Boolean
        VerificarChave = True

        Dim objRst As New Recordset
        Dim strSQL As String
        Dim sistema As String = ""

        If cboSistemas.Text = "1 - Almoxarifado" Then
            sistema = "Almox"
        ElseIf cboSistemas.Text = "3 - Patrimônio" Then
            sistema = "Imob"
        ElseIf cboSistemas.Text = "2 - Ordens em Curso" Then
            sistema = "Vida"
        End If


        ' The accounting id goes in unquoted as a number; sistema uses the same short code that
        ' the insert writes.
        strSQL = "SELECT * FROM `contabilizacao` WHERE `id_conta_contabilidade` = " & _
                 txtID_Contabilidade.Text & " AND `sistema` = '" & sistema & "'"

        If Modulos.classMySQL.Consultar(strSQL, objRst, True, True) Then
            If objRst.RecordCount > 0 Then
                VerificarChave = False
                mensagem = "Existe uma conta configurada para esse sistema." & vbCrLf
            End If
            objRst.Close()
        End If

    End Function

    ''' <summary>
    ''' Builds a MySQL INSERT ... SET statement. sistema gets the short code that forms part of the
    ''' key, while sistema_texto keeps the full combo label used in the grid. tipo comes from
    ''' whichever type combo is visible for the system, and is empty for Almoxarifado.
    ''' </summary>
    Private Sub salvarContabilizacao()
        Dim strSQL As String
        strSQL = "INSERT INTO `contabilizacao` SET "

        strSQL &= "`id_conta_contabilidade`=" & txtID_Contabilidade.Text & ","

        If cboSistemas.Text = "1 - Almoxarifado" Then
            strSQL &= "`sistema`='Almox',"
        ElseIf cboSistemas.Text = "3 - Patrimônio" Then
            strSQL &= "`sistema`='Imob',"
        ElseIf cboSistemas.Text = "2 - Ordens em Curso" Then
            strSQL &= "`sistema`='Vida',"
        End If


        ' id_conta_sistema is text, so numeric ids and Ordens em Curso codes both fit.
        strSQL &= "`id_conta_sistema`='" & txtID_Sistema.Text.Replace("'", "''") & "',"

        strSQL &= "`descricao_contabilidade`='" & txtDescricaoContaContabilidade.Text.Trim.Replace("'", "''") & "',"
        strSQL &= "`descricao_sistema`='" & txtDescricaoContaSistema.Text.Trim.Replace("'", "''") & "',"
        strSQL &= "`conta_contabilidade`='" & txtCCContabilidade.Text.Trim.Replace("'", "''") & "',"
        strSQL &= "`conta_sistema`='" & txtCCSistema.Text.Trim.Replace("'", "''") & "',"
        If cboSistemas.Text = "2 - Ordens em Curso" Then
            strSQL &= "`tipo`='" & cboTipoVida.Text & "', "
        ElseIf cboSistemas.Text = "3 - Patrimônio" Then
            strSQL &= "`tipo`='" & cboTipo.Text & "', "
        Else
            strSQL &= "`tipo`='', "
        End If

        strSQL &= "`sistema_texto`='" & cboSistemas.Text & "' "

        ' On a failed insert the method returns without the success message; the caller still
        ' clears the fields and reloads the grid.
        If Not classMySQL.Executar(strSQL, True, True, 0) Then
            Exit Sub
        End If

        MsgBox("Registro salvo com sucesso.", MsgBoxStyle.Information, "Sucesso ao salvar")

    End Sub

    ''' <summary>
    ''' Rebuilds the system list, then reapplies type-combo visibility, and empties all account and
    ''' id fields for the next entry.
    ''' </summary>
    Private Sub limpaCampos()

        carregarSistemas()
        carregarTipos()
        txtID_Contabilidade.Text = ""
        txtID_Sistema.Text = ""
        txtDescricaoContaContabilidade.Text = ""
        txtDescricaoContaSistema.Text = ""
        txtCCContabilidade.Text = ""
        txtCCSistema.Text = ""

    End Sub

    ''' <summary>
    ''' Grid cells are filled by position. Column 0 holds id_conta_contabilidade and column 7 holds
    ''' the sistema code, and the delete handler reads both back as the key.
    ''' </summary>
    Private Sub carregarContabilizacao()
        Dim strSQL As String
        Dim RstLista As New ADODB.Recordset

        strSQL = "SELECT * FROM contabilizacao order by id_conta_contabilidade, sistema "

        ' Clearing before the query means a failed query leaves an empty grid rather than stale
        ' rows.
        dgvBlocoConta.Rows.Clear()

        If classMySQL.Consultar(strSQL, RstLista, True, True) Then
            If RstLista.RecordCount > 0 Then

                Do While Not RstLista.EOF

                    dgvBlocoConta.Rows.Add(
                            RstLista.Fields("id_conta_contabilidade").Value,
                            RstLista.Fields("id_conta_sistema").Value,
                            RstLista.Fields("conta_contabilidade").Value,
                            RstLista.Fields("descricao_contabilidade").Value,
                            RstLista.Fields("conta_sistema").Value,
                            RstLista.Fields("descricao_sistema").Value,
                            RstLista.Fields("sistema_texto").Value,
                            RstLista.Fields("sistema").Value)

                    RstLista.MoveNext()
                Loop
            End If
            RstLista.Close()
        End If

    End Sub

    ''' <summary>
    ''' Loads the report file from the rel folder under the application directory and binds it to
    ''' the whole table ordered by sistema. The header subreport gets its own data source.
    ''' </summary>
    Private Sub btImprirmir_Click(sender As System.Object, e As System.EventArgs) Handles btImprirmir.Click

        Dim cryRpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim strSQL As String = ""
        Dim objRst As New ADODB.Recordset

        Dim nomeRel As String = "\rel\relCadContabilizacao.rpt"

        Dim frmAguarde As New Apoio.UI.frmAguarde("Aguarde a impressão")
        ' The wait form stays up during the query and the report load, and the shared code at the
        ' end closes it on each path.
        frmAguarde.Show(Me)

        strSQL = "SELECT * FROM `contabilizacao` ORDER BY `sistema`"

        If classMySQL.Consultar(strSQL, objRst, True, True) Then
            If objRst.RecordCount > 0 Then

                If System.IO.File.Exists(My.Application.Info.DirectoryPath & nomeRel) = True Then

                    cryRpt.Load(My.Application.Info.DirectoryPath & nomeRel)
                    ' On this path the recordset stays open, because the report shown next is
                    ' bound to it.
                    cryRpt.SetDataSource(objRst)

                    'Cabecalho
                    cryRpt.Subreports.Item("relatorioCabecalhoPadrao.rpt").SetDataSource(GetCabecalhoRelatorio("Título", "Sub-Título", ""))

                    Dim frmRelatorio As New Apoio.UI.frmRelatorio
                    frmRelatorio.cryRpt = cryRpt

                    frmRelatorio.Show(Me)

                Else
                    MsgBox("Relatório não encontrado.", MsgBoxStyle.Critical, "Ctb.Net")
                    objRst.Close()
                    cryRpt.Dispose()
                End If

            Else
                MsgBox("Não existe informações para geração Do relatório.", MsgBoxStyle.Critical, "Ctb.Net")
                objRst.Close()
                cryRpt.Dispose()
            End If
        Else
            MsgBox("Não existe informações para geração Do relatório.", MsgBoxStyle.Critical, "Ctb.Net")
        End If

        objRst = Nothing
        frmAguarde.Close()
        frmAguarde = Nothing

    End Sub

    ''' <summary>
    ''' Changing the system discards any picked system account, because its id belongs to another
    ''' system's table.
    ''' </summary>
    Private Sub cboSistemas_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboSistemas.SelectedIndexChanged
        txtCCSistema.Text = ""
        txtDescricaoContaSistema.Text = ""
        txtID_Sistema.Text = ""
        carregarTipos()
    End Sub

    ''' <summary>
    ''' Label2 is the shared caption for both type combos: cboTipo serves Patrimônio and cboTipoVida
    ''' serves Ordens em Curso.
    ''' </summary>
    Private Sub carregarTipos()
        If cboSistemas.Text <> "" Then

            If cboSistemas.Text = "3 - Patrimônio" Then
                cboTipo.Visible = True
                Label2.Visible = True
                cboTipoVida.Visible = False
            ElseIf cboSistemas.Text = "2 - Ordens em Curso" Then
                cboTipo.Visible = False
                Label2.Visible = True
                cboTipoVida.Visible = True
            Else
                cboTipoVida.Visible = False
                cboTipo.Visible = False
                Label2.Visible = False
            End If

        Else
            cboTipoVida.Visible = False
            cboTipo.Visible = False
            Label2.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Save order is field check, key check, insert, clear, reload. msg is shared, but the key
    ''' check only runs after the field check passed, so msg is still empty then.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton1.Click
        Dim msg As String = ""

        If Not VerificarCampos(msg) Then
            MsgBox(msg, MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        If Not VerificarChave(msg) Then
            MsgBox(msg, MsgBoxStyle.Exclamation, "Informação requerida")
            Exit Sub
        End If

        salvarContabilizacao()
        limpaCampos()
        carregarContabilizacao()

    End Sub


    Private Sub ToolStripButton3_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton3.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Deletes the row selected in the grid, using columns 0 and 7 as the composite primary key, so
    ''' at most one table row matches. Confirmation is asked first.
    ''' </summary>
    Private Sub ToolStripButton2_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton2.Click

        Dim strSQL As String

        If dgvBlocoConta.Rows.Count > 0 Then


            If MsgBox("Deseja realmente excluir esse registro?", MsgBoxStyle.Question + vbYesNo, "Ctb.net") = vbNo Then
                Exit Sub
            End If

            strSQL = "DELETE FROM `contabilizacao` WHERE `id_conta_contabilidade`=" & dgvBlocoConta(0, dgvBlocoConta.CurrentRow.Index).Value & _
                        " AND sistema = '" & dgvBlocoConta(7, dgvBlocoConta.CurrentRow.Index).Value & "'"

            ' The result of Executar is not checked; the grid is reloaded either way, so it shows
            ' what the table actually holds.
            classMySQL.Executar(strSQL, True, True, 0)

            carregarContabilizacao()

        Else
            MsgBox("Não existe itens para exclusão !", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "Atenção")
        End If
    End Sub

    ''' <summary>
    ''' The composite primary key enforces one mapping per accounting account and system. sistema,
    ''' at varchar(10), holds the short codes, and id_conta_sistema, at varchar(50), holds both
    ''' numeric ids and text codes.
    ''' </summary>
    Private Sub criarTabelaContabilizacao()

        Dim strSQL As String
        strSQL = "CREATE TABLE `contabilizacao` ( " & vbNewLine

        strSQL &= "`id_conta_contabilidade` int(10) NOT NULL, " & vbNewLine
        strSQL &= "`sistema` varchar(10) NOT NULL, " & vbNewLine
        strSQL &= "`id_conta_sistema` varchar(50) NULL DEFAULT NULL, " & vbNewLine
        strSQL &= "`descricao_contabilidade` varchar(200) NULL DEFAULT NULL, " & vbNewLine
        strSQL &= "`descricao_sistema` varchar(200) NULL DEFAULT NULL, " & vbNewLine
        strSQL &= "`conta_contabilidade` varchar(50) NULL DEFAULT NULL, " & vbNewLine
        strSQL &= "`conta_sistema` varchar(50) NULL DEFAULT NULL, " & vbNewLine
        strSQL &= "`sistema_texto` varchar(30) NULL DEFAULT NULL, " & vbNewLine
        strSQL &= "`tipo` varchar(50) NULL DEFAULT NULL, " & vbNewLine
        strSQL &= "PRIMARY KEY (`id_conta_contabilidade`, `sistema`))" & vbNewLine

        classMySQL.Executar(strSQL, True, True, 0)

    End Sub

End Class
