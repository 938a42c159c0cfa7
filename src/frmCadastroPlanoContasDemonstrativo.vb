' Maintains the total and detail lines of the referential chart for the BP, DRE and DMPL
' statements, stored in plano_contas_referencial, and exports them to an Excel workbook. The
' checked option gives the statement type used by the queries, with an id_empresa filter added
' unless blnPlanoUnico is set; LocalizarGrupo instead finds a line by id alone and checks the
' matching option. Choosing a total line in cboContasCalculo loads it and lists the detail lines
' sharing its first digit. Checking rows and pressing Calcular writes their ids, comma-joined,
' into txtCalculo, which btSalvar stores by updating the chosen or loaded line, or inserts a new
' line otherwise. verificaAlteracao and txtCodigoPrincipal carry the loaded code between
' LocalizarGrupo, the Leave prompt and the save.
Imports Modulos.modLocal
Imports Modulos.classMySQL
Imports Modulos.classPrincipal
Imports Modulos.modPesquisa
Imports GemBox.Spreadsheet

Public Class frmCadastroPlanoContasDemonstrativo
    ''' <summary>
    ''' Code in txtCodigoString as last loaded by LocalizarGrupo, saved, or confirmed in the Leave
    ''' prompt; txtCodigoString_Leave compares the box against it to notice an edited code.
    ''' </summary>
    Dim verificaAlteracao As String
    ''' <summary>
    ''' Comma-joined ids of the checked list rows, rebuilt from empty on every Calcular; for rows
    ''' 1.1 and 1.2 it becomes "1.1,1.2," before the last comma is cut off.
    ''' </summary>
    Dim ContasSelecionadas As String

    Private Sub btPesquisar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPesquisar.Click
        ' A read-only code box means a line is already loaded by Pesquisar or the combo, so
        ' searching again is blocked until Novo or Limpar unlocks it.
        If txtCodigoString.ReadOnly Then
            MsgBox("Clique no botão Novo para limpar o formulário e realizar uma nova pesquisa.", MsgBoxStyle.Information, "Atenção")
            Exit Sub
        End If

        Pesquisar()
    End Sub

    ''' <summary>
    ''' Empties the detail list shown for the chosen total line; called before each reload so rows
    ''' of an earlier choice do not remain.
    ''' </summary>
    Private Function LimpaLista()
        For Each item In lvListaPlanoContasReferencial.Items
            item.Remove()
        Next
    End Function

    ''' <summary>
    ''' For O'Brien the result is O''Brien, and a\b becomes a\\b; backslashes are doubled because
    ''' MySQL reads them as escapes inside quoted strings by default.
    ''' </summary>
    Private Function EscaparSQL(ByVal valor As String) As String
        ' duplica barras e aspas para uso seguro dentro de literais SQL
        Return Replace(Replace(valor, "\", "\\"), "'", "''")
    End Function

    Private Sub btFechar_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fills cmb with the total lines (somatorio S) of the given statement type, ordered by id,
    ''' after an empty first entry, so index 0 always means no line chosen. It also unlocks the
    ''' code, description and somatorio fields.
    ''' </summary>
    Public Sub CarregarPlanoReferencial(ByRef cmb As System.Windows.Forms.ComboBox, ByVal tipo As String)
        txtCodigoString.ReadOnly = False
        txtDescricao.ReadOnly = False
        cmbSomatorio.Enabled = True

        ' The company filter is added only when blnPlanoUnico is False; with a single shared chart
        ' every company sees the same lines.
        Dim strSQL As String = "select distinct id, descricao from " & strBD_PlanoContas & ".plano_contas_referencial where tipo = '" & tipo & "' and somatorio = 'S' " & IIf(blnPlanoUnico = False, " AND id_empresa = " & intIdEmpresa, "") & _
                                 " order by id  "

        Dim rst As New ADODB.Recordset
        cmb.Items.Clear()
        cmb.Items.Add("")

        ' When the query fails or returns no rows, the combo keeps only the empty entry.
        If Consultar(strSQL, rst, True, True) Then
            If rst.RecordCount > 0 Then
                Do While Not rst.EOF
                    ' Each entry is the id padded to 10 characters, then "- ", then the
                    ' description, e.g. "1.01      - Ativo". The text before the first "- " gives
                    ' the (padded) id, and the description follows it.
                    cmb.Items.Add(rst.Fields("id").Value.ToString.PadRight(10, " ") & "- " & rst.Fields("descricao").Value.ToString())

                    rst.MoveNext()
                Loop
            End If
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when this option becomes checked and when it is unchecked, so the
    ''' form is cleared and the combo reloaded on each change. Setting SelectedIndex to 0 moves it
    ''' from the -1 left by Items.Clear and so runs cboContasCalculo_SelectedIndexChanged, whose
    ''' else branch disables Calcular and select-all.
    ''' </summary>
    Private Sub rdoBP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoBP.CheckedChanged
        LimparForm(Me)
        CarregarPlanoReferencial(Me.cboContasCalculo, "BP")
        Me.cboContasCalculo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Same steps as for BP, with the DRE total lines.
    ''' </summary>
    Private Sub rdoDRE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDRE.CheckedChanged
        LimparForm(Me)
        CarregarPlanoReferencial(Me.cboContasCalculo, "DRE")
        Me.cboContasCalculo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Same steps as for BP, with the DMPL total lines.
    ''' </summary>
    Private Sub rdoDMPL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoDMPL.CheckedChanged
        LimparForm(Me)
        CarregarPlanoReferencial(Me.cboContasCalculo, "DMPL")
        Me.cboContasCalculo.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Index 0 is the empty entry: it disables Calcular and select-all and clears the form. Any
    ''' other index loads the total line through Pesquisar, resets select-all and lists the detail
    ''' lines it may sum.
    ''' </summary>
    Private Sub cboContasCalculo_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboContasCalculo.SelectedIndexChanged
        LimpaLista()
        If cboContasCalculo.SelectedIndex > 0 Then
            Pesquisar()
            ' Unchecking here raises chkSelecionaTudo_CheckedChanged, which unchecks every list
            ' row; the list was just emptied, so in effect only the caption changes.
            If chkSelecionaTudo.Checked Then
                chkSelecionaTudo.Text = "Marca Tudo"
                chkSelecionaTudo.Checked = False
            End If
            ' If the search found nothing, the fields are filled from the combo text instead. Mid
            ' from the first "- " picks up the space after "-", which Trim removes. Somatorio is
            ' "S" because the combo lists only total lines.
            If Trim(Me.txtCodigoString.Text) = "" Then
                Me.txtCodigoString.Text = Split(Me.cboContasCalculo.Text, "- ")(0)
                Me.txtDescricao.Text = Trim(Mid(Me.cboContasCalculo.Text, InStr(Me.cboContasCalculo.Text, "- ") + 1))
                Me.cmbSomatorio.SelectedItem = "S"
                Me.txtCodigoString.ReadOnly = True
                Me.txtDescricao.ReadOnly = True
                Me.cmbSomatorio.Enabled = False
            End If

            ' ListarContasParaCalculo reads the combo text again to decide which detail lines to
            ' show, and enables Calcular and select-all when it finds any.
            ListarContasParaCalculo()
        Else
            chkSelecionaTudo.Enabled = False
            btnCalcular.Enabled = False
            LimparForm(Me)
        End If
    End Sub

    ''' <summary>
    ''' Lists the detail lines (somatorio N) of the checked statement type whose id starts with the
    ''' same digit as the chosen total line, skipping single-level ids.
    ''' </summary>
    Private Sub ListarContasParaCalculo()
        ' seleciona itens do plano de contas que são do tipo selecionado
        Dim strSQL As String = ""
        Dim rst As New ADODB.Recordset
        ' carrega tipo da demonstração selecionado
        Dim t As String = ""
        If rdoBP.Checked Then
            t = "BP"
        ElseIf rdoDRE.Checked Then
            t = "DRE"
        ElseIf rdoDMPL.Checked Then
            t = "DMPL"
        End If

        Dim ID As String
        Dim IdCod As String = ""

        If Me.cboContasCalculo.SelectedIndex > 0 Then
            ' For "1.01      - Ativo" the first 10 characters are "1.01      "; removing dots and
            ' zeros and trimming gives "11", and Mid keeps "11".
            IdCod = Mid(Me.cboContasCalculo.Text, 1, 10)
            ' identificador do grupo da conta selecionada
            IdCod = Mid(IdCod.Replace(".", "").Replace("0", "").Trim, 1, 2)
        End If
        strSQL = "SELECT * FROM `" + strBD_PlanoContas + "`.`plano_contas_referencial`  "
        strSQL += " WHERE tipo = '" & t & "' And Somatorio = 'N' " & IIf(blnPlanoUnico = False, " AND id_empresa = " & intIdEmpresa, "")
        ' Both branches compare the first digit of the id without dots: with IdCod "11" the else
        ' branch uses "1", so lines such as 1.1 and 1.2.3 are listed.
        If Len(IdCod) = 1 Then
            strSQL += " And left(replace(id,'.',''),1) = " & IdCod
        Else
            strSQL += " And left(replace(id,'.',''),1) = " & Mid(IdCod, 1, 1)
        End If
        strSQL += " Order by id  "

        If Consultar(strSQL, rst, True, True) Then
            If rst.RecordCount > 0 Then
                chkSelecionaTudo.Enabled = True
                btnCalcular.Enabled = True
                ' limpa list view antes de iniciar nova consulta
                LimpaLista()
                Dim ItemX As New ListViewItem()
                Do While Not rst.EOF
                    ' realiza um tratamento de string para exibir apenas o IDENTIFICADOR DO GRUPO
                    ID = rst.Fields("id").Value.ToString
                    ' Dots and zeros are stripped to measure the level: "1" and "1.0" become "1"
                    ' and are skipped, while "1.1" becomes "11" and is listed. The row still shows
                    ' the original id.
                    ID = ID.Replace(".", "").Replace("0", "").Trim
                    If Len(Trim(ID)) > 1 Then
                        ' Column 0 is the id, 1 the description and 2 the somatorio flag;
                        ' btnCalcular reads columns 0 and 2 by index, so this order must be kept.
                        ItemX = Me.lvListaPlanoContasReferencial.Items.Add(rst.Fields("Id").Value)
                        ItemX.SubItems.Add(rst.Fields("Descricao").Value.ToString())
                        ItemX.SubItems.Add(rst.Fields("Somatorio").Value.ToString())
                    End If

                    rst.MoveNext()
                Loop
            Else
                ' With no rows the list stays empty and the enabled state of Calcular and
                ' select-all is left as it was.
                LimpaLista()
            End If
        End If

        rst.Close()
    End Sub

    ''' <summary>
    ''' Builds the formula from the checked rows: their ids joined by commas go into txtCalculo,
    ''' which btSalvar stores in the calculo column. Rows whose somatorio is S are also checked by
    ''' level, the level being the length of the id with dots and zeros removed.
    ''' </summary>
    Private Sub btnCalcular_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCalcular.Click
        Dim ContaMae As String
        Dim bSOMATORIO As Boolean
        Dim bSEGUNDANIVEL As Boolean
        Dim bTERCEIRANIVEL As Boolean

        If lvListaPlanoContasReferencial.Items.Count > 0 Then
            'verifica se nenhum item foi selecionado para prosseguir com o calculo
            If lvListaPlanoContasReferencial.CheckedItems.Count = 0 Then
                MsgBox("Nenhum código para realizar o cálculo foi selecionado.", MsgBoxStyle.Information, "Atenção")
                Exit Sub
            End If

            ContasSelecionadas = ""

            For Each item As ListViewItem In lvListaPlanoContasReferencial.Items
                If item.Checked Then
                    If item.SubItems(2).Text = "S" Then
                        ContaMae = item.SubItems(0).Text
                        ContaMae = ContaMae.Replace(".", "").Replace("0", "").Trim

                        'verifica se já foi selecionado uma conta somatória e de qual nível
                        If (bSOMATORIO And bSEGUNDANIVEL And bTERCEIRANIVEL Or bSEGUNDANIVEL And Not bSOMATORIO And bTERCEIRANIVEL And Len(Trim(ContaMae)) = 2) Then
                            ' On rejection the formula, code, somatorio and description fields are
                            ' emptied and unlocked, and ContasSelecionadas keeps the partial list
                            ' built so far.
                            Me.txtCalculo.Text = ""
                            Me.txtCodigoString.Text = ""
                            Me.cmbSomatorio.SelectedItem = ""
                            Me.txtDescricao.Text = ""
                            Me.txtCodigoString.ReadOnly = False
                            Me.txtDescricao.ReadOnly = False
                            Me.cmbSomatorio.Enabled = True
                            MsgBox("Não pode haver duas ou mais contas somatórias e do mesmo grau para o mesmo cálculo.", MsgBoxStyle.Information, "Atenção")
                            Exit Sub
                        End If

                        'se o nível da conta for igual a um, marca como somatória
                        If (Len(Trim(ContaMae)) = 1) Then
                            ' Only a level-1 S row sets the form's somatorio to S.
                            Me.cmbSomatorio.SelectedItem = "S"
                            bSOMATORIO = True
                        End If

                        'se o nível da conta for igual a dois, marca o terceiro nível
                        If (Len(Trim(ContaMae)) = 2) Then
                            bTERCEIRANIVEL = True
                        End If

                        bSEGUNDANIVEL = True
                    End If
                    ' Every checked row is appended, whether S or N, each followed by a comma.
                    ContasSelecionadas = ContasSelecionadas & item.SubItems(0).Text & ","
                End If
            Next

            If Me.cboContasCalculo.SelectedIndex = 0 Then
                MsgBox("É preciso informar a conta somatória onde o cálculo deve ser gravado.", MsgBoxStyle.Information, "Atenção")
                Me.cboContasCalculo.Focus()
            End If

            If Not ContasSelecionadas = "" Then
                ' exibe códigos selecionados e retira o último caracter da variável, pois esta é uma vírgula
                Me.txtCalculo.Text = Mid(ContasSelecionadas, 1, ContasSelecionadas.Length - 1)
                ' Only the text box changes here; the database is written when btSalvar runs.
                MsgBox("Cálculo realizado com sucesso.", MsgBoxStyle.Information, "Concluído")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks or unchecks every list row to match the box and swaps its caption; setting Checked
    ''' from code elsewhere runs this as well.
    ''' </summary>
    Private Sub chkSelecionaTudo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelecionaTudo.CheckedChanged
        If Me.chkSelecionaTudo.Checked Then
            Me.chkSelecionaTudo.Text = "Desmarca Tudo"
            For Each item As ListViewItem In lvListaPlanoContasReferencial.Items
                item.Checked = True
            Next
        Else
            Me.chkSelecionaTudo.Text = "Marca Tudo"
            For Each item As ListViewItem In lvListaPlanoContasReferencial.Items
                item.Checked = False
            Next
        End If

    End Sub

    ''' <summary>
    ''' Validates code, length, somatorio and description, then builds one statement: an UPDATE of
    ''' the chosen or loaded line, or, after checking that the id is not taken for the type, an
    ''' INSERT. Executar runs it; on success the form is cleared and select-all reset.
    ''' </summary>
    Private Sub btSalvar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSalvar.Click
        Dim Registro_Gravado As Boolean = False
        Dim strSQL As String = ""
        Dim rst As New ADODB.Recordset
        Dim rst2 As New ADODB.Recordset
        Dim t As String = ""

        If Trim(txtCodigoString.Text) = "" Then
            MsgBox("A conta é obrigatória.", MsgBoxStyle.Information, "Atenção")
            txtCodigoString.Focus()
            Exit Sub
        End If
        ' Dots do not count toward the limit: 1.01.001.0001 has 10 characters without them and
        ' passes.
        If Len(Replace(Trim(txtCodigoString.Text), ".", "")) > 10 Then
            MsgBox("A conta deve conter no máximo 10 caracteres.", MsgBoxStyle.Information, "Atenção")
            txtCodigoString.Focus()
            Exit Sub
        End If
        If cmbSomatorio.SelectedIndex < 0 Then
            MsgBox("O somatório é obrigatório.", MsgBoxStyle.Information, "Atenção")
            Exit Sub
        End If
        If Trim(txtDescricao.Text) = "" Then
            MsgBox("A descrição é obrigatória.", MsgBoxStyle.Information, "Atenção")
            txtDescricao.Focus()
            Exit Sub
        End If
        ' carrega tipo da demonstração selecionado
        If rdoBP.Checked Then
            t = "BP"
        ElseIf rdoDRE.Checked Then
            t = "DRE"
        ElseIf rdoDMPL.Checked Then
            t = "DMPL"
        End If

        ' se combo contas calculo estiver com algum código e o cálculo estiver preenchido, ou se houver código principal, atualiza o cálculo
        ' senão, insere a conta

        If (Me.cboContasCalculo.SelectedIndex > 0 And Trim(txtCalculo.Text) <> "") Or txtCodigoPrincipal.Text.Length > 0 Then
            strSQL = "UPDATE `" + strBD_PlanoContas + "`.`plano_contas_referencial` "
            strSQL += " SET calculo = '" & EscaparSQL(Trim(txtCalculo.Text)) & "', descricao = '" & EscaparSQL(Trim(txtDescricao.Text)) & "', somatorio = '" & EscaparSQL(Trim(cmbSomatorio.Text)) & "' "
            ' A line picked in the combo comes first; else the one loaded through LocalizarGrupo.
            strSQL += " WHERE ID = '" & EscaparSQL(IIf(Me.cboContasCalculo.SelectedIndex > 0, Trim(Split(Me.cboContasCalculo.Text, "- ")(0)), Trim(txtCodigoPrincipal.Text))) & "' AND tipo = '" & t & "'"
            If Not blnPlanoUnico Then
                strSQL += " AND id_empresa = " & intIdEmpresa & " "
            End If
        Else
            ' The existence check matches on id, tipo and (without a single shared chart) company.
            ' A new line starts with an empty formula, which is later set through the update branch.
            strSQL = "SELECT * FROM `" + strBD_PlanoContas + "`.`plano_contas_referencial`  "
            strSQL += " WHERE id = '" & EscaparSQL(Trim(Me.txtCodigoString.Text)) & "' AND tipo = '" & t & "' " & IIf(blnPlanoUnico = False, " AND id_empresa = " & intIdEmpresa, "")
            If Consultar(strSQL, rst2, True, True) Then
                If rst2.RecordCount = 0 Then
                    strSQL = " INSERT `" + strBD_PlanoContas + "`.`plano_contas_referencial` "
                    strSQL += " SET id = '" & EscaparSQL(Trim(Me.txtCodigoString.Text)) & "', "
                    strSQL += "     descricao = '" & EscaparSQL(Trim(Me.txtDescricao.Text)) & "', "
                    strSQL += "     somatorio = '" & EscaparSQL(Trim(Me.cmbSomatorio.Text)) & "', "
                    strSQL += "     tipo = '" & Trim(t) & "', "
                    strSQL += "     calculo = '' "
                    If Not blnPlanoUnico Then
                        strSQL += " ,id_empresa = " & intIdEmpresa & " "
                    End If
                Else
                    MsgBox("O código já está cadastrado.", MsgBoxStyle.Information, "Atenção")
                    Exit Sub
                End If
            End If
        End If

        If Executar(strSQL, True, True, 0) Then
            MsgBox("Registro(s) gravado(s) com sucesso.", MsgBoxStyle.Information, "Concluído")
            Registro_Gravado = True
            ' Kept as the last saved code for the comparison in txtCodigoString_Leave.
            verificaAlteracao = txtCodigoString.Text
            LimparForm(Me)
        End If

        If Registro_Gravado Then
            ' Unchecking raises chkSelecionaTudo_CheckedChanged, which also unchecks every list
            ' row.
            If Me.chkSelecionaTudo.Checked Then
                chkSelecionaTudo.Text = "Marca Tudo"
                chkSelecionaTudo.Checked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the line of the checked type whose id comes from the combo entry, or from
    ''' txtCodigoString when the combo is at index 0, into the code, description, formula and
    ''' somatorio fields, then locks them. With no id it asks for one; with no match it shows a
    ''' message and leaves the fields unchanged.
    ''' </summary>
    Private Sub Pesquisar()
        Dim strSQL As String = ""
        Dim rst As New ADODB.Recordset
        Dim t As String = ""
        Dim ID As String

        ' carrega tipo da demonstração selecionado
        If rdoBP.Checked Then
            t = "BP"
        ElseIf rdoDRE.Checked Then
            t = "DRE"
        ElseIf rdoDMPL.Checked Then
            t = "DMPL"
        End If

        ' carrega id
        If Me.cboContasCalculo.SelectedIndex > 0 Then
            ' Split on "- " and Trim turn "1.01      - Ativo" into "1.01".
            ID = Trim(Split(Me.cboContasCalculo.Text, "- ")(0))
        Else
            ID = Trim(Me.txtCodigoString.Text)
        End If
        ' verifica se identificador foi carregado
        If Trim(ID) = "" Then
            MsgBox("Favor informar a conta.", MsgBoxStyle.Information, "Atenção")
            Me.txtCodigoString.Focus()
            Exit Sub
        End If

        strSQL = "SELECT * FROM `" + strBD_PlanoContas + "`.`plano_contas_referencial`  "
        strSQL += (" WHERE tipo = '" & t & "' And id = '" & EscaparSQL(ID) & "' " & IIf(blnPlanoUnico = False, " AND id_empresa = " & intIdEmpresa, ""))

        If Consultar(strSQL, rst, True, True) Then
            If rst.RecordCount > 0 Then
                ' If several rows match, the fields end up holding the last one.
                Do While Not rst.EOF
                    Me.txtCodigoString.Text = rst.Fields("Id").Value
                    Me.txtDescricao.Text = rst.Fields("Descricao").Value.ToString()
                    Me.txtCalculo.Text = rst.Fields("calculo").Value.ToString()
                    ' FindString picks the first item starting with the stored value, or -1,
                    ' meaning no selection, when none does.
                    Me.cmbSomatorio.SelectedIndex = Me.cmbSomatorio.FindString(rst.Fields("somatorio").Value)
                    rst.MoveNext()
                Loop
                Me.txtCodigoString.ReadOnly = True
                Me.txtDescricao.ReadOnly = True
                Me.cmbSomatorio.Enabled = False
            Else
                MsgBox("Nenhuma conta encontrada para os dados informados.", MsgBoxStyle.Information, "Atenção")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unlocks the fields that Pesquisar and the combo lock, then clears the form, so a new line
    ''' can be typed or searched.
    ''' </summary>
    Private Sub btNovo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btNovo.Click
        Me.txtCodigoString.ReadOnly = False
        Me.txtDescricao.ReadOnly = False
        Me.cmbSomatorio.Enabled = True
        LimparForm(Me)
    End Sub
    ''' <summary>
    ''' Loads one line by id alone, checks its type's option, which clears and reloads the combo,
    ''' and then fills the fields. txtCodigoPrincipal receives the id so btSalvar updates this line,
    ''' and verificaAlteracao records it for the Leave check. Its name is what the F3 key and
    ''' Localizar button pass to PesquisarGrupo.
    ''' </summary>
    Public Sub LocalizarGrupo(ByVal id_string As String)
        ' realiza pesquisa conforme id do grupo passado
        Dim strSQL As String = ("select * from `" + strBD_PlanoContas + "`.`plano_contas_referencial` where id='" & EscaparSQL(id_string) & "'" & IIf(blnPlanoUnico = False, " and id_empresa=" & intIdEmpresa, ""))

        Dim rst As New ADODB.Recordset
        Dim rstGrupo As New ADODB.Recordset

        LimparForm(Me)
        If Consultar(strSQL, rst, True, True) Then
            If rst.RecordCount > 0 Then
                ' The type goes first: checking its option clears the form.
                ' verifica tipo 
                If rst.Fields("tipo").Value = "BP" Then
                    Me.rdoBP.Checked = True
                ElseIf rst.Fields("tipo").Value = "DMPL" Then
                    Me.rdoDMPL.Checked = True
                ElseIf rst.Fields("tipo").Value = "DRE" Then
                    Me.rdoDRE.Checked = True
                End If
                ' carrega controles
                Me.txtCodigoString.Text = rst.Fields("id").Value.ToString
                Me.txtCodigoPrincipal.Text = rst.Fields("id").Value.ToString
                Me.txtDescricao.Text = rst.Fields("descricao").Value.ToString()
                Me.txtCalculo.Text = rst.Fields("calculo").Value.ToString()
                ' Only S is set; for any other value cmbSomatorio keeps its current selection.
                If rst.Fields("somatorio").Value = "S" Then
                    Me.cmbSomatorio.SelectedItem = "S"
                End If
            End If
        End If

        ' Runs even when nothing was found, so it then holds whatever the code box contains.
        verificaAlteracao = Me.txtCodigoString.Text
    End Sub

    ''' <summary>
    ''' Enter with a non-empty code looks the line up directly; F3 opens the group search.
    ''' SuppressKeyPress keeps the key from reaching the text box.
    ''' </summary>
    Private Sub txtCodigoString_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtCodigoString.KeyDown
        If e.KeyCode = Keys.Enter And Me.txtCodigoString.Text.Length > 0 Then
            e.SuppressKeyPress = True
            LocalizarGrupo(Me.txtCodigoString.Text)
        ElseIf e.KeyCode = Keys.F3 Then
            e.SuppressKeyPress = True
            PesquisarGrupo(Me, "LocalizarGrupo", "")
        End If
    End Sub

    Private Sub txtCodigoString_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCodigoString.Leave
        ' When the code of a loaded line (txtCodigoPrincipal set) was edited, asks whether a new
        ' line is meant. Yes clears the form, puts the typed code back and records it, so leaving
        ' the box again does not ask twice; No keeps everything as it is.
        If verificaAlteracao <> Me.txtCodigoString.Text And Me.txtCodigoPrincipal.Text <> "" Then
            Dim resposta As Integer
            resposta = MsgBox("Deseja cadastrar um novo grupo?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirmação de alteração")
            If resposta = MsgBoxResult.Yes Then
                verificaAlteracao = Me.txtCodigoString.Text
                LimparForm(Me)
                Me.txtCodigoString.Text = verificaAlteracao

            Else
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes only when the code box has text; the row must match that exact text, the checked
    ''' type and, without a shared chart, the company.
    ''' </summary>
    Private Sub btExcluir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExcluir.Click
        ' se possuir código selecionado do grupo, pode excluir
        If Me.txtCodigoString.Text.Length > 0 Then
            ' pergunta se deseja excluir
            Dim resp As Integer
            resp = MsgBox("Deseja excluir o grupo?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirmação de exclusão")
            If resp = MsgBoxResult.Yes Then
                ' Only the row of the checked tipo (and, without a single shared chart, company).
                Dim strSql As String = "delete from " & strBD_PlanoContas & ".plano_contas_referencial where id='" & EscaparSQL(Me.txtCodigoString.Text) & "' and tipo='" & IIf(rdoBP.Checked, "BP", IIf(rdoDRE.Checked, "DRE", "DMPL")) & "'" & IIf(blnPlanoUnico = False, " and id_empresa=" & intIdEmpresa, "")
                If Executar(strSql, True, True, 0) Then
                    MsgBox("Registro excluído com sucesso.", MsgBoxStyle.Information, "Confirmação")
                    LimparForm(Me)
                End If
            End If
        End If
    End Sub

    Private Sub btLocalizar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLocalizar.Click
        PesquisarGrupo(Me, "LocalizarGrupo", "")
    End Sub

    Private Sub btLimpar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btLimpar.Click
        Me.txtCodigoString.ReadOnly = False
        Me.txtDescricao.ReadOnly = False
        Me.cmbSomatorio.Enabled = True
        LimparForm(Me)
    End Sub

    ''' <summary>
    ''' Passes the checked statement type to Exportar.
    ''' </summary>
    Private Sub btExportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExportar.Click
        'carrega demonstração
        Dim t As String = ""
        If rdoBP.Checked Then
            t = "BP"
        ElseIf rdoDRE.Checked Then
            t = "DRE"
        ElseIf rdoDMPL.Checked Then
            t = "DMPL"
        End If

        Exportar(t)
    End Sub

    ''' <summary>
    ''' Writes every line of pTipo to an .xlsx file in a folder the user picks: rows 1 to 3 hold the
    ''' company name, title and generation time, row 5 the column headings, and data starts at row
    ''' 6. The waiting form is shown first and closed on each way out.
    ''' </summary>
    Private Sub Exportar(pTipo As String)
        Dim frm As New Apoio.UI.frmAguarde("Aguarde! Exportando...")
        frm.Show(Me)

        Dim Arquivo As String = ""
        Dim strEnderecoDestino As String = ""
        ' Cancelling the folder dialog closes the waiting form and stops the export.
        If fbd.ShowDialog(Me) <> DialogResult.OK Then frm.Close() : Exit Sub
        strEnderecoDestino = fbd.SelectedPath

        If Not strEnderecoDestino.Length > 0 Then
            MsgBox("Selecione o local onde será salvo o arquivo antes de continuar.", MsgBoxStyle.Exclamation, "Atenção!")
            frm.Close()
            Exit Sub
        End If

        Dim strSQL As String = ""
        Dim rstPCRef As New ADODB.Recordset
        ' iLin starts on the heading row and is incremented before each write, so the first record
        ' goes on row 6; vCol is the last column used, E.
        Dim iLin As Double = 5
        Dim vCol As String = "E"

        Dim excelFile As New ExcelFile

        Dim MensagemCabecalho As String = "Cadastro Plano de Contas Demonstrativo - "
        ' carrega demonstração
        Select Case True
            Case rdoBP.Checked
                MensagemCabecalho += "BP"
            Case rdoDRE.Checked
                MensagemCabecalho += "DRE"
            Case rdoDMPL.Checked
                MensagemCabecalho += "DMPL"
        End Select

        strSQL = "SELECT *  FROM `" + strBD_PlanoContas + "`.`plano_contas_referencial` WHERE tipo = '" & pTipo & "' " & IIf(blnPlanoUnico = False, " AND id_empresa = " & intIdEmpresa, "") & " ORDER BY id  "

        If Consultar(strSQL, rstPCRef, True, True) Then
            ' The name joins the folder, a backslash if it lacks one, the fixed prefix, the type,
            ' the upper-cased company name and a yyyyMMdd_HHmmss stamp, e.g. a DRE export becomes
            ' CadPlanoContasDemonstrativo_DRE_ followed by the company and stamp, ending in .xlsx.
            strEnderecoDestino = (strEnderecoDestino & IIf(Strings.Right(strEnderecoDestino, 1) = "\", "", "\") & "CadPlanoContasDemonstrativo_" & pTipo & "_" & UCase(strNomeEmpresa) & "_" & Format(Now, "yyyyMMdd_HHmmss") & ".xlsx")
            ' criando arquivo do Excel
            excelFile.Worksheets.Add("Plano_Contas_" + pTipo)

            ' define fonte padrão
            excelFile.DefaultFontName = "Calibri"
            ' GemBox font sizes are in twentieths of a point, so 220 is 11 pt and the 320 used
            ' below is 16 pt.
            excelFile.DefaultFontSize = 220

            ' mescla células 
            excelFile.Worksheets(0).Cells.GetSubrange("A1", vCol & "1").Merged = True
            excelFile.Worksheets(0).Cells.GetSubrange("A2", vCol & "2").Merged = True
            excelFile.Worksheets(0).Cells.GetSubrange("A3", vCol & "3").Merged = True

            ' define cor da fonte e background do cabeçalho
            excelFile.Worksheets(0).Cells.GetSubrange("A2", vCol & "2").Style.FillPattern.SetSolid(Color.White)
            excelFile.Worksheets(0).Cells.GetSubrange("A3", vCol & "3").Style.FillPattern.SetSolid(Color.White)

            ' seta tamanho e cor da empresa
            excelFile.Worksheets(0).Cells("A1").Style.Font.Size = 320
            excelFile.Worksheets(0).Cells("A1").Style.Font.Italic = True
            excelFile.Worksheets(0).Cells("A1").Style.Font.Weight = ExcelFont.BoldWeight
            excelFile.Worksheets(0).Cells("A1").Value = modLocal.BuscarDadosEmpresa("razao_social")
            excelFile.Worksheets(0).Cells.GetSubrange("A1", vCol & "1").SetBorders(MultipleBorders.Top, Color.Black, LineStyle.Thin)
            excelFile.Worksheets(0).Cells.GetSubrange("A1", vCol & "1").SetBorders(MultipleBorders.Bottom, Color.Black, LineStyle.Thin)

            ' seta tamanho e cor do nome da demonstração
            excelFile.Worksheets(0).Cells("A2").Style.Font.Size = 320
            excelFile.Worksheets(0).Cells("A2").Style.Font.Italic = True
            excelFile.Worksheets(0).Cells("A2").Value = MensagemCabecalho

            excelFile.Worksheets(0).Cells("A3").Value = "Gerado em: " & Format(Date.Now, "dd/MM/yyyy") & " às " & Format(Date.Now, "HH:mm:ss")
            excelFile.Worksheets(0).Cells.GetSubrange("A3", vCol & "3").SetBorders(MultipleBorders.Bottom, Color.Black, LineStyle.Thin)

            excelFile.Worksheets(0).Cells.GetSubrange("A1", "A3").SetBorders(MultipleBorders.Left, Color.Black, LineStyle.Thin)
            ' E1:E3 gets the right edge and A1:A3 the left, so together with the top and bottom
            ' borders the three header rows are boxed.
            excelFile.Worksheets(0).Cells.GetSubrange("E1", vCol & "3").SetBorders(MultipleBorders.Right, Color.Black, LineStyle.Thin)

            ' define o cabeçalho da planilha
            excelFile.Worksheets(0).Cells("A5").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
            excelFile.Worksheets(0).Cells("A5").Style.Font.Weight = ExcelFont.BoldWeight
            excelFile.Worksheets(0).Cells("A5").Style.FillPattern.SetSolid(Color.FromArgb(191, 191, 191))
            excelFile.Worksheets(0).Cells("A5").Value = "CÓDIGO"

            excelFile.Worksheets(0).Cells("B5").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
            excelFile.Worksheets(0).Cells("B5").Style.Font.Weight = ExcelFont.BoldWeight
            excelFile.Worksheets(0).Cells("B5").Style.FillPattern.SetSolid(Color.FromArgb(191, 191, 191))
            excelFile.Worksheets(0).Cells("B5").Value = "DESCRIÇÃO"

            excelFile.Worksheets(0).Cells("C5").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
            excelFile.Worksheets(0).Cells("C5").Style.Font.Weight = ExcelFont.BoldWeight
            excelFile.Worksheets(0).Cells("C5").Style.FillPattern.SetSolid(Color.FromArgb(191, 191, 191))
            excelFile.Worksheets(0).Cells("C5").Value = "SOMATÓRIO"

            excelFile.Worksheets(0).Cells("D5").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
            excelFile.Worksheets(0).Cells("D5").Style.Font.Weight = ExcelFont.BoldWeight
            excelFile.Worksheets(0).Cells("D5").Style.FillPattern.SetSolid(Color.FromArgb(191, 191, 191))
            excelFile.Worksheets(0).Cells("D5").Value = "TIPO"

            excelFile.Worksheets(0).Cells("E5").Style.HorizontalAlignment = HorizontalAlignmentStyle.Center
            excelFile.Worksheets(0).Cells("E5").Style.Font.Weight = ExcelFont.BoldWeight
            excelFile.Worksheets(0).Cells("E5").Style.FillPattern.SetSolid(Color.FromArgb(191, 191, 191))
            excelFile.Worksheets(0).Cells("E5").Value = "CÁLCULO"

            ' define tamanho das colunas
            excelFile.Worksheets(0).Columns(0).Width = 3102
            excelFile.Worksheets(0).Columns(1).Width = 10950
            excelFile.Worksheets(0).Columns(2).Width = 3650
            excelFile.Worksheets(0).Columns(3).Width = 2190
            excelFile.Worksheets(0).Columns(4).Width = 40150

            ' define os dados da planilha
            Do While Not rstPCRef.EOF
                iLin += 1

                excelFile.Worksheets(0).Cells("A" & iLin).Value = rstPCRef.Fields("id").Value.ToString()
                excelFile.Worksheets(0).Cells("B" & iLin).Value = rstPCRef.Fields("descricao").Value.ToString()

                excelFile.Worksheets(0).Cells("C" & iLin).Value = rstPCRef.Fields("somatorio").Value.ToString()
                excelFile.Worksheets(0).Cells("C" & iLin).Style.HorizontalAlignment = HorizontalAlignmentStyle.Center

                excelFile.Worksheets(0).Cells("D" & iLin).Value = rstPCRef.Fields("tipo").Value.ToString()
                excelFile.Worksheets(0).Cells("D" & iLin).Style.HorizontalAlignment = HorizontalAlignmentStyle.Center

                excelFile.Worksheets(0).Cells("E" & iLin).Value = rstPCRef.Fields("calculo").Value.ToString()

                rstPCRef.MoveNext()
            Loop
            ' incrementada linha para adicionar uma linha em branco no final do laço.
            iLin += 1
        End If
        ' Closed before saving; the sheet already holds all the data.
        rstPCRef.Close()

        Try
            ' salva arquivo
            excelFile.SaveXlsx(strEnderecoDestino)
            MsgBox("Arquivo " & strEnderecoDestino & " exportado com sucesso.", MsgBoxStyle.Information, "Exportado")

        Catch ex As Exception
            MsgBox("Erro ao exportar o arquivo " & strEnderecoDestino & ".", MsgBoxStyle.Exclamation, "Atenção")
        End Try

        frm.Close()
    End Sub

End Class
