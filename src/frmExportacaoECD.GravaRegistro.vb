' Records in the arquivos_ecd table which layout was saved for each ECD register code, keyed by
' reference year, file version and the current user. GravaRegistro first looks for a row with that
' key, then either inserts one or rewrites its layout and DataInclusao. For J930 and J932 it runs
' a second, narrower lookup that matches either the signatory picked in the matching combo box or
' the layout text. RemoveRegistro deletes the row of a J930 or J932 signatory. Text values go
' through EscapaSQL before being placed in the SQL strings, and the user id is read from
' classPrincipal.
Option Strict Off
Option Explicit On

Imports System.Drawing.Color
Imports GemBox.Spreadsheet
Imports ADODB
Imports System.Data.odbc
Imports Modulos

Partial Public Class frmExportacaoECD
    Inherits System.Windows.Forms.Form

#Region "ARQUIVOS_ECD"
    ''' <summary>
    ''' Doubles each backslash, then each single quote, so a value such as a'b\c becomes a''b\\c
    ''' inside a quoted SQL literal; neither replacement creates characters the other one acts on.
    ''' </summary>
    Private Function EscapaSQL(ByVal pValor As String) As String
        Return Replace(Replace(pValor, "\", "\\"), "'", "''")
    End Function

    ''' <summary>
    ''' Saves the layout text for one register code; whichever branch runs, it ends by closing the
    ''' recordset and showing a success message.
    ''' </summary>
    Private Sub GravaRegistro(ByVal pCodRegistro As String, ByVal pAnoRef As String, ByVal pVersaoArquivo As String, ByVal pLayoutArquivo As String)
        Dim sSQL As String = ""
        Dim rsConsulta As ADODB.Recordset = New ADODB.Recordset
        Dim sNomeSignatario As String = ""

        '•	Verificar se o registro que está sendo gravado já foi exportado, fazendo a consulta na tabela Arquivos_ECD, se já existir atualizar o layout do registro caso haja mudança, se não existir inclui um novo registro nesta tabela
        sSQL = " SELECT * FROM arquivos_ecd  "
        sSQL += "WHERE cod_registro = '" & EscapaSQL(pCodRegistro) & "' "
        sSQL += "AND anoref = '" & EscapaSQL(pAnoRef) & "' "
        sSQL += "AND versao_arq = '" & EscapaSQL(pVersaoArquivo) & "' "
        sSQL += "AND id_usuario = '" & classPrincipal.usuario.id & "' "

        ' The number of rows Consultar loads into rsConsulta decides between inserting and
        ' updating below.
        classMySQL.Consultar(sSQL, rsConsulta, True, True)

        ' No row yet for this code, year, version and user, so a first one is created with the
        ' current time.
        If rsConsulta.RecordCount = 0 Then

            '•	Incluir o registro de gravação desse arquivo de layout
            sSQL = "insert into arquivos_ecd set "
            sSQL = sSQL & "cod_registro = '" & EscapaSQL(pCodRegistro) & "' "
            sSQL = sSQL & ",anoref = '" & EscapaSQL(pAnoRef) & "' "
            sSQL = sSQL & ",versao_arq = '" & EscapaSQL(pVersaoArquivo) & "' "
            sSQL = sSQL & ",layout_arquivo = '" & EscapaSQL(pLayoutArquivo) & "' "
            sSQL = sSQL & ",id_usuario = " & classPrincipal.usuario.id
            sSQL = sSQL & ",DataInclusao = Now() "

            classMySQL.Executar(sSQL, True, True, 0)
        Else

            ' For these two codes several rows may share the same key, since new rows are added
            ' below when the narrower lookup fails, so the first match alone cannot decide. The
            ' recordset is closed so the second Consultar can reuse it.
            If pCodRegistro = "J930" Or pCodRegistro = "J932" Then
                rsConsulta.Close()

                '•	Verificar se o registro que está sendo gravado já foi exportado, fazendo a consulta na tabela Arquivos_ECD, se já existir atualizar o layout do registro caso haja mudança, se não existir inclui um novo registro nesta tabela
                sSQL = " SELECT * FROM arquivos_ecd  "
                sSQL += " WHERE cod_registro = '" & EscapaSQL(pCodRegistro) & "' "
                sSQL += " AND anoref = '" & EscapaSQL(pAnoRef) & "' "
                ' Unlike the first lookup, the version is trimmed here.
                sSQL += " AND versao_arq = '" & EscapaSQL(Trim(pVersaoArquivo)) & "' "
                sSQL += " AND id_usuario = '" & classPrincipal.usuario.id & "' "

                ' The combo item is read as an Id followed by a hyphen; the trimmed text before
                ' the first hyphen is compared with the Id column, so "12 - ABC" gives Id '12'.
                If pCodRegistro = "J930" And Trim(cboNomeSignatario_J930.SelectedItem) <> "" Then
                    sNomeSignatario = cboNomeSignatario_J930.SelectedItem
                    sSQL += " AND Id = '" & EscapaSQL(Trim(sNomeSignatario.Substring(0, sNomeSignatario.IndexOf("-")))) & "'"
                ElseIf pCodRegistro = "J932" And Trim(cboNomeSignatario_J932.SelectedItem) <> "" Then
                    sNomeSignatario = cboNomeSignatario_J932.SelectedItem
                    sSQL += " AND Id = '" & EscapaSQL(Trim(sNomeSignatario.Substring(0, sNomeSignatario.IndexOf("-")))) & "'"
                Else
                    ' With no signatory chosen, the match is on the layout text, so a layout that
                    ' differs from every stored one leads to a new row rather than an overwrite.
                    sSQL += " AND layout_arquivo = '" & EscapaSQL(Trim(pLayoutArquivo)) & "' "
                End If

                classMySQL.Consultar(sSQL, rsConsulta, True, True)

                ' None of the candidate rows matched the signatory or layout, so an extra row is
                ' added for the same key.
                If rsConsulta.RecordCount = 0 Then
                    '•	Incluir o registro de gravação desse arquivo de layout
                    sSQL = "insert into arquivos_ecd set "
                    sSQL = sSQL & "cod_registro = '" & EscapaSQL(pCodRegistro) & "' "
                    sSQL = sSQL & ",anoref = '" & EscapaSQL(pAnoRef) & "' "
                    sSQL = sSQL & ",versao_arq = '" & EscapaSQL(pVersaoArquivo) & "' "
                    sSQL = sSQL & ",layout_arquivo = '" & EscapaSQL(pLayoutArquivo) & "' "
                    sSQL = sSQL & ",id_usuario = " & classPrincipal.usuario.id
                    sSQL = sSQL & ",DataInclusao = Now() "

                    classMySQL.Executar(sSQL, True, True, 0)
                Else
                    '•	alterar o registro de gravação desse arquivo de layout
                    sSQL = " UPDATE arquivos_ecd SET "
                    sSQL = sSQL & " layout_arquivo = '" & EscapaSQL(pLayoutArquivo) & "' "
                    sSQL = sSQL & " ,DataInclusao = Now() "
                    sSQL = sSQL & " WHERE cod_registro = '" & EscapaSQL(pCodRegistro) & "' "
                    sSQL = sSQL & " AND anoref = '" & EscapaSQL(pAnoRef) & "' "
                    sSQL = sSQL & " AND versao_arq = '" & EscapaSQL(pVersaoArquivo) & "' "
                    sSQL = sSQL & " AND id_usuario = '" & classPrincipal.usuario.id & "' "

                    ' With no signatory selected, this update is narrowed by layout, as in the
                    ' lookup above, so only rows with an identical layout are refreshed.
                    If pCodRegistro = "J930" And Trim(cboNomeSignatario_J930.SelectedItem) <> "" Then
                        sNomeSignatario = cboNomeSignatario_J930.SelectedItem
                        ' Same Id extraction as in the lookup, so the update reaches only the row
                        ' of the chosen signatory.
                        sSQL = sSQL & "AND Id = '" & EscapaSQL(Trim(sNomeSignatario.Substring(0, sNomeSignatario.IndexOf("-")))) & "'"
                    ElseIf pCodRegistro = "J932" And Trim(cboNomeSignatario_J932.SelectedItem) <> "" Then
                        sNomeSignatario = cboNomeSignatario_J932.SelectedItem
                        sSQL = sSQL & "AND Id = '" & EscapaSQL(Trim(sNomeSignatario.Substring(0, sNomeSignatario.IndexOf("-")))) & "'"
                    Else
                        sSQL = sSQL & " AND layout_arquivo = '" & EscapaSQL(Trim(pLayoutArquivo)) & "' "
                    End If

                    classMySQL.Executar(sSQL, True, True, 0)
                End If
            Else
                '•	alterar o registro de gravação desse arquivo de layout
                sSQL = " UPDATE arquivos_ecd SET "
                sSQL = sSQL & "  layout_arquivo = '" & EscapaSQL(pLayoutArquivo) & "' "
                sSQL = sSQL & " ,DataInclusao = Now() "
                sSQL = sSQL & " WHERE cod_registro = '" & EscapaSQL(pCodRegistro) & "' "
                sSQL = sSQL & " AND anoref = '" & EscapaSQL(pAnoRef) & "' "
                sSQL = sSQL & " AND versao_arq = '" & EscapaSQL(pVersaoArquivo) & "' "
                sSQL = sSQL & " AND id_usuario = '" & classPrincipal.usuario.id & "' "
                classMySQL.Executar(sSQL, True, True, 0)
            End If
        End If
        ' Closes the recordset from whichever Consultar ran last.
        rsConsulta.Close()
        MsgBox("Registro gravado com sucesso.", MsgBoxStyle.Information, "Sucesso")

    End Sub

    ''' <summary>
    ''' Deletes a J930 or J932 signatory row. pNomeSignatario only switches the deletion on: when it
    ''' is blank nothing happens, and the Id is read from the combo box, not from this argument.
    ''' </summary>
    Public Sub RemoveRegistro(ByVal pRegistro As String, ByVal pAnoRef As String, ByVal pVersaoArquivo As String, Optional ByVal pNomeSignatario As String = "")
        Dim sSQL As String = ""
        Dim bGravaLog As String = ""
        Dim sNomeSignatario As String = ""
        Dim rsConsulta As ADODB.Recordset = New ADODB.Recordset

        If Trim(pNomeSignatario) <> "" Then
            sSQL = " DELETE FROM arquivos_ecd  "
            sSQL = sSQL & " WHERE cod_registro = '" & EscapaSQL(pRegistro) & "' "
            sSQL = sSQL & " AND anoref = '" & EscapaSQL(pAnoRef) & "' "
            ' The version is trimmed as in the narrower lookup of GravaRegistro, so both build the
            ' same key.
            sSQL = sSQL & " AND versao_arq = '" & EscapaSQL(Trim(pVersaoArquivo)) & "' "
            sSQL = sSQL & " AND id_usuario = '" & classPrincipal.usuario.id & "' "

            ' The Id is taken from the text before the first hyphen of the selected item, as in
            ' GravaRegistro. For any other code no Id filter is added, so every row with this
            ' code, year, version and user is deleted.
            If pRegistro = "J930" Then
                sNomeSignatario = cboNomeSignatario_J930.SelectedItem
                sSQL = sSQL & "AND Id = '" & EscapaSQL(Trim(sNomeSignatario.Substring(0, sNomeSignatario.IndexOf("-")))) & "'"
            ElseIf pRegistro = "J932" Then
                sNomeSignatario = cboNomeSignatario_J932.SelectedItem
                sSQL = sSQL & "AND Id = '" & EscapaSQL(Trim(sNomeSignatario.Substring(0, sNomeSignatario.IndexOf("-")))) & "'"
            End If


            classMySQL.Executar(sSQL, True, True, 0)
        End If
    End Sub
#End Region

End Class
