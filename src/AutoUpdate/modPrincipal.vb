Imports System.Configuration
Imports System.Threading

' The update check: a background thread asks the update location (the setting urlAtualizacao in
' the program's App.config) for its version.dat and compares it with the running program.
Public Module modPrincipal
    Public Enum TipoUpdate
        Startup
    End Enum

    Public strAssemblyName As String = ""
    Public strNomeSistema As String = ""
    Public intIdEmpresa As Integer
    Public intIdUsuario As Integer
    ' "S": a newer version is offered; "N": none; "E": the check failed (strMensagemErro says why).
    Public strAtualizacaoDisponivel As String = ""
    Public strMensagemErro As String = ""
    Public bolVerificacaoInicial As Boolean
    Public threadAutoUpdate As Thread

    ' The update location, ending in "/".
    Public strUrlAtualizacao As String = (If(ConfigurationManager.AppSettings("urlAtualizacao"), "")).TrimEnd("/"c) & "/"

    Public Sub IniciaVerificacao(pVerificar As String, tipo As TipoUpdate)
        If pVerificar <> "S" Then Return
        strMensagemErro = ""
        threadAutoUpdate = New Thread(AddressOf Verificar) With {.IsBackground = True}
        threadAutoUpdate.Start()
    End Sub

    Private Sub Verificar()
        Try
            Dim oferecida As New Version(BaixarTexto(strUrlAtualizacao & "version.dat").Trim())
            Dim atual = Reflection.Assembly.GetEntryAssembly().GetName().Version
            strAtualizacaoDisponivel = If(oferecida > atual, "S", "N")
        Catch ex As Exception
            strMensagemErro = ex.Message
            strAtualizacaoDisponivel = "E"
        End Try
    End Sub

    Friend Function BaixarTexto(url As String) As String
        Using cliente As New Net.WebClient With {.Encoding = Text.Encoding.UTF8}
            Return cliente.DownloadString(url)
        End Using
    End Function
End Module
