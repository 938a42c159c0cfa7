' Maintains a transfer setup that ties a summary account from the accounts plan to a posting
' account, a debit account, a credit account and a history text, stored across the
' transferencia_atv_soma and transferencia_atividade tables. Typing an id in one of the four id
' boxes and pressing Enter, or leaving the box, goes through HandleEvent to a lookup. Looking up
' the summary or the posting account loads a whole existing setup when one matches; otherwise it
' fills only that account's boxes. txtIdTransfAtv holds the id of the loaded or last saved detail
' row, which Salvar deletes before inserting the replacement. Every setup query adds a company
' filter unless blnPlanoUnico is set.
#Region "Class Imports"
Imports System
Imports System.Windows.Forms
Imports Modulos
#End Region

Public Class frmCadastroTransfAtividade

    ''' <summary>
    ''' Closes the form without a prompt, so any unsaved edits in the boxes are lost.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As System.Object, e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Resets all four account groups and the history, returning the form to the state of a new
    ''' setup.
    ''' </summary>
    Private Sub LimparTudo()
        Me.LimparContaSoma()
        Me.LimparContaLancto()
        Me.LimparContaDebito()
        Me.LimparContaCredito()

        txtHistorico.Text = ""

        ' Starting over also drops the loaded setup id, so a later save does not delete that row.
        txtIdTransfAtv.Text = ""
    End Sub

#Region "Limpar Contas"

#Region "Soma"

    Private Sub btLimparContaSoma_Click(sender As System.Object, e As System.EventArgs) Handles btLimparContaSoma.Click
        Me.LimparContaSoma()
    End Sub

    Private Sub LimparContaSoma()
        ' Assigning 0 puts "0" in the box. HandleEvent ignores that text and VerificaCampos
        ' reports it as missing, so a cleared id never triggers a lookup or gets saved.
        txtIdContaAdm.Text = 0
        txtContaAdm.Text = ""
        txtContaAdmImpressao.Text = ""
        txtDescrContaAdm.Text = ""
        txtGrauContaAdm.Text = ""
    End Sub

#End Region

#Region "Lançamento"

    ''' <summary>
    ''' Also clears txtConfigContaLancto, the masked form of the posting account that Salvar writes
    ''' to the summary row.
    ''' </summary>
    Private Sub LimparContaLancto()
        txtIdContaLancto.Text = 0
        txtContaLancto.Text = ""
        txtContaLanctoImpressao.Text = ""
        txtDescrContaLancto.Text = ""
        txtGrauContaLancto.Text = ""
        txtConfigContaLancto.Text = ""
    End Sub

#End Region

#Region "Débito"

    ''' <summary>
    ''' The debit and credit groups have no print or level boxes, so only the id, account text and
    ''' description are reset.
    ''' </summary>
    Private Sub LimparContaDebito()
        txtIdContaDebito.Text = 0
        txtContaDebito.Text = ""
        txtDescrContaDebito.Text = ""
    End Sub

#End Region

#Region "Crédito"

    Private Sub LimparContaCredito()
        txtIdContaCredito.Text = 0
        txtContaCredito.Text = ""
        txtDescrContaCredito.Text = ""
    End Sub

#End Region

#End Region

