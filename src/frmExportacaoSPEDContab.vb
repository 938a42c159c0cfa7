' Declares one part of a Windows form: its Dispose override, the designer's component container,
' and private state set up at construction, namely five Boolean flags that start True, matching
' line counters that start at zero, a StreamWriter with file name and path strings, and a setting
' read through classPrincipal.GetConfig.
Imports ADODB
Imports System.IO
Imports System.ComponentModel
Imports Modulos

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmExportacaoSPEDContab
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes the base Dispose run even if disposing the components throws.
        Try
            ' Components are disposed only on an explicit Dispose; when disposing is False they
            ' are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private gerarBloco0 As Boolean = True
    Private gerarBlocoI As Boolean = True
    Private gerarBlocoJ As Boolean = True
    Private gerarBlocoM As Boolean = True
    Private gerarBloco9 As Boolean = True
    Private lstrLayout As String = ""
    Private arquivo As StreamWriter
    Private nomeArquivo As String = ""
    Private caminhoArquivo As String = ""
    ''' <summary>
    ''' Read once per form instance as it is constructed, before InitializeComponent runs.
    ''' </summary>
    Private integracaoContabil As String = CStr(classPrincipal.GetConfig("integracao.bd.ContabNSS", Nothing, "", ""))
    Private pstrMsgImportacao As String = ""
    Private pintQtdlinhasBloco0 As Integer = 0
    Private pintQtdlinhasBlocoI As Integer = 0
    Private pintQtdlinhasBlocoJ As Integer = 0
    Private pintQtdlinhasBlocoM As Integer = 0
    Private pintQtdlinhasBloco9 As Integer = 0
    Private pContasSemReceita As String = ""
    Private pErrosI050 As Boolean = False
    Private pErrosI051 As Boolean = False
    Private pTipoArquivo As String = ""
    Private pVersaoArquivo As String = ""
    Private strBD_Contabil As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
