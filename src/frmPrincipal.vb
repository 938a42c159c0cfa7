Imports AutoUpdate.modPrincipal
Imports AutoUpdate.modUpdate
Imports Modulos.classMySQL
Imports Modulos.classPrincipal

''' <summary>
''' Main window of the accounting application. Load runs a fixed startup sequence: close the login
''' form, apply menu permissions, ask for the regional, check the database version, read the open
''' month and flags, update both databases, start the update check, take the optional daily dumps
''' and refresh the stored menu structure when the executable version has grown. Every menu and
''' toolbar handler opens a child form owned by this window.
''' </summary>
Public Class frmPrincipal

    ''' <summary>
    ''' Company logo drawn in the bottom-left corner by the Paint handler. If it is Nothing, the
    ''' draw call fails and On Error Resume Next skips it.
    ''' </summary>
    Public logoEmpresa As Image

    ''' <summary>
    ''' Returns 2 when information_schema lists at least one of the four bmp tables in
    ''' strBancoDados, and 1 otherwise. It also returns 1 when the clock is not past the cutoff in
    ''' the condition below or the query fails. Both callers treat any result other than 2 as
    ''' incompatible and end the process.
    ''' </summary>
    Public Function GetDatabaseVersion() As Integer
        ' Retorna 1 para definir a versão 1.0 (fev/2015 e antes) 2 para definir a versão 2.0 (mar/2015 e depois)

        Dim strSql As String = ""
        Dim rs As ADODB.Recordset = New ADODB.Recordset

        ' Before the cutoff the catalog is never queried, so the function falls through to 1.
        If Now > DateSerial(2019, 1, 1) Then
            strSql = "SELECT `TABLE_NAME` "
            strSql &= "FROM `information_schema`.`TABLES` "
            ' Backslashes are doubled first, then single quotes, so the name fits inside a MySQL
            ' string literal. For example, a\b'c becomes a\\b''c.
            strSql &= "WHERE `TABLE_SCHEMA` = '" & Replace(Replace(strBancoDados, "\", "\\"), "'", "''") & "' "
            strSql &= "AND `TABLE_NAME` IN ('bmp_2', 'bmp_f', 'bmp_r', 'bmp_s') "
            If Consultar(strSql, rs, True, True) Then
                ' RecordCount is the number of matching tables. If only bmp_2 exists, the count is
                ' 1 and the result is 2. IIf returns Object, which is converted implicitly to the
                ' Integer return type.
                Return IIf(rs.RecordCount = 0, 1, 2)
            End If
        End If

        ' Reached when the date test is false or Consultar reports failure.
        Return 1

    End Function

    ''' <summary>
    ''' The order of steps matters. intIdSistema must exist before confMenus, the regional must be
    ''' chosen before the version check and config reads, and the open-month dates must be set
    ''' before any child form can be opened.
    ''' </summary>
    Private Sub frmPrincipal_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim sql As String = ""

        ' The timer is stopped so that Tick cannot react to a leftover strAtualizacaoDisponivel
        ' before the update check is started again further down.
        If TimerCheckUpdate.Enabled = True Then TimerCheckUpdate.Enabled = False

        ' Registers the GemBox.Spreadsheet license from the decoded string. Any exception is
        ' swallowed so that a licensing failure does not stop startup.
        Try
            ' Verifica GemBox.Spreadsheet
            GemBox.Spreadsheet.SpreadsheetInfo.SetLicense(Crypt("ÅÔÆÖ­ÆÔ¸×­¶Ò·È­´ÅÂÂ"))
        Catch ex As Exception
        End Try

        ' Closes the default instance of the login form, which is reopened only by the change-user
        ' menu.
        frmLogin.Close()

        ' Looks up the system id from the table prefix plus an underscore. confMenus filters
        ' permission rows by this value, so this call must come before the profile check below.
        intIdSistema = GetIdSistema(strPrefixoTabelas & "_")

        labelNumeroVersao.Text = System.Windows.Forms.Application.ProductVersion

        labelHostname.Text = mySqlHostName
        labelUsername.Text = usuario.nome

        ' A profile of zero or less skips permission filtering, and the menus stay exactly as
        ' designed.
        If usuario.perfil_menus > 0 Then confMenus()

        ' Shown modally, so Load pauses here until the regional dialog closes.
        frmSelecionarRegional.ShowDialog(Me)

        ' The window stays disabled while the version check, log entry and config reads run, and
        ' is re-enabled once the open month is known.
        Me.Enabled = False

        ' SO PODE PASSAR AQUI DEPOIS DO frmSelecionarRegional, JÁ QUE DEPENDE DE strBD_PlanoContas QUE É PREENCHIDO NO frmSelecionarRegional
        If (GetDatabaseVersion() <> 2) Then
            ' On an incompatible database the user sees the message and End stops the process at
            ' once. End does not raise FormClosing, so the connection-closing code at the bottom
            ' of this class does not run on this path.
            MsgBox("A versão do banco de dados não é compatível com o Ctb v2!" & vbCrLf & vbCrLf & _
                   "Entre em contato com o Helpdesk da DraroRix através do e-mail helpdesk@suporte.example e mencione esta mensagem.", vbOKOnly + vbExclamation, Modulos.classPrincipal.strNomeSistema)
            End
        End If

        ' Grava log informando que o usuário entrou no sistema.
        GravaRastreamento("Entrou no sistema.")

        ' The open month is stored in config as a six-character year-then-month text (YYYYMM).
        Dim strAnoMes As String
        Dim varDataAbertoInicial As String

        strAnoMes = GetConfig("ano_mes", Nothing, "", "")
        ' Implicit conversion of the YYYYMM text to the shared open-month value used by other
        ' forms.
        intAnoMesAberto = strAnoMes


        ' The last two characters (month) and the first four (year) are joined as MM/YYYY for the
        ' status label.
        varDataAbertoInicial = Strings.Right(strAnoMes, 2) & "/" & _
                               Strings.Left(strAnoMes, 4)
        labelMesAbertoValor.Text = varDataAbertoInicial

        ' Builds "01/MM/YYYY" and assigns it to a date value. The text-to-date conversion follows
        ' the current culture, so it needs a day-first date format to land on the first day of the
        ' month.
        DataInicialAberto = "01" & "/" & _
                            varDataAbertoInicial

        ' Moving to the first day of the next month and stepping back one day gives the month's
        ' last day. This handles month lengths automatically: starting from the first of a 30-day
        ' month yields the 30th, and leap-year February yields the 29th.
        DataFinalAberto = DataInicialAberto.AddMonths(+1).AddDays(-1)

        ' Only the exact text "S" turns the single-chart flag on. Empty or any other value leaves
        ' it False.
        blnPlanoUnico = IIf(GetConfig("plano_contas.unico", Nothing, "", "") = "S", True, False)
        ' The config value, with False as its default, is converted implicitly to Boolean.
        blnCooperativa = GetConfig("empresa.Cooperativa", False, "", "")

        Me.Enabled = True

        ' Passes the system name to the shared UI library so its own forms use it.
        Apoio.UI.modLocal.strNomeSistema = nomeSistema

        ' Schema updates run only after the version check has passed and the regional database is
        ' known. This form is passed as owner of any progress windows.
        atualizaBancoDeDados(Me)
        atualizaBancoDeDadosPrincipal(Me)

        ' The automatic update check is skipped while a debugger is attached.
        If Not System.Diagnostics.Debugger.IsAttached Then
            ' These shared AutoUpdate fields must be filled before IniciaVerificacao, which reads
            ' them to identify the assembly, system, company and user.
            AutoUpdate.modPrincipal.strAssemblyName = System.Reflection.Assembly.GetEntryAssembly().GetName().Name
            AutoUpdate.modPrincipal.strNomeSistema = nomeSistema
            AutoUpdate.modPrincipal.intIdEmpresa = modLocal.intIdEmpresa
            AutoUpdate.modPrincipal.intIdUsuario = usuario.id

            ' Clearing the status keeps Tick idle until the check writes S, N or E.
            strAtualizacaoDisponivel = ""

            ' bolVerificacaoInicial True makes Tick stay silent when no update exists or the check
            ' fails. Only an available update is announced at startup.
            TimerCheckUpdate.Enabled = True
            bolVerificacaoInicial = True

            IniciaVerificacao("S", TipoUpdate.Startup)
        End If

        ' Or evaluates both sides. User ids 0 and 999 get the maintenance menu; everyone else
        ' loses it.
        If (usuario.id = 0 Or usuario.id = 999) Then
            MenuManutencao.Enabled = True
            MenuManutencao.Visible = True
        Else
            MenuManutencao.Enabled = False
            MenuManutencao.Visible = False

            ' For users other than 0 and 999, the 2014 accounting item is hidden unless the
            ' company id is 302. Users 0 and 999 keep it as designed.
            If Not intIdEmpresa = 302 Then
                Contabilidade2014ToolStripMenuItem.Enabled = False
                Contabilidade2014ToolStripMenuItem.Visible = False
            End If
        End If

        ' When the program was started by the launcher, the manual update check item is hidden.
        If modLocal.launchedByLauncher Then
            VerificarAtualizaçõesToolStripMenuItem.Enabled = False
            VerificarAtualizaçõesToolStripMenuItem.Visible = False
        End If

        ' Backup Diario
        Dim f As String = ""
        ' The daily dump runs only when the config switch is on and the user id is positive, so
        ' user 0 never triggers it.
        If GetConfig("sistema.backup.backupAutomatico", False, "", "") And usuario.id > 0 Then
            ' Verifica a existência da tabela 'backup'
            Dim l As String = ""
            Dim rs As ADODB.Recordset = New ADODB.Recordset
            ' A non-modal wait form covers the table check. It is closed at the folder test below
            ' on both branches.
            Dim f2 As Apoio.UI.frmAguarde = New Apoio.UI.frmAguarde("Aguarde! Verificando back-up diário...")
            f2.Show(Me)
            ' SHOW TABLES with a WHERE on the tables_in_<database> column returns one row when the
            ' backup table exists and none when it does not.
            f = "SHOW TABLES FROM " & strBD_PlanoContas & " WHERE tables_in_" & strBD_PlanoContas & "='backup';"
            ' If this query fails, table creation is skipped but the dump itself still goes ahead.
            If Consultar(f, rs, True, True) = True Then
                If rs.RecordCount <= 0 Then
                    ' The backup table always lives in the chart-of-accounts database. It receives
                    ' the rows for both dumps below, including the one of strBancoDados.
                    f = "CREATE TABLE `" & strBD_PlanoContas & "`.`backup` ("
                    f &= "  `id` int(11) NOT NULL AUTO_INCREMENT,"
                    f &= "  `database` varchar(255) DEFAULT NULL,"
                    f &= "  `data` date DEFAULT NULL,"
                    f &= "  `hora` time DEFAULT NULL,"
                    f &= "  `caminho` varchar(255) DEFAULT NULL,"
                    f &= "  `arquivo` varchar(255) DEFAULT NULL,"
                    f &= "  `arquivo_compactado` varchar(255) DEFAULT NULL,"
                    f &= "  `id_usuario` int(11) DEFAULT NULL,"
                    f &= "  `login_usuario` varchar(255) DEFAULT NULL,"
                    f &= "  `nome_usuario` varchar(255) DEFAULT NULL,"
                    f &= "  PRIMARY KEY (`id`)"
                    ' The AUTO_INCREMENT table option sets the first generated id to 4.
                    f &= ") ENGINE=InnoDB AUTO_INCREMENT=4 DEFAULT CHARSET=latin1"
                    Executar(f, True, True, 0)
                End If
            End If
            Dim pasta As String
            ' An empty or blank path falls back to a backup folder next to the executable.
            pasta = GetConfig("sistema.backup.caminho", Nothing, "", "")
            Dim arquivo As String = ""
            Dim arquivo_compactado As String = ""
            Dim cmd As String = ""
            If Trim(pasta) = "" Then
                pasta = My.Application.Info.DirectoryPath & "\backup"
                ' A failure to create the folder is ignored. The Exists test below then decides,
                ' and if the folder is still missing no dump is taken and only the wait form is
                ' closed.
                Try
                    System.IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\backup")
                Catch ex As Exception

                End Try
            End If

            If System.IO.Directory.Exists(pasta) = True Then
                f2.Close()
                Dim f3 As Apoio.UI.frmAguarde = New Apoio.UI.frmAguarde("Aguarde! Fazendo back-up diário...")
                f3.Show(Me)

                ' Backup tabelas de plano de contas
                If Not BackupExiste(strBD_PlanoContas, Now) = True Then
                    ' The file name is the upper-cased database name with any pipe removed, a
                    ' space and a "yyyyMMdd HHmmss" stamp. A database abc becomes "ABC
                    ' <stamp>.sql". The compressed copy uses the same base with .dds.
                    arquivo = UCase(Replace(strBD_PlanoContas, "|", "")) & " " & Format(Now, "yyyyMMdd HHmmss") & ".sql"
                    arquivo_compactado = UCase(Replace(strBD_PlanoContas, "|", "")) & " " & Format(Now, "yyyyMMdd HHmmss") & ".dds"
                    ' Runs the mysqldump.exe found next to the program. -R includes stored
                    ' routines, --skip-lock-tables avoids locking the tables, and --databases
                    ' writes the CREATE DATABASE header. Chr(34) quotes the host, user, password
                    ' and output path so spaces survive.
                    cmd = Chr(34) & My.Application.Info.DirectoryPath & "\mysqldump.exe" & Chr(34) & " -h " & Chr(34) & mySqlHostName & Chr(34) & " -P " & mySqlPort & " -u " & Chr(34) & mySqlUserName & Chr(34) & " -p" & Chr(34) & mySqlPassWord & Chr(34) & " -R " & strBD_PlanoContas & " --skip-lock-tables --databases " & strBD_PlanoContas & " --result-file=" & Chr(34) & pasta & "\" & arquivo & Chr(34)
                    ' Wait True with timeout -1 blocks Load until the dump process exits, however
                    ' long it takes, and the process window stays hidden.
                    Shell(cmd, AppWinStyle.Hide, True, -1)
                    ' Compresses the .sql dump into the .dds file, with True passed as the third
                    ' argument.
                    CompactarArquivos(pasta & "\" & arquivo, pasta & "\" & arquivo_compactado, True)
                    ' A row is recorded only when the compressed file is larger than 15000 as
                    ' reported by GetFileSize. A smaller or missing file leaves no row.
                    If GetFileSize(pasta & "\" & arquivo_compactado) > 15000 Then
                        sql = "INSERT INTO `" & strBD_PlanoContas & "`.`backup` SET "
                        sql &= "`database` = '" & LCase(strBD_PlanoContas) & "', "
                        sql &= "`data` = '" & Format(Now, "yyyy-MM-dd") & "', "
                        sql &= "`hora` = '" & Format(Now, "HH:mm:ss") & "', "
                        ' Backslashes in the folder are doubled for the SQL literal, so C:\bk is
                        ' stored as C:\bk after MySQL unescapes C:\\bk.
                        sql &= "`caminho` = '" & Replace(pasta, "\", "\\") & "', "
                        sql &= "`arquivo` = '" & arquivo & "', "
                        sql &= "`arquivo_compactado`='" & arquivo_compactado & "',"
                        sql &= "`id_usuario` = " & usuario.id & ", "
                        sql &= "`login_usuario` = '" & Replace(Replace(usuario.login, "\", "\\"), "'", "''") & "', "
                        sql &= "`nome_usuario` = '" & Replace(Replace(usuario.nome, "\", "\\"), "'", "''") & "' "
                        Executar(sql, True, True, 0)
                    End If
                End If

                ' Backup banco NSS
                If Not BackupExiste(strBancoDados, Now) = True Then
                    arquivo = UCase(Replace(strBancoDados, "|", "")) & " " & Format(Now, "yyyyMMdd HHmmss") & ".sql"
                    arquivo_compactado = UCase(Replace(strBancoDados, "|", "")) & " " & Format(Now, "yyyyMMdd HHmmss") & ".dds"
                    cmd = Chr(34) & My.Application.Info.DirectoryPath & "\mysqldump.exe" & Chr(34) & " -h " & Chr(34) & mySqlHostName & Chr(34) & " -P " & mySqlPort & " -u " & Chr(34) & mySqlUserName & Chr(34) & " -p" & Chr(34) & mySqlPassWord & Chr(34) & " -R " & strBancoDados & " --skip-lock-tables --databases " & strBancoDados & " --result-file=" & Chr(34) & pasta & "\" & arquivo & Chr(34)
                    Shell(cmd, AppWinStyle.Hide, True, -1)
                    CompactarArquivos(pasta & "\" & arquivo, pasta & "\" & arquivo_compactado, True)
                    If GetFileSize(pasta & "\" & arquivo_compactado) > 100000 Then
                        sql = "INSERT INTO `" & strBD_PlanoContas & "`.`backup` SET "
                        sql &= "`database` = '" & LCase(strBancoDados) & "', "
                        sql &= "`data` = '" & Format(Now, "yyyy-MM-dd") & "', "
                        sql &= "`hora` = '" & Format(Now, "HH:mm:ss") & "', "
                        sql &= "`caminho` = '" & Replace(pasta, "\", "\\") & "', "
                        sql &= "`arquivo` = '" & arquivo & "', "
                        sql &= "`arquivo_compactado`='" & arquivo_compactado & "',"
                        sql &= "`id_usuario` = '" & usuario.id & "', "
                        sql &= "`login_usuario` = '" & Replace(Replace(usuario.login, "\", "\\"), "'", "''") & "', "
                        sql &= "`nome_usuario` = '" & Replace(Replace(usuario.nome, "\", "\\"), "'", "''") & "' "
                        Executar(sql, True, True, 0)
                    End If
                End If
                f3.Close()
            Else
                f2.Close()
            End If
        End If

        ' Atualiza Estrutura Padrão dos Menus do Sistema.
        Dim novaVersao As String = Application.ProductVersion
        Dim versaoAntiga = GetConfig("sistema.versaoExecutavel", "0.0.0.0", "", "")
        If New Version(novaVersao) > New Version(CStr(versaoAntiga)) Then
            Dim f4 As Apoio.UI.frmAguarde = New Apoio.UI.frmAguarde("Atualizando estrutura padrão dos menus do sistema...")
            f4.Show(Me)
            ' The new version is stored before the menus are written, so the next start skips this
            ' block whatever happens in the call below.
            SetConfig("sistema.versaoExecutavel", "String", novaVersao, "0.0.0.0", "", 0, "", "")
            ' Rewrites the stored menu structure from the live menu strip. Startup passes False;
            ' the manual maintenance item passes True.
            Call Modulos.modPermissaoMenu.GravaMenusSistema(CType(Me.menuPrincipal, MenuStrip), False)
            f4.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reads the permission rows for this system and the user's profile, then applies each row to
    ''' the menu item with the same name. Rows come sorted by id_detalhe, so when two rows name the
    ''' same item, the last one wins.
    ''' </summary>
    Private Sub confMenus()
        Dim strSql As String = ""
        Dim rs As ADODB.Recordset = New ADODB.Recordset

        strSql = "SELECT * "
        strSql &= "FROM `nss`.`permissao_menu_det` "
        strSql &= "WHERE `id_sistema` = " & intIdSistema & " "
        strSql &= "AND `id_permissao` = " & usuario.perfil_menus & " "
        strSql &= "ORDER BY `id_detalhe` "

        If Consultar(strSql, rs, True, True) Then
            Do While Not rs.EOF
                ' Both the item name and the habilitado flag come from the row. The flag is
                ' converted implicitly to Boolean.
                setMenuEnabled(Me.menuPrincipal, rs.Fields("name").Value, rs.Fields("habilitado").Value)

                rs.MoveNext()
            Loop

        End If
    End Sub

    ''' <summary>
    ''' Sets Enabled and Visible together on every item with the given name, at any depth, not just
    ''' the first match. The typed loop variable requires each top-level item to be a
    ''' ToolStripMenuItem, otherwise the cast throws.
    ''' </summary>
    Public Sub setMenuEnabled(ByRef pMenu As MenuStripEx, ByVal pMenuOptionName As String, ByVal pEnabled As Boolean)
        For Each item As ToolStripMenuItem In pMenu.Items
            If item.Name = pMenuOptionName Then
                item.Enabled = pEnabled
                item.Visible = pEnabled
            End If
            ' Recursion runs for every top-level item, whether or not it matched, because nested
            ' items may share the name.
            setChildNodes(item, pMenuOptionName, pEnabled)
        Next
    End Sub

    ''' <summary>
    ''' The loop variable has no declared type, so members are resolved at run time. Separators are
    ''' matched by name and then skipped because they have no children. Every other child is passed
    ''' back into this method and must therefore convert to ToolStripDropDownItem.
    ''' </summary>
    Private Sub setChildNodes(ByVal pDropDownItem As ToolStripDropDownItem, ByVal pMenuOptionName As String, ByVal pEnabled As Boolean)
        For Each item In pDropDownItem.DropDownItems
            If TypeOf (item) Is ToolStripSeparator Then
                If item.Name = pMenuOptionName Then
                    item.Enabled = pEnabled
                    item.Visible = pEnabled
                End If
                Continue For
            End If
            If item.Name = pMenuOptionName Then
                item.Enabled = pEnabled
                item.Visible = pEnabled
            End If
            setChildNodes(item, pMenuOptionName, pEnabled)
        Next
    End Sub

    ''' <summary>
    ''' Polls the status written by the update check. S, N and E each stop the timer after handling,
    ''' while an empty or unknown status leaves it running for the next tick.
    ''' </summary>
    Private Sub TimerCheckUpdate_Tick(sender As System.Object, e As System.EventArgs) Handles TimerCheckUpdate.Tick
        Dim f As AutoUpdate.frmAtualizacaoAutomatica

        Select Case strAtualizacaoDisponivel
            Case "S"
                ' EXISTE ATUALIZAÇÃO DISPONÍVEL
                TimerCheckUpdate.Enabled = False
                ' The admin and nss logins (in any letter case) may decline the update. Every
                ' other user only gets an OK prompt and the update always starts.
                If LCase(usuario.login) = "admin" Or LCase(usuario.login) = "nss" Then
                    If MsgBox("Existem atualizações disponíveis!" & vbCrLf & vbCrLf & "Deseja atualizar agora?", vbQuestion + vbYesNo) = vbYes Then
                        f = New AutoUpdate.frmAtualizacaoAutomatica
                        f.Show(Me)
                        ' Starts the update from the form shown just before, which is owned by
                        ' this window.
                        f.ExecutarAtualizacao()
                    End If
                Else
                    MsgBox("Existem atualizações disponíveis!" & vbCrLf & vbCrLf & _
                           "Clique no botão OK para iniciar o processo de atualização. Assim que o processo for concluído, o sistema reiniciará automaticamente.", _
                           vbInformation + vbOKOnly, _
                           "Atualização Automática")
                    f = New AutoUpdate.frmAtualizacaoAutomatica
                    f.Show(Me)
                    f.ExecutarAtualizacao()
                End If
                ' Stops the background check thread once the update has been launched. Exceptions
                ' from Abort, such as when the thread was never set, are ignored.
                Try
                    threadAutoUpdate.Abort()
                Catch ex As Exception
                End Try

            Case "N"
                ' NÃO EXISTEM ATUALIZAÇÕES DISPONÍVEIS
                TimerCheckUpdate.Enabled = False
                ' After the silent startup check nothing is shown. A manual check reports that the
                ' system is current.
                If Not bolVerificacaoInicial Then
                    MsgBox("O sistema já está atualizado!", vbOKOnly + vbInformation)
                End If

            Case "E"
                ' OCORREU UM ERRO AO VERIFICAR SE EXISTE ATUALIZAÇÃO DISPONÍVEL
                TimerCheckUpdate.Enabled = False
                If Not bolVerificacaoInicial Then
                    ' The error detail is appended only when the check left a non-empty message.
                    If strMensagemErro = "" Then
                        MsgBox("Ocorreu um erro ao verificar se existem atualizações disponíveis!", vbOKOnly + vbExclamation, "Atualização Automática")
                    Else
                        MsgBox("Ocorreu um erro ao verificar se existem atualizações disponíveis!" & vbCrLf & vbCrLf & strMensagemErro, vbOKOnly + vbExclamation, "Atualização Automática")
                    End If
                End If

            Case Else
                ' DO NOTHING

        End Select
    End Sub

    Private Sub GerarUpdatedatToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles GerarUpdatedatToolStripMenuItem.Click
        Dim updateFile As String
        ' MontaUpdateDat receives both file names as one semicolon-separated list.
        updateFile = "update.dat" & _
                            ";version.dat"

        MontaUpdateDat(updateFile, "")
    End Sub
    ''' <summary>
    ''' Manual check with the same setup as Load. bolVerificacaoInicial False makes Tick report "up
    ''' to date" and error results as well.
    ''' </summary>
    Private Sub VerificarAtualizaçõesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles VerificarAtualizaçõesToolStripMenuItem.Click

        AutoUpdate.modPrincipal.strAssemblyName = System.Reflection.Assembly.GetEntryAssembly().GetName().Name
        AutoUpdate.modPrincipal.strNomeSistema = nomeSistema
        AutoUpdate.modPrincipal.intIdEmpresa = modLocal.intIdEmpresa
        AutoUpdate.modPrincipal.intIdUsuario = usuario.id

        strAtualizacaoDisponivel = ""

        TimerCheckUpdate.Enabled = True
        bolVerificacaoInicial = False
        IniciaVerificacao("S", TipoUpdate.Startup)

    End Sub

    Private Sub TrocarDeUsuárioToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles TrocarDeUsuárioToolStripMenuItem1.Click
        ' The database session is disconnected before the login form is shown again and this
        ' window closes.
        Desconectar()

        frmLogin.Show()
        Me.Close()
    End Sub

    Private Sub UsuáriosToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles UsuáriosToolStripMenuItem.Click
        Dim f As Apoio.UI.frmCadastroUsuarios = New Apoio.UI.frmCadastroUsuarios

        f.Show(Me)
    End Sub

    Private Sub PermissãoDeMenusToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PermissãoDeMenusToolStripMenuItem.Click
        Dim f As Apoio.UI.frmCadastroPermissaoMenu = New Apoio.UI.frmCadastroPermissaoMenu(Me.menuPrincipal)

        f.Show(Me)

    End Sub

    Private Sub SairToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SairToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ContábilToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        Dim f As frmExportacaoSPEDContab = New frmExportacaoSPEDContab

        f.Show(Me)

    End Sub

    Private Sub ConfiguraçõesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ConfiguraçõesToolStripMenuItem.Click
        Dim f As Apoio.UI.frmConfiguracoes = New Apoio.UI.frmConfiguracoes

        f.Show(Me)
    End Sub

    ''' <summary>
    ''' Uses a new selection form instead of the default instance used in Load, then repeats the
    ''' version check. An incompatible choice ends the process.
    ''' </summary>
    Private Sub TrocarEmpresaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TrocarEmpresaToolStripMenuItem.Click
        Dim f As frmSelecionarRegional

        f = New frmSelecionarRegional
        f.ShowDialog(Me)

        ' SO PODE PASSAR AQUI DEPOIS DO frmSelecionarRegional, JÁ QUE DEPENDE DE strBD_PlanoContas QUE É PREENCHIDO NO frmSelecionarRegional
        If (GetDatabaseVersion() <> 2) Then
            MsgBox("A versão do banco de dados não é compatível com o Ctb v2!" & vbCrLf & vbCrLf & _
                   "Entre em contato com o Helpdesk da DraroRix através do e-mail helpdesk@suporte.example e mencione esta mensagem.", vbOKOnly + vbExclamation, Modulos.classPrincipal.strNomeSistema)
            End
        End If

    End Sub

    Private Sub SPEDToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SPEDToolStripMenuItem.Click
        ' Without New this refers to the form's default instance, so repeated clicks show the same
        ' window.
        Dim f As frmExportacaoSPEDContab = frmExportacaoSPEDContab

        f.Show(Me)
    End Sub

    Private Sub LoteToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LoteToolStripMenuItem.Click
        Dim f As frmCadastroLote = New frmCadastroLote

        f.Show(Me)
    End Sub

    Private Sub HistóricoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles HistóricoToolStripMenuItem.Click
        Dim f As frmCadastroHistorico = New frmCadastroHistorico

        f.Show(Me)
    End Sub

    Private Sub LançamentoPartidaSimplesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LançamentoPartidaSimplesToolStripMenuItem.Click
        Dim f As frmLanctoSimples = New frmLanctoSimples

        f.Show(Me)
    End Sub

    ''' <summary>
    ''' The toolbar button opens the same form as the single-entry menu item, as a separate new
    ''' instance.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs) Handles btLanctoPartidaSimples.Click
        Dim f As frmLanctoSimples = New frmLanctoSimples

        f.Show(Me)
    End Sub

    Private Sub PlanoDeContasToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PlanoDeContasToolStripMenuItem.Click
        Dim f As frmCadastroPlanoContas = New frmCadastroPlanoContas

        f.Show(Me)
    End Sub

    Private Sub GrupoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles GrupoToolStripMenuItem.Click
        Dim f As frmCadastroPlanoContasRef = New frmCadastroPlanoContasRef

        f.Show(Me)
    End Sub

    Private Sub PlanoDeContasEPCReferencialToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        Dim f As frmImportacaoPlanoConta = New frmImportacaoPlanoConta
        f.Show(Me)
    End Sub


    Private Sub LançamentoPartidaDuplaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LançamentoPartidaDuplaToolStripMenuItem.Click
        Dim f As frmLanctoDuplo = New frmLanctoDuplo

        f.Show(Me)
    End Sub

    Private Sub brLanctoPartidaDupla_Click(sender As System.Object, e As System.EventArgs) Handles brLanctoPartidaDupla.Click
        Dim f As frmLanctoDuplo = New frmLanctoDuplo

        f.Show(Me)
    End Sub

    Private Sub ConversãoContabwToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ConversãoContabwToolStripMenuItem.Click
        Dim f As frmImportacaoContabAntigo = New frmImportacaoContabAntigo

        f.Show(Me)
    End Sub

    Private Sub FornecedoresÀPagarToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FornecedoresÀPagarToolStripMenuItem.Click
        Dim f As frm2014RelPagar = New frm2014RelPagar

        f.Show(Me)
    End Sub

    Private Sub PlanilhaDeLançamentosToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PlanilhaDeLançamentosToolStripMenuItem.Click
        Dim f As frmImportacaoPlanilhaLancto = New frmImportacaoPlanilhaLancto

        f.Show(Me)

    End Sub

    ''' <summary>
    ''' The debugger steps over this handler because it runs on every repaint.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub frmPrincipal_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        ' A failing draw, for example with a Nothing logoEmpresa, is skipped and the next draw
        ' still runs.
        On Error Resume Next
        ' Bottom-right logo with a 10-pixel margin plus a fixed 22-pixel offset. In an 800x600
        ' client area with a 100x50 image it lands at x = 800-100-10 = 690 and y = 600-50-10-22 =
        ' 518.
        e.Graphics.DrawImage(My.Resources.drarorix_logo, Me.ClientSize.Width - My.Resources.drarorix_logo.Width - 10, Me.ClientSize.Height - My.Resources.drarorix_logo.Height - 10 - 22, My.Resources.drarorix_logo.Width, My.Resources.drarorix_logo.Height)
        ' Bottom-left logo. Unlike the line above, it sits above the status strip using the
        ' strip's actual height.
        e.Graphics.DrawImage(logoEmpresa, 10, Me.ClientSize.Height - logoEmpresa.Height - 10 - StatusStrip1.Height, logoEmpresa.Width, logoEmpresa.Height)
        ' Centered with integer division. An 800-wide area and a 200-wide image give x = 400-100 =
        ' 300.
        e.Graphics.DrawImage(My.Resources.logo_ctb,
                             (Me.ClientSize.Width \ 2) - (My.Resources.logo_ctb.Width \ 2),
                             (Me.ClientSize.Height \ 2) - (My.Resources.logo_ctb.Height \ 2),
                             My.Resources.logo_ctb.Width, My.Resources.logo_ctb.Height)

    End Sub

    Private Sub frmPrincipal_Resize(sender As Object, e As System.EventArgs) Handles Me.Resize
        ' Forces a full repaint so the positions computed from ClientSize follow the new size.
        Me.Refresh()
    End Sub

    Private Sub btRelBalancete_Click(sender As System.Object, e As System.EventArgs) Handles btRelBalancete.Click
        Dim f As frmBalancete_novo = New frmBalancete_novo
        f.Show(Me)
    End Sub

    Private Sub TestesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TestesToolStripMenuItem.Click
        Dim f As frmTeste = New frmTeste
        f.Show(Me)
    End Sub

    Private Sub btRelRazao_Click(sender As System.Object, e As System.EventArgs) Handles btRelRazao.Click
        Dim f As frmRelRazao = New frmRelRazao
        f.Show(Me)
    End Sub

    Private Sub RazãoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MenuRelatoriosRazao.Click
        Dim f As frmRelRazao = New frmRelRazao
        f.Show(Me)
    End Sub

    Private Sub DiárioToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MenuRelatoriosDiario.Click
        Dim f As frmRelDiario = New frmRelDiario
        f.Show(Me)
    End Sub

    Private Sub btRelDiario_Click(sender As System.Object, e As System.EventArgs) Handles btRelDiario.Click
        Dim f As frmRelDiario = New frmRelDiario
        f.Show(Me)
    End Sub

    Private Sub ManutençãoDaPosiçãoMensalToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ManutençãoDaPosiçãoMensalToolStripMenuItem.Click
        Dim f As frmManutencaoPosicaoMensal_novo = New frmManutencaoPosicaoMensal_novo

        f.Show(Me)
    End Sub

    Private Sub btPesquisar_Click(sender As System.Object, e As System.EventArgs) Handles btPesquisar.Click
        Dim f As frmLocalizarLancto = New frmLocalizarLancto

        f.Show(Me)
    End Sub

    Private Sub BMPToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles BMPToolStripMenuItem1.Click
        Dim f As frmExportacaoBMP = New frmExportacaoBMP

        f.Show(Me)
    End Sub


    Private Sub ExclusãoDeLançamentosToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExclusãoDeLançamentosToolStripMenuItem.Click
        Dim f As frmLanctoExclusao = New frmLanctoExclusao

        f.Show(Me)

    End Sub

    Private Sub ContábilNSS2014ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        Dim f As frmImportacaoContabAntigo = New frmImportacaoContabAntigo

        f.Show(Me)

    End Sub

    Private Sub ConfigurarConexãoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ConfigurarConexãoToolStripMenuItem.Click
        Dim f As frmMySqlConfig = New frmMySqlConfig

        f.Show(Me)

    End Sub

    Private Sub CriarBackupToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CriarBackupToolStripMenuItem.Click
        Dim f As frmMySqlBackUp = New frmMySqlBackUp

        f.Show(Me)
    End Sub

    Private Sub RestaurarBackupToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RestaurarBackupToolStripMenuItem.Click
        Dim f As frmMySqlRestore = New frmMySqlRestore

        f.Show(Me)
    End Sub

    Private Sub PlanoDeContasToolStripMenuItem1_Click(sender As System.Object, e As System.EventArgs) Handles MenuRelatoriosCadastraisPlanoDeContas.Click
        Dim f As frmRelPlanoContas = New frmRelPlanoContas

        f.Show(Me)
    End Sub

    Private Sub TransferênciaParaAtividadesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TransferênciaParaAtividadesToolStripMenuItem.Click
        Dim f As frmTransfenciaAtividades = New frmTransfenciaAtividades

        f.Show(Me)
    End Sub

    Private Sub ArquivoDeLançamentosToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ArquivoDeLançamentosToolStripMenuItem.Click
        Dim f As frmImportacaoTxtLancto = New frmImportacaoTxtLancto

        f.Show(Me)
    End Sub

    Private Sub ErrosToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ErrosToolStripMenuItem.Click
        Dim f As frmRelErro = New frmRelErro

        f.Show(Me)
    End Sub

    ''' <summary>
    ''' Opens the generic search form in browse mode over the current chart of accounts, joined to
    ''' the old 2014 chart.
    ''' </summary>
    Private Sub btPesquisarPlanoContas_Click(sender As System.Object, e As System.EventArgs) Handles btPesquisarPlanoContas.Click
        Dim f As Apoio.UI.frmPesquisaSimples = New Apoio.UI.frmPesquisaSimples

        f.p0TituloJanelaPesquisa = "Pesquisar Plano de Contas"
        f.p1FormOrigem = Me
        f.p2MetodoOrigem = ""
        ' The LEFT JOIN keeps accounts with no linked old account. Their 2014 columns come back
        ' NULL.
        f.p3Tabela = "`" & strBD_PlanoContas & "`.`plano_contas` `pc1` LEFT JOIN `ctb`.`plano_contas_antigo` `pc2` ON (`pc1`.`id_pc_antigo` = `pc2`.`id`)"
        ' Accounts without a linked old account pass through "pc2.id IS NULL", while linked ones
        ' must belong to the same company.
        f.p4CriterioOpcional = "`pc1`.`id_empresa` = " & intIdEmpresa & " AND (`pc2`.`id_empresa` = " & intIdEmpresa & " OR `pc2`.`id` IS NULL)"
        f.p5OrdemListagem = "`pc1`.`conta_impressao`"
        f.p6Colunas = New String(,) {{"Conta", "E"},
                                    {"Descrição da Conta", "E"},
                                    {"Conta 2014", "E"},
                                    {"Descrição da Conta 2014", "E"}}
        ' The select list, the filter expressions and the column headers are parallel arrays in
        ' the same order. Filters use full expressions rather than aliases because MySQL does not
        ' accept select aliases in WHERE.
        f.p7ColunasLista = New String() {"`pc1`.`conta_impressao` AS `conta`",
                                         "TRIM(`pc1`.`descricao`) AS `descricao`",
                                         "`pc2`.`conta_formatada` AS `conta_2014`",
                                         "TRIM(`pc2`.`descricao`) AS `descricao_2014`"}
        f.p8ColunasFiltro = New String() {"`pc1`.`conta_impressao`",
                                          "TRIM(`pc1`.`descricao`)",
                                          "`pc2`.`conta_formatada`",
                                          "TRIM(`pc2`.`descricao`)"}
        f.p9RetornarResultado = False
        f.p10GroupBy = ""
        f.p11QtdeColunasRetorno = 0
        f.p12ParamOpcional = ""
        f.p13ParamConsultaPreenchida = False

        f.Show(Me)
    End Sub

    Private Sub menuImportacaoPlanilhaLancamentos_Click(sender As System.Object, e As System.EventArgs)
        Dim f As frmVerificacaoPlanoContas = New frmVerificacaoPlanoContas

        f.Show(Me)
    End Sub


    Private Sub ConfiguraçõesDeProxyToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ConfiguraçõesDeProxyToolStripMenuItem.Click
        Dim f As frmConfiguracoesProxy = New frmConfiguracoesProxy

        f.Show(Me)

    End Sub

    Private Sub PlanoDeContasEPCReferencialToolStripMenuItem_Click_1(sender As System.Object, e As System.EventArgs) Handles PlanoDeContasEPCReferencialToolStripMenuItem.Click
        Dim f As frmImportacaoPlanoConta = New frmImportacaoPlanoConta

        f.Show(Me)
    End Sub

    Private Sub PesquisaDifDebCredToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PesquisaDifDebCredToolStripMenuItem.Click
        Dim f As frmPesquisarDebCred = New frmPesquisarDebCred

        f.Show(Me)
    End Sub

    Private Sub VerificaçãoPlanoDeContasToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles VerificaçãoPlanoDeContasToolStripMenuItem.Click
        Dim f As frmVerificacaoPlanoContas = New frmVerificacaoPlanoContas

        f.Show(Me)
    End Sub

    Private Sub MenuRelatoriosTransferenciaParaAtividades_Click(sender As System.Object, e As System.EventArgs) Handles MenuRelatoriosTransferenciaParaAtividades.Click
        Dim f As frmRelTransferenciaAtividades = New frmRelTransferenciaAtividades

        f.Show(Me)

    End Sub

    Private Sub AtualizarPrédefiniçõesToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles AtualizarPrédefiniçõesToolStripMenuItem.Click
        Dim f As frmAtualizarPreDefinicoes = New frmAtualizarPreDefinicoes

        f.Show(Me)

    End Sub

    Private Sub EncerramentoAnualToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EncerramentoAnualToolStripMenuItem.Click
        Dim f As frmEncerramentoAnual = New frmEncerramentoAnual

        f.Show(Me)

    End Sub

    Private Sub EmpresaToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles EmpresaToolStripMenuItem.Click
        Dim f As frmCadastroEmpresa = New frmCadastroEmpresa

        f.Show(Me)
    End Sub


    Private Sub BalanceteV2ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BalanceteV2ToolStripMenuItem.Click
        Dim f As frmRelBalancete = New frmRelBalancete

        f.Show(Me)

    End Sub

    Private Sub BMPNovoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        Dim f As frmBalancete_novo = New frmBalancete_novo

        f.Show(Me)

    End Sub

    ''' <summary>
    ''' Rewrites the stored menu structure on demand, passing True where the startup path passes
    ''' False.
    ''' </summary>
    Private Sub MenuFerramentasAtualizarEstruturaPadraoDosMenus_Click(sender As System.Object, e As System.EventArgs) Handles MenuFerramentasAtualizarEstruturaPadraoDosMenus.Click
        Dim f As Apoio.UI.frmAguarde = New Apoio.UI.frmAguarde("Atualizando estrutura padrão dos menus do sistema...")
        f.Show(Me)
        Call Modulos.modPermissaoMenu.GravaMenusSistema(CType(Me.menuPrincipal, MenuStrip), True)
        f.Close()
    End Sub

    Private Sub MenuAjudaSolicitarAssistenciaRemota_Click(sender As System.Object, e As System.EventArgs) Handles MenuAjudaSolicitarAssistenciaRemota.Click
        Dim arquivo As String
        ' The remote-assistance executable is expected in the program folder.
        arquivo = My.Application.Info.DirectoryPath & "\" & "TeamViewerQS_pt-idcjpcn7zq.exe"
        If Not System.IO.File.Exists(arquivo) Then
            ' Offers to download the file when it is missing. vbCritical, vbQuestion and vbYesNo
            ' are combined as flags.
            If MsgBox("O arquivo necessário para realização da assistência remota não existe na pasta do sistema!" & vbCrLf & vbCrLf & "Deseja fazer o download do arquivo agora?", vbCritical Or vbQuestion Or vbYesNo) = vbYes Then
                Dim f As frmDownload = New frmDownload
                f.Show(Me)
                ' The download writes to the same path and receives the progress bar and labels of
                ' the download form. The form is closed once the call returns.
                DownloadFile("https://downloads.example/update/TeamViewerQS/TeamViewerQS_pt-idcjpcn7zq.exe", arquivo, f.ProgressBar1, f.Label1, f.Label2, False, "", "", "")
                f.Close()
            End If
        End If

        ' Checked again so that a declined or failed download ends in the error message.
        If System.IO.File.Exists(arquivo) Then
            Dim f As Apoio.UI.frmAguarde = New Apoio.UI.frmAguarde("Aguarde! Carregando o TeamViewer...")
            f.Show(Me)
            ' Wait False starts the executable and returns at once, so the wait form closes right
            ' away.
            Shell(arquivo, AppWinStyle.NormalFocus, False, -1)
            f.Close()
        Else
            MsgBox("Ocorreu um erro ao iniciar a assistência remota!" & vbCrLf & vbCrLf & "Entre em contato com o administrador do sistema.", vbCritical + vbOKOnly)
        End If

    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem2.Click
        Dim f As frmImportacaoTabelaExcel = New frmImportacaoTabelaExcel

        f.Show(Me)
    End Sub

    Private Sub ManutençãoContasECDToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ManutençãoContasECDToolStripMenuItem.Click
        Dim f As frmContasECD = New frmContasECD

        f.Show(Me)
    End Sub

    Private Sub LimparEOtimizarTabelasToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles LimparEOtimizarTabelasToolStripMenuItem.Click
        Dim f As frmManutencaoLimparTabelas = New frmManutencaoLimparTabelas

        f.Show(Me)
    End Sub

    Private Sub MenuRelatoriosBmp_Click(sender As System.Object, e As System.EventArgs) Handles MenuRelatoriosBmp.Click
        Dim f As frmBalancete_novo = New frmBalancete_novo

        f.Show(Me)
    End Sub

    Private Sub frmPrincipal_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' State 1 is the ADO open state, so only an open connection is closed.
        If dbConnection.State = 1 Then
            dbConnection.Close()
        End If
    End Sub

    Private Sub PlanoDeCódigosDemonstrativosToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PlanoDeCódigosDemonstrativosToolStripMenuItem.Click
        Dim f As frmCadastroPlanoContasDemonstrativo = New frmCadastroPlanoContasDemonstrativo

        f.Show(Me)

    End Sub

    Private Sub BPBalançoPatrimonialToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles BPBalançoPatrimonialToolStripMenuItem.Click
        Dim f As frmRelBalancoPatrimonial = New frmRelBalancoPatrimonial

        f.Show(Me)

    End Sub

    Private Sub DREDemonstraçãoDeResultadoDoExercícioToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DREDemonstraçãoDeResultadoDoExercícioToolStripMenuItem.Click
        Dim f As frmRelDRE = New frmRelDRE

        f.Show(Me)

    End Sub

    Private Sub DMPLDemonstraçãoDeMutaçãoDoPatrimônioLíquidoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DMPLDemonstraçãoDeMutaçãoDoPatrimônioLíquidoToolStripMenuItem.Click
        Dim f As frmRelDMPL = New frmRelDMPL

        f.Show(Me)

    End Sub

    Private Sub menuContabilizacaoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles menuContabilizacaoToolStripMenuItem.Click
        Dim f As FrmCadastroContas = New FrmCadastroContas

        f.Show(Me)

    End Sub

    Private Sub menuConciliacaoContabilToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles menuConciliacaoContabilToolStripMenuItem.Click
        Dim f As FrmConciliacaoContabil = New FrmConciliacaoContabil

        f.Show(Me)

    End Sub

    Private Sub TransfParaAtividadeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TransfParaAtividadeToolStripMenuItem.Click
        Dim f As frmCadastroTransfAtividade = New frmCadastroTransfAtividade

        f.Show(Me)

    End Sub

    Private Sub RelSaldoDasContasToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RelSaldoDasContasToolStripMenuItem.Click
        Dim f As frmRelSaldo = New frmRelSaldo

        f.Show(Me)

    End Sub


End Class