#Region "Carrega configuração de transferencia da soma"

    ''' <summary>
    ''' Carrega conta da soma e caso esteja configurada, carrega também a config de transferência
    ''' </summary>
    ''' <param name="id">Id da conta soma</param>
    ''' <remarks></remarks>
    Public Sub PesquisarContaSoma(ByVal id As Double)
        Dim strSQL As String = ""
        Dim rsPesq As ADODB.Recordset
        Dim s As String

        rsPesq = New ADODB.Recordset
        Dim rs As New ADODB.Recordset

        ' First finds the summary row for this account id; the Double is concatenated straight
        ' into the SQL text.
        strSQL = "select * from " & modLocal.strBD_PlanoContas & ".transferencia_atv_soma where id_conta_adm=" & id
        If Not blnPlanoUnico Then
            strSQL = strSQL & " and id_empresa=" & intIdEmpresa
        End If

        ' When Consultar returns False the whole block is skipped, so rs and rsPesq are closed
        ' only after a successful query.
        If classMySQL.Consultar(strSQL, rs, True, True) Then

            'verifica se a conta já está configurada
            If rs.RecordCount > 0 Then

                'caso esteja, carrega os dados resumidos da conta soma
                Call Me.LocalizarConta(rs.Fields("id_conta_adm").Value, txtIdContaAdm, txtContaAdm, txtContaAdmImpressao, txtGrauContaAdm, txtDescrContaAdm)

                'busca agora a config de transferencia
                s = "select * from "
                ' The stored conta_lancto holds an X in place of one character. REPLACE swaps
                ' every X for intNegocioEmpresa before comparing with conta_impressao, so with
                ' conta_lancto "ABCDEXGH" and intNegocioEmpresa 3, the row whose conta_impressao
                ' is "ABCDE3GH" matches.
                s = s & modLocal.strBD_PlanoContas
                'obs: na modContabil, a funcao SqlContaLancto satisfaz o meu cod abaixo
                s = s & ".transferencia_atividade where REPLACE('" & EscaparTexto(rs.Fields("conta_lancto").Value.ToString) & "','X','" & modLocal.intNegocioEmpresa & "')=conta_impressao"
                If Not blnPlanoUnico Then
                    s = s & " and id_empresa=" & intIdEmpresa
                End If

                If classMySQL.Consultar(s, rsPesq, True, True) Then

                    If rsPesq.RecordCount > 0 Then
                        ' Only the first matching row is read. Ids are shown zero-padded, so 42
                        ' appears as "00042".
                        txtIdTransfAtv.Text = Format(rsPesq.Fields("id").Value, "00000")

                        txtIdContaLancto.Text = Format(rsPesq.Fields("id_conta").Value, "00000")
                        txtContaLancto.Text = rsPesq.Fields("conta").Value.ToString
                        txtContaLanctoImpressao.Text = rsPesq.Fields("conta_impressao").Value.ToString
                        txtDescrContaLancto.Text = rsPesq.Fields("descricao").Value.ToString
                        txtGrauContaLancto.Text = rsPesq.Fields("grau").Value.ToString

                        If txtContaLanctoImpressao.Text.Length > 0 Then
                            ' Rebuilds the mask by keeping the first five characters, putting X in
                            ' the sixth position and appending everything from the seventh, so
                            ' "ABCDE3GH" becomes "ABCDEXGH". A text shorter than six characters
                            ' just gets X appended, for example "ABC" becomes "ABCX".
                            txtConfigContaLancto.Text = Microsoft.VisualBasic.Left(txtContaLanctoImpressao.Text, 5) & "X" & Microsoft.VisualBasic.Mid(txtContaLanctoImpressao.Text, 7, txtContaLanctoImpressao.Text.Length)
                        End If

                        'carrega o débito
                        txtIdContaDebito.Text = Format(rsPesq.Fields("id_conta_debito").Value, "00000")
                        txtContaDebito.Text = rsPesq.Fields("conta_impressao_debito").Value.ToString
                        ' Padded text such as "00042" is converted to the Double 42 when passed.
                        ' The description comes from the accounts plan rather than from the setup
                        ' row.
                        txtDescrContaDebito.Text = Me.BuscaNomeConta(txtIdContaDebito.Text)

                        'carrega o crédito
                        txtIdContaCredito.Text = Format(rsPesq.Fields("id_conta_credito").Value, "00000")
                        txtContaCredito.Text = rsPesq.Fields("conta_impressao_credito").Value.ToString
                        ' Here the raw field value is passed, while the debit call above passes
                        ' the padded box text; both reach BuscaNomeConta as the same number.
                        txtDescrContaCredito.Text = Me.BuscaNomeConta(rsPesq.Fields("id_conta_credito").Value)

                        'carrega o histórico
                        txtHistorico.Text = rsPesq.Fields("descricao_transferencia").Value.ToString
                    End If

                    rsPesq.Close()
                End If

                rs.Close()
            Else
                'caso não esteja configurada, cairá no modo de criar uma nova configuração, portanto, carrega o necessário
                Call Me.LocalizarConta(id, txtIdContaAdm, txtContaAdm, txtContaAdmImpressao, txtGrauContaAdm, txtDescrContaAdm)

                rs.Close()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the account's description, or an empty string when the query fails, finds no row or
    ''' the description is empty.
    ''' </summary>
    Private Function BuscaNomeConta(ByVal id As Double) As String
        Dim strSql As String = "select descricao from " & modLocal.strBD_PlanoContas & ".plano_contas where id=" & id
        If Not blnPlanoUnico Then
            strSql = strSql & " and id_empresa=" & intIdEmpresa
        End If
        Dim rs As New ADODB.Recordset
        BuscaNomeConta = ""
        If classMySQL.Consultar(strSql, rs, True, True) Then
            If rs.RecordCount > 0 Then
                If Not String.IsNullOrEmpty(rs.Fields(0).Value) Then
                    BuscaNomeConta = rs.Fields(0).Value
                End If
            End If
            rs.Close()
        End If
    End Function

#End Region

#Region "Localizar contas baseado no ID"

    ''' <summary>
    ''' Fills whichever of the given boxes are supplied, using the accounts plan row with this id,
    ''' and leaves the others untouched. Unlike the setup queries, it adds no company filter, and
    ''' when no row is found nothing changes.
    ''' </summary>
    Sub LocalizarConta(ByVal id As Double, _
                       Optional ByRef ptxtIdConta As TextBox = Nothing, _
                       Optional ByRef ptxtConta As MaskedTextBox = Nothing, _
                       Optional ByRef ptxtContaImpressao As TextBox = Nothing, _
                       Optional ByRef ptxtGrau As TextBox = Nothing, _
                       Optional ByRef ptxtDescricao As TextBox = Nothing)

        Dim strSQL As String = ""
        Dim rs As New ADODB.Recordset

        strSQL = "select id,conta,conta_impressao,descricao,grau from " & modLocal.strBD_PlanoContas & ".plano_contas where id=" & id
        If classMySQL.Consultar(strSQL, rs, True, True) Then
            With rs
                If .RecordCount > 0 Then
                    If Not ptxtIdConta Is Nothing Then
                        ptxtIdConta.Text = .Fields("id").Value
                    End If
                    If Not ptxtConta Is Nothing Then
                        ptxtConta.Text = .Fields("conta").Value.ToString
                    End If
                    If Not ptxtContaImpressao Is Nothing Then
                        ptxtContaImpressao.Text = .Fields("conta_impressao").Value.ToString
                    End If
                    If Not ptxtGrau Is Nothing Then
                        ptxtGrau.Text = .Fields("grau").Value.ToString
                    End If
                    If Not ptxtDescricao Is Nothing Then
                        ptxtDescricao.Text = .Fields("descricao").Value.ToString
                    End If
                End If
                .Close()
            End With
        End If
    End Sub

