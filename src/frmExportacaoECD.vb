Imports System.Windows.Forms.MaskedTextBox

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmExportacaoECD
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Typed as the IContainer interface and given no initializer, so it holds Nothing until some
    ''' code assigns a container to it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets methods attach to their events with Handles clauses.
    ''' Assigning a new control to one of these fields moves those handlers to the new instance.
    ''' </summary>
    Friend WithEvents btnSalvar As System.Windows.Forms.ToolStripButton
    Friend WithEvents cboQualificacao_J930 As System.Windows.Forms.ComboBox
    Friend WithEvents cboNomeSignatario_J930 As System.Windows.Forms.ComboBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents grpJ801 As System.Windows.Forms.GroupBox
    Friend WithEvents cboCodMotivoSubs_J801 As System.Windows.Forms.ComboBox
    Friend WithEvents cboTipoDocumento_J801 As System.Windows.Forms.ComboBox
    Friend WithEvents Label150 As System.Windows.Forms.Label
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents txtDescrArqRTF_J801 As System.Windows.Forms.TextBox
    Friend WithEvents Label172 As System.Windows.Forms.Label
    Friend WithEvents txtHashArquivoRTF_J801 As System.Windows.Forms.TextBox
    Friend WithEvents Label177 As System.Windows.Forms.Label
    Friend WithEvents txtArquivoRTF_J801 As System.Windows.Forms.TextBox
    Friend WithEvents lblIndicadorFimArquivoRTF_J801 As System.Windows.Forms.Label
    Friend WithEvents Label183 As System.Windows.Forms.Label
    ''' <summary>
    ''' The remove/add button pair here and the _J932 pair further down sit beside the signer
    ''' combos, cboNomeSignatario_J930 and cboNomeSignatario_J932.
    ''' </summary>
    Friend WithEvents btRemoverSignatario As System.Windows.Forms.Button
    Friend WithEvents btAddSignatario As System.Windows.Forms.Button
    Friend WithEvents cboIdentMoedaFunc_0000 As System.Windows.Forms.ComboBox
    Friend WithEvents cboCodInstResp_0007 As System.Windows.Forms.ComboBox
    Friend WithEvents cboNatLivro_I030 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' CNPJ and CPF entries use MaskedTextBox, so their Text can include the mask's literal
    ''' characters unless the mask's text-format settings exclude them.
    ''' </summary>
    Friend WithEvents txtCNPJ_I030 As System.Windows.Forms.MaskedTextBox
    ''' <summary>
    ''' Despite the dtp prefix, this field and dtpDataArqConver_I030 are MaskedTextBox controls.
    ''' Their dates are read and written as text through Text, not as a DateTime Value.
    ''' </summary>
    Friend WithEvents dtpDataArq_I030 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtCNPJContador_0000 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtCNPJSCP_0000 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtCNPJ_0020 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtCNPJ_SCP_0035 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtCNPJ_0150 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtCPF_0150 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents dtpDataArqConver_I030 As System.Windows.Forms.MaskedTextBox
    Friend WithEvents grpJ932 As System.Windows.Forms.GroupBox
    Friend WithEvents btAddSignatario_J932 As System.Windows.Forms.Button
    Friend WithEvents btRemoverSignatario_J932 As System.Windows.Forms.Button
    Friend WithEvents cboNomeSignatario_J932 As System.Windows.Forms.ComboBox
    Friend WithEvents txtEmail_J932 As System.Windows.Forms.TextBox
    Friend WithEvents Label182 As System.Windows.Forms.Label
    ''' <summary>
    ''' Unlike the I030 date fields, this one is a real DateTimePicker, so it always holds a
    ''' DateTime value and cannot be left blank as a plain text entry.
    ''' </summary>
    Friend WithEvents dtpDataValCRC_J932 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtNumSeqCRC_J932 As System.Windows.Forms.TextBox
    Friend WithEvents Label184 As System.Windows.Forms.Label
    Friend WithEvents Label185 As System.Windows.Forms.Label
    Friend WithEvents txtTelefone_J932 As System.Windows.Forms.TextBox
    Friend WithEvents Label186 As System.Windows.Forms.Label
    Friend WithEvents txtNumInscrCRC_J932 As System.Windows.Forms.TextBox
    Friend WithEvents Label187 As System.Windows.Forms.Label
    Friend WithEvents txtCodQualifAssinante_J932 As System.Windows.Forms.TextBox
    Friend WithEvents Label188 As System.Windows.Forms.Label
    Friend WithEvents Label189 As System.Windows.Forms.Label
    Friend WithEvents txtCpfCnpj_J932 As System.Windows.Forms.TextBox
    Friend WithEvents Label190 As System.Windows.Forms.Label
    Friend WithEvents txtNomeSignatario_J932 As System.Windows.Forms.TextBox
    Friend WithEvents cboUFCRC_J932 As System.Windows.Forms.ComboBox
    Friend WithEvents Label192 As System.Windows.Forms.Label
    Friend WithEvents Label193 As System.Windows.Forms.Label
    Friend WithEvents Label194 As System.Windows.Forms.Label
    Friend WithEvents txtQualificacao_J932 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Class-level Dim makes these fields Private. Being Boolean, each block flag starts False
    ''' until code sets it.
    ''' </summary>
    Dim gerarBloco0 As Boolean
    Dim gerarBlocoI As Boolean
    Dim gerarBlocoJ As Boolean
    Dim gerarBlocoM As Boolean
    Dim gerarBloco9 As Boolean

    ''' <summary>
    ''' Both line buffers start as Nothing rather than an empty string, so reading them before
    ''' assignment yields Nothing.
    ''' </summary>
    Dim linhaArquivo As String
    Dim linhaArquivoGerado As String

    Dim totArquivo0 As Integer
    Dim totArquivoI As Integer
    Dim totArquivoJ As Integer
    ''' <summary>
    ''' This is the only field here with an explicit initializer, so it is True as soon as the form
    ''' is constructed, before any handler runs.
    ''' </summary>
    Dim flgAtualizaCampos As Boolean = True

End Class
