Imports CrystalDecisions.CrystalReports.Engine

' Shows a report (cryRpt) in the report viewer.
Public Class frmRelatorio
    Inherits Form

    Public cryRpt As ReportDocument
    Private ReadOnly crvRelatorio As New CrystalDecisions.Windows.Forms.CrystalReportViewer With {.Name = "crvRelatorio", .Dock = DockStyle.Fill}

    Public Sub New()
        Text = "Relatório"
        ClientSize = New Size(900, 600)
        WindowState = FormWindowState.Maximized
        Controls.Add(crvRelatorio)
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' The caption gains the report's file name without extension: for example,
        ' C:\rel\Razao.rpt gives "Relatório - Razao".
        If cryRpt IsNot Nothing AndAlso cryRpt.FileName <> "" Then Text = "Relatório - " & IO.Path.GetFileNameWithoutExtension(cryRpt.FileName)
        ' Assigned on load, so cryRpt must be set between construction and showing the window.
        crvRelatorio.ReportSource = cryRpt
    End Sub
End Class
