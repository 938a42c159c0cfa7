' The tests share the program's one connection, as the program does, so they run one at a time.
<CollectionDefinition("banco", DisableParallelization:=True)>
Public Class BancoCollection
    Implements ICollectionFixture(Of Banco)
End Class

Public Class Banco
    Public Sub New()
        If Reflection.Assembly.GetEntryAssembly() Is Nothing Then AppDomain.CurrentDomain.ExecuteAssembly(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Entrada.exe"))
        Garantir()
    End Sub

    ' The program closes the connection when its main window closes; the next test reopens it.
    ' The culture is the program's (set at its start).
    Public Sub Garantir()
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("pt-BR")
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("pt-BR")
        If classMySQL.dbConnection.State <> 1 Then Assert.True(classMySQL.Conectar(), "no connection to the test database")
    End Sub

    ' The first column of the first row of a query.
    Public Shared Function Valor(sql As String) As Object
        Dim rs As New ADODB.Recordset
        Assert.True(classMySQL.Consultar(sql, rs))
        Return If(rs.RecordCount = 0, Nothing, rs.Fields(0).Value)
    End Function
End Class
