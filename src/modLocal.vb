Imports CTB.NET.modLocal
Imports Modulos.classPrincipal
Imports Modulos.classMySQL
Imports Apoio.UI
''' <summary>
''' Holds the session-wide values the routines below read when building SQL. intIdEmpresa and
''' blnPlanoUnico decide whether chart-of-accounts queries are scoped to one company, and
''' strBD_PlanoContas names the schema holding plano_contas and its related tables. These must be
''' set before any of those routines run.
''' </summary>
Module modLocal
    'Identificação do Usuário do DB
    Public launchedByLauncher As Boolean = False
    ''' <summary>
    ''' Company id, appended as an id_empresa filter or column value wherever blnPlanoUnico is
    ''' False.
    ''' </summary>
    Public intIdEmpresa As Integer
    Public intNegocioEmpresa As Integer
    ''' <summary>
    ''' Schema name spliced directly into SQL, sometimes inside backticks and sometimes bare. It is
    ''' also embedded in the version key used by atualizaBancoDeDadosPrincipal, so each chart schema
    ''' keeps its own update version.
    ''' </summary>
    Public strBD_PlanoContas As String
    ''' <summary>
    ''' Read from the application's appSettings when the module is first touched; it is Nothing if
    ''' the key is absent.
    ''' </summary>
    Public senha_admin As String = System.Configuration.ConfigurationManager.AppSettings("senha_admin")
    Public senha_selteza As String = System.Configuration.ConfigurationManager.AppSettings("senha_selteza")
    Public nomeSistema As String = "CTB.NET"
    ''' <summary>
    ''' Base URL to which UpdateTransfAtividades and UpdatePlanoContasReferencial append script
    ''' names by plain concatenation, so it must end with a path separator.
    ''' </summary>
    Public strWebServicesPath As String = System.Configuration.ConfigurationManager.AppSettings("strWebServicesPath")
    ''' <summary>
    ''' Identifica Ano/Mês de Trabalho
    ''' </summary>
    Public intAnoMesAberto As Integer
    Public DataInicialAberto, DataFinalAberto As Date
    ''' <summary>
    ''' When True the chart of accounts is shared, so id_empresa filters and columns are omitted. In
    ''' that mode UpdatePlanoContasReferencial also drops and recreates its table instead of
    ''' deleting one company's rows.
    ''' </summary>
    Public blnPlanoUnico As Boolean
    Public blnCooperativa As Boolean
    Public FluxoManutencaoPosicaoMensal_Reg As Boolean
    Public FluxoManutencaoPosicaoMensal_Soc As Boolean

    ''' <summary>
    ''' All proxy settings live under one per-user registry key built from nomeSistema.
    ''' Registry.GetValue returns the supplied default only when the value name is missing; if the
    ''' whole key is missing it returns Nothing, which converts to False here and stays Nothing in
    ''' the string getters.
    ''' </summary>
    Public Function GetProxyStatus() As Boolean
        Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" + nomeSistema + "\Proxy", "ProxyAtivo", "0")
    End Function

    Public Function GetProxyHost() As String
        Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" + nomeSistema + "\Proxy", "ProxyHostname", "")
    End Function

    Public Function GetProxyPort() As String
        Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" + nomeSistema + "\Proxy", "ProxyPort", "")
    End Function

    Public Function GetProxyUser() As String
        Return My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" + nomeSistema + "\Proxy", "ProxyUsername", "")
    End Function

    Public Function GetProxyPass() As String
        ' The stored text passes through Crypt on read, just as SetProxyPass passes it through
        ' Crypt on write, so the two calls must stay paired whenever either side changes.
        Return Modulos.classPrincipal.Crypt(My.Computer.Registry.GetValue("HKEY_CURRENT_USER\Software\CalvaBex\" + nomeSistema + "\Proxy", "ProxyPassword", ""))
    End Function

    Public Sub SetProxyStatus(ByVal pStatus As Boolean)
        ' The Boolean is written as a DWORD (1 or 0), and GetProxyStatus converts that stored
        ' number back to a Boolean.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\CalvaBex\" + nomeSistema + "\Proxy", "ProxyAtivo", pStatus, Microsoft.Win32.RegistryValueKind.DWord)
    End Sub

    Public Sub SetProxyHost(ByVal pHost As String)
        ' Registry.SetValue creates the proxy key on first use, so the setters need no prior
        ' setup; each one writes a single string value.
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\CalvaBex\" + nomeSistema + "\Proxy", "ProxyHostname", pHost)
    End Sub

    Public Sub SetProxyPort(ByVal pPort As String)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\CalvaBex\" + nomeSistema + "\Proxy", "ProxyPort", pPort)
    End Sub

    Public Sub SetProxyUser(ByVal pUser As String)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\CalvaBex\" + nomeSistema + "\Proxy", "ProxyUsername", pUser)
    End Sub

    Public Sub SetProxyPass(ByVal pPass As String)
        My.Computer.Registry.SetValue("HKEY_CURRENT_USER\Software\CalvaBex\" + nomeSistema + "\Proxy", "ProxyPassword", Modulos.classPrincipal.Crypt(pPass))
    End Sub

    ''' <summary>
    ''' Prepara um texto para ser usado entre aspas em comandos MySQL
    ''' </summary>
    Private Function EscaparSQL(ByVal valor As Object) As String
        ' Doubles backslashes and single quotes so the text can sit inside a '...' literal: a\b'c
        ' becomes a\\b''c. Nothing and DBNull yield an empty string, so a null column is written
        ' back as '' rather than NULL.
        If valor Is Nothing OrElse IsDBNull(valor) Then
            Return ""
        End If
        Return Replace(Replace(CStr(valor), "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Applies versioned SQL scripts from db_update.txt beside the executable, running only blocks
    ''' whose number exceeds sistema.versaoBancoDados and advancing that stored version after each
    ''' block. A block opens with a '--- BEG #' line and closes with '--- END'. Inside a block, a
    ''' line holding only '/' ends a statement.
    ''' </summary>
    Public Sub atualizaBancoDeDados(ByVal pFormOwner As System.Windows.Forms.Form)
        Dim frm As New frmAguarde
        Try
            ' If showing the wait dialog with the given owner throws, frmPrincipal is used as the
            ' owner instead.
            frm.Show(pFormOwner)
        Catch ex As Exception
            frm.Show(frmPrincipal)
        End Try
        Dim linha, path_arquivo As String
        Dim fArquivo As Integer
        Dim blnPossuiSQL As Boolean
        Dim strSQL As String = ""
        Dim strVersaoBanco As String
        path_arquivo = My.Application.Info.DirectoryPath & "\db_update.txt"
        'Verifica se o arquivo existe
        fArquivo = FreeFile()
        blnPossuiSQL = False
        strVersaoBanco = GetConfig("sistema.versaoBancoDados", "", "", "")
        ' On a first run there is no stored version, so every numbered block in the file is newer
        ' than 0 and will be applied.
        If strVersaoBanco = "" Then
            strVersaoBanco = "0"
            SetConfig("sistema.versaoBancoDados", "String", "0", "Última atualização do banco de dados", "", 0, "", "")
        End If
        Dim versao_atual As Integer
        ' When the file is absent no SQL runs; the wait dialog simply opens and closes.
        If Dir(path_arquivo, FileAttribute.Normal) <> "" Then
            'Leitura do arquivo db_update.txt por linhas
            FileOpen(fArquivo, path_arquivo, OpenMode.Input)
            Do While Not EOF(fArquivo)
                linha = LineInput(fArquivo)
                linha = Trim(linha)
                If Len(linha) > 0 Then
                    If Left(linha, 9) = "--- BEG #" Then
                        ' The version is read from characters 11 to 14, one position past the '#',
                        ' so '--- BEG # 0012' gives 12. A slice that is not numeric makes CInt
                        ' throw out of this Sub.
                        versao_atual = CInt(Mid(linha, 11, 4))
                    Else
                        ' Lines before the first BEG leave versao_atual at 0 and are skipped.
                        ' strVersaoBanco is raised after each block, so blocks must appear in
                        ' ascending order: a lower number after a higher one is no longer greater
                        ' than the stored version.
                        If versao_atual > CDbl(strVersaoBanco) Then
                            If Left(linha, 7) = "--- END" Then
                                If Trim(strSQL) <> "" Then
                                    Try
                                        ' {contabil} is replaced with the integration accounting
                                        ' schema name read from configuration, and only when the
                                        ' placeholder occurs.
                                        If strSQL.Contains("{contabil}") Then
                                            strSQL = Replace(strSQL, "{contabil}", GetConfig("integracao.bd.ContabSELTEZA", Nothing, "", ""))
                                        End If
                                        ' Execution errors are swallowed here, so a failing
                                        ' statement neither stops the block nor prevents the
                                        ' version from being advanced at END.
                                        classMySQL.Executar(strSQL, True, True)
                                    Catch ex As Exception

                                    End Try
                                End If
                                ' The version is recorded after each block, so a run that stops
                                ' part-way resumes after the last completed block.
                                strVersaoBanco = versao_atual
                                SetConfig("sistema.versaoBancoDados", "String", CStr(versao_atual), "", "", 0, "", "")
                                blnPossuiSQL = False
                                strSQL = ""
                            Else
                                ' A '/' line runs the accumulated statement. A '/' with nothing
                                ' accumulated is not treated as a terminator and is appended as
                                ' text instead.
                                If linha = "/" And Trim(strSQL) <> "" Then
                                    Try
                                        If strSQL.Contains("{contabil}") Then
                                            strSQL = Replace(strSQL, "{contabil}", GetConfig("integracao.bd.ContabSELTEZA", Nothing, "", ""))
                                        End If
                                        classMySQL.Executar(strSQL, True, True)
                                    Catch ex As Exception

                                    End Try
                                    strSQL = ""
                                Else
                                    ' Lines are trimmed and then joined with LF followed by CR, so
                                    ' indentation inside the scripts is lost.
                                    strSQL = strSQL & linha & vbLf & vbCr
                                End If
                            End If
                        End If
                    End If
                End If
            Loop
            FileClose(fArquivo)
        End If
        frm.Close()
    End Sub

    ''' <summary>
    ''' Fills the combo with sectors from the schema named by integracao.bd.almox, each shown as a
    ''' three-digit id and description (id 7 gives '007 - ...'), and selects the first. If that
    ''' setting is empty, the query fails or no rows come back, the combo is left empty with no
    ''' selection.
    ''' </summary>
    Public Sub CarregarSetor(ByRef cmb As System.Windows.Forms.ComboBox)
        Dim sql As String
        Dim rs As New ADODB.Recordset
        Dim bdIntegracao As String = GetConfig("integracao.bd.almox", Nothing, "", "")
        cmb.Items.Clear()
        If bdIntegracao.Length > 0 Then
            sql = "select * from " & bdIntegracao & ".setor"
            If classMySQL.Consultar(sql, rs, True, True) Then
                If rs.RecordCount > 0 Then
                    Do While Not rs.EOF
                        cmb.Items.Add(Format(rs.Fields("id").Value, "000") & " - " & rs.Fields("descricao").Value)
                        rs.MoveNext()
                        ' DoEvents keeps the UI responsive during the fill, but it lets other
                        ' event handlers run between items.
                        Application.DoEvents()
                    Loop
                    cmb.SelectedIndex = 0
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Strips '.', '/' and '-' and requires exactly 14 characters, then recomputes both check
    ''' digits. Weights 5,4,3,2,9..2 apply to the first 12 digits and 6,5,4,3,2,9..2 to the first
    ''' 13. Each sum is taken mod 11: a remainder of 0 or 1 gives digit 0, otherwise the digit is 11
    ''' minus the remainder.
    ''' </summary>
    Public Function validaCnpj(ByVal cnpj As String) As Boolean
        Dim i As Integer
        Dim total As Long
        Dim mult, peso, digito1, digito2 As Integer
        validaCnpj = False
        cnpj = Replace(Replace(Replace(cnpj, ".", ""), "/", ""), "-", "")
        If Len(cnpj) <> 14 Then
            Exit Function
        End If
        For mult = 5 To 6
            total = 0
            peso = mult
            For i = 1 To mult + 7
                ' Val turns a non-digit character into 0 instead of rejecting it, so letters
                ' inside a 14-character string still reach the digit comparison.
                total = total + Val(Mid(cnpj, i, 1)) * peso
                ' The weight falls by one per position down to 2, then wraps back to 9.
                peso = IIf(peso > 2, peso - 1, 9)
            Next i
            total = total Mod 11
            If mult = 5 Then digito1 = IIf(total > 1, 11 - total, 0)
            If mult = 6 Then digito2 = IIf(total > 1, 11 - total, 0)
        Next mult
        ' Example: for 11.222.333/0001-81 the first sum is 102 (mod 11 gives 3, so the digit is 8)
        ' and the second is 120 (mod 11 gives 10, so the digit is 1), matching the final '81'.
        If digito1 = Val(Mid(cnpj, 13, 1)) And digito2 = Val(Mid(cnpj, 14, 1)) Then
            validaCnpj = True
        End If
    End Function

    ''' <summary>
    ''' Lists register codes in a fixed order, starting with an empty entry. pExibir inserts J801
    ''' after J800 and J932 after J930, so item indexes differ between the two modes and callers
    ''' must not rely on positions.
    ''' </summary>
    Public Sub PreencheComboRegistroECD(ByVal campo As ComboBox, Optional pExibir As Boolean = False)
        campo.Items.Clear()
        campo.Items.Add("")
        campo.Items.Add("0000")
        campo.Items.Add("0001")
        campo.Items.Add("0007")
        campo.Items.Add("I001")
        campo.Items.Add("I010")
        campo.Items.Add("I030")
        campo.Items.Add("J800")
        If pExibir Then
            campo.Items.Add("J801")
        End If
        campo.Items.Add("J930")
        If pExibir Then
            campo.Items.Add("J932")
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when information_schema lists a schema with exactly this name; a failed
    ''' query is reported as False, the same as a missing schema.
    ''' </summary>
    Private Function VerificaBancoDeDados(ByVal nome As String) As Boolean
        Dim sql As String
        Dim rs As New ADODB.Recordset
        sql = "select * from information_schema.schemata where schema_name='" & EscaparSQL(nome) & "'"
        VerificaBancoDeDados = False
        If classMySQL.Consultar(sql, rs, True, True) Then
            If rs.RecordCount > 0 Then
                VerificaBancoDeDados = True
            End If
        End If
    End Function

    ''' <summary>
    ''' Splits decimal hours into whole hours and truncated minutes. For example, 1.5 gives
    ''' '01:30hs', and 2.99 gives 59.4 minutes truncated to 59, so '02:59hs'. Hours are always
    ''' padded to at least two digits.
    ''' </summary>
    Public Function formatHoras(ByVal pHoras As Double) As String
        Dim horas, minutos As Double
        horas = Math.Truncate(pHoras)
        minutos = pHoras - Math.Truncate(pHoras)
        minutos = Math.Truncate(60 * minutos)
        Return Format(horas, "###00") & ":" & Format(minutos, "00") & "hs"
    End Function

    ''' <summary>
    ''' Packs the accounting period stored as mes_contabil and ano_contabil in pBdVida's
    ''' configuracao table into a yyyyMM integer, and the date's year and month into another. The
    ''' order is blocked when its month is earlier than that period. A NULL value in either setting
    ''' makes CInt throw.
    ''' </summary>
    Public Function OrdemBloqueada(ByVal pDataAcoc As Date, ByVal pBdVida As String) As Boolean
        Dim crit As String
        Dim mes_contabil, ano_contabil, ano_mes_acoc, ano_mes_contabil As Integer
        Dim rs As New ADODB.Recordset
        crit = ""
        crit = crit & "SELECT "
        crit = crit & "  (SELECT `valor` FROM `" & pBdVida & "`.`configuracao` WHERE `parametro` = 'mes_contabil') AS `mes_contabil`, "
        crit = crit & "  (SELECT `valor` FROM `" & pBdVida & "`.`configuracao` WHERE `parametro` = 'ano_contabil') AS `ano_contabil` "
        mes_contabil = 0
        ano_contabil = 0
        If classMySQL.Consultar(crit, rs, True, True) Then
            If rs.RecordCount > 0 Then
                mes_contabil = CInt(rs.Fields("mes_contabil").Value)
                ano_contabil = CInt(rs.Fields("ano_contabil").Value)
            End If
        End If
        ' If the query fails or returns no row, both parts stay 0: '0000' and '00' give 0, so no
        ' date is ever blocked.
        ano_mes_contabil = CInt(Format(ano_contabil, "0000") & Format(mes_contabil, "00"))
        ano_mes_acoc = CInt(Format(Year(pDataAcoc), "0000") & Format(Month(pDataAcoc), "00"))
        If ano_mes_acoc < ano_mes_contabil Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Reads one column or expression from the empresa table, placed unquoted into the SELECT, and
    ''' returns the first row's value as text. When there is no row or the query fails, a warning is
    ''' shown and an empty string is returned.
    ''' </summary>
    Public Function BuscarDadosEmpresa(ByVal astrParametro As String) As String
        Dim tmpSql As String = ""
        Dim rsAux As New ADODB.Recordset

        tmpSql = "SELECT " & Trim(astrParametro) & " AS valor FROM empresa "
        If classMySQL.Consultar(tmpSql, rsAux, True, True) Then
            With rsAux
                If .RecordCount > 0 Then
                    ' A NULL field becomes '' because DBNull.ToString yields an empty string.
                    BuscarDadosEmpresa = IIf(String.IsNullOrEmpty(.Fields("valor").Value.ToString), "", .Fields("valor").Value.ToString)
                Else
                    Dim iReturn As MsgBoxResult
                    BuscarDadosEmpresa = ""
                    iReturn = MsgBox("Informação da empresa não encontrada. Isto poderá ocasionar problemas no sistema!", MsgBoxStyle.Exclamation, pstrSistema)
                End If
                If .State = ADODB.ObjectStateEnum.adStateOpen Then
                    .Close()
                End If
            End With
        Else
            Dim iReturn As MsgBoxResult
            BuscarDadosEmpresa = ""
            iReturn = MsgBox("Erro ao buscar parâmetro da empresa!", MsgBoxStyle.Exclamation, pstrSistema)
        End If
    End Function

    ''' <summary>
    ''' Rewrites a text file line by line, replacing the parameter text with the value in every line
    ''' that contains it, not just the first. A missing file ends up created empty, because no lines
    ''' are read but the writer still opens the path. Any I/O error is shown in a message box and
    ''' swallowed.
    ''' </summary>
    Public Sub GravarConfigArquivo(ByVal astrParametro As String, ByVal astrValor As String, ByVal astrNomeArquivo As String)
        Dim sw As System.IO.StreamWriter
        Dim alLines As New ArrayList()
        Try
            If System.IO.File.Exists(astrNomeArquivo) Then
                Using sr As New System.IO.StreamReader(astrNomeArquivo)
                    alLines.AddRange(System.IO.File.ReadAllLines(astrNomeArquivo.ToString()))
                    sr.Dispose()
                    sr.Close()
                End Using
            End If
            ' grava config
            sw = New System.IO.StreamWriter(astrNomeArquivo)
            For Each strLine As String In alLines.ToArray
                ' InStr uses the default binary compare, so the parameter text is matched
                ' case-sensitively.
                If InStr(strLine, astrParametro) > 0 Then
                    sw.WriteLine(Replace(strLine, astrParametro, astrValor))
                Else
                    sw.WriteLine(strLine)
                End If
            Next
            sw.Close()
        Catch ex As Exception
            MsgBox("Erro ao gravar arquivo " & astrNomeArquivo & " de configuração local", MsgBoxStyle.Critical, "Erro")
        End Try
    End Sub

    ''' <summary>
    ''' Fills empty grupo_bp values in the integration schema's ctb_plano_contas from
    ''' ctb_plano_conta_bp in the current schema, matching accounts on their first 13 characters.
    ''' Rows that already have a grupo_bp are left alone, so re-running only fills gaps.
    ''' </summary>
    Public Sub CompletaBanco()
        Dim tmpSql As String
        Dim bd As String = GetConfig("integracao.bd.ContabSELTEZA", Nothing, "", "")
        'atualiza grupo contabil balanco patrimonial
        tmpSql = "UPDATE " & bd & ".ctb_plano_contas t1, ctb_plano_conta_bp t2"
        tmpSql = tmpSql & " SET t1.grupo_bp = t2.conta_bp"
        tmpSql = tmpSql & " WHERE Left(t1.conta, 13) = Left(t2.conta, 13)"
        tmpSql = tmpSql & " AND COALESCE(t1.grupo_bp, '') = ''"
        'Executa atualização
        classMySQL.Executar(tmpSql, True, True)
    End Sub

    Public Function CompletaContaComZero(ByVal conta As String, ByVal modelo_plano As String) As String
        Dim masc As String
        Dim conta_formatada As String = ""
        If modelo_plano = "A" Then
            masc = GetConfig("conta.Mascara.Antigo", Nothing, "", "")
        Else
            masc = GetConfig("conta.Mascara", Nothing, "", "")
        End If
        conta_formatada = conta & Replace(Right(masc, Len(masc) - Len(conta)), ",", ".")
        Return conta_formatada
    End Function

    ''' <summary>
    ''' Drops trailing all-zero segments and rejoins the rest while keeping interior zeros, so
    ''' '1.1.2.0.1.00.0000' becomes '1.1.2.0.1'. An all-zero account returns ''. Convert.ToInt16
    ''' throws on an empty segment, a non-numeric one or one above 32767.
    ''' </summary>
    Public Function FormatarContaImpressao(ByVal pConta As String) As String
        Dim vet As String() = Split(pConta, ".")
        Dim lngSize As Integer = vet.Length
        Dim strRet As String = ""

        For i As Integer = vet.Count - 1 To 0 Step -1
            If Convert.ToInt16(vet(i)) = 0 Then
                lngSize -= 1
            Else
                Exit For
            End If
        Next

        For i As Integer = 0 To lngSize - 1
            strRet += vet(i)
            If i < lngSize - 1 Then
                strRet += "."
            End If
        Next

        ' When only one segment remains it goes through RemoveZeroConta, whose four-character rule
        ' strips trailing zero digits, so '1200' becomes '12'.
        If lngSize = 1 Then
            strRet = RemoveZeroConta(strRet)
        End If
        Return strRet

    End Function

    ''' <summary>
    ''' Rebuilds one month's saldo_diario rows inside a transaction. It deletes the month first,
    ''' then for each day sums that day's diario_det amounts per account and side and adds them to
    ''' the day's row, inserting the row when the update matched none. ano_mes is read as yyyyMM
    ''' text.
    ''' </summary>
    Public Function ProcessarSaldoDiario(ByVal ano_mes As Double, ByRef pgb As ToolStripProgressBar) As Boolean
        Dim sql As String = ""
        Dim rs As New ADODB.Recordset
        Dim erro As Double = 0.0
        Dim retorno As Double = 0.0

        Dim dt_last_day, dt_first_day As Date

        ' The date is built as '01/MM/yyyy', which CDate reads as the first of the month only
        ' under a day-first culture.
        dt_first_day = CDate("01/" & Mid(ano_mes, 5, 2) & "/" & Mid(ano_mes, 1, 4))
        dt_last_day = dt_first_day.AddMonths(1).AddDays(-1)

        '--- BEGIN TRANSACTION
        classMySQL.Executar("START TRANSACTION", True, True)

        '--- BEGIN DEL OLD DATA
        sql = "delete from saldo_diario where anomes=" & ano_mes
        ' Only a failed delete counts as an error; failures in the per-day updates and inserts do
        ' not stop the commit.
        If Not classMySQL.Executar(sql, True, True) Then
            erro += 1
        End If
        '--- END DEL OLD DATA

        'processar
        Do While dt_first_day <= dt_last_day

            sql = "SELECT id_conta,conta_formatada,SUM(valor) AS valor,deb_cred, descricao_conta FROM diario_det, diario "
            sql = sql & "WHERE diario.data BETWEEN '" & Format(dt_first_day, "yyyy-MM-dd") & "' AND '" & Format(dt_first_day, "yyyy-MM-dd") & "' AND diario.id=diario_det.id_diario "
            sql = sql & " and id_conta>0 "
            sql = sql & "GROUP BY id_conta, deb_cred"

            If classMySQL.Consultar(sql, rs, True, True) Then
                If rs.RecordCount > 0 Then
                    Do While Not rs.EOF

                        '-- atualizar saldo
                        sql = "update saldo_diario set "
                        ' Within one MySQL UPDATE the assignments apply left to right, so
                        ' saldo_atual is computed from the debito or credito already increased by
                        ' this same statement.
                        sql = sql & IIf(rs.Fields("deb_cred").Value = "D", "debito=debito+", "credito=credito+") & SetDoubleMySQL(rs.Fields("valor").Value) & ","
                        sql = sql & "saldo_atual=(saldo_anterior+debito)-credito"
                        sql = sql & " where id_conta=" & rs.Fields("id_conta").Value & " and anomes=" & ano_mes & " and data='" & Format(dt_first_day, "yyyy-MM-dd") & "'"

                        ' When the update reports 0 in retorno, the day has no row yet for this
                        ' account and month, and a new row is inserted below.
                        If classMySQL.Executar(sql, True, True, retorno) Then
                            If retorno = 0 Then
                                '-- inserir novo saldo
                                sql = "insert into saldo_diario set "
                                sql = sql & "anomes=" & ano_mes & ","
                                sql = sql & "id_conta=" & rs.Fields("id_conta").Value & ","
                                sql = sql & "descricao_conta='" & EscaparSQL(rs.Fields("descricao_conta").Value) & "',"
                                sql = sql & "conta_formatada='" & rs.Fields("conta_formatada").Value & "',"
                                ' New daily rows start from saldo_anterior 0, so each day's
                                ' saldo_atual reflects only that day's movement and carries
                                ' nothing over from earlier days.
                                sql = sql & "saldo_anterior=0,"
                                If rs.Fields("deb_cred").Value = "D" Then
                                    sql = sql & "debito=" & SetDoubleMySQL(rs.Fields("valor").Value) & ","
                                    sql = sql & "credito=0,"
                                Else
                                    sql = sql & "debito=0,"
                                    sql = sql & "credito=" & SetDoubleMySQL(rs.Fields("valor").Value) & ","
                                End If
                                sql = sql & "saldo_atual=(saldo_anterior+debito)-credito,"
                                sql = sql & "data='" & Format(dt_first_day, "yyyy-MM-dd") & "'"

                                classMySQL.Executar(sql, True, True)
                            End If
                        End If

                        rs.MoveNext()
                        Application.DoEvents()
                    Loop
                End If
                rs.Close()
            End If

            'proximo dia
            dt_first_day = dt_first_day.AddDays(1)

        Loop

        ' OPTIMIZE TABLE runs only after a successful commit, outside the transaction.
        If erro = 0 Then
            ProcessarSaldoDiario = True
            '--- COMMIT TRANSACTION
            classMySQL.Executar("COMMIT", True, True)
            sql = "optimize table saldo_diario"
            classMySQL.Executar(sql, True, True)
        Else
            ProcessarSaldoDiario = False
            '--- ROLLBACK TRANSACTION
            classMySQL.Executar("ROLLBACK", True, True)
        End If

    End Function

    ''' <summary>
    ''' Processamento do Saldo Mensal
    ''' </summary>
    ''' <param name="ano_mes">Ano/Mês Referência</param>
    ''' <param name="pgb">Objeto ProgressBar a ser exibido</param>
    ''' <param name="tipo">"F" = Fiscal ; "R" = Regulatório ; "S" = Societário</param>
    ''' <param name="pDt_Inicial">Primeira data do sistema</param>
    ''' <param name="pDt_Final">Última data do sistema</param>
    ''' <param name="encerramento_anual">True = Deve considerar Id_Origem diferente de 996</param>
    Public Sub ProcessarSaldoMensal(ByVal ano_mes As Double, ByRef pgb As ToolStripProgressBar, ByVal tipo As String, ByVal pDt_Inicial As Date, ByVal pDt_Final As Date, ByVal encerramento_anual As Boolean)
        '---
        Dim sql As String = ""
        ' Rebuilds the saldo rows for one period and book type. Opening balances are copied from
        ' the previous month's saldo_atual. The period's diario_det movement is then summed per
        ' account and side and added, and rows are inserted for accounts that had no opening
        ' balance. With encerramento_anual, results are written under the year followed by '13'
        ' instead of under ano_mes.
        Dim rs As New ADODB.Recordset
        '---
        Dim fields As String = ""
        Dim dt_last_day, dt_first_day, dt_last_month As Date
        Dim erro, ano_mes13 As Double
        '--- 
        dt_first_day = CDate("01/" & Mid(ano_mes, 5, 2) & "/" & Mid(ano_mes, 1, 4))
        dt_last_month = dt_first_day.AddMonths(-1)
        dt_last_day = dt_first_day.AddMonths(1).AddDays(-1)
        ' ano_mes13 keeps the four year digits and appends '13' as the month part.
        ano_mes13 = CDbl(Left(ano_mes, 4) & "13")
        '--- Considera Datas Informadas
        If Not (pDt_Inicial < dt_first_day) Then
            ' pDt_Inicial replaces the month start only when it is not earlier than that start,
            ' while pDt_Final always replaces the month end. The movement range can therefore
            ' reach past the calendar month.
            dt_first_day = pDt_Inicial
        End If
        dt_last_day = pDt_Final
        '---
        erro = 0.0

        ' Book types are cumulative: 'S' includes 'R'; 'F' includes 'R' and 'S'; '2' includes 'R'
        ' and 'S'. Any other value adds no tipo filter at all.
        If tipo = "S" Then
            fields = fields & " and (tipo='R' or tipo='S')"
        ElseIf tipo = "F" Then
            fields = fields & " and (tipo='R' or tipo='S' or tipo='F')"
        ElseIf tipo = "R" Then
            fields = fields & " and tipo='R'"
        ElseIf tipo = "2" Then
            fields = fields & " and (tipo='R' or tipo='S' or tipo='2')"
        End If

        If encerramento_anual Then
            fields = fields & " and id_origem<>996"
        End If

        '--- BEGIN DEL OLD DATA
        sql = "delete from saldo where anomes=" & IIf(encerramento_anual, ano_mes13, ano_mes) & " and tipo='" & tipo & "'"
        ' Deleting the target period and type first makes the run repeatable.
        classMySQL.Executar(sql, True, True)
        '--- END DEL OLD DATA

        'iniciar mes com o saldo do mes anterior
        sql = "insert into saldo (id_conta,conta_formatada,conta_impressao,anomes,saldo_anterior,saldo_atual,tipo) (select id_conta,conta_formatada,conta_impressao," & IIf(encerramento_anual, ano_mes13, ano_mes) & ",saldo_atual,saldo_atual,'" & tipo & "' from saldo where anomes=" & Format(dt_last_month, "yyyyMM") & " and tipo='" & tipo & "')"
        ' The opening balances always come from the calendar month before ano_mes, even when
        ' writing to the 13 period or when pDt_Inicial moved the start of the range.
        classMySQL.Executar(sql, True, True)

        ' This normalization has no WHERE clause, so it turns NULLs into 0 across the whole saldo
        ' table, not only in this period.
        sql = "update saldo set saldo_anterior = IF(saldo_anterior is null,0,saldo_anterior),debito = IF(debito is null,0,debito),credito = IF(credito is null,0,credito),saldo_atual = IF(saldo_atual is null,0,saldo_atual)"
        classMySQL.Executar(sql, True, True)

        'processar movimento mensal
        sql = "SELECT id_conta,conta_formatada,SUM(valor) AS valor,deb_cred FROM diario_det, diario "
        sql = sql & "WHERE diario.data BETWEEN '" & Format(dt_first_day, "yyyy-MM-dd") & "' AND '" & Format(dt_last_day, "yyyy-MM-dd") & "' AND diario.id=diario_det.id_diario "
        sql = sql & " and id_conta>0 "
        sql = sql & fields
        sql = sql & " GROUP BY id_conta, deb_cred"

        If classMySQL.Consultar(sql, rs, True, True) Then
            If rs.RecordCount > 0 Then

                pgb.Minimum = 0
                pgb.Value = pgb.Minimum
                pgb.Maximum = rs.RecordCount

                Do While Not rs.EOF

                    ' erro is reset for each row and handed to Executar. A value of 0 after the
                    ' update means no existing row matched this account, period and type, so an
                    ' insert follows.
                    erro = 0

                    '-- atualizar saldo
                    sql = "update saldo set "
                    sql = sql & IIf(rs.Fields("deb_cred").Value = "D", "debito=debito+", "credito=credito+") & SetDoubleMySQL(rs.Fields("valor").Value) & ","
                    sql = sql & "saldo_atual=(saldo_anterior+debito)-credito"
                    sql = sql & " where id_conta=" & rs.Fields("id_conta").Value & " and anomes=" & IIf(encerramento_anual, ano_mes13, ano_mes) & " and tipo='" & tipo & "'"

                    If classMySQL.Executar(sql, True, True, erro) Then
                        If erro = 0 Then
                            '-- inserir novo saldo
                            sql = "insert into saldo set "
                            sql = sql & "anomes=" & IIf(encerramento_anual, ano_mes13, ano_mes) & ","
                            sql = sql & "id_conta=" & rs.Fields("id_conta").Value & ","
                            sql = sql & "conta_formatada='" & rs.Fields("conta_formatada").Value & "',"
                            ' conta_impressao is derived with RemoveZeroConta, so
                            ' '1.1.2.0.1.00.0000' is stored as '1.1.2.0.1'.
                            sql = sql & "conta_impressao='" & RemoveZeroConta(rs.Fields("conta_formatada").Value) & "',"
                            sql = sql & "saldo_anterior=0,"
                            If rs.Fields("deb_cred").Value = "D" Then
                                sql = sql & "debito=" & SetDoubleMySQL(rs.Fields("valor").Value) & ","
                                sql = sql & "credito=0,"
                            Else
                                sql = sql & "debito=0,"
                                sql = sql & "credito=" & SetDoubleMySQL(rs.Fields("valor").Value) & ","
                            End If
                            sql = sql & "saldo_atual=(saldo_anterior+debito)-credito,"
                            sql = sql & "tipo='" & tipo & "'"

                            classMySQL.Executar(sql, True, True)
                        End If
                    End If

                    pgb.Value += 1

                    rs.MoveNext()
                    Application.DoEvents()

                Loop

                ' Stamps data_bmp on every diario_det row in the date range with the range start,
                ' without the tipo filter. This step runs only when some movement was found.
                sql = "update diario_det, diario set "
                sql = sql & "data_bmp='" & Format(dt_first_day, "yyyy-MM-dd") & "'"
                sql = sql & " WHERE diario.data BETWEEN '" & Format(dt_first_day, "yyyy-MM-dd") & "' AND '" & Format(dt_last_day, "yyyy-MM-dd") & "' AND diario.id=diario_det.id_diario "
                classMySQL.Executar(sql, True, True)

            End If
        End If

    End Sub

    ''' <summary>
    ''' Processamento Balanço Patrimonial
    ''' </summary>
    Public Sub ProcessarBMP(ByVal anomes As Double, ByRef pgb As ToolStripProgressBar, ByVal tipo As String)
        ' Builds saldo_bmp for one period and type in stages. It copies chart accounts, pulls in
        ' the saldo amounts, and rolls grau-7 amounts up to their ancestors. It then recomputes
        ' the class totals and sets imprimir=1 on ancestors of grau-7 accounts with any nonzero
        ' amount. The final message box is shown even when the main query fails.
        Dim sql As String = ""
        Dim rs As New ADODB.Recordset
        Dim rs1 As New ADODB.Recordset
        Dim rs2 As New ADODB.Recordset
        Dim rs3 As New ADODB.Recordset
        Dim saldo_ant, debito, credito, saldo_atu As Decimal
        saldo_ant = 0.0
        debito = 0.0
        credito = 0.0
        saldo_atu = 0.0
        Dim clausula As String = ""
        Dim tmpSqlSaldo As String
        Dim tamanho_masc As String = ""
        ' sonumero(g-1) is the conta_formatada prefix length that identifies an ancestor of grau
        ' g: 4, 6, 9, 12, 15 and 17 characters for graus 1 to 6.
        Dim sonumero(6) As Integer
        sonumero(0) = 4
        sonumero(1) = 6
        sonumero(2) = 9
        sonumero(3) = 12
        sonumero(4) = 15
        sonumero(5) = 17
        Dim vetch_anterior, vetch_atual, vetch_teste As Integer
        Dim conta_anterior, conta_impressao_atual As String

        '--- Apaga processamento anterior
        sql = "delete from saldo_bmp where anomes=" & anomes & " and tipo='" & tipo & "'"
        classMySQL.Executar(sql, True, True)

        ' The type maps to chart flags cumulatively, as in ProcessarSaldoMensal. Any value other
        ' than R, F or S selects the fiscal2 set.
        If tipo = "R" Then
            clausula = " and regulatoria=1"
        ElseIf tipo = "F" Then
            clausula = " and (regulatoria=1 or fiscal=1 or societaria=1)"
        ElseIf tipo = "S" Then
            clausula = " and (regulatoria=1 or societaria=1)"
        Else
            clausula = " and (regulatoria=1 or fiscal2=1 or societaria=1)"
        End If

        ' ativo=ativo matches every row whose ativo is not NULL. Without a shared plan, the
        ' company's own accounts are copied together with synthetic accounts below grau 5.
        tmpSqlSaldo = "INSERT INTO saldo_bmp (anomes,id_conta,conta_formatada,conta_impressao,descricao_conta,grau,tipo) " & _
                     "(SELECT " & anomes & ",id,conta,conta_impressao,descricao,grau,'" & tipo & "' " & _
                     "FROM `" & strBD_PlanoContas & "`.plano_contas WHERE ativo=ativo" & IIf(Not blnPlanoUnico, " and (id_empresa=" & intIdEmpresa & " or (grau<5 and tipo='S'))", "") & clausula & ")"

        classMySQL.Executar(tmpSqlSaldo, True, True)

        sql = "UPDATE saldo_bmp,saldo SET"
        sql = sql & " saldo_bmp.saldo_anterior = saldo.saldo_anterior,"
        sql = sql & " saldo_bmp.debito=saldo.debito,"
        sql = sql & " saldo_bmp.credito=saldo.credito,"
        sql = sql & " saldo_bmp.saldo_atual = saldo.saldo_atual"
        ' Only accounts with a saldo row for the same period and type receive amounts; the others
        ' stay NULL until the next statement zeroes them.
        sql = sql & " WHERE saldo_bmp.id_conta = saldo.id_conta And saldo.anomes =" & anomes & " And saldo.anomes = saldo_bmp.anomes and (saldo.tipo='" & tipo & "' and saldo_bmp.tipo='" & tipo & "')"
        classMySQL.Executar(sql, True, True)

        ' Like the saldo normalization, this one has no WHERE clause and touches every saldo_bmp
        ' row of every period and type.
        sql = "update saldo_bmp set saldo_anterior = IF(saldo_anterior is null,0,saldo_anterior),debito = IF(debito is null,0,debito),credito = IF(credito is null,0,credito),saldo_atual = IF(saldo_atual is null,0,saldo_atual)"
        classMySQL.Executar(sql, True, True)

        '' Itera todos com saldo ou somatório informados
        sql = "select * from saldo_bmp where anomes=" & anomes & " AND (NOT ISNULL(saldo_anterior) OR NOT ISNULL(debito) OR NOT ISNULL(credito) OR NOT ISNULL(saldo_atual)) and tipo='" & tipo & "' order by conta_formatada,grau"
        vetch_anterior = 0
        vetch_atual = 0
        conta_anterior = ""
        vetch_teste = 0
        If classMySQL.Consultar(sql, rs, True, True) Then
            If rs.RecordCount > 0 Then
                pgb.Value = 0
                pgb.Minimum = pgb.Value
                pgb.Maximum = rs.RecordCount
                ' The walk runs from the last row backward under the ordering by conta_formatada
                ' and grau. Grau-7 rows that sort after a synthetic account are therefore met, and
                ' their amounts accumulated, before that account is reached.
                rs.MoveLast()
                Do While Not rs.BOF
                    '---
                    vetch_atual = rs.Fields("grau").Value
                    If vetch_atual = 7 Then 'Busca os valores das contas de grau 7
                        saldo_ant += rs.Fields("saldo_anterior").Value
                        debito += rs.Fields("debito").Value
                        credito += rs.Fields("credito").Value
                        saldo_atu += rs.Fields("saldo_atual").Value
                    Else  'Gera os superiores dos grupos para zerar as contas analíticas
                        ' At a non-grau-7 row with nonzero accumulated totals, the totals are
                        ' added to the rows of grau vetch_atual down to 1 whose conta_formatada
                        ' shares the matching prefix of this row's conta_impressao, and then the
                        ' accumulators reset. For example, at a grau-3 row the prefixes of length
                        ' 9, 6 and 4 are matched at graus 3, 2 and 1.
                        If (saldo_ant <> 0 Or debito <> 0 Or credito <> 0 Or saldo_atu <> 0) Then
                            '---
                            For vt As Integer = vetch_atual To 1 Step -1
                                '---
                                sql = "update saldo_bmp set "
                                sql = sql & "saldo_anterior=saldo_anterior+" & SetDoubleMySQL(saldo_ant) & ","
                                sql = sql & "debito=debito+" & SetDoubleMySQL(debito) & ","
                                sql = sql & "credito=credito+" & SetDoubleMySQL(credito) & ","
                                sql = sql & "saldo_atual=saldo_atual+" & SetDoubleMySQL(saldo_atu)
                                sql = sql & " where grau=" & vt & " and mid(conta_formatada,1," & sonumero(vt - 1) & ")='" & Mid(rs.Fields("conta_impressao").Value, 1, sonumero(vt - 1)) & "'"
                                sql = sql & " and tipo='" & tipo & "'"
                                sql = sql & " and anomes=" & anomes
                                classMySQL.Executar(sql, True, True)
                            Next
                            saldo_ant = 0
                            debito = 0
                            credito = 0
                            saldo_atu = 0
                        End If
                    End If
                    '---
                    vetch_anterior = rs.Fields("grau").Value
                    pgb.Value += 1
                    rs.MovePrevious()
                    Application.DoEvents()
                Loop
            End If
            rs.Close()

            ' Each row whose conta_impressao has 2 characters gets its amounts replaced by the
            ' sums of the 4-character rows whose conta_formatada starts with those digits. SUM
            ' over no rows is NULL, and a NULL sum leaves that column unchanged.
            sql = "select conta_impressao from saldo_bmp where anomes=" & anomes & " and length(conta_impressao)=" & 2
            sql = sql & " and tipo='" & tipo & "' ORDER BY conta_impressao"
            If classMySQL.Consultar(sql, rs, True, True) Then
                Do While Not rs.EOF

                    '-- Total Classe Dinâmico
                    sql = "select sum(saldo_anterior) saldo_anterior, sum(debito) debito, sum(credito) credito, sum(saldo_atual) saldo_atual from saldo_bmp where anomes=" & anomes & " and "
                    sql = sql & "left(conta_formatada,2)=" & rs.Fields("conta_impressao").Value & " and length(conta_impressao)=" & 4
                    sql = sql & " and tipo='" & tipo & "'"
                    If classMySQL.Consultar(sql, rs1, True, True) Then
                        '-- Atualiza BMP
                        sql = "update saldo_bmp set "
                        If Not IsDBNull(rs1.Fields("saldo_anterior").Value) Then
                            sql = sql & "saldo_anterior=" & SetDoubleMySQL(rs1.Fields("saldo_anterior").Value) & ","
                        End If
                        If Not IsDBNull(rs1.Fields("debito").Value) Then
                            sql = sql & "debito=" & SetDoubleMySQL(rs1.Fields("debito").Value) & ","
                        End If
                        If Not IsDBNull(rs1.Fields("credito").Value) Then
                            sql = sql & "credito=" & SetDoubleMySQL(rs1.Fields("credito").Value) & ","
                        End If
                        If Not IsDBNull(rs1.Fields("saldo_atual").Value) Then
                            sql = sql & "saldo_atual=" & SetDoubleMySQL(rs1.Fields("saldo_atual").Value) & ","
                        End If
                        ' If every sum was NULL only 'set ' remains, and the update is skipped.
                        If Not sql.EndsWith("set ") Then
                            sql = sql.TrimEnd(","c)
                            sql = sql & " where conta_impressao='" & rs.Fields("conta_impressao").Value & "' and anomes=" & anomes
                            sql = sql & " and tipo='" & tipo & "'"
                            sql = sql & " and anomes=" & anomes
                            classMySQL.Executar(sql, True, True)
                        End If
                        rs1.Close()
                    End If

                    rs.MoveNext()
                    Application.DoEvents()
                Loop
                rs.Close()
            End If

            'Segundo For para zerar as classes e subclasses restantes
            For grupo As Integer = 1 To 7
                ' Each first-level class 1 to 7 (conta_impressao of one character) is set to the
                ' sums of the 4-character rows under its first digit. The update is skipped only
                ' when all four sums are NULL.
                sql = "select sum(saldo_anterior) saldo_anterior, sum(debito) debito, sum(credito) credito, sum(saldo_atual) saldo_atual from saldo_bmp where anomes=" & anomes & " and "
                sql = sql & "left(conta_formatada,1)=" & grupo & " and length(conta_impressao)=" & 4
                sql = sql & " and tipo='" & tipo & "'"
                If classMySQL.Consultar(sql, rs, True, True) Then
                    If Not (IsDBNull(rs.Fields("saldo_anterior").Value) And IsDBNull(rs.Fields("debito").Value) And IsDBNull(rs.Fields("credito").Value) And IsDBNull(rs.Fields("saldo_atual").Value)) Then
                        'Atualiza BMP
                        sql = "update saldo_bmp set "
                        If Not IsDBNull(rs.Fields("saldo_anterior").Value) Then
                            sql = sql & "saldo_anterior=" & SetDoubleMySQL(rs.Fields("saldo_anterior").Value) & ","
                        End If
                        If Not IsDBNull(rs.Fields("debito").Value) Then
                            sql = sql & "debito=" & SetDoubleMySQL(rs.Fields("debito").Value) & ","
                        End If
                        If Not IsDBNull(rs.Fields("credito").Value) Then
                            sql = sql & "credito=" & SetDoubleMySQL(rs.Fields("credito").Value) & ","
                        End If
                        If Not IsDBNull(rs.Fields("saldo_atual").Value) Then
                            sql = sql & "saldo_atual=" & SetDoubleMySQL(rs.Fields("saldo_atual").Value)
                        End If
                        sql = sql & " where conta_impressao='" & grupo & "' and anomes=" & anomes
                        sql = sql & " and tipo='" & tipo & "'"
                        sql = sql & " and anomes=" & anomes
                        classMySQL.Executar(sql, True, True)
                    End If
                End If
                rs.Close()
            Next

            pgb.Value = 0
            pgb.Minimum = pgb.Value

            ' Collects the distinct 17-character conta_impressao prefixes of grau-7 rows that have
            ' any nonzero amount. For each prefix, ancestors at graus 6 down to 1, plus grau-1
            ' rows whose conta_impressao equals its first 4, 3, 2 or 1 characters, get imprimir=1.
            sql = "SELECT LEFT(conta_impressao," & sonumero(5) & ") as conta_impressao FROM saldo_bmp WHERE grau=7 and anomes=" & anomes & " AND (saldo_anterior<>0 OR debito<>0 OR credito<>0 OR saldo_atual<>0) and tipo='" & tipo & "' GROUP BY LEFT(conta_impressao," & sonumero(5) & ")"
            If classMySQL.Consultar(sql, rs, True, True) Then

                If rs.RecordCount > 0 Then

                    pgb.Maximum = rs.RecordCount

                    Do While Not rs.EOF
                        For vt As Integer = 6 To 1 Step -1
                            sql = "update saldo_bmp set imprimir=1 where grau=" & vt & " and mid(conta_formatada,1," & sonumero(vt - 1) & ")='" & Mid(rs.Fields("conta_impressao").Value, 1, sonumero(vt - 1)) & "'"
                            sql = sql & " and tipo='" & tipo & "'"
                            sql = sql & " and anomes=" & anomes
                            classMySQL.Executar(sql, True, True)
                        Next
                        For vt As Integer = 4 To 1 Step -1
                            sql = "update saldo_bmp set imprimir=1 where grau=1 and conta_impressao='" & Mid(rs.Fields("conta_impressao").Value, 1, vt) & "'"
                            sql = sql & " and tipo='" & tipo & "'"
                            sql = sql & " and anomes=" & anomes
                            classMySQL.Executar(sql, True, True)
                        Next

                        pgb.Value += 1

                        rs.MoveNext()
                        Application.DoEvents()
                    Loop

                End If
            End If
        End If

        ' The completion message appears on every path, including when no saldo_bmp rows were
        ' found.
        MsgBox("Processamento concluído.", MsgBoxStyle.Information, "Fim")

    End Sub

    ''' <summary>
    ''' Looks up the account's latest saldo_diario row on or before the date. When that row falls on
    ''' the date itself, its saldo_atual is recomputed from saldo_anterior, debito and credito.
    ''' </summary>
    Public Sub GravarSaldoDiario(ByVal id_conta As Double, ByVal data As Date)
        Dim sql As String
        Dim rs As New ADODB.Recordset
        Dim rs_antigo As New ADODB.Recordset

        sql = "select id,data,saldo_atual from saldo_diario where id_conta=" & id_conta & " and data<='" & Format(data, "yyyy-MM-dd") & "' order by data desc limit 1"
        If classMySQL.Consultar(sql, rs, True, True) Then
            If rs.RecordCount > 0 Then
                If rs.Fields("data").Value = data Then
                    sql = "update saldo_diario set "
                    sql = sql & "saldo_atual=(saldo_anterior+debito)-credito"
                    sql = sql & " where id=" & rs.Fields("id").Value

                    classMySQL.Executar(sql, True, True)
                Else
                    sql = "insert into saldo_diario set "
                End If
            Else
                sql = sql & "insert into saldo_diario set "
            End If
        End If

    End Sub

    ''' <summary>
    ''' Remove os segmentos zerados à direita da Conta. Ex: 1.1.2.0.1.00.0000 => 1.1.2.0.1
    ''' </summary>
    ''' <param name="conta">Conta a ser verificada</param>
    Public Function RemoveZeroConta(ByVal conta As String) As String
        ' Segments are cleared from the right while Val reads them as 0, stopping at the first
        ' nonzero one. A four-character result then loses its trailing zero characters, so '1.10'
        ' becomes '1.1' and '1200' becomes '12'. An all-zero account returns ''.
        Dim vet() As String
        Dim retorno As String = ""
        Dim contord As Integer
        'Remove os segmentos finais zerados
        vet = Split(conta, ".")
        For contord = vet.Length - 1 To 0 Step -1
            If Val(vet(contord)) = 0 Then
                vet(contord) = Nothing
            Else
                Exit For
            End If
        Next
        'Remove o último ponto após o 0 (Ex.: 1.1.2. ---> 1.1.2)
        For contord = 0 To vet.Length - 1
            ' In VB an empty string compares equal to Nothing, so empty segments produced by
            ' doubled dots are dropped as well as the cleared ones.
            If vet(contord) <> Nothing Then
                retorno = retorno & vet(contord) & "."
            End If
        Next
        If retorno.Length > 0 Then
            retorno = Microsoft.VisualBasic.Left(retorno, retorno.Length - 1)
        End If
        If Microsoft.VisualBasic.Len(retorno) = 4 Then
            For contord = retorno.Length To 1 Step -1
                If Val(Mid(retorno, contord, 1)) = 0 Then
                    retorno = Microsoft.VisualBasic.Left(retorno, retorno.Length - 1)
                Else
                    Exit For
                End If
            Next
        End If
        Return retorno
    End Function

    ''' <summary>
    ''' The grade is the number of segments left after RemoveZeroConta: '1.1.2.0.1.00.0000' becomes
    ''' '1.1.2.0.1', giving 5. An all-zero account leaves '', which Split turns into one element, so
    ''' its grade is 1.
    ''' </summary>
    Public Function getGrauConta(ByVal conta_formatada As String)
        Dim conta As String = RemoveZeroConta(conta_formatada)
        Dim vet = Split(conta, ".")
        Return UBound(vet) + 1
    End Function

    ''' <summary>
    ''' Looks up an id in plano_contas_antigo by conta_formatada. The company filter is added only
    ''' for grau-7 accounts, only when ConsideraWhereEmpresa is True, and only when the plan is not
    ''' shared. Returns 0 when the query fails, nothing matches or the id is NULL; with several
    ''' matches the first row returned is used.
    ''' </summary>
    Public Function getIDContaAntigo(ByVal conta_formatada As String, Optional ByVal ConsideraWhereEmpresa As Boolean = True) As Double
        Dim id As Double = 0
        Dim grau As Integer = getGrauConta(conta_formatada)
        Dim strSQL As String = "select id from `" & strBD_PlanoContas & "`.plano_contas_antigo where conta_formatada='" & EscaparSQL(conta_formatada) & "'"
        If grau = 7 Then
            strSQL = strSQL & IIf(ConsideraWhereEmpresa, IIf(Not blnPlanoUnico, " and id_empresa=" & intIdEmpresa, ""), "")
        End If
        Dim rs As New ADODB.Recordset
        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                If Not IsDBNull(rs.Fields("id").Value) Then
                    id = CDbl(rs.Fields("id").Value)
                End If
            End If
        End If
        Return id
    End Function

    ''' <summary>
    ''' The same lookup against plano_contas, matched on the conta column. Callers such as
    ''' UpdateTransfAtividades treat 0 as 'not found' and create the account.
    ''' </summary>
    Public Function getIDConta(ByVal conta_formatada As String, Optional ByVal ConsideraWhereEmpresa As Boolean = True) As Double
        Dim id As Double = 0
        Dim grau As Integer = getGrauConta(conta_formatada)
        Dim strSQL As String = "select id from `" & strBD_PlanoContas & "`.plano_contas where conta='" & EscaparSQL(conta_formatada) & "'"
        If grau = 7 Then
            strSQL = strSQL & IIf(ConsideraWhereEmpresa, IIf(Not blnPlanoUnico, " and id_empresa=" & intIdEmpresa, ""), "")
        End If
        Dim rs As New ADODB.Recordset
        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                If Not IsDBNull(rs.Fields("id").Value) Then
                    id = CDbl(rs.Fields("id").Value)
                End If
            End If
        End If
        Return id
    End Function

    Public Sub CarregarUsuario(ByRef cmb As System.Windows.Forms.ComboBox)
        Dim sql As String = "select id, nome from selteza.usuarios"
        Dim rs As New ADODB.Recordset
        cmb.Items.Clear()
        cmb.Items.Add("XXX - Todos")
        If classMySQL.Consultar(sql, rs, True, True) Then
            If rs.RecordCount > 0 Then
                Do While Not rs.EOF
                    cmb.Items.Add(Format(rs.Fields("id").Value, "000") & " - " & rs.Fields("nome").Value.ToString)
                    rs.MoveNext()
                    Application.DoEvents()
                Loop
            End If
        End If
    End Sub

    ''' <summary>
    ''' Expands placeholders in the text box from the first joined detail row of the journal entry.
    ''' [DATA_COMPLETA] becomes dd/MM/yyyy and [DATA_MESANO] becomes MM/yyyy. [DESC_CONTA] is the
    ''' account description, and [VALOR] is prefixed with 'R$ ' and formatted as Standard, with
    ''' thousands separators and two decimals. Without a matching entry the text is written back
    ''' unchanged.
    ''' </summary>
    Public Sub SubstituirCampoChave(ByRef txt As System.Windows.Forms.TextBox, ByVal id_lancto As Double)
        Dim sql As String = "select * from diario,diario_det where diario.id=diario_det.id_diario and diario.id=" & id_lancto
        Dim rs As New ADODB.Recordset
        Dim txtChave As String = txt.Text
        If classMySQL.Consultar(sql, rs, True, True) Then
            If rs.RecordCount > 0 Then
                Dim dt As Date = rs.Fields("data").Value
                txtChave = Replace(txtChave, "[DATA_COMPLETA]", Format(dt, "dd/MM/yyyy"))
                txtChave = Replace(txtChave, "[DATA_MESANO]", Format(dt, "MM/yyyy"))
                txtChave = Replace(txtChave, "[DESC_CONTA]", rs.Fields("descricao_conta").Value.ToString)
                txtChave = Replace(txtChave, "[VALOR]", "R$ " & Format(rs.Fields("valor").Value, "Standard"))
                ' AddMonths clamps to the last day of a shorter month, so the 31st of a month maps
                ' to the 30th, or to the 28th or 29th after February.
                txtChave = Replace(txtChave, "[DATA_ANTERIOR]", Format(dt.AddMonths(-1), "dd/MM/yyyy"))
            End If
        End If
        txt.Text = txtChave
    End Sub

    ''' <summary>
    ''' Counts the diario_det rows that reference the account across all entries. A failed query
    ''' also yields 0, the same as an unused account.
    ''' </summary>
    Public Function GetQtdeLanctosDiario(ByVal pIdConta As Integer) As Integer
        Dim strSQL As String = ""
        Dim rs As New ADODB.Recordset
        strSQL = "SELECT COUNT(`id_conta`) AS `qtde` "
        strSQL = strSQL & "FROM `diario_det` "
        strSQL = strSQL & "WHERE `id_conta` = " & pIdConta & " "
        If classMySQL.Consultar(strSQL, rs, True, True) Then
            Return CInt(rs.Fields("qtde").Value)
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Runs the same versioned script format as atualizaBancoDeDados, but reads db_update_main.txt
    ''' and replaces {ctb} with strBD_PlanoContas. Its version is kept through
    ''' GetConfigPrincipal/SetConfigPrincipal under a key that embeds the schema name, so each chart
    ''' schema is upgraded independently.
    ''' </summary>
    Public Sub atualizaBancoDeDadosPrincipal(ByVal pFormOwner As System.Windows.Forms.Form)
        Dim frm As New frmAguarde
        Try
            frm.Show(pFormOwner)
        Catch ex As Exception
            frm.Show(frmPrincipal)
        End Try
        Dim linha, path_arquivo As String
        Dim fArquivo As Integer
        Dim blnPossuiSQL As Boolean
        Dim strSQL As String = ""
        Dim strVersaoBanco As String
        path_arquivo = My.Application.Info.DirectoryPath & "\db_update_main.txt"
        'Verifica se o arquivo existe
        fArquivo = FreeFile()
        blnPossuiSQL = False
        strVersaoBanco = GetConfigPrincipal("sistema.CTB." & strBD_PlanoContas & ".versaoBancoDados")
        If strVersaoBanco = "" Then
            strVersaoBanco = "0"
            SetConfigPrincipal("sistema.CTB." & strBD_PlanoContas & ".versaoBancoDados", "0", "Última atualização do banco de dados")
        End If
        Dim versao_atual As Integer
        If Dir(path_arquivo, FileAttribute.Normal) <> "" Then
            'Leitura do arquivo db_update_main.txt por linhas
            FileOpen(fArquivo, path_arquivo, OpenMode.Input)
            Do While Not EOF(fArquivo)
                linha = LineInput(fArquivo)
                linha = Trim(linha)
                If Len(linha) > 0 Then
                    If Left(linha, 9) = "--- BEG #" Then
                        versao_atual = CInt(Mid(linha, 11, 4))
                    Else
                        ' As in the other runner, blocks must appear in ascending order, because
                        ' strVersaoBanco is raised after each block.
                        If versao_atual > CDbl(strVersaoBanco) Then
                            If Left(linha, 7) = "--- END" Then
                                If Trim(strSQL) <> "" Then
                                    Try
                                        If strSQL.Contains("{ctb}") Then
                                            strSQL = Replace(strSQL, "{ctb}", strBD_PlanoContas)
                                        End If
                                        classMySQL.Executar(strSQL, True, True)
                                    Catch ex As Exception

                                    End Try
                                End If
                                strVersaoBanco = versao_atual
                                SetConfigPrincipal("sistema.CTB." & strBD_PlanoContas & ".versaoBancoDados", versao_atual, "")
                                blnPossuiSQL = False
                                strSQL = ""
                            Else
                                If linha = "/" And Trim(strSQL) <> "" Then
                                    Try
                                        If strSQL.Contains("{ctb}") Then
                                            strSQL = Replace(strSQL, "{ctb}", strBD_PlanoContas)
                                        End If
                                        classMySQL.Executar(strSQL, True, True)
                                    Catch ex As Exception

                                    End Try
                                    strSQL = ""
                                Else
                                    strSQL = strSQL & linha & vbLf & vbCr
                                End If
                            End If
                        End If
                    End If
                End If
            Loop
            FileClose(fArquivo)
        End If
        frm.Close()
    End Sub

    ''' <summary>
    ''' Replaces the transfer-to-activity definitions with two lists downloaded from the web
    ''' service, with records separated by '|' and fields by ';'. Each transfer record first ensures
    ''' its account exists in plano_contas, then is stored with the ids of its debit and credit
    ''' accounts, which are created when missing. The second list fills transferencia_atv_soma.
    ''' </summary>
    Public Sub UpdateTransfAtividades()
        Dim strSQL As String = ""
        Dim txt_dados As String = ""
        Dim erro As Boolean
        Dim cont_grau, linha As Integer
        Dim saldo_ant, debito, credito, saldo_atu As Decimal
        Dim id_vt As Double = 0
        Dim id_atv As Double = 0
        Dim d1, d2, d3, d4, d5, d6, d7, d8, d9 As String
        Dim soma, somaConta As String

        d1 = "" 'id_conta;1.1.2.0.4.01.0001
        d2 = "" 'conta_impressao;1121004010001
        d3 = "" 'descricao;NOME DA CONTA TRANSFERENCIA
        d4 = "" 'grau;
        d5 = "" 'conta_debito;1.1.2.1.2.01.0001
        d6 = "" 'conta_impressao_debito;1121201010001
        d7 = "" 'conta_credito;1.1.1.1.1.01.0001
        d8 = "" 'conta_impressao_credito;1111101010001
        d9 = "" 'descricao_transferencia;TRANSFERENCIA PARA ATIVIDADE
        somaConta = ""
        soma = ""

        Dim linhas() As String
        Dim campos() As String
        Dim campos_asoma() As String
        Dim rs As New ADODB.Recordset
        Dim wc As New System.Net.WebClient
        Try
            linhas = Split(wc.DownloadString(strWebServicesPath & "ws_ctb_transf_atividade.php"), "|")
            campos_asoma = Split(wc.DownloadString(strWebServicesPath & "ws_ctb_transf_atv_soma.php"), "|")
            If (linhas.Length > 0) Then
                ' A response is expected to end with '|', so the empty element after it is
                ' dropped. An empty response splits into one element and becomes an empty array.
                ReDim Preserve linhas(linhas.Length - 2)
            End If
            If (campos_asoma.Length > 0) Then
                ReDim Preserve campos_asoma(campos_asoma.Length - 2)
            End If
            ' With no records nothing is deleted or inserted. Otherwise both tables are cleared
            ' before any record is processed, and an exception later in the loop is caught below
            ' without restoring the deleted rows.
            If linhas.Length = 0 Then

            Else
                'Limpar a tabela de Transferencia para Atividades
                classMySQL.Executar("delete from `" & strBD_PlanoContas & "`.transferencia_atividade" & IIf(Not blnPlanoUnico, " where id_empresa=" & intIdEmpresa, ""), True, True)

                'Limpar a tabela de Transferencia para Atividades Soma
                classMySQL.Executar("delete from `" & strBD_PlanoContas & "`.transferencia_atv_soma" & IIf(Not blnPlanoUnico, " where id_empresa=" & intIdEmpresa, ""), True, True)

                For cont_grau = 0 To linhas.Length - 1
                    ' Each transfer record needs at least nine fields; fewer makes campos(n)
                    ' throw, which ends the whole update through the Catch.
                    campos = Split(linhas(cont_grau), ";")
                    d1 = campos(0) 'id_conta;1.1.2.0.4.01.0001
                    d2 = UCase(campos(1)).Trim 'conta_impressao;1121004010001
                    d3 = UCase(campos(2)).Trim 'descricao;NOME DA CONTA TRANSFERENCIA
                    d4 = UCase(campos(3)).Trim 'grau;
                    d5 = UCase(campos(4)).Trim 'conta_debito;1.1.2.1.2.01.0001
                    d6 = UCase(campos(5)).Trim 'conta_impressao_debito;1121201010001
                    d7 = UCase(campos(6)).Trim 'conta_credito;1.1.1.1.1.01.0001
                    d8 = UCase(campos(7)).Trim 'conta_impressao_credito;1111101010001
                    d9 = UCase(campos(8)).Trim 'descricao_transferencia;TRANSFERENCIA PARA ATIVIDADE

                    '-- Carrega conta vinda do web-server caso não exista, pois, caso antes do servidor esteja atualizado ele não incluirá.
                    strSQL = "select id from `" & strBD_PlanoContas & "`.plano_contas where conta_impressao='" & EscaparSQL(d2) & "'"
                    ' Despite its name, erro holds the success flag of Consultar or Executar: True
                    ' means the statement ran.
                    erro = classMySQL.Consultar(strSQL, rs, True, True)
                    If erro Then
                        If rs.RecordCount <= 0 Then
                            strSQL = "insert into `" & strBD_PlanoContas & "`.plano_contas set "
                            strSQL = strSQL & "conta='" & EscaparSQL(d1) & "',"
                            strSQL = strSQL & "conta_impressao='" & EscaparSQL(d2) & "',"
                            strSQL = strSQL & "descricao='" & EscaparSQL(d3) & "',"
                            ' Grade 7 makes an analytic ('A') account and any other grade a
                            ' synthetic ('S') one. d4 must be numeric, because both this
                            ' comparison and CInt convert it.
                            strSQL = strSQL & "tipo='" & IIf(d4 = 7, "A", "S") & "',"
                            strSQL = strSQL & "grau=" & CInt(d4) & ","
                            strSQL = strSQL & "regulatoria=1,"
                            strSQL = strSQL & "ativo=1,"
                            strSQL = strSQL & "id_usuario=" & classPrincipal.usuario.id & ","
                            strSQL = strSQL & "data_hora_usuario='" & Format(classPrincipal.GetDataHoraMySQL(), "yyyy-MM-dd HH:mm:ss") & "'"
                            If Not blnPlanoUnico Then strSQL = strSQL & ",id_empresa=" & intIdEmpresa

                            erro = classMySQL.Executar(strSQL, True, True)
                        End If
                        rs.Close()
                    End If

                    ' The account is read back, possibly just after being inserted, so the stored
                    ' id, conta and descricao go into the transfer row rather than the downloaded
                    ' text.
                    strSQL = "select id, conta,conta_impressao, descricao from `" & strBD_PlanoContas & "`.plano_contas where conta_impressao='" & EscaparSQL(d2) & "'"
                    erro = classMySQL.Consultar(strSQL, rs, True, True)
                    If erro Then
                        If rs.RecordCount > 0 Then
                            strSQL = "insert into `" & strBD_PlanoContas & "`.transferencia_atividade set "
                            strSQL = strSQL & "id_conta=" & rs.Fields("id").Value & ","
                            strSQL = strSQL & "conta='" & EscaparSQL(rs.Fields("conta").Value.ToString) & "',"
                            strSQL = strSQL & "conta_impressao='" & EscaparSQL(rs.Fields("conta_impressao").Value.ToString) & "',"
                            strSQL = strSQL & "descricao='" & EscaparSQL(rs.Fields("descricao").Value.ToString) & "',"
                            strSQL = strSQL & "grau=" & getGrauConta(rs.Fields("conta_impressao").Value.ToString) & ","

                            ' IIf(Not blnPlanoUnico, True, False) passes just Not blnPlanoUnico.
                            ' getIDConta adds the company filter only for grau-7 accounts and only
                            ' when the plan is not shared.
                            id_vt = getIDConta(d5, IIf(Not blnPlanoUnico, True, False))
                            If id_vt = 0 Then
                                ' A missing debit or credit account is created as a grau-7 account
                                ' described as 'Transferência para Atividades'. If that insert
                                ' fails, the stored id is 0.
                                id_vt = IncluirContaNovo(d5, "Transferência para Atividades")
                            End If

                            strSQL = strSQL & "id_conta_debito=" & id_vt & ","

                            strSQL = strSQL & "conta_debito='" & EscaparSQL(d5) & "',"
                            strSQL = strSQL & "conta_impressao_debito='" & EscaparSQL(d6) & "',"

                            id_atv = getIDConta(d7, IIf(Not blnPlanoUnico, True, False))
                            If id_atv = 0 Then
                                id_atv = IncluirContaNovo(d7, "Transferência para Atividades")
                            End If

                            strSQL = strSQL & "id_conta_credito=" & id_atv & ","

                            strSQL = strSQL & "conta_credito='" & EscaparSQL(d7) & "',"
                            strSQL = strSQL & "conta_impressao_credito='" & EscaparSQL(d8) & "',"
                            strSQL = strSQL & "descricao_transferencia='" & EscaparSQL(d9) & "'"
                            If Not blnPlanoUnico Then strSQL = strSQL & ", id_empresa=" & intIdEmpresa

                            If classMySQL.Executar(strSQL, True, True) Then

                            End If
                        End If
                        rs.Close()
                    End If
                    Application.DoEvents()
                Next

                For cont_grau = 0 To campos_asoma.Length - 1
                    campos = Split(campos_asoma(cont_grau), ";")
                    d1 = UCase(campos(0)).Trim 'conta;if gerencia;1.2.1.0.1.XX.XXXX then 1.2.1.0.1.1
                    d2 = UCase(campos(1)).Trim 'conta_impressao;1211011
                    strSQL = "insert into `" & strBD_PlanoContas & "`.transferencia_atv_soma set "
                    ' The administrative account is padded to the full new-model mask with
                    ' CompletaContaComZero before its id is looked up, and an unmatched account
                    ' stores id 0.
                    strSQL = strSQL & "id_conta_adm=" & getIDConta(CompletaContaComZero(d1, "N"), True) & ","
                    strSQL = strSQL & "conta_adm='" & EscaparSQL(d1) & "',"
                    strSQL = strSQL & "conta_lancto='" & EscaparSQL(d2) & "'"
                    If Not blnPlanoUnico Then strSQL = strSQL & ", id_empresa=" & intIdEmpresa
                    erro = classMySQL.Executar(strSQL, True, True)
                Next

                MsgBox("Atualização de Def. de Transferência p/ Atividades concluída.", MsgBoxStyle.Information, "Atenção")

            End If
        Catch ex As System.Exception
            MsgBox("Ocorreu um erro ao atualizar os dados de `Transferência para Atividades`!" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Reloads plano_contas_referencial from the web service list, whose records are separated by
    ''' '|' and carry five ';' fields. With a shared plan the table is dropped and recreated;
    ''' otherwise only this company's rows are deleted before the inserts.
    ''' </summary>
    Public Sub UpdatePlanoContasReferencial()
        Dim strSQL As String = ""
        Dim erro As Boolean
        Dim cont_grau, linha As Integer
        Dim id_ref As Double = 0
        Dim d1, d2, d3, d4, d5 As String

        d1 = "" 'id
        d2 = "" 'descricao
        d3 = "" 'somatorio
        d4 = "" 'tipo
        d5 = "" 'calculo

        Dim linhas() As String
        Dim campos() As String
        Dim rs As New ADODB.Recordset
        Dim wc As New System.Net.WebClient
        Try
            ' The download happens before any drop or delete, so a network failure reaches the
            ' Catch with the table untouched.
            linhas = Split(wc.DownloadString(strWebServicesPath & "ws_ctb_plano_contas_referencial.php"), "|")
            If (linhas.Length > 0) Then
                ReDim Preserve linhas(linhas.Length - 2)
            End If
            'Excluir Tabela de Plano de Contas Referencial
            If blnPlanoUnico Then erro = classMySQL.Executar("drop table if exists `" & strBD_PlanoContas & "`.`plano_contas_referencial`", True, True)

            'Criar Tabela de Plano de Contas Referencial
            erro = classMySQL.Executar("CREATE TABLE IF NOT EXISTS " & _
                                       "`" & strBD_PlanoContas & "`.`plano_contas_referencial` (" & _
                                       "`id` varchar(10) DEFAULT NULL," & _
                                       "`descricao` varchar(200) DEFAULT NULL," & _
                                       "`somatorio` char(1) DEFAULT 'N'," & _
                                       "`tipo` char(4) DEFAULT NULL," & _
                                       "`calculo` text," & _
                                       "`id_empresa` int(11) DEFAULT '0'," & _
                                       "KEY `kid` (`id`)" & _
                                       ") ENGINE=InnoDB DEFAULT CHARSET=latin1", True, True)

            ' With a shared plan the table was just recreated empty, so this delete only matters
            ' for per-company rows.
            erro = classMySQL.Executar("delete from `" & strBD_PlanoContas & "`.plano_contas_referencial" & IIf(Not blnPlanoUnico, " where id_empresa=" & intIdEmpresa, ""), True, True)
            'Atualizar sempre o plano de contas referencial
            For cont_grau = 0 To linhas.Length - 1
                campos = Split(linhas(cont_grau), ";")
                d1 = campos(0) 'id
                d2 = UCase(campos(1)).Trim 'descricao
                d3 = UCase(campos(2)).Trim 'somatorio
                d4 = UCase(campos(3)).Trim 'tipo
                d5 = UCase(campos(4)).Trim 'calculo

                strSQL = "insert into `" & strBD_PlanoContas & "`.plano_contas_referencial set "
                strSQL = strSQL & "id='" & EscaparSQL(d1) & "',"
                strSQL = strSQL & "descricao='" & EscaparSQL(d2) & "',"
                strSQL = strSQL & "somatorio='" & EscaparSQL(d3) & "',"
                strSQL = strSQL & "tipo='" & EscaparSQL(d4) & "',"
                strSQL = strSQL & "calculo='" & EscaparSQL(d5) & "'"
                If Not blnPlanoUnico Then strSQL = strSQL & ",id_empresa=" & intIdEmpresa
                ' Insert results are assigned to erro but not checked, so the completion message
                ' appears even if some rows were rejected.
                erro = classMySQL.Executar(strSQL, True, True)
                Application.DoEvents()
            Next
            MsgBox("Atualização de Def. de Plano de Contas Referencial concluída.", MsgBoxStyle.Information, "Atenção")
        Catch ex As System.Exception
            MsgBox("Ocorreu um erro ao atualizar os dados de `Plano de Contas Referencial`!" & vbCrLf & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Creates a grau-7 account flagged regulatoria, societaria, ativo and conta_empresa, with
    ''' conta_impressao derived by RemoveZeroConta and stamped with the current user and the
    ''' server's date and time. Returns the new id from GetLastInsertID, or 0 when the insert fails.
    ''' </summary>
    Public Function IncluirContaNovo(ByVal conta As String, ByVal descricao As String) As Double
        Dim conta_impressao As String = RemoveZeroConta(conta)
        Dim strSQL As String = ""
        'incluir conta
        strSQL = "insert into `" & strBD_PlanoContas & "`.plano_contas set "
        strSQL = strSQL & "id_pc_antigo=0,"
        strSQL = strSQL & "conta='" & EscaparSQL(conta) & "',"
        strSQL = strSQL & "conta_impressao='" & EscaparSQL(conta_impressao) & "',"
        strSQL = strSQL & "descricao='" & EscaparSQL(descricao) & "',"
        strSQL = strSQL & "grau=7,"
        strSQL = strSQL & "tipo='S',"
        strSQL = strSQL & "regulatoria=1,"
        strSQL = strSQL & "societaria=1,"
        strSQL = strSQL & "ativo=1,"
        strSQL = strSQL & "conta_empresa=1,"
        strSQL = strSQL & "id_usuario=" & classPrincipal.usuario.id & ","
        strSQL = strSQL & "data_hora_usuario='" & Format(classPrincipal.GetDataHoraMySQL(), "yyyy-MM-dd HH:mm:ss") & "'"
        If Not blnPlanoUnico Then strSQL = strSQL & ",id_empresa=" & intIdEmpresa

        If classMySQL.Executar(strSQL, True, True) Then
            Return GetLastInsertID("`" & strBD_PlanoContas & "`.plano_contas")
        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Builds the trial-balance table bmp_ plus the lower-cased type (bmp_r for 'R') for one
    ''' period. It first writes one grau-7 row per account that had a nonzero closing balance last
    ''' month or any movement this month, then adds aggregate rows for selected prefix lengths of
    ''' conta_formatada. A month part of 13 is read as December, and with mes13 the rows are written
    ''' under the year followed by 13.
    ''' </summary>
    Public Sub ProcessarBalancete(ByVal pTipo As String, ByVal anomes As Double, ByRef pgb As ToolStripProgressBar, Optional ByVal mes13 As Boolean = False)
        Dim dt_last_day_ano_mes As Date = CDate("01/" & IIf(Right(anomes, 2) = "13", "12", Right(anomes, 2)) & "/" & Left(anomes, 4))
        ' The previous period is the month before the first day, so for month 13 it is November,
        ' the same as for December.
        Dim ano_mes_ant As Double = Format(dt_last_day_ano_mes.AddDays(-1), "yyyyMM")
        Dim tmpTable As String = "bmp_" & LCase(pTipo)
        Dim fields, clausula As String
        Dim idContaResultadoIF As String = ""
        Dim contaResultadoIF As String = ""
        Dim tamanho_masc As String = GetConfig("sistema.tamanho.conta", 0, "", "")
        Dim dt_last_day, dt_first_day As Date

        dt_first_day = New Date(Left(anomes, 4), IIf(Right(anomes, 2) = "13", "12", Right(anomes, 2)), 1)
        dt_last_day = dt_first_day.AddMonths(1).AddDays(-1)

        ' With a 17-character account size, prefix lengths 17 and 15 are excluded below; otherwise
        ' 16 and 1515 are excluded, and since the loop stops at 17 only 16 has any effect.
        If CDbl(tamanho_masc) = 17 Then
            idContaResultadoIF = 17
            contaResultadoIF = 15
        Else
            idContaResultadoIF = 16
            contaResultadoIF = 1515
        End If

        '--- Monta Clausula
        clausula = ""
        Select Case pTipo
            Case "R"
                clausula = "c.tipo='R'"
            Case "S"
                clausula = "(c.tipo='R' or c.tipo='S')"
            Case "F"
                clausula = "(c.tipo='R' or c.tipo='S' or c.tipo='F')"
            Case "2"
                clausula = "(c.tipo='R' or c.tipo='S' or c.tipo='2')"
        End Select
        '--- Monta Query
        fields = "SELECT `id_conta`, `conta_formatada` "
        ' The UNION removes duplicates, so an account with both an opening balance and movement is
        ' processed once. The balance half filters on saldo.tipo, the movement half on the
        ' journal's type clause.
        fields = fields & "FROM `saldo` "
        fields = fields & "WHERE `anomes` = " & ano_mes_ant & " "
        fields = fields & "AND `tipo` = '" & pTipo & "' "
        fields = fields & "AND `saldo_atual` <> 0 "
        fields = fields & "UNION "
        fields = fields & "SELECT `id_conta`, `conta_formatada` "
        fields = fields & "FROM `diario_det` `d`, `diario` `c` "
        fields = fields & "WHERE `c`.`data` BETWEEN '" & Format(dt_first_day, "yyyy-MM-dd") & "' AND '" & Format(dt_last_day, "yyyy-MM-dd") & "' "
        fields = fields & "AND `c`.`id` = `d`.`id_diario` "
        fields = fields & "AND " & clausula & " "
        fields = fields & "ORDER BY conta_formatada"

        Dim rs As New ADODB.Recordset
        Dim debito, credito As Double
        debito = 0
        credito = 0
        '---
        If mes13 Then
            ' The target period is cleared first so the run can be repeated.
            classMySQL.Executar("delete from " & tmpTable & " where anomes=" & CStr(Left(anomes, 4)) & "13", True, True)
        Else
            classMySQL.Executar("delete from " & tmpTable & " where anomes=" & CStr(anomes), True, True)
        End If
        '---
        If classMySQL.Consultar(fields, rs, True, True) Then
            If rs.RecordCount > 0 Then
                pgb.Minimum = 0
                pgb.Value = pgb.Minimum
                pgb.Maximum = rs.RecordCount
                ' For each account, GetDebitoCredito fills debito and credito through ByRef with
                ' the month's totals under the same type clause, excluding id_origem 996 when
                ' mes13 is set.
                Do While Not rs.EOF
                    '---
                    GetDebitoCredito(rs.Fields("id_conta").Value, debito, credito, clausula, anomes, mes13)
                    '---
                    fields = "insert into " & tmpTable & " set "
                    If mes13 Then
                        fields = fields & "anomes=" & Left(anomes, 4) & "13,"
                    Else
                        fields = fields & "anomes=" & CStr(anomes) & ","
                    End If
                    fields = fields & "id_conta=" & rs.Fields("id_conta").Value & ","
                    fields = fields & "conta_formatada='" & rs.Fields("conta_formatada").Value & "',"
                    fields = fields & "conta_impressao='" & rs.Fields("conta_formatada").Value & "',"
                    fields = fields & "descricao_conta=(select descricao from " & strBD_PlanoContas & ".plano_contas where id=" & rs.Fields("id_conta").Value & "),"
                    fields = fields & "grau=7,"
                    fields = fields & "tipo_conta=(select tipo from " & strBD_PlanoContas & ".plano_contas where id=" & rs.Fields("id_conta").Value & "),"
                    ' saldo_anterior comes from a subquery, and accounts without a row last month
                    ' start from 0.
                    fields = fields & "saldo_anterior=COALESCE((select saldo_atual from saldo where anomes=" & ano_mes_ant & " and tipo='" & pTipo & "' and id_conta=" & rs.Fields("id_conta").Value & "),0),"
                    fields = fields & "debito=" & SetDoubleMySQL(debito) & ","
                    fields = fields & "credito=" & SetDoubleMySQL(credito) & ","
                    ' MySQL evaluates INSERT ... SET expressions in order, so saldo_atual uses the
                    ' saldo_anterior, debito and credito assigned earlier in this same statement.
                    fields = fields & "saldo_atual=((saldo_anterior+debito)-credito)"
                    '---
                    classMySQL.Executar(fields, True, True)
                    pgb.Value += 1
                    rs.MoveNext()
                Loop
            End If
            rs.Close()
        End If

        '--- Grava Dados do Balancete
        Dim id_conta As Double
        Dim descricao_conta As String
        Dim grau As Integer
        Dim conta_formatada, tipo_conta As String
        Dim verifica As Boolean
        '---
        id_conta = 0
        descricao_conta = ""
        grau = 0
        conta_formatada = ""
        tipo_conta = ""
        '---
        verifica = True
        ' For each prefix length i from 1 to 17, the period's rows in the table are summed per
        ' LEFT(conta_formatada, i), with COALESCE turning empty sums into 0.
        For i As Integer = 1 To 17
            fields = "SELECT "
            fields = fields & "LEFT(conta_formatada, " & i & ") conta,"
            fields = fields & "COALESCE(SUM(saldo_anterior),0) saldo_anterior,"
            fields = fields & "COALESCE(SUM(debito),0) debito,"
            fields = fields & "COALESCE(SUM(credito),0) credito,"
            fields = fields & "COALESCE(SUM(saldo_atual),0) saldo_atual "
            fields = fields & "FROM "
            fields = fields & tmpTable & " "
            fields = fields & "WHERE "
            If mes13 Then
                fields = fields & "anomes=" & Left(anomes, 4) & "13 "
            Else
                fields = fields & "anomes=" & CStr(anomes) & " "
            End If
            fields = fields & "GROUP BY LEFT(conta_formatada, " & i & ");"
            '---
            If classMySQL.Consultar(fields, rs, True, True) Then
                If rs.RecordCount > 0 Then
                    pgb.Value = 0
                    pgb.Minimum = 0
                    pgb.Maximum = rs.RecordCount
                    Do While Not rs.EOF
                        ' Only prefix lengths 1, 2, 4, 6, 9, 12, 15, 16 and 17 pass this test,
                        ' minus the two lengths chosen above from sistema.tamanho.conta.
                        If i <> 3 And i <> 5 And i <> 7 And i <> 8 And i <> 10 And i <> 11 And i <> 14 And i <> 13 And i <> contaResultadoIF And i <> idContaResultadoIF Then
                            '---
                            verifica = True
                            ' A prefix longer than 4 characters is skipped when it ends in '0'
                            ' preceded by '0' or '.'. Up to 4 characters, any prefix ending in '0'
                            ' is skipped unless it equals 1220.
                            If i > 4 Then
                                If Right(CStr(rs.Fields("conta").Value), 1) = "0" Then
                                    If Mid(CStr(rs.Fields("conta").Value), i - 1, 1) = "0" Or Mid(CStr(rs.Fields("conta").Value), i - 1, 1) = "." Then
                                        verifica = False
                                    End If
                                End If
                            Else
                                If rs.Fields("conta").Value <> 1220 Then
                                    If Right(CStr(rs.Fields("conta").Value), 1) = "0" Then
                                        verifica = False
                                    End If
                                End If
                            End If
                            If verifica = True Then
                                ' getDadosConta resolves the prefix as a conta_impressao. An
                                ' unknown prefix still gets a row, described as '<CONTA NÃO
                                ' CADASTRADA>', with its grade and format derived from the text
                                ' itself.
                                If rs.Fields("conta").Value <> "" Then
                                    '---
                                    getDadosConta(CStr(rs.Fields("conta").Value), id_conta, descricao_conta, grau, conta_formatada, tipo_conta)
                                    '---
                                    fields = "insert into " & tmpTable & " set "
                                    If mes13 Then
                                        fields = fields & "anomes=" & Left(anomes, 4) & "13,"
                                    Else
                                        fields = fields & "anomes=" & CStr(anomes) & ","
                                    End If
                                    fields = fields & "id_conta=" & SetDoubleMySQL(id_conta) & ","
                                    fields = fields & "conta_formatada='" & conta_formatada & "',"
                                    fields = fields & "conta_impressao='" & rs.Fields("conta").Value & "',"
                                    fields = fields & "descricao_conta='" & EscaparSQL(descricao_conta) & "',"
                                    fields = fields & "grau=" & SetDoubleMySQL(grau) & ","
                                    fields = fields & "tipo_conta='" & tipo_conta & "',"
                                    fields = fields & "saldo_anterior=" & SetDoubleMySQL(rs.Fields("saldo_anterior").Value) & ","
                                    fields = fields & "debito=" & SetDoubleMySQL(rs.Fields("debito").Value) & ","
                                    fields = fields & "credito=" & SetDoubleMySQL(rs.Fields("credito").Value) & ","
                                    fields = fields & "saldo_atual=" & SetDoubleMySQL(rs.Fields("saldo_atual").Value)
                                    classMySQL.Executar(fields, True, True)
                                End If
                            End If
                            '---
                        End If
                        pgb.Value += 1
                        rs.MoveNext()
                    Loop
                End If
                rs.Close()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Busca Dados da Conta
    ''' </summary>
    ''' <param name="conta">Conta Impressao de Busca</param>
    ''' <param name="id">Id da Conta Encontrada</param>
    ''' <param name="descricao">Descrição da Conta Encontrada</param>
    ''' <param name="grau">Grau da Conta Encontrada</param>
    ''' <param name="conta_formatada">Conta Formatada Encontrada</param>
    ''' <param name="tipo_conta">Tipo da Conta Encontrada</param>
    Public Sub getDadosConta(ByVal conta As String, ByRef id As Double, ByRef descricao As String, ByRef grau As String, ByRef conta_formatada As String, ByRef tipo_conta As String)
        ' The outputs start from defaults, so a miss leaves id 0 and the placeholder description.
        ' Missing values are then derived: the grade from the segment count, the format by padding
        ' with the new-model mask, and the type as 'A' for grau 7 and 'S' otherwise.
        Dim strSQL As String = "select id,descricao,grau,conta,tipo from " & strBD_PlanoContas & ".plano_contas where conta_impressao='" & EscaparSQL(conta) & "'"
        Dim rs As New ADODB.Recordset
        '---
        id = 0
        descricao = "<CONTA NÃO CADASTRADA>"
        grau = 0
        conta_formatada = ""
        tipo_conta = ""
        '---
        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                id = rs.Fields("id").Value
                descricao = rs.Fields("descricao").Value.ToString
                grau = rs.Fields("grau").Value
                conta_formatada = rs.Fields("conta").Value.ToString
                tipo_conta = rs.Fields("tipo").Value.ToString
            End If
            rs.Close()
        End If
        '---
        If grau = 0 Then
            grau = getGrauConta(conta)
        End If
        '---
        If conta_formatada = "" Then
            conta_formatada = CompletaContaComZero(conta, "N")
        End If
        '---
        If tipo_conta = "" Then
            If grau = 7 Then
                tipo_conta = "A"
            Else
                tipo_conta = "S"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns through debito and credito the month's totals of the account's diario_det rows,
    ''' split by deb_cred. tipo is a ready-made SQL condition on alias c, not a type letter. Any
    ''' deb_cred other than 'D' counts as credit, and both outputs are zeroed first so a side
    ''' without rows returns 0.
    ''' </summary>
    Public Sub GetDebitoCredito(ByVal id_conta As Double, ByRef debito As Double, ByRef credito As Double, ByVal tipo As String, ByVal anomes As Double, Optional ByVal mes13 As Boolean = False)
        Dim strSQL As String = ""
        Dim rs As New ADODB.Recordset
        Dim dt_last_day_ano_mes As Date = New Date(Left(anomes, 4), IIf(Right(anomes, 2) = "13", "12", Right(anomes, 2)), 1)
        Dim dt_last_day, dt_first_day As Date

        dt_first_day = dt_last_day_ano_mes
        dt_last_day = dt_first_day.AddMonths(1).AddDays(-1)

        debito = 0
        credito = 0
        strSQL = "SELECT d.deb_cred, SUM(d.valor) AS valor"
        strSQL = strSQL & " FROM diario_det AS d"
        strSQL = strSQL & " INNER JOIN diario AS c ON d.id_diario = c.id"
        strSQL = strSQL & " WHERE d.id_conta = " & id_conta
        strSQL = strSQL & " AND c.`data` BETWEEN '" & Format(dt_first_day, "yyyy-MM-dd") & "' and '" & Format(dt_last_day, "yyyy-MM-dd") & "'"
        ' A month part of 13 has already been mapped to December above; with mes13, journal rows
        ' whose id_origem is 996 are left out.
        strSQL = strSQL & " AND " & tipo & IIf(mes13, " AND `c`.`id_origem` <> 996 ", "")
        strSQL = strSQL & " GROUP BY d.`deb_cred` "
        If classMySQL.Consultar(strSQL, rs, True, True) Then
            If rs.RecordCount > 0 Then
                Do While Not rs.EOF
                    If rs.Fields("deb_cred").Value = "D" Then
                        debito = rs.Fields("valor").Value
                    Else
                        credito = rs.Fields("valor").Value
                    End If
                    rs.MoveNext()
                Loop
            End If
            rs.Close()
        End If
    End Sub

    ''' <summary>
    ''' Recomputes saldo for one period and type directly from the journal. Last month's nonzero
    ''' closing balances are copied into tmp_saldo before the period is deleted. Every account with
    ''' such a balance, or with journal rows in this anomes, then gets one new saldo row with that
    ''' opening balance plus the month's debit and credit from GetDebitoCredito.
    ''' </summary>
    Public Sub ProcessarSaldoFechamento(ByVal pTipo As String, ByVal anomes As Double, ByRef pgb As ToolStripProgressBar, Optional ByVal mes13 As Boolean = False)
        Dim dt_last_day_ano_mes As Date = CDate("01/" & Right(anomes, 2) & "/" & Left(anomes, 4))
        Dim ano_mes_ant As Double = Format(dt_last_day_ano_mes.AddDays(-1), "yyyyMM")
        Dim tmpTable As String = "bmp_" & LCase(pTipo)
        Dim clausula, sql As String
        '---
        clausula = ""
        Select Case pTipo
            Case "R"
                clausula = "c.tipo='R'"
            Case "S"
                clausula = "(c.tipo='R' or c.tipo='S')"
            Case "F"
                clausula = "(c.tipo='R' or c.tipo='S' or c.tipo='F')"
            Case "2"
                clausula = "(c.tipo='R' or c.tipo='S' or c.tipo='2')"
        End Select
        '---
        Dim rs As New ADODB.Recordset
        Dim debito, credito As Double
        debito = 0
        credito = 0
        '--- Grava Saldo Inicial -------
        sql = "delete from tmp_saldo"
        ' tmp_saldo is emptied entirely, so two runs sharing the table must not overlap.
        classMySQL.Executar(sql, True, True)

        sql = "INSERT INTO tmp_saldo (id_conta,saldo_atual,tipo) "
        sql = sql & "(SELECT id_conta,saldo_atual,'" & pTipo & "' from saldo where anomes=" & ano_mes_ant & " and tipo='" & pTipo & "' and saldo_atual<>0)"
        classMySQL.Executar(sql, True, True)
        'processar movimento mensal

        If Not mes13 Then
            classMySQL.Executar("delete from saldo where anomes=" & anomes & " and tipo='" & pTipo & "'", True, True)
        Else
            classMySQL.Executar("delete from saldo where anomes=" & Left(anomes, 4) & "13 and tipo='" & pTipo & "'", True, True)
        End If

        sql = "SELECT id_conta,conta_formatada FROM saldo WHERE anomes=" & ano_mes_ant & " AND tipo='" & pTipo & "' AND saldo_atual<>0"
        sql = sql & " union "
        ' Unlike ProcessarBalancete, the accounts with movement are chosen here by the journal's
        ' anomes column, while their amounts still come from GetDebitoCredito's date range.
        sql = sql & "SELECT id_conta,conta_formatada FROM diario_det d,diario c WHERE c.anomes=" & anomes & " AND c.id=d.`id_diario` AND " & clausula
        '-
        If classMySQL.Consultar(sql, rs, True, True) Then
            If rs.RecordCount > 0 Then
                pgb.Minimum = 0
                pgb.Value = pgb.Minimum
                pgb.Maximum = rs.RecordCount
                Do While Not rs.EOF
                    '---
                    GetDebitoCredito(rs.Fields("id_conta").Value, debito, credito, clausula, anomes, mes13)
                    '---
                    sql = "insert into saldo set "
                    If mes13 Then
                        sql = sql & "anomes=" & Left(anomes, 4) & "13,"
                    Else
                        sql = sql & "anomes=" & anomes & ","
                    End If
                    sql = sql & "id_conta=" & rs.Fields("id_conta").Value & ","
                    sql = sql & "conta_formatada='" & rs.Fields("conta_formatada").Value & "',"
                    sql = sql & "conta_impressao='" & rs.Fields("conta_formatada").Value & "',"
                    sql = sql & "saldo_anterior=COALESCE((select `saldo_atual` from `tmp_saldo` where id_conta=" & rs.Fields("id_conta").Value & " and tipo='" & pTipo & "'),0),"
                    sql = sql & "debito=" & SetDoubleMySQL(debito) & ","
                    sql = sql & "credito=" & SetDoubleMySQL(credito) & ","
                    ' COALESCE stores 0 if the arithmetic yields NULL.
                    sql = sql & "saldo_atual=COALESCE(((saldo_anterior+debito)-credito),0),"
                    sql = sql & "tipo='" & pTipo & "'"

                    classMySQL.Executar(sql, True, True)

                    pgb.Value += 1
                    rs.MoveNext()

                Loop
            End If
            rs.Close()
        End If

    End Sub

    ''' <summary>
    ''' Formata Valor para Formato Aceito pelo MySql (999999999.99)
    ''' </summary>
    ''' <param name="valor">Valor String em Formato Decimal Brasileiro. Ex.: 1.000,20</param>
    ''' <returns>9999999999.99 (Em String)</returns>
    Public Function SetDoubleMySQL(ByVal valor As String) As String
        ' Removes every '.' and then turns ',' into '.', so '1.000,20' becomes '1000.20'. Numbers
        ' passed in are converted to text using the current culture, so the result is a valid
        ' literal only when that culture writes the decimal separator as a comma; with a dot,
        ' 1000.5 would become 10005.
        Try
            SetDoubleMySQL = Replace(Replace(valor, ".", ""), ",", ".")
        Catch ex As Exception
            MsgBox("Erro de conversão para numérico: " & valor, MsgBoxStyle.Exclamation, "Erro")
            SetDoubleMySQL = "0"
        End Try
    End Function

    Public Function CampoExiste(ByVal tabela As String, ByVal campo As String) As Boolean
        Dim rs As New ADODB.Recordset
        ' SHOW COLUMNS ... LIKE inserts the table name as is and treats '_' and '%' in the column
        ' name as wildcards. The function returns True when at least one row comes back.
        Dim sql As String = String.Format("SHOW COLUMNS FROM {0} LIKE '{1}'", tabela, EscaparSQL(campo))
        Call classMySQL.Consultar(sql, rs, True, True)
        Dim ret As Boolean = rs IsNot Nothing AndAlso Not rs.EOF
        If rs IsNot Nothing Then rs.Close()
        Return ret
    End Function

End Module