#End Region

#Region "Validação de conteúdo de controles"

    ''' <summary>
    ''' LostFocus and KeyDown are both routed here, so the lookup runs on Enter and also whenever
    ''' focus leaves the box.
    ''' </summary>
    Private Sub txtIdContaSoma_LostFocus(sender As Object, e As EventArgs) Handles txtIdContaAdm.LostFocus, txtIdContaAdm.KeyDown
        Call Me.HandleEvent(sender, e, txtIdContaAdm)
    End Sub

    Private Sub txtIdContaLancto_LostFocus(sender As Object, e As EventArgs) Handles txtIdContaLancto.LostFocus, txtIdContaLancto.KeyDown
        Call Me.HandleEvent(sender, e, txtIdContaLancto)
    End Sub

    Private Sub txtIdContaDebito_LostFocus(sender As Object, e As EventArgs) Handles txtIdContaDebito.LostFocus, txtIdContaDebito.KeyDown
        Call Me.HandleEvent(sender, e, txtIdContaDebito)
    End Sub

    Private Sub txtIdContaCredito_LostFocus(sender As Object, e As EventArgs) Handles txtIdContaCredito.LostFocus, txtIdContaCredito.KeyDown
        Call Me.HandleEvent(sender, e, txtIdContaCredito)
    End Sub

    Private Sub HandleEvent(sender As Object, e As EventArgs, textBox As TextBox)
        Dim action As Action(Of String) = Nothing

        ' The box name picks the lookup. Each lookup receives the box text, which is converted to
        ' Double when the lambda calls it.
        Select Case textBox.Name
            Case "txtIdContaAdm"
                action = Sub(id) Me.PesquisarContaSoma(id)

            Case "txtIdContaLancto"
                action = Sub(id) Me.LocalizarContaLancto(id)

            Case "txtIdContaDebito"
                action = Sub(id) Me.LocalizarContaDebito(id)

            Case "txtIdContaCredito"
                action = Sub(id) Me.LocalizarContaCredito(id)

            Case Else
                Return
        End Select

        ' A KeyDown only proceeds on Enter, and SuppressKeyPress keeps the key from reaching the
        ' box; any other key returns. LostFocus passes a plain EventArgs and goes straight to the
        ' check below.
        If TypeOf e Is KeyEventArgs Then
            Dim key As KeyEventArgs = DirectCast(e, KeyEventArgs)
            If key.KeyCode = Keys.Enter Then
                key.SuppressKeyPress = True
            Else
                Return
            End If
        End If

        ' Empty, non-numeric or "0" text skips the lookup, so a cleared box stays quiet.
        If IsNumeric(textBox.Text) And textBox.Text <> "0" And textBox.Text.Length > 0 Then
            If action IsNot Nothing Then
                action.Invoke(textBox.Text)
            End If
        End If
    End Sub
