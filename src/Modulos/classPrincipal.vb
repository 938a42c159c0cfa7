Imports System.IO
Imports System.IO.Compression

' Session, settings and small utilities shared by the program's forms.
Public Module classPrincipal
    Public Class DadosUsuario
        Public id As Integer
        Public nome As String = ""
        Public login As String = ""
        Public perfil_menus As Integer
    End Class

    Public usuario As New DadosUsuario
    Public strNomeEmpresa As String = ""
    Public strNomeSistema As String = ""
    Public pstrSistema As String = "CTB.NET"
    Public strPrefixoTabelas As String = "ctb"
    Public intIdSistema As Integer
    Public strBD_Almox As String = ""
    Public strBD_Imob As String = ""
    Public strBD_Vida As String = ""

    ' The value of a setting of the company database; padrao (or "") when the key is absent.
    Public Function GetConfig(chave As String, Optional padrao As Object = Nothing, Optional modulo As String = "", Optional complemento As String = "") As Object
        Dim rs As New ADODB.Recordset
        If ConsultarComParametros("SELECT valor FROM config WHERE chave = @p0", rs, chave) AndAlso rs.RecordCount > 0 AndAlso Not IsDBNull(rs.Fields("valor").Value) Then
            Return rs.Fields("valor").Value
        End If
        Return If(padrao, "")
    End Function

    ' Creates or updates a setting of the company database.
    Public Function SetConfig(chave As String, tipo As String, valor As Object, descricao As String, modulo As String, idEmpresa As Integer, complemento As String, observacao As String) As Boolean
        Return ExecutarComParametros("INSERT INTO config (chave, tipo, valor, descricao) VALUES (@p0, @p1, @p2, @p3) ON DUPLICATE KEY UPDATE tipo = @p1, valor = @p2",
                                     chave, tipo, CStr(valor), descricao)
    End Function

    ' Settings shared by every company database.
    Public Function GetConfigPrincipal(chave As String) As String
        Dim rs As New ADODB.Recordset
        If ConsultarComParametros("SELECT valor FROM selteza.config WHERE chave = @p0", rs, chave) AndAlso rs.RecordCount > 0 Then
            Return CStr(ValidarCampo(rs.Fields("valor"), ""))
        End If
        Return ""
    End Function

    Public Function SetConfigPrincipal(chave As String, valor As Object, descricao As String) As Boolean
        Return ExecutarComParametros("INSERT INTO selteza.config (chave, valor, descricao) VALUES (@p0, @p1, @p2) ON DUPLICATE KEY UPDATE valor = @p1",
                                     chave, CStr(valor), descricao)
    End Function

    Public Function GetIdSistema(prefixo As String) As Integer
        Dim rs As New ADODB.Recordset
        If ConsultarComParametros("SELECT id FROM nss.sistema WHERE prefixo = @p0", rs, prefixo) AndAlso rs.RecordCount > 0 Then Return CInt(rs.Fields("id").Value)
        Return 0
    End Function

    ' The data source of the reports' header subreport: company, title and subtitle.
    Public Function GetCabecalhoRelatorio(titulo As String, subtitulo As String, modulo As String) As DataTable
        Dim tabela As New DataTable("cabecalho")
        For Each coluna In {"empresa", "sistema", "modulo", "titulo", "subtitulo", "usuario", "data_hora"}
            tabela.Columns.Add(coluna, GetType(String))
        Next
        tabela.Rows.Add(strNomeEmpresa, pstrSistema, modulo, titulo, subtitulo, usuario.nome, Now.ToString("dd/MM/yyyy HH:mm"))
        Return tabela
    End Function

    ' A field's value, or padrao when it is NULL.
    Public Function ValidarCampo(campo As Object, Optional padrao As Object = Nothing) As Object
        Dim valor = If(TypeOf campo Is ADODB.Field, DirectCast(campo, ADODB.Field).Value, campo)
        Return If(IsDBNull(valor) OrElse valor Is Nothing, padrao, valor)
    End Function

    ' The text without any of the given characters.
    Public Function RetirarCaracter(texto As String, caracteres As String) As String
        Return New String((If(texto, "")).Where(Function(c) caracteres.IndexOf(c) < 0).ToArray())
    End Function

    Public Function GetNumericFromString(texto As String) As String
        Return New String((If(texto, "")).Where(Function(c) Char.IsDigit(c)).ToArray())
    End Function

    ' The text made safe inside a MySQL string literal (with its quotes when comAspas).
    Public Function SetStringMySql(texto As String, comAspas As Boolean) As String
        Dim seguro = If(texto, "").Replace("\", "\\").Replace("'", "''")
        Return If(comAspas, "'" & seguro & "'", seguro)
    End Function

    ' "" when every control is filled; else the message naming the empty ones.
    Public Function TestarCampos(campos() As Control) As String
        Dim vazios = campos.Where(Function(c) Trim(c.Text.Replace("_", "").Replace(".", "").Replace("/", "").Replace("-", "")) = "") _
                           .Select(Function(c) If(String.IsNullOrEmpty(c.AccessibleDescription), c.Name, c.AccessibleDescription)).ToList()
        If vazios.Count = 0 Then Return ""
        Return "Preencha o(s) campo(s) obrigatório(s):" & vbCrLf & String.Join(vbCrLf, vazios)
    End Function

    ' A KeyPress filter: digits and control keys pass; anything else is cancelled.
    Public Sub SomenteInteger(ByRef tecla As Char, campo As Control, aceitaNegativo As Boolean)
        If Char.IsDigit(tecla) OrElse Char.IsControl(tecla) Then Return
        If aceitaNegativo AndAlso tecla = "-"c AndAlso campo.Text.IndexOf("-"c) < 0 Then Return
        tecla = Chr(0)
    End Sub

    ' Empties the form's text fields and combo selections; lists and combo items stay.
    Public Sub LimparForm(frm As Control)
        For Each c As Control In frm.Controls
            If TypeOf c Is TextBoxBase Then
                c.Text = ""
            ElseIf TypeOf c Is ComboBox Then
                DirectCast(c, ComboBox).SelectedIndex = -1
            End If
            If c.HasChildren Then LimparForm(c)
        Next
    End Sub

    ' Scrambles a stored secret; the same call gives it back (Crypt(Crypt(x)) = x).
    Public Function Crypt(texto As String) As String
        Const chave As String = "CTBNET"
        Dim saida As New Text.StringBuilder
        For i = 0 To If(texto, "").Length - 1
            saida.Append(ChrW(AscW(texto(i)) Xor (AscW(chave(i Mod chave.Length)) And &H1F)))
        Next
        Return saida.ToString()
    End Function

    ' Audit trail of what the user did.
    Public Sub GravaRastreamento(descricao As String)
        ExecutarComParametros("INSERT INTO nss.rastreamento (data_hora, id_usuario, login_usuario, descricao) VALUES (NOW(), @p0, @p1, @p2)",
                              usuario.id, usuario.login, descricao)
    End Sub

    Public Function GetDataHoraMySQL() As Date
        Dim rs As New ADODB.Recordset
        If Consultar("SELECT NOW() AS agora", rs, True, True) Then Return CDate(rs.Fields("agora").Value)
        Return Now
    End Function

    ' True when the day's compressed backup of the database is already in the backup folder.
    Public Function BackupExiste(banco As String, data As Date) As Boolean
        Dim pasta As String = CStr(GetConfig("sistema.backup.caminho", Nothing, "", ""))
        If Trim(pasta) = "" Then pasta = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "backup")
        Return Directory.Exists(pasta) AndAlso Directory.GetFiles(pasta, UCase(banco) & " " & data.ToString("yyyyMMdd") & " *.dds").Length > 0
    End Function

    ' Compresses origem (gzip) into destino; apagarOrigem removes the original.
    Public Sub CompactarArquivos(origem As String, destino As String, apagarOrigem As Boolean)
        If Not File.Exists(origem) Then Return
        Using entrada = File.OpenRead(origem), saida = File.Create(destino), gz As New GZipStream(saida, CompressionLevel.Optimal)
            entrada.CopyTo(gz)
        End Using
        If apagarOrigem Then File.Delete(origem)
    End Sub

    Public Function GetFileSize(arquivo As String) As Long
        Return If(File.Exists(arquivo), New FileInfo(arquivo).Length, 0)
    End Function
End Module
