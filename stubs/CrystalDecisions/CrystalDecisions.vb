' Stand-in for the Crystal Reports engine and viewer, a renderer that is not rebuilt here. A
' ReportDocument keeps what the program hands it (the layout file, the data source's rows, the
' parameters, the subreports'), and the viewer lists those rows and parameters in a grid, so a
' person sees what the program computed. Load refuses a file that does not exist, as the real one.
Imports System.Windows.Forms

Namespace CrystalDecisions.CrystalReports.Engine
    Public Class ReportDocument
        Inherits System.ComponentModel.Component
        Public ReadOnly Property FileName As String = ""
        ' The rows handed to SetDataSource, copied when they are handed (a recordset moves on).
        Public ReadOnly Property DataSource As DataTable
        Public ReadOnly Property Parameters As New Dictionary(Of String, Object)
        Public ReadOnly Property Subreports As New Subreports

        Public Sub Load(filename As String)
            If Not IO.File.Exists(filename) Then Throw New LoadSaveReportException("Load report failed: " & filename)
            _FileName = filename
        End Sub

        ' source: a DataTable, a DataSet (its first table) or an ADO recordset.
        Public Sub SetDataSource(source As Object)
            If TypeOf source Is DataTable Then
                _DataSource = DirectCast(source, DataTable).Copy()
            ElseIf TypeOf source Is DataSet Then
                _DataSource = DirectCast(source, DataSet).Tables(0).Copy()
            Else
                _DataSource = CopiarRecordset(source)
            End If
        End Sub

        Public Sub SetParameterValue(name As String, value As Object)
            Parameters(name) = value
        End Sub

        Public Sub SetParameterValue(name As String, value As Object, subreportName As String)
            Subreports(subreportName).SetParameterValue(name, value)
        End Sub

        Private Shared Function CopiarRecordset(rs As Object) As DataTable
            Dim tabela As New DataTable()
            For i = 0 To rs.Fields.Count - 1
                tabela.Columns.Add(CStr(rs.Fields(i).Name), GetType(Object))
            Next
            If rs.RecordCount > 0 Then
                rs.MoveFirst()
                While Not rs.EOF
                    Dim linha = tabela.NewRow()
                    For i = 0 To tabela.Columns.Count - 1
                        linha(i) = rs.Fields(i).Value
                    Next
                    tabela.Rows.Add(linha)
                    rs.MoveNext()
                End While
                rs.MoveFirst()
            End If
            Return tabela
        End Function
    End Class

    Public Class Subreports
        Private ReadOnly relatorios As New Dictionary(Of String, ReportDocument)(StringComparer.OrdinalIgnoreCase)

        Default Public ReadOnly Property Item(name As String) As ReportDocument
            Get
                If Not relatorios.ContainsKey(name) Then relatorios(name) = New ReportDocument
                Return relatorios(name)
            End Get
        End Property

        Public ReadOnly Property Names As IEnumerable(Of String)
            Get
                Return relatorios.Keys
            End Get
        End Property
    End Class

    Public Class LoadSaveReportException
        Inherits Exception

        Public Sub New(message As String)
            MyBase.New(message)
        End Sub
    End Class
End Namespace

Namespace CrystalDecisions.Windows.Forms
    ' Shows the report's parameters and data rows (and each subreport's) in place of the layout.
    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly parametros As New ListBox With {.Dock = DockStyle.Top, .Height = 90, .Name = "lstParametros"}
        Private ReadOnly grade As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .Name = "dgvDados"}
        Private relatorio As CrystalReports.Engine.ReportDocument

        Public Sub New()
            Controls.Add(grade)
            Controls.Add(parametros)
        End Sub

        Public Property ReportSource As Object
            Get
                Return relatorio
            End Get
            Set(value As Object)
                relatorio = value
                parametros.Items.Clear()
                If relatorio Is Nothing Then Return
                parametros.Items.Add("Relatório: " & IO.Path.GetFileName(relatorio.FileName))
                For Each p In relatorio.Parameters
                    parametros.Items.Add(p.Key & " = " & Convert.ToString(p.Value))
                Next
                For Each nome In relatorio.Subreports.Names
                    Dim sub_ = relatorio.Subreports(nome)
                    For Each p In sub_.Parameters
                        parametros.Items.Add(nome & ": " & p.Key & " = " & Convert.ToString(p.Value))
                    Next
                    If sub_.DataSource IsNot Nothing AndAlso sub_.DataSource.Rows.Count > 0 Then
                        parametros.Items.Add(nome & ": " & String.Join(" | ", sub_.DataSource.Rows(0).ItemArray.Select(Function(v) Convert.ToString(v))))
                    End If
                Next
                grade.DataSource = relatorio.DataSource
            End Set
        End Property
    End Class
End Namespace
