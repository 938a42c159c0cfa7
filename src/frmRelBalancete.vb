' Declares the controls of a report form as WithEvents fields and connects the processing button's
' click to ProcessarRelatorio. Because the fields are WithEvents, any method in the class can bind
' to their events with a Handles clause, as btProcessar_Click does. The imports bring in SQL
' Server client, ADODB and GemBox spreadsheet types, so code in this class can use those names
' without qualifying them.
Imports System.Data.SqlClient
Imports ADODB
Imports GemBox.Spreadsheet
Imports System.Windows.Forms

Partial Public Class frmRelBalancete
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The declared type is ToolStripEx rather than the standard ToolStrip, so the buttons it hosts
    ''' are bound to that type's behaviour.
    ''' </summary>
    Friend WithEvents ToolStrip1 As ToolStripEx
    Friend WithEvents btProcessar As System.Windows.Forms.ToolStripButton
    Friend WithEvents btFechar As System.Windows.Forms.ToolStripButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Holds the chosen date; a DateTimePicker always carries a full DateTime value, so any code
    ''' that needs only part of it must extract that part itself.
    ''' </summary>
    Friend WithEvents dtpMesAno As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    ''' <summary>
    ''' A status-strip progress bar; whatever code updates it must keep its Value between Minimum
    ''' and Maximum, or the setter throws.
    ''' </summary>
    Friend WithEvents pgb As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents btImprimir As System.Windows.Forms.ToolStripButton
    Friend WithEvents chkSaldoZero As System.Windows.Forms.CheckBox
    Friend WithEvents txtLivro As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPagina As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grpTipoLancto As System.Windows.Forms.GroupBox
    Friend WithEvents rbSocietario As System.Windows.Forms.RadioButton
    Friend WithEvents rbFiscal As System.Windows.Forms.RadioButton
    Friend WithEvents rbRegulatorio As System.Windows.Forms.RadioButton
    Friend WithEvents btExportar As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    ''' <summary>
    ''' Shows a folder picker when ShowDialog is called; the chosen path is read from SelectedPath
    ''' only after that call returns OK.
    ''' </summary>
    Friend WithEvents fbd As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents grpConta As System.Windows.Forms.GroupBox
    Friend WithEvents rbLista As System.Windows.Forms.RadioButton
    Friend WithEvents rbFaixa As System.Windows.Forms.RadioButton
    Friend WithEvents chkConta As System.Windows.Forms.CheckBox
    Friend WithEvents lvConta As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtDescricao As System.Windows.Forms.TextBox
    Friend WithEvents btExcluirConta As System.Windows.Forms.Button
    Friend WithEvents btADDConta As System.Windows.Forms.Button
    Friend WithEvents btLimparConta As System.Windows.Forms.Button
    Friend WithEvents btPesqConta As System.Windows.Forms.Button
    ''' <summary>
    ''' Entry through a MaskedTextBox is limited by its Mask, so code reading Text may receive
    ''' literal mask characters depending on TextMaskFormat.
    ''' </summary>
    Friend WithEvents txtConta As System.Windows.Forms.MaskedTextBox
    Friend WithEvents btLimparContaFinal As System.Windows.Forms.Button
    Friend WithEvents btPesqContaFinal As System.Windows.Forms.Button
    Friend WithEvents btLimparContaInicial As System.Windows.Forms.Button
    Friend WithEvents btPesqContaInicial As System.Windows.Forms.Button
    Friend WithEvents txtContaFinal As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtContaInicial As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtCodigoConta As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Seven separate check boxes, so any combination of them can be ticked at once rather than a
    ''' single choice.
    ''' </summary>
    Friend WithEvents chkGrau7 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGrau6 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGrau5 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGrau4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGrau3 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGrau2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkGrau1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtpFinal As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkLanctosEntre As System.Windows.Forms.CheckBox
    Friend WithEvents dtpInicial As System.Windows.Forms.DateTimePicker
    Friend WithEvents rbFiscal2 As System.Windows.Forms.RadioButton
    Friend WithEvents chkSemEncerramento As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dtpAcumuladoFinal As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpAcumuladoInicial As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkAcumulado As System.Windows.Forms.CheckBox
    Friend WithEvents cmbModelo As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label

    ''' <summary>
    ''' Runs on each click of btProcessar through its Handles clause and passes False to
    ''' ProcessarRelatorio, which alone decides what that flag means. Any other caller of
    ''' ProcessarRelatorio can share the same routine by passing a different flag.
    ''' </summary>
    Private Sub btProcessar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btProcessar.Click
        ProcessarRelatorio(False)
    End Sub

End Class
