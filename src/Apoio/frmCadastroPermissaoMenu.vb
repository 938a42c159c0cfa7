' Permissão de Menus: for a profile, which items of the program's menu are enabled
' (nss.permissao_menu_det, read by the program at login for users with that profile).
Public Class frmCadastroPermissaoMenu
    Inherits Form

    Private ReadOnly menuSistema As MenuStrip
    Private ReadOnly cboPerfil As New ComboBox With {.Name = "cboPerfil", .Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
    Private ReadOnly clbMenus As New CheckedListBox With {.Name = "clbMenus", .Dock = DockStyle.Fill, .CheckOnClick = True}
    Private ReadOnly btSalvar As New Button With {.Name = "btSalvar", .Text = "&Salvar", .Dock = DockStyle.Bottom}
    ''' <summary>
    ''' Holds the menu item names in the same order as the rows of clbMenus, so index i in one is
    ''' index i in the other. CarregarPermissoes and Salvar both depend on this pairing.
    ''' </summary>
    Private ReadOnly nomes As New List(Of String)

    Public Sub New(menu As MenuStrip)
        Me.menuSistema = menu
        Text = "Permissão de Menus"
        ClientSize = New Size(420, 520)
        Controls.Add(clbMenus)
        Controls.Add(cboPerfil)
        Controls.Add(btSalvar)
        AddHandler cboPerfil.SelectedIndexChanged, Sub() CarregarPermissoes()
        AddHandler btSalvar.Click, Sub() Salvar()
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' The menu tree is listed before the profiles fill the combo. Setting SelectedIndex at the
        ' end then raises CarregarPermissoes with the list already built.
        For Each item As ToolStripItem In menuSistema.Items
            Listar(item, 0)
        Next
        Dim rs As New ADODB.Recordset
        If Consultar("SELECT id, descricao FROM nss.permissao_menu ORDER BY id", rs, True, True) Then
            While Not rs.EOF
                ' Each entry reads "id - descricao", and Perfil parses the id back out of this
                ' text.
                cboPerfil.Items.Add(rs.Fields("id").Value & " - " & rs.Fields("descricao").Value)
                rs.MoveNext()
            End While
        End If
        If cboPerfil.Items.Count > 0 Then cboPerfil.SelectedIndex = 0
    End Sub

    Private Sub Listar(item As ToolStripItem, nivel As Integer)
        ' Separators and unnamed items are skipped because permission rows are keyed by item name.
        ' Children are indented four spaces per level, and the & mnemonic marker is dropped from
        ' the shown text.
        If TypeOf item Is ToolStripSeparator OrElse item.Name = "" Then Return
        nomes.Add(item.Name)
        clbMenus.Items.Add(New String(" "c, nivel * 4) & item.Text.Replace("&", ""), True)
        If TypeOf item Is ToolStripDropDownItem Then
            For Each filho As ToolStripItem In DirectCast(item, ToolStripDropDownItem).DropDownItems
                Listar(filho, nivel + 1)
            Next
        End If
    End Sub

    Private ReadOnly Property Perfil As Integer
        Get
            ' Takes the text before the first " - ": for example, "3 - Financeiro" gives 3.
            Return CInt(Split(cboPerfil.Text, " - ")(0))
        End Get
    End Property

    ' An item with no row stays enabled.
    Private Sub CarregarPermissoes()
        Dim rs As New ADODB.Recordset
        Dim desabilitados As New HashSet(Of String)
        ' Only rows with habilitado = 0 are read; every listed name not among them is checked.
        If ConsultarComParametros("SELECT name FROM nss.permissao_menu_det WHERE id_sistema = @p0 AND id_permissao = @p1 AND habilitado = 0", rs, intIdSistema, Perfil) Then
            While Not rs.EOF
                desabilitados.Add(CStr(rs.Fields("name").Value))
                rs.MoveNext()
            End While
        End If
        For i = 0 To nomes.Count - 1
            clbMenus.SetItemChecked(i, Not desabilitados.Contains(nomes(i)))
        Next
    End Sub

    Private Sub Salvar()
        If cboPerfil.SelectedIndex < 0 Then Return
        ' Saving replaces every row of this system and profile. After the delete, one row per
        ' listed item is inserted with id_detalhe as its 1-based position, so both checked and
        ' unchecked items are stored.
        ExecutarComParametros("DELETE FROM nss.permissao_menu_det WHERE id_sistema = @p0 AND id_permissao = @p1", intIdSistema, Perfil)
        For i = 0 To nomes.Count - 1
            ExecutarComParametros("INSERT INTO nss.permissao_menu_det (id_sistema, id_permissao, id_detalhe, name, habilitado) VALUES (@p0, @p1, @p2, @p3, @p4)",
                                  intIdSistema, Perfil, i + 1, nomes(i), If(clbMenus.GetItemChecked(i), 1, 0))
        Next
        MsgBox("Permissões gravadas.", MsgBoxStyle.Information, Text)
    End Sub
End Class
