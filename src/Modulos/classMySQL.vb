Imports System.Configuration
Imports MySqlConnector

' The program's one MySQL connection, opened at login and kept: the code relies on it for
' SET autocommit, transactions and TEMPORARY tables. Its settings come from the program's
' App.config (appSettings).
Public Module classMySQL
    Public mySqlHostName As String = ConfigurationManager.AppSettings("mySqlHostName")
    Public mySqlPort As String = ConfigurationManager.AppSettings("mySqlPort")
    Public mySqlUserName As String = ConfigurationManager.AppSettings("mySqlUserName")
    Public mySqlPassWord As String = ConfigurationManager.AppSettings("mySqlPassWord")
    Public strBancoDados As String = ConfigurationManager.AppSettings("strBancoDados")
    Public dbConnection As New ADODB.Connection

    ' Opens the connection with the settings above; False with a message when it fails.
    Public Function Conectar() As Boolean
        Try
            If dbConnection.State = ADODB.ObjectStateEnum.adStateOpen Then dbConnection.Close()
            dbConnection.ConnectionString = "Server=" & mySqlHostName & ";Port=" & mySqlPort & ";User ID=" & mySqlUserName &
                ";Password=" & mySqlPassWord & ";Database=" & strBancoDados & ";CharacterSet=utf8mb4;ConvertZeroDateTime=true;Pooling=false"
            dbConnection.Open()
            Return True
        Catch ex As Exception
            MsgBox("Não foi possível conectar ao banco de dados " & strBancoDados & " em " & mySqlHostName & ":" & mySqlPort & "." & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Conexão")
            Return False
        End Try
    End Function

    Public Sub Desconectar()
        If dbConnection.State = ADODB.ObjectStateEnum.adStateOpen Then dbConnection.Close()
    End Sub

    ' Runs a query into rs (a static copy of the rows). mostrarErro shows a failure to the user;
    ' gravarErro writes it to erros.log beside the program.
    Public Function Consultar(sql As String, ByRef rs As ADODB.Recordset, Optional mostrarErro As Boolean = False, Optional gravarErro As Boolean = False) As Boolean
        Return Abrir(sql, sql, rs, mostrarErro, gravarErro)
    End Function

    ' fonte: the SQL text, or the command that carries it with its parameters.
    Private Function Abrir(fonte As Object, sql As String, ByRef rs As ADODB.Recordset, mostrarErro As Boolean, gravarErro As Boolean) As Boolean
        If rs Is Nothing Then rs = New ADODB.Recordset
        Try
            rs.Open(fonte, dbConnection)
            Return True
        Catch ex As Exception
            TratarErro(ex, sql, mostrarErro, gravarErro)
            Return False
        End Try
    End Function

    ' Runs a statement; registros receives the count of rows it matched (0 when an UPDATE found none).
    Public Function Executar(sql As String, Optional mostrarErro As Boolean = False, Optional gravarErro As Boolean = False, Optional ByRef registros As Double = 0) As Boolean
        Return Rodar(Comando(sql, {}), sql, mostrarErro, gravarErro, registros)
    End Function

    ' Consultar for new SQL: the values go in as the parameters @p0, @p1 …
    Public Function ConsultarComParametros(sql As String, ByRef rs As ADODB.Recordset, ParamArray valores() As Object) As Boolean
        Return Abrir(Comando(sql, valores), sql, rs, True, True)
    End Function

    ' Executar for new SQL: the values go in as the parameters @p0, @p1 …
    Public Function ExecutarComParametros(sql As String, ParamArray valores() As Object) As Boolean
        Return Rodar(Comando(sql, valores), sql, True, True, 0)
    End Function

    Private Function Rodar(cmd As MySqlCommand, sql As String, mostrarErro As Boolean, gravarErro As Boolean, ByRef registros As Double) As Boolean
        Try
            Using cmd
                registros = cmd.ExecuteNonQuery()
            End Using
            Return True
        Catch ex As Exception
            registros = 0
            TratarErro(ex, sql, mostrarErro, gravarErro)
            Return False
        End Try
    End Function

    Private Function Comando(sql As String, valores() As Object) As MySqlCommand
        Dim cmd As New MySqlCommand(sql, dbConnection.Connection)
        For i = 0 To valores.Length - 1
            cmd.Parameters.AddWithValue("@p" & i, valores(i))
        Next
        Return cmd
    End Function

    Public Function GetLastInsertID(tabela As String) As Double
        Dim rs As New ADODB.Recordset
        If Consultar("SELECT LAST_INSERT_ID() AS id", rs, True, True) AndAlso rs.RecordCount > 0 Then Return CDbl(rs.Fields("id").Value)
        Return 0
    End Function

    ' True when the table exists in banco ("" is the connection's own database).
    Public Function VerificaSeExisteTabela(tabela As String, banco As String) As Boolean
        Dim rs As New ADODB.Recordset
        Dim sql = "SELECT COUNT(*) AS qtde FROM information_schema.TABLES WHERE TABLE_SCHEMA = IF(@p0 = '', DATABASE(), @p0) AND TABLE_NAME = @p1"
        Return ConsultarComParametros(sql, rs, banco, tabela) AndAlso CInt(rs.Fields("qtde").Value) > 0
    End Function

    Private Sub TratarErro(ex As Exception, sql As String, mostrarErro As Boolean, gravarErro As Boolean)
        If gravarErro Then
            Try
                IO.File.AppendAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "erros.log"), Now.ToString("yyyy-MM-dd HH:mm:ss") & vbTab & ex.Message & vbTab & sql & Environment.NewLine)
            Catch
            End Try
        End If
        If mostrarErro Then MsgBox("Erro ao executar o comando no banco de dados:" & vbCrLf & ex.Message & vbCrLf & vbCrLf & sql, MsgBoxStyle.Critical, "Erro")
    End Sub
End Module
