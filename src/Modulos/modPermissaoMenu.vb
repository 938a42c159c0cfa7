' The menu tree of a system, stored so that profiles can enable or disable each item
' (nss.permissao_menu_det, read by the program's confMenus).
Public Module modPermissaoMenu
    ' Stores every item of the menu (by Name) for intIdSistema; sobrescrever rewrites what is there.
    Public Sub GravaMenusSistema(menu As MenuStrip, sobrescrever As Boolean)
        If sobrescrever Then ExecutarComParametros("DELETE FROM nss.sistema_menu WHERE id_sistema = @p0", intIdSistema)
        Dim ordem As Integer = 0
        For Each item As ToolStripItem In menu.Items
            GravaItem(item, "", ordem)
        Next
    End Sub

    Private Sub GravaItem(item As ToolStripItem, pai As String, ByRef ordem As Integer)
        If TypeOf item Is ToolStripSeparator OrElse item.Name = "" Then Return
        ordem += 1
        ExecutarComParametros("INSERT INTO nss.sistema_menu (id_sistema, id_detalhe, name, texto, name_pai) VALUES (@p0, @p1, @p2, @p3, @p4) " &
                              "ON DUPLICATE KEY UPDATE id_detalhe = @p1, texto = @p3, name_pai = @p4",
                              intIdSistema, ordem, item.Name, item.Text.Replace("&", ""), pai)
        If TypeOf item Is ToolStripDropDownItem Then
            For Each filho As ToolStripItem In DirectCast(item, ToolStripDropDownItem).DropDownItems
                GravaItem(filho, item.Name, ordem)
            Next
        End If
    End Sub
End Module
