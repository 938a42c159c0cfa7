' Lets the user pick, add, remove and clear signatory entries of registers J930 and J932 for the
' ECD export form, and keeps the file version and signer lists in step with the reference year.
' The signer combos are filled from the arquivos_ecd table through Modulos.classMySQL.Consultar,
' filtered by register code, year, version text and the logged-in user's id. Choosing an entry
' hands that key to ConsultaRegistro, and removing one calls RemoveRegistro and then refills the
' list. The selected register in cmbRegistro and the first character of cboIndFinEscrit_0000
' decide whether the fill and clear routines do anything.
Imports ADODB
Imports GemBox.Spreadsheet
Imports CrystalDecisions.CrystalReports.Engine


Partial Public Class frmExportacaoECD
    Inherits System.Windows.Forms.Form

    Private Sub cboQualificacao_J930_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboQualificacao_J930.SelectedIndexChanged

        ' Preenche automaticamente o código da qualificação do signatário
        If cboQualificacao_J930.SelectedItem <> "" Then
            ' The qualification code is taken as the first three characters of the chosen item.
            txtCodQualifAssinante_J930.Text = Microsoft.VisualBasic.Left(cboQualificacao_J930.SelectedItem, 3)
        End If

        'Valida o preenchimento do num_seq_crc e data_validacao
        If Microsoft.VisualBasic.Left(cboQualificacao_J930.SelectedItem, 3) = "900" Then
            txtNumSeqCRC_J930.Enabled = True
            dtpDataValCRC_J930.Enabled = True

        Else
            txtNumSeqCRC_J930.Text = ""
            dtpDataValCRC_J930.Value = Format(Now, "dd/MM/yyyy")
            txtNumSeqCRC_J930.Enabled = False
            dtpDataValCRC_J930.Enabled = False

        End If
    End Sub

    ''' <summary>
    ''' The blank first entry means no signer, so the fields are cleared; any other entry is passed
    ''' whole (id and name text) as the key to load the stored J930 record.
    ''' </summary>
    Private Sub cboNomeSignatario_J930_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboNomeSignatario_J930.SelectedIndexChanged
        If cboNomeSignatario_J930.SelectedItem = "" Then
            LimpaCamposRegistroJ930()
        Else
            ConsultaRegistro("J930", dtpAnoRef.Value.Year, Trim(txtVersaoArquivo.Text), cboNomeSignatario_J930.SelectedItem)
        End If
    End Sub
    Private Sub cboNomeSignatario_J932_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboNomeSignatario_J932.SelectedIndexChanged
        If cboNomeSignatario_J932.SelectedItem = "" Then
            LimpaCamposRegistroJ932()
        Else
            ConsultaRegistro("J932", dtpAnoRef.Value.Year, Trim(txtVersaoArquivo.Text), cboNomeSignatario_J932.SelectedItem)
        End If
    End Sub


    ''' <summary>
    ''' The register list is rebuilt with or without the entries tied to indicator "1". The current
    ''' register is saved first and put back afterwards. flgAtualizaCampos is False only while that
    ''' reselection happens.
    ''' </summary>
    Private Sub cboIndFinEscrit_0000_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboIndFinEscrit_0000.SelectedIndexChanged
        Dim nome_registro As String = cmbRegistro.SelectedItem

        If Microsoft.VisualBasic.Left(Trim(cboIndFinEscrit_0000.SelectedItem), 1) = "1" Then
            PreencheComboRegistroECD(cmbRegistro, True)
        Else
            PreencheComboRegistroECD(cmbRegistro, False)
        End If
        flgAtualizaCampos = False
        cmbRegistro.SelectedItem = nome_registro
        flgAtualizaCampos = True

    End Sub

    ''' <summary>
    ''' Adding a signer only empties the fields for new input, and that happens only when J930 is
    ''' shown and the indicator starts with "1".
    ''' </summary>
    Private Sub btAddSignatario_Click(sender As Object, e As EventArgs) Handles btAddSignatario.Click
        LimpaCamposRegistroJ930()
    End Sub

    Private Sub btRemoverSignatario_Click(sender As Object, e As EventArgs) Handles btRemoverSignatario.Click
        If cboNomeSignatario_J930.SelectedItem = "" Then
            MsgBox("É preciso selecionar um Signatário para excluir.", MsgBoxStyle.Exclamation, "Atenção")
            cboNomeSignatario_J930.Focus()
        Else
            ' The key is the year, the trimmed version text and the full combo text, the same one
            ' used when the record was loaded.
            RemoveRegistro("J930", dtpAnoRef.Value.Year, Trim(txtVersaoArquivo.Text), cboNomeSignatario_J930.SelectedItem)
            MsgBox("Signatário excluído com sucesso.", MsgBoxStyle.Exclamation, "Sucesso")
            ' The list is refilled before the fields are cleared. Refilling selects the first
            ' remaining signer, and the clear that follows sets the combo back to the blank entry.
            PreencheNomeSignatario()
            LimpaCamposRegistroJ930()
        End If
    End Sub
    Private Sub btAddSignatario_J932_Click(sender As Object, e As EventArgs) Handles btAddSignatario_J932.Click
        LimpaCamposRegistroJ932()

    End Sub
    Private Sub btRemoverSignatario_J932_Click(sender As Object, e As EventArgs) Handles btRemoverSignatario_J932.Click
        If cboNomeSignatario_J932.SelectedItem = "" Then
            MsgBox("É preciso selecionar um Signatário para excluir.", MsgBoxStyle.Exclamation, "Atenção")
            cboNomeSignatario_J932.Focus()
        Else
            RemoveRegistro("J932", dtpAnoRef.Value.Year, Trim(txtVersaoArquivo.Text), cboNomeSignatario_J932.SelectedItem)
            MsgBox("Signatário excluído com sucesso.", MsgBoxStyle.Exclamation, "Sucesso")
            PreencheNomeSignatarioJ932()
            LimpaCamposRegistroJ932()
        End If
    End Sub

    ''' <summary>
    ''' Runs when the year picker loses focus, not on every value change.
    ''' </summary>
    Private Sub dtpAnoRef_ValueChanged(sender As Object, e As EventArgs) Handles dtpAnoRef.LostFocus
        Dim versao_arq As Integer
        ' Years outside 2013 to 2020 get version 10 plus the number of years past 2021. For
        ' example, 2023 gives 10 + 2 = 12, shown as "12.00", and 2021 gives "10.00".
        versao_arq = 10 + dtpAnoRef.Value.Year - 2021

        Select Case dtpAnoRef.Value.Year
            Case 2020
                txtVersaoArquivo.Text = "9.00"
            Case 2019
                txtVersaoArquivo.Text = "7.00"
            Case 2018
                txtVersaoArquivo.Text = "6.00"
            Case 2017
                txtVersaoArquivo.Text = "5.00"
            Case 2016
                txtVersaoArquivo.Text = "4.00"
            Case 2015
                txtVersaoArquivo.Text = "3.00"
            Case 2014
                txtVersaoArquivo.Text = "2.00"
            Case 2013
                txtVersaoArquivo.Text = "1.00"
            Case Else
                txtVersaoArquivo.Text = versao_arq & ".00"
        End Select
        ' Both signer lists and the currently shown register are reloaded for the new year and
        ' version. An empty key is passed for the register record.
        PreencheNomeSignatario()
        PreencheNomeSignatarioJ932()
        ConsultaRegistro(cmbRegistro.SelectedItem, dtpAnoRef.Value.Year, Trim(txtVersaoArquivo.Text), "")

    End Sub
    ''' <summary>
    ''' Runs on LostFocus, so typing a version reloads the lists only after leaving the box.
    ''' </summary>
    Private Sub txtVersaoArquivo_TextChanged(sender As Object, e As EventArgs) Handles txtVersaoArquivo.LostFocus
        PreencheNomeSignatario()
        PreencheNomeSignatarioJ932()
        ConsultaRegistro(cmbRegistro.SelectedItem, dtpAnoRef.Value.Year, Trim(txtVersaoArquivo.Text), "")
    End Sub

    ''' <summary>
    ''' Does nothing unless J930 is the selected register and the indicator begins with "1".
    ''' </summary>
    Private Sub LimpaCamposRegistroJ930()

        If cmbRegistro.SelectedItem = "J930" Then
            If Microsoft.VisualBasic.Left(Trim(cboIndFinEscrit_0000.SelectedItem), 1) = "1" Then
                ' Setting the combo to "" selects the blank entry and fires its
                ' SelectedIndexChanged handler, which calls this routine again with an empty
                ' selection.
                cboNomeSignatario_J930.SelectedItem = ""
                txtNomeSignatario_J930.Text = ""
                txtCpfCnpj_J930.Text = ""
                cboQualificacao_J930.SelectedItem = ""
                txtCodQualifAssinante_J930.Text = ""
                txtNumInscrCRC_J930.Text = ""
                txtEmail_J930.Text = ""
                txtTelefone_J930.Text = ""
                cboUFCRC_J930.SelectedItem = ""
                txtNumSeqCRC_J930.Text = ""
                dtpDataValCRC_J930.Value = Format(Now, "dd/MM/yyyy")
                cboIndResponLegal_J930.SelectedItem = ""
            End If
        End If
    End Sub
    ''' <summary>
    ''' Fills the J930 signer combo only while J930 is the selected register. Other registers leave
    ''' the combo untouched.
    ''' </summary>
    Public Sub PreencheNomeSignatario()
        Dim sql As String = ""
        Dim rst As New ADODB.Recordset
        Dim layout_arq As String
        Dim id_signatario As String

        If cmbRegistro.SelectedItem = "J930" Then
            sql = " SELECT * FROM arquivos_ecd  "
            sql = sql & "WHERE cod_registro = '" & "J930" & "' "
            sql = sql & "AND anoref = '" & dtpAnoRef.Value.Year & "' "
            ' Backslashes are doubled and single quotes doubled so the version text stays inside
            ' its quoted SQL literal.
            sql = sql & "AND versao_arq = '" & Replace(Replace(Trim(txtVersaoArquivo.Text), "\", "\\"), "'", "''") & "' "
            sql = sql & "AND id_usuario = '" & Modulos.classPrincipal.usuario.id & "' "

            ' The list is emptied before the query, so a failed or empty query leaves no entries
            ' at all.
            cboNomeSignatario_J930.Items.Clear()

            If Modulos.classMySQL.Consultar(sql, rst, True, True) Then
                If rst.RecordCount > 0 Then
                    ' A blank entry always sits at index 0 so "no signer" can be chosen.
                    cboNomeSignatario_J930.Items.Add("")
                    Do While rst.EOF = False
                        id_signatario = Trim(rst.Fields("id").Value)
                        layout_arq = Trim(rst.Fields("layout_arquivo").Value)
                        ' Each entry is the row id plus the second pipe-separated field of
                        ' layout_arquivo. For example, id 7 with layout "a|b|c" becomes "7 - b". A
                        ' row with fewer than two fields adds nothing.
                        Dim words As String() = layout_arq.Split(New Char() {"|"c})
                        Dim i As Integer
                        i = 1
                        For Each word As String In words
                            If i = 2 Then
                                cboNomeSignatario_J930.Items.Add(Trim(id_signatario & " - " & word))
                                Exit For
                            End If
                            i = i + 1
                        Next
                        rst.MoveNext()
                    Loop
                    ' Index 1 is the first real signer, and selecting it fires the handler that
                    ' loads its record.
                    cboNomeSignatario_J930.SelectedIndex = 1
                End If
            End If
            rst.Close()
        End If
    End Sub
    ''' <summary>
    ''' Same fill as for J930, but it also requires the indicator to begin with "1".
    ''' </summary>
    Public Sub PreencheNomeSignatarioJ932()
        Dim sql As String = ""
        Dim rst As New ADODB.Recordset
        Dim layout_arq As String
        Dim id_signatario As String

        If cmbRegistro.SelectedItem = "J932" Then
            If Microsoft.VisualBasic.Left(Trim(cboIndFinEscrit_0000.SelectedItem), 1) = "1" Then
                sql = " SELECT * FROM arquivos_ecd  "
                sql = sql & "WHERE cod_registro = '" & "J932" & "' "
                sql = sql & "AND anoref = '" & dtpAnoRef.Value.Year & "' "
                ' The version is escaped the same way as in the J930 query.
                sql = sql & "AND versao_arq = '" & Replace(Replace(Trim(txtVersaoArquivo.Text), "\", "\\"), "'", "''") & "' "
                sql = sql & "AND id_usuario = '" & Modulos.classPrincipal.usuario.id & "' "

                cboNomeSignatario_J932.Items.Clear()

                If Modulos.classMySQL.Consultar(sql, rst, True, True) Then
                    If rst.RecordCount > 0 Then
                        cboNomeSignatario_J932.Items.Add("")
                        Do While rst.EOF = False
                            id_signatario = Trim(rst.Fields("id").Value)
                            layout_arq = Trim(rst.Fields("layout_arquivo").Value)
                            Dim words As String() = layout_arq.Split(New Char() {"|"c})
                            Dim i As Integer
                            i = 1
                            For Each word As String In words
                                If i = 2 Then
                                    cboNomeSignatario_J932.Items.Add(Trim(id_signatario & " - " & word))
                                    Exit For
                                End If
                                i = i + 1
                            Next
                            rst.MoveNext()
                        Loop
                        ' As with J930, the first loaded signer is selected, which loads its
                        ' stored record.
                        cboNomeSignatario_J932.SelectedIndex = 1
                    End If
                End If
                rst.Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Clears the J932 fields under the same two conditions as J930. J932 has no qualification or
    ''' legal-responsibility fields to reset.
    ''' </summary>
    Private Sub LimpaCamposRegistroJ932()
        If cmbRegistro.SelectedItem = "J932" Then
            If Microsoft.VisualBasic.Left(Trim(cboIndFinEscrit_0000.SelectedItem), 1) = "1" Then
                cboNomeSignatario_J932.SelectedItem = ""
                txtNomeSignatario_J932.Text = ""
                txtCpfCnpj_J932.Text = ""
                txtNumInscrCRC_J932.Text = ""
                txtEmail_J932.Text = ""
                txtTelefone_J932.Text = ""
                cboUFCRC_J932.SelectedItem = ""
                txtNumSeqCRC_J932.Text = ""
                ' The date is reset to today, as in the J930 clear.
                dtpDataValCRC_J932.Value = Format(Now, "dd/MM/yyyy")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Hides grpExemplo and every register group box listed here, covering the 0, I, J and 9
    ''' blocks.
    ''' </summary>
    Private Sub OcultaGrupos()
        grpExemplo.Visible = False
        grp0000.Visible = False
        grp0001.Visible = False
        grp0007.Visible = False
        grp0990.Visible = False
        grpI001.Visible = False
        grpI010.Visible = False
        grpI030.Visible = False
        grpI050.Visible = False
        grpI051.Visible = False
        grpI052.Visible = False
        grpI155.Visible = False
        grpI200.Visible = False
        grpI250.Visible = False
        grpI355.Visible = False
        grpI990.Visible = False
        grpJ001.Visible = False
        grpJ005.Visible = False
        grpJ100.Visible = False
        grpJ150.Visible = False
        grpJ210.Visible = False
        grpJ215.Visible = False
        grpJ800.Visible = False
        grpJ801.Visible = False
        grpJ900.Visible = False
        grpJ930.Visible = False
        grpJ932.Visible = False
        grpJ935.Visible = False
        grpJ990.Visible = False
        grp9001.Visible = False
        grp9900.Visible = False
        grp9990.Visible = False
        grp9999.Visible = False
    End Sub

End Class