#End Region

#Region "Pesquisas nos botões"

    Private Sub btPesqContaSoma_Click(sender As System.Object, e As System.EventArgs) Handles btPesqContaSoma.Click
        ' Passes the search this form, the name of one of its Public lookup methods and a SQL
        ' filter. Summary accounts are limited to those starting with 6 at level 4 or below.
        Call modPesquisa.PesquisarConta(Me, "PesquisarContaSoma", "LEFT(conta,1)='6' and grau<=4")
    End Sub

    Private Sub Button5_Click(sender As System.Object, e As System.EventArgs) Handles Button5.Click
        Me.LimparContaLancto()
    End Sub

    Private Sub btNovo_Click(sender As Object, e As EventArgs) Handles btNovo.Click
        Me.LimparTudo()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.LimparContaDebito()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.LimparContaCredito()
    End Sub

    Public Sub LocalizarContaDebito(ByVal id As Double)
        Call Me.LocalizarConta(id, txtIdContaDebito, txtContaDebito, , , txtDescrContaDebito)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Debit and credit picks are limited to level-7 accounts starting with 6.
        Call modPesquisa.PesquisarConta(Me, "LocalizarContaDebito", "grau=7 and left(conta,1)='6'")
    End Sub

    Public Sub LocalizarContaCredito(ByVal id As Double)
        Call Me.LocalizarConta(id, txtIdContaCredito, txtContaCredito, , , txtDescrContaCredito)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        Call modPesquisa.PesquisarConta(Me, "LocalizarContaCredito", "grau=7 and left(conta,1)='6'")
    End Sub

    ''' <summary>
    ''' Looks up a posting account. When it already belongs to a saved setup, the whole setup is
    ''' loaded through its summary account; otherwise only the posting boxes are filled and the mask
    ''' is built.
    ''' </summary>
    Public Sub LocalizarContaLancto(ByVal id As Double)
        Dim idSoma As Double = 0
        Dim rs As New ADODB.Recordset
        Dim strSQL As String = ""

        ' Matches detail rows having this id_conta against summary rows whose conta_lancto, with X
        ' replaced by intNegocioEmpresa, equals the detail's conta_impressao.
        strSQL = "select atv.id, soma.id_conta_adm from " & modLocal.strBD_PlanoContas & ".transferencia_atividade atv," & modLocal.strBD_PlanoContas & ".transferencia_atv_soma soma "
        strSQL = strSQL & " where atv.id_conta=" & id & " and conta_impressao=REPLACE(conta_lancto,'X','" & intNegocioEmpresa & "')"
        If Not blnPlanoUnico Then
            strSQL = strSQL & " and atv.id_empresa=" & intIdEmpresa & " AND atv.`id_empresa`=soma.`id_empresa`"
        End If

        If classMySQL.Consultar(strSQL, rs, True, True) Then
            'verifica se a lançamento já está configurada
            If rs.RecordCount > 0 Then
                idSoma = rs.Fields("id_conta_adm").Value

                rs.Close()
                ' rs is closed before the reload, and Exit Sub skips the fallback below, so the
                ' saved setup's values win.
                Call Me.PesquisarContaSoma(idSoma)
                Exit Sub
            Else
                rs.Close()
            End If
        End If

        ' idSoma is still 0 here whenever no setup was found or the query failed.
        If idSoma = 0 Then
            'caso não esteja configurada, cairá no modo de criar uma nova configuração, portanto, carrega o necessário
            Call Me.LocalizarConta(id, txtIdContaLancto, txtContaLancto, txtContaLanctoImpressao, txtGrauContaLancto, txtDescrContaLancto)

            If txtContaLanctoImpressao.Text.Length > 0 Then
                txtConfigContaLancto.Text = Microsoft.VisualBasic.Left(txtContaLanctoImpressao.Text, 5) & "X" & Microsoft.VisualBasic.Mid(txtContaLanctoImpressao.Text, 7, txtContaLanctoImpressao.Text.Length)
            End If
        End If

    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        Call modPesquisa.PesquisarConta(Me, "LocalizarContaLancto", "grau<=4 and left(conta,1)='6'")
    End Sub

#End Region

#Region "Salvar"

    ''' <summary>
    ''' Validates the fields, then in one transaction updates or inserts the summary row and writes
    ''' a fresh detail row. ErroSoma counts failed statements, and any count above zero rolls
    ''' everything back.
    ''' </summary>
    Private Sub Salvar()
        Dim ErroSoma As Integer = 0
        Dim sqlStrSoma As String = ""

        'Conferência de preenchimento obrigatório
        If Not VerificaCampos() Then
            Exit Sub
        End If

        'monta a config do lançamento
        If txtContaLanctoImpressao.Text.Length > 0 Then
            ' The mask is built only when the box is empty, so a mask loaded with an existing
            ' setup is kept.
            If String.IsNullOrEmpty(txtConfigContaLancto.Text) Then
                txtConfigContaLancto.Text = Microsoft.VisualBasic.Left(txtContaLanctoImpressao.Text, 5) & "X" & Microsoft.VisualBasic.Mid(txtContaLanctoImpressao.Text, 7, txtContaLanctoImpressao.Text.Length)
            End If
        End If

        ' Executar fills rowCount with the count checked below. A value of zero or less means no
        ' summary row matched the account.
        Dim rowCount As Integer = 0

        sqlStrSoma = "update " & modLocal.strBD_PlanoContas & ".transferencia_atv_soma set "
        sqlStrSoma = sqlStrSoma & "conta_lancto='" & EscaparTexto(txtConfigContaLancto.Text) & "'"
        sqlStrSoma = sqlStrSoma & " where id_conta_adm=" & modLocal.SetDoubleMySQL(txtIdContaAdm.Text)
        If Not blnPlanoUnico Then
            sqlStrSoma = sqlStrSoma & " and id_empresa=" & intIdEmpresa
        End If

        ' Opens the transaction that the COMMIT or ROLLBACK at the end of Salvar closes.
        classMySQL.Executar("START TRANSACTION", True, True, 0)

        'faz um update para evitar registros duplicados para a empresa em questão...
        If classMySQL.Executar(sqlStrSoma, True, True, rowCount) Then

            '...caso não consiga fazer o update, cai na rotina a seguir, que cria um novo cadastro
            If rowCount <= 0 Then
                ' This branch handles a new summary account. The insert also stores its printed
                ' form in conta_adm, and no old detail row is deleted on this path.
                sqlStrSoma = "insert into " & modLocal.strBD_PlanoContas & ".transferencia_atv_soma set "
                sqlStrSoma = sqlStrSoma & "id_conta_adm=" & modLocal.SetDoubleMySQL(txtIdContaAdm.Text) & ","
                sqlStrSoma = sqlStrSoma & "conta_adm='" & EscaparTexto(txtContaAdmImpressao.Text) & "',"
                sqlStrSoma = sqlStrSoma & "conta_lancto='" & EscaparTexto(txtConfigContaLancto.Text) & "'"
                If Not blnPlanoUnico Then
                    sqlStrSoma = sqlStrSoma & ",id_empresa=" & intIdEmpresa
                End If

                If classMySQL.Executar(sqlStrSoma, True, True, 0) Then
                    'depois de salvar a soma, salva o detalhe
                    Call Me.SalvarDet(ErroSoma)
                Else
                    ErroSoma += 1
                End If
            Else

                ' The summary row already exists, so the loaded detail row is removed before
                ' SalvarDet inserts its replacement. Without a loaded id nothing is deleted, and
                ' the delete's result is not counted in ErroSoma.
                If Not String.IsNullOrEmpty(txtIdTransfAtv.Text) Then
                    classMySQL.Executar("delete from " & modLocal.strBD_PlanoContas & ".transferencia_atividade where id=" & modLocal.SetDoubleMySQL(txtIdTransfAtv.Text), True, True, 0)
                End If

                Call Me.SalvarDet(ErroSoma)

            End If
        Else
            ErroSoma = ErroSoma + 1
        End If


        ' Only a count of zero commits and shows the confirmation; on rollback no message is shown
        ' here.
        If ErroSoma = 0 Then
            classMySQL.Executar("COMMIT", True, True, 0)
            MsgBox("Registro Salvo!", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Salvo")
        Else
            classMySQL.Executar("ROLLBACK", True, True, 0)
        End If

    End Sub

    ''' <summary>
    ''' Inserts one detail row from the posting, debit and credit boxes and increments pErro on
    ''' failure. On success, txtIdTransfAtv receives the new id, formatted to five digits.
    ''' </summary>
    Private Sub SalvarDet(ByRef pErro As Integer)
        Dim strSQL As String = ""
        strSQL = "insert into " & modLocal.strBD_PlanoContas & ".transferencia_atividade set "
        strSQL = strSQL & "id_conta=" & modLocal.SetDoubleMySQL(txtIdContaLancto.Text) & ","
        strSQL = strSQL & "conta='" & EscaparTexto(txtContaLancto.Text) & "',"
        strSQL = strSQL & "conta_impressao='" & EscaparTexto(txtContaLanctoImpressao.Text) & "',"
        strSQL = strSQL & "descricao='" & EscaparTexto(txtDescrContaLancto.Text) & "',"
        strSQL = strSQL & "grau=" & modLocal.SetDoubleMySQL(txtGrauContaLancto.Text) & ","

        strSQL = strSQL & "id_conta_debito=" & modLocal.SetDoubleMySQL(txtIdContaDebito.Text) & ","
        strSQL = strSQL & "conta_debito='" & EscaparTexto(txtContaDebito.Text) & "',"
        ' In a MySQL INSERT ... SET, an assignment that names a column set earlier in the list
        ' reads the value just set. The printed debit therefore equals conta_debito, and the
        ' credit line works the same way.
        strSQL = strSQL & "conta_impressao_debito=conta_debito,"

        strSQL = strSQL & "id_conta_credito=" & modLocal.SetDoubleMySQL(txtIdContaCredito.Text) & ","
        strSQL = strSQL & "conta_credito='" & EscaparTexto(txtContaCredito.Text) & "',"
        strSQL = strSQL & "conta_impressao_credito=conta_credito,"

        strSQL = strSQL & "descricao_transferencia='" & EscaparTexto(txtHistorico.Text) & "'"

        If Not blnPlanoUnico Then
            strSQL = strSQL & ",id_empresa=" & intIdEmpresa
        End If

        If classMySQL.Executar(strSQL, True, True, 0) = False Then
            pErro = pErro + 1
        Else
            ' The form holds the saved row's id, so the next save replaces that row.
            txtIdTransfAtv.Text = Format(GetLastInsertID(modLocal.strBD_PlanoContas & ".transferencia_atividade"), "00000")
        End If

    End Sub

    ' Escapa barras e apóstrofos de um texto livre antes de colocá-lo na instrução SQL
    Private Function EscaparTexto(ByVal texto As String) As String
        ' Backslashes and apostrophes are both doubled for the SQL literal, so d'agua\x becomes
        ' d''agua\\x.
        Return Replace(Replace(texto, "\", "\\"), "'", "''")
    End Function

    Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs) Handles btSalvar.Click
        Me.Salvar()
    End Sub

#End Region

#Region "Verifica os campos preenchidos"
    ' Faz uma verificação nos controles necessários para a gravação do cadastro, considerando as tag como as mensagens de caso de erro
    Private Function VerificaCampos() As Boolean
        ' Collects every failure message before showing them, so the user sees all missing fields
        ' in one dialog.
        Dim erros As String = ""

        ' Verifica se todos os controles necessários estão preenchidos
        Dim controlesObrigatorios As TextBox() = New TextBox() {txtIdContaAdm, txtIdContaLancto, txtIdContaDebito, txtIdContaCredito}

        For Each control In controlesObrigatorios
            ' Val yields 0 for non-numeric text, so both the "0" left by the clear routines and
            ' any non-numeric id fail here. Each box's Tag supplies its message.
            If String.IsNullOrEmpty(control.Text) OrElse Val(control.Text) <= 0 Then
                Dim erro As String = control.Tag.ToString & vbCrLf
                erros = erros & erro
            End If
        Next

        ' The history only needs to be non-empty; text made only of spaces passes.
        If String.IsNullOrEmpty(txtHistorico.Text) Then
            Dim erro As String = txtHistorico.Tag.ToString & vbCrLf
            erros = erros & erro
        End If

        If Not String.IsNullOrEmpty(erros) Then
            MessageBox.Show("Os seguintes campos estão com valores inválidos:" & vbCrLf & vbCrLf & erros, "Erro de Validação", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

        Return True
    End Function
#End Region

End Class
