' Stand-in for the commercial GemBox.Spreadsheet component (not served here). It keeps the
' members the program calls and hands the work to NPOI: SaveXlsx writes a real .xlsx with the
' values, merges, widths and styles the code set, and LoadXls reads a real .xls. It models no
' vendor licence: SetLicense keeps the key it is given and checks nothing.
Imports System.Drawing
Imports System.IO
Imports NPOI.SS.UserModel
Imports NPOI.SS.Util
Imports NPOI.XSSF.UserModel
Imports NPOI.HSSF.UserModel

Public NotInheritable Class SpreadsheetInfo
    Public Shared Property LicenseKey As String

    Public Shared Sub SetLicense(key As String)
        LicenseKey = key
    End Sub
End Class

Public Enum HorizontalAlignmentStyle
    General
    Left
    Center
    Right
End Enum

<Flags>
Public Enum MultipleBorders
    None = 0
    Top = 1
    Bottom = 2
    Left = 4
    Right = 8
    Outside = 15
End Enum

Public Enum LineStyle
    None
    Thin
    Medium
    Thick
End Enum

' What one cell, row or column has been given; Nothing where it was not set.
Friend Class Estilo
    Public Tamanho As Integer?
    Public Peso As Integer?
    Public Italico As Boolean?
    Public CorFonte As Color?
    Public Alinhamento As HorizontalAlignmentStyle?
    Public Preenchimento As Color?
    Public FormatoNumero As String
    Public Bordas As MultipleBorders
    Public CorBorda As Color = Color.Black

    ' This style over the one beneath it (a cell over its row, a row over its column).
    Public Function Sobre(baixo As Estilo) As Estilo
        If baixo Is Nothing Then Return Me
        Return New Estilo With {
            .Tamanho = If(Tamanho, baixo.Tamanho), .Peso = If(Peso, baixo.Peso), .Italico = If(Italico, baixo.Italico),
            .CorFonte = If(CorFonte, baixo.CorFonte), .Alinhamento = If(Alinhamento, baixo.Alinhamento),
            .Preenchimento = If(Preenchimento, baixo.Preenchimento), .FormatoNumero = If(FormatoNumero, baixo.FormatoNumero),
            .Bordas = Bordas Or baixo.Bordas, .CorBorda = CorBorda}
    End Function

    Public Function Chave() As String
        Return String.Join("|", Tamanho, Peso, Italico, CorFonte, Alinhamento, Preenchimento, FormatoNumero, Bordas, CorBorda)
    End Function
End Class

' A style view over one or more cells: what is set here is set on each of them.
Public Class CellStyle
    Friend ReadOnly Alvos As List(Of Estilo)

    Friend Sub New(alvos As List(Of Estilo))
        Me.Alvos = alvos
    End Sub

    Public ReadOnly Property Font As ExcelFont
        Get
            Return New ExcelFont(Alvos)
        End Get
    End Property

    Public ReadOnly Property FillPattern As FillPattern
        Get
            Return New FillPattern(Alvos)
        End Get
    End Property

    Public Property HorizontalAlignment As HorizontalAlignmentStyle
        Get
            Return If(Alvos(0).Alinhamento, HorizontalAlignmentStyle.General)
        End Get
        Set(value As HorizontalAlignmentStyle)
            Alvos.ForEach(Sub(e) e.Alinhamento = value)
        End Set
    End Property

    Public Property NumberFormat As String
        Get
            Return If(Alvos(0).FormatoNumero, "")
        End Get
        Set(value As String)
            Alvos.ForEach(Sub(e) e.FormatoNumero = value)
        End Set
    End Property
End Class

