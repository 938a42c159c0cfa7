Imports System.Reflection

' While alive, answers the message boxes and folder dialogs that a job opens (they would block a
' test) and records the messages' text. Message boxes get the queued answers, then Yes/OK;
' folder dialogs get Pasta (Cancel when it is Nothing).
Public Class Janelas
    Implements IDisposable

    Public ReadOnly Mensagens As New List(Of String)
    Public ReadOnly Respostas As New Queue(Of DialogResult)
    Public Pasta As String
    ' What to do when a window of that type (by name) shows; each window is handled once.
    Public ReadOnly Acoes As New Dictionary(Of String, Action(Of Form))
    Private ReadOnly tratadas As New HashSet(Of Form)
    Private WithEvents relogio As New Timer With {.Interval = 30}

    Public Sub New(Optional pasta As String = Nothing)
        Me.Pasta = pasta
        relogio.Start()
    End Sub

    Private Sub relogio_Tick(sender As Object, e As EventArgs) Handles relogio.Tick
        For Each janela In Application.OpenForms.Cast(Of Form)().ToList()
            Dim tipo = janela.GetType()
            If tipo.Name = "MessageBoxForm" AndAlso janela.Visible Then
                Mensagens.Add(CStr(tipo.GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(janela)))
                janela.DialogResult = If(Respostas.Count > 0, Respostas.Dequeue(), DialogResult.Yes)
            ElseIf tipo.Name = "DialogForm" AndAlso janela.Visible Then
                Dim dono = TryCast(tipo.GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(janela), FolderBrowserDialog)
                If dono IsNot Nothing AndAlso Pasta IsNot Nothing Then dono.SelectedPath = Pasta
                janela.DialogResult = If(Pasta Is Nothing, DialogResult.Cancel, DialogResult.OK)
            ElseIf Acoes.ContainsKey(tipo.Name) AndAlso janela.Visible AndAlso tratadas.Add(janela) Then
                Acoes(tipo.Name)(janela)
            End If
        Next
    End Sub

    ' Lets queued window messages run (a form's Load, the timers) for a while.
    Public Shared Sub Processar(Optional milissegundos As Integer = 300)
        Dim fim = Now.AddMilliseconds(milissegundos)
        While Now < fim
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ' The open windows of a type.
    Public Shared Function Abertas(Of T As Form)() As List(Of T)
        Return Application.OpenForms.OfType(Of T)().ToList()
    End Function

    ' The program's default instance of a form (My.Forms), as its own code reaches it.
    Public Shared Function Padrao(Of T As Form)() As T
        Const todos = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static Or BindingFlags.Instance
        Dim meuProjeto = GetType(CTB.NET.frmLogin).Assembly.GetType("CTB.NET.My.MyProject")
        Dim formularios = meuProjeto.GetProperty("Forms", todos).GetValue(Nothing)
        Return DirectCast(formularios.GetType().GetProperty(GetType(T).Name, todos).GetValue(formularios), T)
    End Function

    ' Logs in with the seed user and picks the regional, as a person starts the program.
    Public Function Entrar(Optional usuario As String = "admin", Optional senha As String = "admin") As CTB.NET.frmPrincipal
        Acoes("frmSelecionarRegional") = Sub(f) DirectCast(f, CTB.NET.frmSelecionarRegional).btSelecionar.PerformClick()
        Dim login = Padrao(Of CTB.NET.frmLogin)()
        login.Show()
        login.txtLogin.Text = usuario
        login.txtSenha.Text = senha
        login.btEntrar.PerformClick()
        Processar()
        Return Padrao(Of CTB.NET.frmPrincipal)()
    End Function

    ' Picks, in the search window just opened, the first row that holds filtro.
    Public Shared Sub Pesquisar(filtro As String)
        Processar()
        Dim pesquisa = Abertas(Of Apoio.UI.frmPesquisaSimples)().Last()
        pesquisa.Controls.Find("txtPesquisa", True)(0).Text = filtro
        pesquisa.GetType().GetMethod("Selecionar", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pesquisa, Nothing)
    End Sub

    ' The report the viewer was last handed.
    Public Shared Function Relatorio() As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Processar()
        Return Abertas(Of Apoio.UI.frmRelatorio)().Last().cryRpt
    End Function

    ' The first sheet of the workbook written in pasta, its rows as text.
    Public Shared Function Planilha(pasta As String) As List(Of String())
        Using arquivo = IO.File.OpenRead(IO.Directory.GetFiles(pasta, "*.xlsx").Single())
            Dim folha = New NPOI.XSSF.UserModel.XSSFWorkbook(arquivo).GetSheetAt(0)
            Return Enumerable.Range(0, folha.LastRowNum + 1).Select(
                Function(i) If(folha.GetRow(i) Is Nothing, New String() {}, folha.GetRow(i).Cells.Select(Function(c) c.ToString()).ToArray())).ToList()
        End Using
    End Function

    Public Shared Function PastaTemporaria() As String
        Return IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "ctb_" & Guid.NewGuid().ToString("N"))).FullName
    End Function

    ' Closes what the test left open (hidden windows too), so the next test starts clean.
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each janela In Application.OpenForms.Cast(Of Form)().ToList()
            janela.Close()
        Next
        relogio.Stop()
        relogio.Dispose()
    End Sub
End Class
