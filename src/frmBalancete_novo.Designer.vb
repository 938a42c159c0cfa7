<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBalancete_novo
    Inherits System.Windows.Forms.Form

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolStrip1 As CTB.NET.ToolStripEx
    Friend WithEvents btImprimir As System.Windows.Forms.ToolStripButton
    Friend WithEvents btExportar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents pgb As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents chkSemEncerramento As System.Windows.Forms.CheckBox
    Friend WithEvents grpTipoLancto As System.Windows.Forms.GroupBox
    Friend WithEvents rbFiscal2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbSocietario As System.Windows.Forms.RadioButton
    Friend WithEvents rbFiscal As System.Windows.Forms.RadioButton
    Friend WithEvents rbRegulatorio As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents chkGrau7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGrau6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGrau5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGrau4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGrau3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGrau2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGrau1 As System.Windows.Forms.CheckBox
    Friend WithEvents txtLivro As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPagina As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkConta As System.Windows.Forms.CheckBox
    Friend WithEvents grpConta As System.Windows.Forms.GroupBox
    Friend WithEvents txtCodigoConta As System.Windows.Forms.TextBox
    Friend WithEvents lvConta As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtDescricao As System.Windows.Forms.TextBox
    Friend WithEvents btExcluirConta As System.Windows.Forms.Button
    Friend WithEvents btADDConta As System.Windows.Forms.Button
    Friend WithEvents btLimparConta As System.Windows.Forms.Button
    Friend WithEvents btPesqConta As System.Windows.Forms.Button
    Friend WithEvents txtConta As System.Windows.Forms.MaskedTextBox
    Friend WithEvents btLimparContaFinal As System.Windows.Forms.Button
    Friend WithEvents btPesqContaFinal As System.Windows.Forms.Button
    Friend WithEvents btLimparContaInicial As System.Windows.Forms.Button
    Friend WithEvents btPesqContaInicial As System.Windows.Forms.Button
    Friend WithEvents txtContaFinal As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtContaInicial As System.Windows.Forms.MaskedTextBox
    Friend WithEvents rbLista As System.Windows.Forms.RadioButton
    Friend WithEvents rbFaixa As System.Windows.Forms.RadioButton
    Friend WithEvents fbd As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents btExportarXML As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents chkSaldoZero As System.Windows.Forms.CheckBox
    Friend WithEvents cmbModelo As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dtpAcumuladoFinal As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpAcumuladoInicial As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkAcumulado As System.Windows.Forms.CheckBox
    Friend WithEvents rbRegSocFis As System.Windows.Forms.RadioButton
    Friend WithEvents pgb_saldo As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents dtpAnualInicio As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkAnual As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtpAnualFinal As System.Windows.Forms.DateTimePicker
End Class