Public Class ExcelFont
    Public Const BoldWeight As Integer = 700
    Public Const NormalWeight As Integer = 400
    Private ReadOnly alvos As List(Of Estilo)

    Friend Sub New(alvos As List(Of Estilo))
        Me.alvos = alvos
    End Sub

    ' In twips (1/20 of a point).
    Public Property Size As Integer
        Get
            Return If(alvos(0).Tamanho, 200)
        End Get
        Set(value As Integer)
            alvos.ForEach(Sub(e) e.Tamanho = value)
        End Set
    End Property

    Public Property Weight As Integer
        Get
            Return If(alvos(0).Peso, NormalWeight)
        End Get
        Set(value As Integer)
            alvos.ForEach(Sub(e) e.Peso = value)
        End Set
    End Property

    Public Property Italic As Boolean
        Get
            Return If(alvos(0).Italico, False)
        End Get
        Set(value As Boolean)
            alvos.ForEach(Sub(e) e.Italico = value)
        End Set
    End Property

    Public Property Color As Color
        Get
            Return If(alvos(0).CorFonte, Color.Black)
        End Get
        Set(value As Color)
            alvos.ForEach(Sub(e) e.CorFonte = value)
        End Set
    End Property
End Class

Public Class FillPattern
    Private ReadOnly alvos As List(Of Estilo)

    Friend Sub New(alvos As List(Of Estilo))
        Me.alvos = alvos
    End Sub

    Public Sub SetSolid(cor As Color)
        alvos.ForEach(Sub(e) e.Preenchimento = cor)
    End Sub
End Class

Public Class ExcelCell
    Friend ReadOnly EstiloCelula As New Estilo
    Public Property Value As Object

    Public ReadOnly Property Style As CellStyle
        Get
            Return New CellStyle(New List(Of Estilo) From {EstiloCelula})
        End Get
    End Property
End Class

' A rectangle of cells (a worksheet's Cells is the whole sheet).
Public Class CellRange
    Implements IEnumerable(Of ExcelCell)

    Friend ReadOnly Planilha As ExcelWorksheet
    Friend ReadOnly Linha1, Coluna1, Linha2, Coluna2 As Integer

    Friend Sub New(planilha As ExcelWorksheet, linha1 As Integer, coluna1 As Integer, linha2 As Integer, coluna2 As Integer)
        Me.Planilha = planilha
        Me.Linha1 = linha1 : Me.Coluna1 = coluna1 : Me.Linha2 = linha2 : Me.Coluna2 = coluna2
    End Sub

    Default Public ReadOnly Property Item(nome As String) As ExcelCell
        Get
            Dim p = Posicao(nome)
            Return Planilha.Celula(p.Item1, p.Item2)
        End Get
    End Property

    Default Public ReadOnly Property Item(linha As Integer, coluna As Integer) As ExcelCell
        Get
            Return Planilha.Celula(Linha1 + linha, Coluna1 + coluna)
        End Get
    End Property

    Public Function GetSubrange(inicio As String, fim As String) As CellRange
        Dim a = Posicao(inicio), b = Posicao(fim)
        Return New CellRange(Planilha, a.Item1, a.Item2, b.Item1, b.Item2)
    End Function

    Public Property Merged As Boolean
        Get
            Return Planilha.Mesclas.Contains(Me.ToString())
        End Get
        Set(value As Boolean)
            If value Then Planilha.Mesclas.Add(Me.ToString()) Else Planilha.Mesclas.Remove(Me.ToString())
        End Set
    End Property

    Public ReadOnly Property Style As CellStyle
        Get
            Return New CellStyle(Me.Select(Function(c) c.EstiloCelula).ToList())
        End Get
    End Property

    ' Draws the range's outer edges named in bordas.
    Public Sub SetBorders(bordas As MultipleBorders, cor As Color, estilo As LineStyle)
        ' The estilo argument is never read. Every edge drawn comes out thin when saved, whatever
        ' LineStyle is passed, unlike GemBox, which draws the style asked for.
        For l = Linha1 To Linha2
            For c = Coluna1 To Coluna2
                Dim e = Planilha.Celula(l, c).EstiloCelula
                If bordas.HasFlag(MultipleBorders.Top) AndAlso l = Linha1 Then e.Bordas = e.Bordas Or MultipleBorders.Top
                If bordas.HasFlag(MultipleBorders.Bottom) AndAlso l = Linha2 Then e.Bordas = e.Bordas Or MultipleBorders.Bottom
                If bordas.HasFlag(MultipleBorders.Left) AndAlso c = Coluna1 Then e.Bordas = e.Bordas Or MultipleBorders.Left
                If bordas.HasFlag(MultipleBorders.Right) AndAlso c = Coluna2 Then e.Bordas = e.Bordas Or MultipleBorders.Right
                ' One colour is kept per cell for all its edges, and it is set on every cell in
                ' the range, inner ones too. The last call's colour therefore wins for every edge
                ' already drawn on that cell, while GemBox keeps a colour per edge.
                e.CorBorda = cor
            Next
        Next
    End Sub

    Public Overrides Function ToString() As String
        Return Linha1 & "," & Coluna1 & ":" & Linha2 & "," & Coluna2
    End Function

    Public Function GetEnumerator() As IEnumerator(Of ExcelCell) Implements IEnumerable(Of ExcelCell).GetEnumerator
        Return (From l In Enumerable.Range(Linha1, Linha2 - Linha1 + 1)
                From c In Enumerable.Range(Coluna1, Coluna2 - Coluna1 + 1)
                Select Planilha.Celula(l, c)).GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function

    ' "B12" -> (11, 1), zero-based.
    Friend Shared Function Posicao(nome As String) As Tuple(Of Integer, Integer)
        Dim referencia As New CellReference(nome.Trim().ToUpperInvariant())
        Return Tuple.Create(referencia.Row, CInt(referencia.Col))
    End Function
