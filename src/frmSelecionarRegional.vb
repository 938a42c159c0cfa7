' The regional (company and plan of accounts) the session works on. The pick sets the company's
' globals, the other systems' database names and the main window's company label and logo.
Public Class frmSelecionarRegional
    Inherits Form

    ''' <summary>
    ''' Items are added in the same order as regionais, so SelectedIndex addresses both lists.
    ''' </summary>
    Friend ReadOnly lstRegional As New ListBox With {.Name = "lstRegional", .Dock = DockStyle.Fill}
    Friend WithEvents btSelecionar As New Button With {.Name = "btSelecionar", .Text = "&Selecionar", .Dock = DockStyle.Bottom}
    ''' <summary>
    ''' Each entry holds id_empresa, id_negocio, bd_plano_contas and a display name: ValidarCampo is
    ''' given razao_social, which the LEFT JOIN leaves NULL when no company row matches, along with
    ''' nome.
    ''' </summary>
    Private ReadOnly regionais As New List(Of Object())

    Public Sub New()
        Text = "Selecionar Regional"
        ClientSize = New Size(360, 240)
        FormBorderStyle = FormBorderStyle.FixedDialog
        ' With no title-bar close button, the dialog closes through btSelecionar.
        ControlBox = False
        StartPosition = FormStartPosition.CenterParent
        Controls.Add(lstRegional)
        Controls.Add(btSelecionar)
        AcceptButton = btSelecionar
        AddHandler lstRegional.DoubleClick, Sub() btSelecionar.PerformClick()
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' Both lists are cleared together so their positions stay aligned.
        lstRegional.Items.Clear()
        regionais.Clear()
        Dim rs As New ADODB.Recordset
        If Consultar("SELECT r.id, r.nome, r.id_empresa, r.id_negocio, r.bd_plano_contas, e.razao_social FROM regional r LEFT JOIN empresa e ON e.id = r.id_empresa ORDER BY r.id", rs, True, True) Then
            While Not rs.EOF
                regionais.Add({rs.Fields("id_empresa").Value, rs.Fields("id_negocio").Value, rs.Fields("bd_plano_contas").Value, ValidarCampo(rs.Fields("razao_social"), rs.Fields("nome").Value)})
                lstRegional.Items.Add(rs.Fields("id").Value & " - " & rs.Fields("nome").Value)
                rs.MoveNext()
            End While
        End If
        ' The first regional is preselected, so pressing Enter accepts it.
        If lstRegional.Items.Count > 0 Then lstRegional.SelectedIndex = 0
    End Sub

    Private Sub btSelecionar_Click(sender As Object, e As EventArgs) Handles btSelecionar.Click
        If lstRegional.SelectedIndex < 0 Then
            MsgBox("Selecione a regional.", MsgBoxStyle.Exclamation, Text)
            Return
        End If
        Dim r = regionais(lstRegional.SelectedIndex)
        intIdEmpresa = CInt(r(0))
        intNegocioEmpresa = CInt(r(1))
        strBD_PlanoContas = CStr(r(2))
        strNomeEmpresa = CStr(r(3))
        ' These database names come from configuration and are the same whichever regional is
        ' picked.
        strBD_Almox = CStr(GetConfig("integracao.bd.almox", "", "", ""))
        strBD_Imob = CStr(GetConfig("integracao.bd.imob", "", "", ""))
        strBD_Vida = CStr(GetConfig("integracao.bd.vida", "", "", ""))
        frmPrincipal.labelNomeEmpresa.Text = strNomeEmpresa
        ' The logo is replaced with a blank 64×64 bitmap.
        frmPrincipal.logoEmpresa = New Bitmap(64, 64)
        Close()
    End Sub
End Class
