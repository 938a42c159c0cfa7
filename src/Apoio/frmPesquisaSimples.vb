' A search window: lists the rows of p3Tabela, narrows them as the user types, and on a pick
' hands the first listed column to the origin form's public method p2MetodoOrigem.
Public Class frmPesquisaSimples
    Inherits Form

    Public p0TituloJanelaPesquisa As String = "Pesquisa"
    Public p1FormOrigem As Form
    Public p2MetodoOrigem As String = ""
    Public p3Tabela As String = ""
    Public p4CriterioOpcional As String = ""
    Public p5OrdemListagem As String = ""
    ' {header, alignment "E" | "C" | "D"} per listed column.
    Public p6Colunas As String(,)
    ''' <summary>
    ''' Needed before the form loads. It gives the SELECT column list and the list view columns, and
    ''' its first entry is the value handed back on a pick.
    ''' </summary>
    Public p7ColunasLista As String()
    ''' <summary>
    ''' These columns are matched against the typed text; when Nothing, every listed column is
    ''' searched.
    ''' </summary>
    Public p8ColunasFiltro As String()
    Public p9RetornarResultado As Boolean = True
    Public p10GroupBy As String = ""
    Public p11QtdeColunasRetorno As Integer = 0
    Public p12ParamOpcional As String = ""
    Public p13ParamConsultaPreenchida As Boolean = False

    Private ReadOnly txtPesquisa As New TextBox With {.Name = "txtPesquisa", .Dock = DockStyle.Top}
    Private ReadOnly lvPesquisa As New ListView With {.Name = "lvPesquisa", .Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .MultiSelect = False, .HideSelection = False}

    Public Sub New()
        ClientSize = New Size(700, 450)
        StartPosition = FormStartPosition.CenterParent
        KeyPreview = True
        Controls.Add(lvPesquisa)
        Controls.Add(txtPesquisa)
        AddHandler txtPesquisa.TextChanged, Sub() Listar()
        AddHandler lvPesquisa.DoubleClick, Sub() Selecionar()
        AddHandler KeyDown, AddressOf Tecla
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        Text = p0TituloJanelaPesquisa
        For i = 0 To p7ColunasLista.Length - 1
            ' A column with no row in p6Colunas uses its SQL expression as header and aligns left.
            ' "D" aligns right, "C" centres, and any other letter aligns left.
            Dim titulo = If(p6Colunas IsNot Nothing AndAlso i <= p6Colunas.GetUpperBound(0), p6Colunas(i, 0), p7ColunasLista(i))
            Dim alinhamento = If(p6Colunas IsNot Nothing AndAlso i <= p6Colunas.GetUpperBound(0) AndAlso p6Colunas.GetUpperBound(1) >= 1, p6Colunas(i, 1), "E")
            lvPesquisa.Columns.Add(titulo, 150, If(alinhamento = "D", HorizontalAlignment.Right, If(alinhamento = "C", HorizontalAlignment.Center, HorizontalAlignment.Left)))
        Next
        Listar()
    End Sub

    ' Fills the list; what is typed must appear in one of the filter columns.
    Private Sub Listar()
        Dim condicoes As New List(Of String)
        If Trim(p4CriterioOpcional) <> "" Then condicoes.Add("(" & p4CriterioOpcional & ")")
        Dim filtro = txtPesquisa.Text.Trim()
        Dim colunasFiltro = If(p8ColunasFiltro, p7ColunasLista)
        ' Every filter column is cast to CHAR and compared with the same @p0. For example, columns
        ' id and nome give (CAST(id AS CHAR) LIKE @p0 OR CAST(nome AS CHAR) LIKE @p0).
        If filtro <> "" Then condicoes.Add("(" & String.Join(" OR ", colunasFiltro.Select(Function(c) "CAST(" & c & " AS CHAR) LIKE @p0")) & ")")
        Dim sql = "SELECT " & String.Join(", ", p7ColunasLista) & " FROM " & p3Tabela
        If condicoes.Count > 0 Then sql &= " WHERE " & String.Join(" AND ", condicoes)
        If Trim(p10GroupBy) <> "" Then sql &= " GROUP BY " & p10GroupBy
        If Trim(p5OrdemListagem) <> "" Then sql &= " ORDER BY " & p5OrdemListagem
        ' At most 1000 rows are listed; typing more text narrows the list to reach the others.
        sql &= " LIMIT 1000"
        Dim rs As New ADODB.Recordset
        lvPesquisa.BeginUpdate()
        lvPesquisa.Items.Clear()
        ' The value "%text%" is always passed; with nothing typed, the SQL has no @p0 and the
        ' value goes unused.
        If ConsultarComParametros(sql, rs, "%" & filtro & "%") Then
            While Not rs.EOF
                Dim item As New ListViewItem(Convert.ToString(rs.Fields(0).Value))
                For i = 1 To rs.Fields.Count - 1
                    item.SubItems.Add(Convert.ToString(rs.Fields(i).Value))
                Next
                ' Tag keeps the raw first-column value, so the origin method receives it with its
                ' database type rather than as the shown text.
                item.Tag = rs.Fields(0).Value
                lvPesquisa.Items.Add(item)
                rs.MoveNext()
            End While
        End If
        lvPesquisa.EndUpdate()
        ' Selecting the first row lets Enter pick it without touching the list.
        If lvPesquisa.Items.Count > 0 Then lvPesquisa.Items(0).Selected = True
    End Sub

    Private Sub Tecla(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            Selecionar()
        ElseIf e.KeyCode = Keys.Escape Then
            Close()
        ElseIf (e.KeyCode = Keys.Down OrElse e.KeyCode = Keys.Up) AndAlso txtPesquisa.Focused Then
            lvPesquisa.Focus()
        End If
    End Sub

    ' Hands the picked row's first column to the origin form and closes.
    Private Sub Selecionar()
        If lvPesquisa.SelectedItems.Count = 0 Then Return
        Dim valor = lvPesquisa.SelectedItems(0).Tag
        ' The window closes before the callback runs. CallByName then invokes the named public
        ' method by late binding, with the value as its only argument.
        Close()
        If p9RetornarResultado AndAlso p1FormOrigem IsNot Nothing AndAlso p2MetodoOrigem <> "" Then
            CallByName(p1FormOrigem, p2MetodoOrigem, CallType.Method, valor)
        End If
    End Sub
End Class