End Class

Public Class ExcelRow
    Friend ReadOnly EstiloLinha As New Estilo
    Private ReadOnly planilha As ExcelWorksheet
    Private ReadOnly indice As Integer

    Friend Sub New(planilha As ExcelWorksheet, indice As Integer)
        Me.planilha = planilha
        Me.indice = indice
    End Sub

    Public ReadOnly Property Style As CellStyle
        Get
            Return New CellStyle(New List(Of Estilo) From {EstiloLinha})
        End Get
    End Property

    ' The row's cells from the first column to the last one that holds something.
    Public ReadOnly Property AllocatedCells As IEnumerable(Of ExcelCell)
        Get
            Dim ultima = planilha.Celulas.Keys.Where(Function(k) k.Item1 = indice).Select(Function(k) k.Item2).DefaultIfEmpty(-1).Max()
            Return Enumerable.Range(0, ultima + 1).Select(Function(c) planilha.Celula(indice, c)).ToList()
        End Get
    End Property
End Class

Public Class ExcelRowCollection
    Implements IEnumerable(Of ExcelRow)

    Private ReadOnly planilha As ExcelWorksheet

    Friend Sub New(planilha As ExcelWorksheet)
        Me.planilha = planilha
    End Sub

    Default Public ReadOnly Property Item(indice As Integer) As ExcelRow
        Get
            Return planilha.Linha(indice)
        End Get
    End Property

    Public ReadOnly Property Count As Integer
        Get
            Return planilha.Celulas.Keys.Select(Function(k) k.Item1 + 1).DefaultIfEmpty(0).Max()
        End Get
    End Property

    Public Function GetEnumerator() As IEnumerator(Of ExcelRow) Implements IEnumerable(Of ExcelRow).GetEnumerator
        Return Enumerable.Range(0, Count).Select(Function(i) planilha.Linha(i)).ToList().GetEnumerator()
    End Function

    Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
        Return GetEnumerator()
    End Function
End Class

Public Class ExcelColumn
    Friend ReadOnly EstiloColuna As New Estilo
    ' In 1/256 of a character; 0 when not set.
    Public Property Width As Integer

    Public ReadOnly Property Style As CellStyle
        Get
            Return New CellStyle(New List(Of Estilo) From {EstiloColuna})
        End Get
    End Property
End Class

Public Class ExcelColumnCollection
    Private ReadOnly colunas As New Dictionary(Of Integer, ExcelColumn)

    Default Public ReadOnly Property Item(indice As Integer) As ExcelColumn
        Get
            If Not colunas.ContainsKey(indice) Then colunas(indice) = New ExcelColumn
            Return colunas(indice)
        End Get
    End Property

    Friend ReadOnly Property Definidas As Dictionary(Of Integer, ExcelColumn)
        Get
            Return colunas
        End Get
    End Property
End Class

