' Loads the saved field values of one bookkeeping export record into that record's group box on
' the form, and shows that group. A query on arquivos_ecd is built first, filtered by record code,
' reference year, file version, current user and, optionally, a signatory Id. Each branch for a
' record code that has editable data then reads the stored layout_arquivo text, splits it on
' pipes, and copies each position into a fixed control, or clears the controls when nothing is
' saved. Branches 0000, I030, J900, J930 and J932 first fill defaults from the empresa table. I030
' also reads the CNPJ box of record 0000 and J900 reads dates from frmExportacaoSPEDContab, so
' those controls must already hold values when these branches run.
Imports Modulos

Partial Public Class frmExportacaoECD
    Inherits System.Windows.Forms.Form

    Public Sub ConsultaRegistro(ByVal pRegistro As String, ByVal pAnoRef As String, ByVal pVersaoArquivo As String, Optional ByVal pNomeSignatario As String = "")
        Dim Sql As String = ""
        Dim SQLEmp As String = ""
        Dim rst As New ADODB.Recordset

        Sql = " SELECT * FROM arquivos_ecd  "
        ' Backslashes and single quotes are doubled so that they stay literal characters inside
        ' the quoted MySQL string value. The year and version filters below use the same escaping,
        ' and the version is also trimmed first.
        Sql = Sql & "WHERE cod_registro = '" & Replace(Replace(pRegistro, "\", "\\"), "'", "''") & "' "
        Sql = Sql & "AND anoref = '" & Replace(Replace(pAnoRef, "\", "\\"), "'", "''") & "' "
        Sql = Sql & "AND versao_arq = '" & Replace(Replace(Trim(pVersaoArquivo), "\", "\\"), "'", "''") & "' "
        ' Restricts the rows to the logged-in user, whose id comes from classPrincipal.usuario, so
        ' each user sees only their own saved records.
        Sql = Sql & "AND id_usuario = '" & classPrincipal.usuario.id & "' "

        ' The signatory filter applies only when a non-blank value is passed. This lets J930 and
        ' J932 pick one saved row among several with the same code, year and version.
        If Trim(pNomeSignatario) <> "" Then
            ' Expects text shaped like "12 - Name": the part before the first hyphen is trimmed
            ' and passed to Val, giving " AND Id = 12". A non-blank value must contain a hyphen,
            ' because with none IndexOf returns -1 and Substring throws. Non-numeric text before
            ' the hyphen makes Val return 0.
            Sql = Sql & " AND Id = " & Val(Trim(pNomeSignatario.Substring(0, pNomeSignatario.IndexOf("-"))))
        End If

        ' OcultaGrupos runs before the branch, and each branch below sets only its own group
        ' Visible.
        OcultaGrupos()
        ' The sample code shows its group without touching the database.
        If pRegistro = "EXEMPLO" Then
            grpExemplo.Visible = True
        ElseIf pRegistro = "0000" Then
            ' The empresa query has no WHERE clause, so only the first row returned supplies the
            ' defaults.
            SQLEmp = "SELECT razao_social, cnpj, uf, inscricao_estadual, cod_cidade, inscricao_municipal FROM empresa "

            ' Defaults are copied only when Consultar returns True and at least one company row
            ' exists; otherwise the controls keep whatever they already show.
            If classMySQL.Consultar(SQLEmp, rst, True, True) Then
                If rst.RecordCount > 0 Then
                    txtNomeContador_0000.Text = If(IsDBNull(rst("razao_social").Value), "", Trim(rst("razao_social").Value))
                    ' The CNPJ from the database replaces the box only when the box, after
                    ' removing the mask characters _ - / and ., is empty and the database value is
                    ' not null. For example "__.___.___/____-__" becomes "" and takes the stored
                    ' CNPJ, while a typed number is kept trimmed.
                    txtCNPJContador_0000.Text = If(Trim(txtCNPJContador_0000.Text.Replace("_", "").Replace("-", "").Replace("/", "").Replace(".", "")) = "" And IsDBNull(rst("cnpj").Value) = False, Trim(rst("cnpj").Value), Trim(txtCNPJContador_0000.Text))
                    cboUF_0000.SelectedItem = If(IsDBNull(rst("uf").Value), "", Trim(rst("uf").Value))
                    txtIE_0000.Text = If(IsDBNull(rst("inscricao_estadual").Value), "", Trim(rst("inscricao_estadual").Value))
                    txtCodMunicip_0000.Text = If(IsDBNull(rst("cod_cidade").Value), "", Trim(rst("cod_cidade").Value))
                    txtInscMunicip_0000.Text = If(IsDBNull(rst("inscricao_municipal").Value), "", Trim(rst("inscricao_municipal").Value))

                End If
            End If

            ' The same recordset object is reused for the record query, so it is closed before
            ' being opened again.
            rst.Close()

            If classMySQL.Consultar(Sql, rst, True, True) Then
                If rst.RecordCount > 0 Then
                    ' The saved record is one pipe-delimited line of text. Only the first returned
                    ' row is read.
                    Dim Arquivo = Trim(rst("layout_arquivo").Value)
                    Dim fields() As String = Arquivo.Split("|"c)
                    ' count is the 1-based position of each piece after the split. Position 1 is
                    ' never mapped, so values start at the second piece: for stored text "A|B|C",
                    ' "B" goes to the count-2 control and "C" to the count-3 control. Extra pieces
                    ' are ignored, and when there are fewer pieces the remaining controls keep
                    ' their current values.
                    Dim count As Integer = 1
                    For Each linha As String In fields
                        ' Every mapping uses IIf: a blank piece keeps the control's current value
                        ' or a default, and a non-blank piece is trimmed and assigned. For the two
                        ' date pickers the piece is text converted to a date on assignment, with
                        ' today used when it is blank. For the company fields the current value is
                        ' the default loaded from empresa above, so saved text overrides the
                        ' database only where it is non-blank.
                        If count = 2 Then : lblLECD_0000.Text = IIf(Trim(linha) <> "", Trim(linha), "LECD")
                        ElseIf count = 3 Then : dtpDataIni_0000.Value = IIf(Trim(linha) <> "", Trim(linha), Date.Now)
                        ElseIf count = 4 Then : dtpDataFim_0000.Value = IIf(Trim(linha) <> "", Trim(linha), Date.Now)
                        ElseIf count = 5 Then : txtNomeContador_0000.Text = IIf(Trim(linha) <> "", Trim(linha), txtNomeContador_0000.Text)
                        ElseIf count = 6 Then : txtCNPJContador_0000.Text = IIf(Trim(linha) <> "", Trim(linha), Trim(txtCNPJContador_0000.Text))
                        ElseIf count = 7 Then : cboUF_0000.SelectedItem = IIf(Trim(linha) <> "", Trim(linha), cboUF_0000.SelectedItem)
                        ElseIf count = 8 Then : txtIE_0000.Text = IIf(Trim(linha) <> "", Trim(linha), txtIE_0000.Text)
                        ElseIf count = 9 Then : txtCodMunicip_0000.Text = IIf(Trim(linha) <> "", Trim(linha), txtCodMunicip_0000.Text)
                        ElseIf count = 10 Then : txtInscMunicip_0000.Text = IIf(Trim(linha) <> "", Trim(linha), txtInscMunicip_0000.Text)
                        ElseIf count = 11 Then : cboIndSitEspec_0000.SelectedItem = IIf(Trim(linha) <> "", Trim(linha), cboIndSitEspec_0000.SelectedItem)
                        ElseIf count = 12 Then : cboIndSitPer_0000.SelectedItem = IIf(Trim(linha) <> "", Trim(linha), cboIndSitPer_0000.SelectedItem)
                        ElseIf count = 13 Then : cboIndNIRE_0000.SelectedItem = IIf(Trim(linha) <> "", Trim(linha), cboIndNIRE_0000.SelectedItem)
                        ElseIf count = 14 Then : cboIndFinEscrit_0000.SelectedItem = IIf(Trim(linha) <> "", Trim(linha), cboIndFinEscrit_0000.SelectedItem)
                        ElseIf count = 15 Then : txtHashEscrit_0000.Text = IIf(Trim(linha) <> "", Trim(linha), txtHashEscrit_0000.Text)
                        ElseIf count = 16 Then : cmbIndGrdPorte_0000.SelectedItem = IIf(Trim(linha) <> "", Trim(linha), cmbIndGrdPorte_0000.SelectedItem)
                        ElseIf count = 17 Then : cmbIndTipoECD_0000.SelectedItem = IIf(Trim(linha) <> "", Trim(linha), cmbIndTipoECD_0000.SelectedItem)
                        ElseIf count = 18 Then : txtCNPJSCP_0000.Text = IIf(Trim(linha) <> "", Trim(linha), txtCNPJSCP_0000.Text)
                        ElseIf count = 19 Then : cboIdentMoedaFunc_0000.SelectedItem = IIf(Trim(linha) <> "", Trim(linha), cboIdentMoedaFunc_0000.SelectedItem)
                        ElseIf count = 20 Then : cboIND_ESC_CONS_0000.SelectedItem = IIf(Trim(linha) <> "", Trim(linha), cboIND_ESC_CONS_0000.SelectedItem)
                        ElseIf count = 21 Then : cboIND_CENTRALIZADA_0000.SelectedItem = IIf(Trim(linha) <> "", Trim(linha), cboIND_CENTRALIZADA_0000.SelectedItem)
                        ElseIf count = 22 Then : cboIND_MUDANC_PC_0000.SelectedItem = IIf(Trim(linha) <> "", Trim(linha), cboIND_MUDANC_PC_0000.SelectedItem)
                        ElseIf count = 23 Then : cboCOD_PLAN_REF_0000.SelectedItem = IIf(Trim(linha) <> "", Trim(linha), cboCOD_PLAN_REF_0000.SelectedItem)
                        End If
                        ' Advances the position for the next piece, keeping the piece-to-control
                        ' mapping in step with the split order.
                        count = count + 1
                    Next
                Else
                    ' No saved 0000 row: the fixed label and today's dates are set. Company fields
                    ' keep the values loaded from empresa and are only trimmed, and every other
                    ' field is cleared.
                    lblLECD_0000.Text = "LECD"
                    ' Format produces today's date as dd/MM/yyyy text, which is converted back to
                    ' a date when assigned to Value.
                    dtpDataIni_0000.Value = Format(Date.Now, "dd/MM/yyyy")
                    dtpDataFim_0000.Value = Format(Date.Now, "dd/MM/yyyy")
                    txtNomeContador_0000.Text = IIf(Trim(txtNomeContador_0000.Text) = "", "", Trim(txtNomeContador_0000.Text))
                    txtCNPJContador_0000.Text = IIf(Trim(txtCNPJContador_0000.Text) = "", "", Trim(txtCNPJContador_0000.Text))
                    cboUF_0000.SelectedItem = IIf(Trim(cboUF_0000.SelectedItem) = "", "", Trim(cboUF_0000.SelectedItem))
                    txtIE_0000.Text = IIf(Trim(txtIE_0000.Text) = "", "", Trim(txtIE_0000.Text))
                    txtCodMunicip_0000.Text = IIf(Trim(txtCodMunicip_0000.Text) = "", "", Trim(txtCodMunicip_0000.Text))
                    txtInscMunicip_0000.Text = IIf(Trim(txtInscMunicip_0000.Text) = "", "", Trim(txtInscMunicip_0000.Text))
                    ' The remaining 0000 options and text fields have no company default, so they
                    ' are blanked.
                    cboIndSitEspec_0000.SelectedItem = ""
                    cboIndSitPer_0000.SelectedItem = ""
                    cboIndNIRE_0000.SelectedItem = ""
                    cboIndFinEscrit_0000.SelectedItem = ""
                    txtHashEscrit_0000.Text = ""
                    cmbIndGrdPorte_0000.SelectedItem = ""
                    cmbIndTipoECD_0000.SelectedItem = ""
                    txtCNPJSCP_0000.Text = ""
                    cboIdentMoedaFunc_0000.SelectedItem = ""
                    cboIND_ESC_CONS_0000.SelectedItem = ""
                    cboIND_CENTRALIZADA_0000.SelectedItem = ""
                    cboIND_MUDANC_PC_0000.SelectedItem = ""
                    cboCOD_PLAN_REF_0000.SelectedItem = ""
                End If
            End If
            ' Closed whether or not rows were found, before the 0000 group is shown.
            rst.Close()
            grp0000.Visible = True

        ElseIf pRegistro = "0001" Then
            ' Record 0001 uses the same lookup and splitting as 0000 but maps a single value at
            ' position 2.
            If classMySQL.Consultar(Sql, rst, True, True) Then
                If rst.RecordCount > 0 Then
                    Dim Arquivo = Trim(rst("layout_arquivo").Value)
                    Dim fields() As String = Arquivo.Split("|"c)
                    Dim count As Integer = 1
                    For Each linha As String In fields
                        If count = 2 Then : cboIndMovimento_0001.SelectedItem = IIf(Trim(linha) <> "", Trim(linha), cboIndMovimento_0001.SelectedItem)
                        End If
                        count = count + 1
                    Next
                Else
                    ' Without a saved row the selection is reset to an empty item.
                    cboIndMovimento_0001.SelectedItem = ""
                End If
            End If
            rst.Close()
            grp0001.Visible = True

        ElseIf pRegistro = "0007" Then
            If classMySQL.Consultar(Sql, rst, True, True) Then
                If rst.RecordCount > 0 Then
                    Dim Arquivo = Trim(rst("layout_arquivo").Value)
                    Dim fields() As String = Arquivo.Split("|"c)
                    Dim count As Integer = 1
                    For Each linha As String In fields
                        ' Record 0007 maps two positions, a combo selection at 2 and a text code
                        ' at 3, and clears both when nothing is saved.
                        If count = 2 Then : cboCodInstResp_0007.SelectedItem = IIf(Trim(linha) <> "", Trim(linha), cboCodInstResp_0007.SelectedItem)
                        ElseIf count = 3 Then : txtCodInsc_0007.Text = IIf(Trim(linha) <> "", Trim(linha), txtCodInsc_0007.Text)
                        End If
                        count = count + 1
                    Next
                Else
                    cboCodInstResp_0007.SelectedItem = ""
                    txtCodInsc_0007.Text = ""
                End If
            End If
            rst.Close()
            grp0007.Visible = True

        ElseIf pRegistro = "0990" Then
            If classMySQL.Consultar(Sql, rst, True, True) Then
                If rst.RecordCount > 0 Then
                    Dim Arquivo = Trim(rst("layout_arquivo").Value)
                    Dim fields() As String = Arquivo.Split("|"c)
                    Dim count As Integer = 1
                    For Each linha As String In fields
                        ' Record 0990 fills a label rather than an editable box with the value at
                        ' position 2.
                        If count = 2 Then : lblQtdeLinhaBlco_0990.Text = IIf(Trim(linha) <> "", Trim(linha), lblQtdeLinhaBlco_0990.Text)
                        End If
                        count = count + 1
                    Next
                Else
                    lblQtdeLinhaBlco_0990.Text = ""
                End If
            End If
            rst.Close()
            grp0990.Visible = True

        ElseIf pRegistro = "I001" Then
            If classMySQL.Consultar(Sql, rst, True, True) Then
                If rst.RecordCount > 0 Then
                    Dim Arquivo = Trim(rst("layout_arquivo").Value)
                    Dim fields() As String = Arquivo.Split("|"c)
                    Dim count As Integer = 1
                    For Each linha As String In fields
                        ' Record I001 maps one combo value at position 2, the same way as record
                        ' 0001.
                        If count = 2 Then : cboIndMov_I001.SelectedItem = IIf(Trim(linha) <> "", Trim(linha), cboIndMov_I001.SelectedItem)
                        End If
                        count = count + 1
                    Next
                Else
                    cboIndMov_I001.SelectedItem = ""
                End If
            End If
            rst.Close()
            grpI001.Visible = True

        ElseIf pRegistro = "I010" Then
            If classMySQL.Consultar(Sql, rst, True, True) Then
                If rst.RecordCount > 0 Then
                    Dim Arquivo = Trim(rst("layout_arquivo").Value)
                    Dim fields() As String = Arquivo.Split("|"c)
                    Dim count As Integer = 1
                    For Each linha As String In fields
                        If count = 2 Then : cbpIndEscrit_I010.SelectedItem = IIf(Trim(linha) <> "", Trim(linha), cbpIndEscrit_I010.SelectedItem)
                        ElseIf count = 3 Then : txtCodVersLeiaute_I010.Text = IIf(Trim(linha) <> "", Trim(linha), txtVersaoArquivo.Text)
                        End If
                        count = count + 1
                    Next
                Else
                    cbpIndEscrit_I010.SelectedItem = ""
                    ' When nothing is saved, the layout version is likewise taken from the form's
                    ' version box, trimmed.
                    txtCodVersLeiaute_I010.Text = Trim(txtVersaoArquivo.Text)
                End If
            End If
            rst.Close()
            grpI010.Visible = True

        ElseIf pRegistro = "I030" Then  'TERMO DE ABERTURA DO LIVRO DIÁRIO'
            ' This company query also reads nire and cidade, which supply the defaults for the
            ' I030 name, NIRE and municipality boxes.
            SQLEmp = "SELECT razao_social, cnpj, uf, inscricao_estadual, cod_cidade, inscricao_municipal, nire, cidade FROM empresa "

            If classMySQL.Consultar(SQLEmp, rst, True, True) Then
                If rst.RecordCount > 0 Then
                    If Not IsDBNull(rst("razao_social").Value) Then
                        txtNomeEmpresarial_I030.Text = Trim(rst("razao_social").Value)
                    Else
                        txtNomeEmpresarial_I030.Text = ""
                    End If
                    ' The I030 CNPJ comes from the database only when the 0000 CNPJ box holds
                    ' nothing but mask characters; otherwise it copies the 0000 CNPJ. This keeps
                    ' both records on the same number once 0000 has been filled.
                    txtCNPJ_I030.Text = IIf(Trim(txtCNPJContador_0000.Text.Replace("_", "").Replace("-", "").Replace("/", "").Replace(".", "")) = "" And IsDBNull(rst("cnpj").Value) = False, Trim(rst("cnpj").Value), Trim(txtCNPJContador_0000.Text))
                    If Not IsDBNull(rst("nire").Value) Then
                        txtNIRE_I030.Text = Trim(rst("nire").Value)
                    Else
                        txtNIRE_I030.Text = ""
                    End If
                    If Not IsDBNull(rst("cidade").Value) Then
                        txtMunicip_I030.Text = Trim(rst("cidade").Value)
                    Else
                        txtMunicip_I030.Text = ""
                    End If
                End If
            End If
            rst.Close()
            ' Editing the I030 CNPJ is disabled whenever the 0000 CNPJ box contains any non-blank
            ' text, since the value is then taken from there.
            If Trim(txtCNPJContador_0000.Text) <> "" Then
                txtCNPJ_I030.Enabled = False
            Else
                txtCNPJ_I030.Enabled = True
            End If

            If classMySQL.Consultar(Sql, rst, True, True) Then
                If rst.RecordCount > 0 Then
                    Dim Arquivo = Trim(rst("layout_arquivo").Value)
                    Dim fields() As String = Arquivo.Split("|"c)
                    Dim count As Integer = 1
                    For Each linha As String In fields
                        ' Position 2 ignores the stored text and always writes the fixed title
                        ' "TERMO DE ABERTURA".
                        If count = 2 Then : txtDNRC_I030.Text = "TERMO DE ABERTURA"
                        ElseIf count = 3 Then : txtNumOrdem_I030.Text = IIf(Trim(linha) <> "", Trim(linha), txtNumOrdem_I030.Text)
                        ElseIf count = 4 Then : cboNatLivro_I030.SelectedItem = IIf(Trim(linha) <> "", Trim(linha), cboNatLivro_I030.SelectedItem)
                        ElseIf count = 5 Then : txtQtdeLinhaArq_I030.Text = IIf(Trim(linha) <> "", Trim(linha), txtQtdeLinhaArq_I030.Text)
                        ElseIf count = 6 Then : txtNomeEmpresarial_I030.Text = IIf(Trim(linha) <> "", Trim(linha), txtNomeEmpresarial_I030.Text)
                        ElseIf count = 7 Then : txtNIRE_I030.Text = IIf(Trim(linha) <> "", Trim(linha), txtNIRE_I030.Text)
                        ElseIf count = 8 Then : txtCNPJ_I030.Text = IIf(Trim(linha) <> "", Trim(linha), Trim(txtCNPJContador_0000.Text))
                        ElseIf count = 9 Then : dtpDataArq_I030.Text = IIf(Trim(linha) <> "", Trim(linha), dtpDataArq_I030.Text)
                        ElseIf count = 10 Then : dtpDataArqConver_I030.Text = IIf(Trim(linha) <> "", Trim(linha), dtpDataArqConver_I030.Text)
                        ElseIf count = 11 Then : txtMunicip_I030.Text = IIf(Trim(linha) <> "", Trim(linha), txtMunicip_I030.Text)
                        ElseIf count = 12 Then : dtpDataExercSocial_I030.Value = IIf(Trim(linha) <> "", Trim(linha), Date.Now)
                        End If
                        count = count + 1
                    Next
                Else
                    ' Without a saved I030 row, the order number, book type, line count and both
                    ' file dates are cleared. Company-derived boxes keep their loaded values.
                    txtNumOrdem_I030.Text = ""
                    cboNatLivro_I030.SelectedItem = ""
                    txtQtdeLinhaArq_I030.Text = ""
                    txtNomeEmpresarial_I030.Text = IIf(Trim(txtNomeEmpresarial_I030.Text) = "", "", Trim(txtNomeEmpresarial_I030.Text))
                    txtNIRE_I030.Text = IIf(Trim(txtNIRE_I030.Text) = "", "", Trim(txtNIRE_I030.Text))
                    ' If the I030 CNPJ has no digits left after removing mask characters, it takes
                    ' the 0000 CNPJ. For example, an empty mask becomes the trimmed 0000 number.
                    txtCNPJ_I030.Text = IIf(Trim(txtCNPJ_I030.Text.Replace("_", "").Replace("-", "").Replace("/", "").Replace(".", "")) = "", Trim(txtCNPJContador_0000.Text), Trim(txtCNPJ_I030.Text))
                    dtpDataArq_I030.Text = ""
                    dtpDataArqConver_I030.Text = ""
                    txtMunicip_I030.Text = IIf(Trim(txtMunicip_I030.Text) = "", "", Trim(txtMunicip_I030.Text))
                    dtpDataExercSocial_I030.Value = Date.Now
                End If
            End If
            rst.Close()
            grpI030.Visible = True

        ElseIf pRegistro = "I050" Then
            ' The records from here through J215 have no loading logic and only show their group.
            grpI050.Visible = True

        ElseIf pRegistro = "I051" Then
            grpI051.Visible = True

        ElseIf pRegistro = "I052" Then
            grpI052.Visible = True

        ElseIf pRegistro = "I155" Then
            grpI155.Visible = True

        ElseIf pRegistro = "I200" Then
            grpI200.Visible = True

        ElseIf pRegistro = "I250" Then
            grpI250.Visible = True

        ElseIf pRegistro = "I355" Then
            grpI355.Visible = True

        ElseIf pRegistro = "I990" Then
            grpI990.Visible = True

        ElseIf pRegistro = "J001" Then
            grpJ001.Visible = True

        ElseIf pRegistro = "J005" Then
            grpJ005.Visible = True

        ElseIf pRegistro = "J100" Then
            grpJ100.Visible = True

        ElseIf pRegistro = "J150" Then
            grpJ150.Visible = True

        ElseIf pRegistro = "J210" Then
            grpJ210.Visible = True

        ElseIf pRegistro = "J215" Then
            grpJ215.Visible = True

        ElseIf pRegistro = "J800" Then
            ' Record J800 maps positions 2 to 5 to the document type, description, hash and file
            ' text.
            If classMySQL.Consultar(Sql, rst, True, True) Then
                If rst.RecordCount > 0 Then
                    Dim Arquivo = Trim(rst("layout_arquivo").Value)
                    Dim fields() As String = Arquivo.Split("|"c)
                    Dim count As Integer = 1
                    For Each linha As String In fields
                        If count = 2 Then : cboTipoDoc_J800.SelectedItem = IIf(Trim(linha) <> "", Trim(linha), cboTipoDoc_J800.SelectedItem)
                        ElseIf count = 3 Then : txtDescRTF_J800.Text = IIf(Trim(linha) <> "", Trim(linha), txtDescRTF_J800.Text)
                        ElseIf count = 4 Then : txtHashRTF_J800.Text = IIf(Trim(linha) <> "", Trim(linha), txtHashRTF_J800.Text)
                        ElseIf count = 5 Then : txtArqRTF_J800.Text = IIf(Trim(linha) <> "", Trim(linha), txtArqRTF_J800.Text)
                        ElseIf count = 6 Then : txtIndFimRTF_J800.Text = "J800FIM"
                        End If
                        count = count + 1
                    Next
                Else
                    cboTipoDoc_J800.SelectedItem = ""
                    txtDescRTF_J800.Text = ""
                    txtHashRTF_J800.Text = ""
                    txtArqRTF_J800.Text = ""
                    ' The end marker is set even when nothing is saved, so the J800 group always
                    ' shows it.
                    txtIndFimRTF_J800.Text = "J800FIM"
                End If
            End If
            rst.Close()
            grpJ800.Visible = True

        ElseIf pRegistro = "J801" Then
            ' Record J801 maps positions 2 to 6: document type, description, substitution reason,
            ' hash and file text.
            If classMySQL.Consultar(Sql, rst, True, True) Then
                If rst.RecordCount > 0 Then
                    Dim Arquivo = Trim(rst("layout_arquivo").Value)
                    Dim fields() As String = Arquivo.Split("|"c)
                    Dim count As Integer = 1
                    For Each linha As String In fields
                        If count = 2 Then : cboTipoDocumento_J801.SelectedItem = IIf(Trim(linha) <> "", Trim(linha), cboTipoDocumento_J801.SelectedItem)
                        ElseIf count = 3 Then : txtDescrArqRTF_J801.Text = IIf(Trim(linha) <> "", Trim(linha), txtDescrArqRTF_J801.Text)
                        ElseIf count = 4 Then : cboCodMotivoSubs_J801.SelectedItem = IIf(Trim(linha) <> "", Trim(linha), cboCodMotivoSubs_J801.SelectedItem)
                        ElseIf count = 5 Then : txtHashArquivoRTF_J801.Text = IIf(Trim(linha) <> "", Trim(linha), txtHashArquivoRTF_J801.Text)
                        ElseIf count = 6 Then : txtArquivoRTF_J801.Text = IIf(Trim(linha) <> "", Trim(linha), txtArquivoRTF_J801.Text)
                        End If
                        count = count + 1
                    Next
                Else
                    cboTipoDocumento_J801.SelectedItem = ""
                    txtDescrArqRTF_J801.Text = ""
                    cboCodMotivoSubs_J801.SelectedItem = ""
                    txtHashArquivoRTF_J801.Text = ""
                    ' Unlike the other fields in this reset, the file box gets the one-character
                    ' text "x" instead of being blanked.
                    txtArquivoRTF_J801.Text = "x"
                End If
            End If
            rst.Close()
            grpJ801.Visible = True

        ElseIf pRegistro = "J900" Then
            ' Only razao_social from this query is used for J900. The other selected columns are
            ' read by no code in this branch.
            SQLEmp = "SELECT razao_social, cnpj, uf, inscricao_estadual, cod_cidade, inscricao_municipal, nire, cidade FROM empresa "

            If classMySQL.Consultar(SQLEmp, rst, True, True) Then
                If rst.RecordCount > 0 Then
                    If Not IsDBNull(rst("razao_social").Value) Then
                        txtNome_J900.Text = Trim(rst("razao_social").Value)
                    Else
                        txtNome_J900.Text = ""
                    End If
                End If
            End If
            rst.Close()
            ' No saved layout is read for J900. Both dates come from the date pickers of
            ' frmExportacaoSPEDContab, parsed with CDate under the current culture and
            ' re-formatted as dd/MM/yyyy, so that form must hold valid dates.
            dtpDataIniEscrit_J900.Value = Format(CDate(frmExportacaoSPEDContab.dtpDataInicial.Text), "dd/MM/yyyy")
            dtpDataFimEscrit_J900.Value = Format(CDate(frmExportacaoSPEDContab.dtpDataFinal.Text), "dd/MM/yyyy")
            grpJ900.Visible = True

        ElseIf pRegistro = "J930" Then
            ' The phone column is loaded first as the default for the signatory phone at position
            ' 8.
            SQLEmp = "SELECT razao_social, cnpj, uf, inscricao_estadual, cod_cidade, inscricao_municipal, nire, cidade, fone FROM empresa "

            If classMySQL.Consultar(SQLEmp, rst, True, True) Then
                If rst.RecordCount > 0 Then
                    If Not IsDBNull(rst("fone").Value) Then
                        txtTelefone_J930.Text = Trim(rst("fone").Value)
                    Else
                        txtTelefone_J930.Text = ""
                    End If
                End If
            End If
            rst.Close()

            ' When pNomeSignatario was given, Sql also filters by Id, so exactly that signatory's
            ' row is loaded here.
            If classMySQL.Consultar(Sql, rst, True, True) Then
                If rst.RecordCount > 0 Then
                    Dim Arquivo = Trim(rst("layout_arquivo").Value)
                    Dim fields() As String = Arquivo.Split("|"c)
                    Dim count As Integer = 1
                    For Each linha As String In fields
                        ' Unlike the earlier branches, a blank piece here clears the control to ""
                        ' instead of keeping its value. So a blank position 8 also clears the
                        ' company phone loaded above.
                        If count = 2 Then : txtNomeSignatario_J930.Text = IIf(Trim(linha) <> "", Trim(linha), "")
                        ElseIf count = 3 Then : txtCpfCnpj_J930.Text = IIf(Trim(linha) <> "", Trim(linha), "")
                        ElseIf count = 4 Then : cboQualificacao_J930.SelectedItem = IIf(Trim(linha) <> "", Trim(linha), "")
                        ElseIf count = 5 Then : txtCodQualifAssinante_J930.Text = IIf(Trim(linha) <> "", Trim(linha), "")
                        ElseIf count = 6 Then : txtNumInscrCRC_J930.Text = IIf(Trim(linha) <> "", Trim(linha), "")
                        ElseIf count = 7 Then : txtEmail_J930.Text = IIf(Trim(linha) <> "", Trim(linha), "")
                        ElseIf count = 8 Then : txtTelefone_J930.Text = IIf(Trim(linha) <> "", Trim(linha), "")
                        ElseIf count = 9 Then : cboUFCRC_J930.SelectedItem = IIf(Trim(linha) <> "", Trim(linha), "")
                        ElseIf count = 10 Then : txtNumSeqCRC_J930.Text = IIf(Trim(linha) <> "", Trim(linha), "")
                        ElseIf count = 11 Then : dtpDataValCRC_J930.Value = IIf(Trim(linha) <> "" And IsDate(linha), Trim(linha), Format(Date.Now, "dd/MM/yyyy"))
                        ElseIf count = 12 Then : cboIndResponLegal_J930.SelectedItem = IIf(Trim(linha) <> "", Trim(linha), "")
                        End If
                        count = count + 1
                    Next
                Else
                    txtNomeSignatario_J930.Text = ""
                    txtCpfCnpj_J930.Text = ""
                    cboQualificacao_J930.SelectedItem = ""
                    txtCodQualifAssinante_J930.Text = ""
                    txtNumInscrCRC_J930.Text = ""
                    txtEmail_J930.Text = ""
                    ' Without a saved signatory row, every J930 field is blanked except the phone,
                    ' which keeps the company phone loaded above, trimmed.
                    txtTelefone_J930.Text = IIf(Trim(txtTelefone_J930.Text) = "", "", Trim(txtTelefone_J930.Text))
                    cboUFCRC_J930.SelectedItem = ""
                    txtNumSeqCRC_J930.Text = ""
                    ' The CRC validity date resets to today rather than being left blank, since
                    ' the picker needs a date.
                    dtpDataValCRC_J930.Value = Format(Date.Now, "dd/MM/yyyy")
                    cboIndResponLegal_J930.SelectedItem = ""
                End If
            End If
            rst.Close()
            grpJ930.Visible = True

        ElseIf pRegistro = "J932" Then
            ' J932 repeats the J930 loading with the same company phone default.
            SQLEmp = "SELECT razao_social, cnpj, uf, inscricao_estadual, cod_cidade, inscricao_municipal, nire, cidade, fone FROM empresa "

            If classMySQL.Consultar(SQLEmp, rst, True, True) Then
                If rst.RecordCount > 0 Then
                    If Not IsDBNull(rst("fone").Value) Then
                        txtTelefone_J932.Text = Trim(rst("fone").Value)
                    Else
                        txtTelefone_J932.Text = ""
                    End If
                End If
            End If
            rst.Close()

            If classMySQL.Consultar(Sql, rst, True, True) Then
                If rst.RecordCount > 0 Then
                    Dim Arquivo = Trim(rst("layout_arquivo").Value)
                    Dim fields() As String = Arquivo.Split("|"c)
                    Dim count As Integer = 1
                    For Each linha As String In fields
                        ' As in J930, blank pieces clear the control. J932 stops at position 11,
                        ' and its qualification is a free text box instead of a combo.
                        If count = 2 Then : txtNomeSignatario_J932.Text = IIf(Trim(linha) <> "", Trim(linha), "")
                        ElseIf count = 3 Then : txtCpfCnpj_J932.Text = IIf(Trim(linha) <> "", Trim(linha), "")
                        ElseIf count = 4 Then : txtQualificacao_J932.Text = IIf(Trim(linha) <> "", Trim(linha), "")
                        ElseIf count = 5 Then : txtCodQualifAssinante_J932.Text = IIf(Trim(linha) <> "", Trim(linha), "")
                        ElseIf count = 6 Then : txtNumInscrCRC_J932.Text = IIf(Trim(linha) <> "", Trim(linha), "")
                        ElseIf count = 7 Then : txtEmail_J932.Text = IIf(Trim(linha) <> "", Trim(linha), "")
                        ElseIf count = 8 Then : txtTelefone_J932.Text = IIf(Trim(linha) <> "", Trim(linha), "")
                        ElseIf count = 9 Then : cboUFCRC_J932.SelectedItem = IIf(Trim(linha) <> "", Trim(linha), "")
                        ElseIf count = 10 Then : txtNumSeqCRC_J932.Text = IIf(Trim(linha) <> "", Trim(linha), "")
                        ElseIf count = 11 Then : dtpDataValCRC_J932.Value = IIf(Trim(linha) <> "" And IsDate(linha), Trim(linha), Format(Date.Now, "dd/MM/yyyy"))
                        End If
                        count = count + 1
                    Next
                Else
                    txtNomeSignatario_J932.Text = ""
                    txtCpfCnpj_J932.Text = ""
                    txtQualificacao_J932.Text = ""
                    txtCodQualifAssinante_J932.Text = ""
                    txtNumInscrCRC_J932.Text = ""
                    txtEmail_J932.Text = ""
                    ' The reset keeps the company phone and blanks the other J932 fields.
                    txtTelefone_J932.Text = IIf(Trim(txtTelefone_J932.Text) = "", "", Trim(txtTelefone_J932.Text))
                    cboUFCRC_J932.SelectedItem = ""
                    txtNumSeqCRC_J932.Text = ""
                    dtpDataValCRC_J932.Value = Format(Date.Now, "dd/MM/yyyy")
                End If
            End If
            rst.Close()
            grpJ932.Visible = True

        ElseIf pRegistro = "J935" Then
            ' The remaining records, J935 through 9999, have no stored values to load and only
            ' show their group.
            grpJ935.Visible = True

        ElseIf pRegistro = "J990" Then
            grpJ990.Visible = True

        ElseIf pRegistro = "9001" Then
            grp9001.Visible = True

        ElseIf pRegistro = "9900" Then
            grp9900.Visible = True

        ElseIf pRegistro = "9990" Then
            grp9990.Visible = True

        ElseIf pRegistro = "9999" Then
            grp9999.Visible = True
        End If
    End Sub

End Class
