' Writes the closing records of block 9 to the shared writer arquivo: a 9990 line with block 9's
' running line count, then a 9999 line totalling the qtdade column of tmp_registro. Both builders
' reuse the lstrLayout field and return the line they wrote.
Imports Modulos.classPrincipal
Imports Modulos.classMySQL
Imports Modulos.SPED
Imports ADODB
Imports CrystalDecisions.CrystalReports.Engine
Imports System.IO

Partial Public Class frmExportacaoSPEDContab
    Inherits System.Windows.Forms.Form

#Region "Variáveis"

#End Region

#Region "Declaração dos Blocos"
    Private Function Registro9990() As String
        ' The counter rises before it is formatted, so the 9990 line counts itself; a count of 3
        ' is written as 4.
        pintQtdlinhasBloco9 += 1
        lstrLayout = "|9990"
        lstrLayout += "|" & CStr(pintQtdlinhasBloco9)
        lstrLayout += "|"
        arquivo.WriteLine(lstrLayout)
        Return lstrLayout

    End Function

    Private Function Registro9999() As String
        lstrLayout = "|9999"
        ' The query ignores the registro argument, so this total covers every row of tmp_registro.
        lstrLayout += "|" & RetornaQtdLinhaRegistro("")
        lstrLayout += "|"
        arquivo.WriteLine(lstrLayout)
        Return lstrLayout
    End Function

    Private Function RetornaQtdLinhaRegistro(Optional ByVal registro As String = "") As String
        Dim strSQL As String = ""
        Dim r1 As New ADODB.Recordset
        Dim intQtd As Integer = 0
        strSQL += "SELECT SUM(qtdade) as quantidade"
        strSQL += " FROM tmp_registro"

        Consultar(strSQL, r1, True, True)
        ' intQtd stays 0 when the query returns no rows.
        If r1.RecordCount > 0 Then
            intQtd = CInt(ValidarCampo(r1.Fields("quantidade"), ""))
        End If
        r1.Close()
        Return CStr(intQtd)
    End Function

#End Region

End Class