Public Class ExcelWorksheet
    Friend ReadOnly Celulas As New Dictionary(Of Tuple(Of Integer, Integer), ExcelCell)
    Friend ReadOnly Linhas As New Dictionary(Of Integer, ExcelRow)
    Friend ReadOnly Mesclas As New List(Of String)
    Public ReadOnly Property Name As String
    Public ReadOnly Property Columns As New ExcelColumnCollection
    Public ReadOnly Property Rows As ExcelRowCollection
    Public ReadOnly Property Cells As CellRange

    Friend Sub New(nome As String)
        _Name = nome
        _Rows = New ExcelRowCollection(Me)
        _Cells = New CellRange(Me, 0, 0, 1048575, 16383)
    End Sub

    Friend Function Celula(linha As Integer, coluna As Integer) As ExcelCell
        Dim chave = Tuple.Create(linha, coluna)
        If Not Celulas.ContainsKey(chave) Then Celulas(chave) = New ExcelCell
        Return Celulas(chave)
    End Function

    Friend Function Linha(indice As Integer) As ExcelRow
        If Not Linhas.ContainsKey(indice) Then Linhas(indice) = New ExcelRow(Me, indice)
        Return Linhas(indice)
    End Function
End Class

Public Class ExcelWorksheetCollection
    Inherits List(Of ExcelWorksheet)

    Public Overloads Function Add(nome As String) As ExcelWorksheet
        Dim planilha As New ExcelWorksheet(nome)
        MyBase.Add(planilha)
        Return planilha
    End Function
End Class

Public Class ExcelFile
    Public ReadOnly Property Worksheets As New ExcelWorksheetCollection
    Public Property DefaultFontName As String = "Calibri"
    ' In twips.
    Public Property DefaultFontSize As Integer = 220

    Public Sub SaveXlsx(caminho As String)
        Dim livro As New XSSFWorkbook()
        Dim estilos As New Dictionary(Of String, ICellStyle)
        For Each planilha In Worksheets
            Dim folha = livro.CreateSheet(planilha.Name)
            For Each coluna In planilha.Columns.Definidas
                If coluna.Value.Width > 0 Then folha.SetColumnWidth(coluna.Key, Math.Min(coluna.Value.Width, 255 * 256))
            Next
            ' Only cells held in Celulas are written, and a row's or column's style reaches the
            ' file only through those cells. A styled row or column with no cells leaves no mark
            ' in the saved sheet, unlike GemBox, where the style also shows on empty cells.
            For Each par In planilha.Celulas
                Dim linha = If(folha.GetRow(par.Key.Item1), folha.CreateRow(par.Key.Item1))
                Dim celula = linha.CreateCell(par.Key.Item2)
                GravarValor(celula, par.Value.Value)
                Dim estilo = par.Value.EstiloCelula.Sobre(If(planilha.Linhas.ContainsKey(par.Key.Item1), planilha.Linhas(par.Key.Item1).EstiloLinha, Nothing))
                If planilha.Columns.Definidas.ContainsKey(par.Key.Item2) Then estilo = estilo.Sobre(planilha.Columns.Definidas(par.Key.Item2).EstiloColuna)
                Dim chave = estilo.Chave()
                If Not estilos.ContainsKey(chave) Then estilos(chave) = CriarEstilo(livro, estilo)
                celula.CellStyle = estilos(chave)
            Next
            For Each mescla In planilha.Mesclas
                Dim p = mescla.Split(","c, ":"c).Select(Function(s) Integer.Parse(s)).ToArray()
                folha.AddMergedRegion(New CellRangeAddress(p(0), p(2), p(1), p(3)))
            Next
        Next
        Using arquivo = File.Create(caminho)
            livro.Write(arquivo)
        End Using
    End Sub

    Public Sub LoadXls(caminho As String)
        Worksheets.Clear()
        Dim livro As IWorkbook
        Using arquivo = File.OpenRead(caminho)
            livro = New HSSFWorkbook(arquivo)
        End Using
        For i = 0 To livro.NumberOfSheets - 1
            Dim folha = livro.GetSheetAt(i)
            Dim planilha = Worksheets.Add(folha.SheetName)
            For Each linha As IRow In folha
                For Each celula In linha.Cells
                    ' Only values are read: fonts, fills, borders, number formats, merges and
                    ' column widths in the .xls are dropped, and a formula cell keeps just its
                    ' cached result. GemBox, by contrast, loads formatting and formulas too.
                    planilha.Celula(linha.RowNum, celula.ColumnIndex).Value = LerValor(celula, celula.CellType)
                Next
            Next
        Next
    End Sub

    Private Shared Sub GravarValor(celula As ICell, valor As Object)
        If valor Is Nothing OrElse IsDBNull(valor) Then Return
        Select Case Type.GetTypeCode(valor.GetType())
            Case TypeCode.Byte, TypeCode.Int16, TypeCode.Int32, TypeCode.Int64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal, TypeCode.SByte, TypeCode.UInt16, TypeCode.UInt32, TypeCode.UInt64
                celula.SetCellValue(Convert.ToDouble(valor))
            Case TypeCode.DateTime
                celula.SetCellValue(CDate(valor))
            Case TypeCode.Boolean
                celula.SetCellValue(CBool(valor))
            Case Else
                celula.SetCellValue(valor.ToString())
        End Select
    End Sub

    Private Shared Function LerValor(celula As ICell, tipo As CellType) As Object
        Select Case tipo
            Case CellType.Numeric
                If DateUtil.IsCellDateFormatted(celula) Then Return celula.DateCellValue
                Return celula.NumericCellValue
            Case CellType.String
                Return celula.StringCellValue
            Case CellType.Boolean
                Return celula.BooleanCellValue
            Case CellType.Formula
                Return LerValor(celula, celula.CachedFormulaResultType)
            Case Else
                Return Nothing
        End Select
    End Function

    Private Function CriarEstilo(livro As XSSFWorkbook, e As Estilo) As ICellStyle
        Dim estilo = DirectCast(livro.CreateCellStyle(), XSSFCellStyle)
        Dim fonte = DirectCast(livro.CreateFont(), XSSFFont)
        fonte.FontName = DefaultFontName
        fonte.FontHeightInPoints = If(e.Tamanho, DefaultFontSize) / 20.0
        fonte.IsBold = If(e.Peso, ExcelFont.NormalWeight) >= ExcelFont.BoldWeight
        fonte.IsItalic = If(e.Italico, False)
        If e.CorFonte.HasValue Then fonte.SetColor(Cor(e.CorFonte.Value))
        estilo.SetFont(fonte)
        If e.Alinhamento.HasValue Then
            estilo.Alignment = {NPOI.SS.UserModel.HorizontalAlignment.General, NPOI.SS.UserModel.HorizontalAlignment.Left,
                                NPOI.SS.UserModel.HorizontalAlignment.Center, NPOI.SS.UserModel.HorizontalAlignment.Right}(e.Alinhamento.Value)
        End If
        If e.Preenchimento.HasValue Then
            estilo.SetFillForegroundColor(Cor(e.Preenchimento.Value))
            estilo.FillPattern = NPOI.SS.UserModel.FillPattern.SolidForeground
        End If
        If Not String.IsNullOrEmpty(e.FormatoNumero) Then estilo.DataFormat = livro.CreateDataFormat().GetFormat(e.FormatoNumero)
        If e.Bordas.HasFlag(MultipleBorders.Top) Then estilo.BorderTop = BorderStyle.Thin : estilo.SetTopBorderColor(Cor(e.CorBorda))
        If e.Bordas.HasFlag(MultipleBorders.Bottom) Then estilo.BorderBottom = BorderStyle.Thin : estilo.SetBottomBorderColor(Cor(e.CorBorda))
        If e.Bordas.HasFlag(MultipleBorders.Left) Then estilo.BorderLeft = BorderStyle.Thin : estilo.SetLeftBorderColor(Cor(e.CorBorda))
        If e.Bordas.HasFlag(MultipleBorders.Right) Then estilo.BorderRight = BorderStyle.Thin : estilo.SetRightBorderColor(Cor(e.CorBorda))
        Return estilo
    End Function

    Private Shared Function Cor(c As Color) As XSSFColor
        Return New XSSFColor(New Byte() {c.R, c.G, c.B})
    End Function
End Class
