Imports CTB.NET

' The ECD register editor, reached from the SPED export form as the program joins them.
<Collection("banco")>
Public Class EditorECDTests
    Public Sub New(banco As Banco)
        banco.Garantir()
    End Sub

    ''' <summary>
    ''' Opens the ECD editor the way a user would: log in, open the SPED export from the main menu
    ''' and click its adjust button. Janelas.Processar runs after each click that opens a form and
    ''' before Janelas.Padrao fetches that form.
    ''' </summary>
    Private Shared Function AbrirEditor(janelas As Janelas) As frmExportacaoECD
        janelas.Entrar().SPEDToolStripMenuItem.PerformClick()
        Janelas.Processar()
        Janelas.Padrao(Of frmExportacaoSPEDContab)().btAjuste.PerformClick()
        Janelas.Processar()
        Return Janelas.Padrao(Of frmExportacaoECD)()
    End Function

    ' Picks another register and comes back, so the controls are read again from what was saved.
    Private Shared Sub Reler(ecd As frmExportacaoECD, registro As String)
        ' 0007 is only a detour: selecting the register that is already selected would raise no
        ' change, so nothing would be read again.
        ecd.cmbRegistro.SelectedItem = "0007"
        ecd.cmbRegistro.SelectedItem = registro
    End Sub

    <Fact>
    Public Sub RegistersOfEachRoutineAreSavedAndReadBack()
        classMySQL.Executar("DELETE FROM arquivos_ecd")
        Using janelas As New Janelas()
            Dim ecd = AbrirEditor(janelas)
            Assert.True(ecd.Visible)
            ' The editor takes the export form's place on screen, and btnFechar at the end must
            ' reverse this.
            Assert.False(Janelas.Padrao(Of frmExportacaoSPEDContab)().Visible)

            ecd.cmbRegistro.SelectedItem = "0000"
            Dim combos0000 = {ecd.cboIndSitPer_0000, ecd.cboIndNIRE_0000, ecd.cboIndFinEscrit_0000, ecd.cmbIndGrdPorte_0000, ecd.cmbIndTipoECD_0000,
                              ecd.cboIdentMoedaFunc_0000, ecd.cboIND_ESC_CONS_0000, ecd.cboIND_CENTRALIZADA_0000, ecd.cboIND_MUDANC_PC_0000}
            For Each combo In combos0000
                combo.SelectedIndex = 1
            Next
            ecd.btnSalvar.PerformClick()
            Dim salvos = combos0000.Select(Function(c) CStr(c.SelectedItem)).ToArray()
            ' Moving all nine combos to index 2 without saving means the equality below can only
            ' pass if the values come back from what was saved.
            combos0000.ToList().ForEach(Sub(c) c.SelectedIndex = 2)
            Reler(ecd, "0000")
            Assert.Equal(salvos, combos0000.Select(Function(c) CStr(c.SelectedItem)).ToArray())
            ' The accountant's name is never typed here, so it must come from data present before
            ' the editor opened.
            Assert.Equal("Cooperativa Exemplo Ltda", ecd.txtNomeContador_0000.Text)

            ecd.cmbRegistro.SelectedItem = "I030"
            ecd.txtNumOrdem_I030.Text = "7"
            ecd.cboNatLivro_I030.SelectedIndex = 1
            ecd.btnSalvar.PerformClick()
            ' The field is cleared before rereading, so 7 can only come from the saved I030.
            ecd.txtNumOrdem_I030.Text = ""
            Reler(ecd, "I030")
            Assert.Equal("7", ecd.txtNumOrdem_I030.Text)
            Assert.Equal("Escrituração Contábil Digital do Livro Diário Geral", ecd.cboNatLivro_I030.SelectedItem)

            ecd.cmbRegistro.SelectedItem = "J930"
            ecd.txtNomeSignatario_J930.Text = "Maria Contadora"
            ecd.txtCpfCnpj_J930.Text = "12345678909"
            ecd.cboQualificacao_J930.SelectedIndex = 2
            ecd.cboIndResponLegal_J930.SelectedIndex = 1
            ecd.btnSalvar.PerformClick()
            ecd.txtNomeSignatario_J930.Text = ""
            ' Selecting the saved signatory again fills the J930 fields from storage, so the
            ' cleared name comes back and qualification index 2 shows 203.
            ecd.cboNomeSignatario_J930.SelectedIndex = 0
            ecd.cboNomeSignatario_J930.SelectedIndex = 1
            Assert.Equal("Maria Contadora", ecd.txtNomeSignatario_J930.Text)
            Assert.Equal("203", ecd.txtCodQualifAssinante_J930.Text)

            ' Each of the three saves shows one message, and the three rows are stored under
            ' id_usuario 999.
            Assert.Equal(Enumerable.Repeat("Registro gravado com sucesso.", 3), janelas.Mensagens)
            Assert.Equal(3L, CLng(Banco.Valor("SELECT COUNT(*) FROM arquivos_ecd WHERE id_usuario = 999")))

            ecd.btRemoverSignatario.PerformClick()
            Assert.Equal("Signatário excluído com sucesso.", janelas.Mensagens.Last())
            Assert.Equal(0L, CLng(Banco.Valor("SELECT COUNT(*) FROM arquivos_ecd WHERE cod_registro = 'J930'")))
            ' Saved again with no signatory chosen, a signatory's row leaves the others' rows alone.
            For Each nome In {"Maria Contadora", "João Diretor", "Maria Contadora"}
                ' Guarded because the list may be empty after the removal, and setting index 0 on
                ' an empty combo throws.
                If ecd.cboNomeSignatario_J930.Items.Count > 0 Then ecd.cboNomeSignatario_J930.SelectedIndex = 0
                ecd.txtNomeSignatario_J930.Text = nome
                ecd.txtCpfCnpj_J930.Text = If(nome = "João Diretor", "98765432100", "12345678909")
                ecd.cboQualificacao_J930.SelectedIndex = 2
                ecd.cboIndResponLegal_J930.SelectedIndex = 1
                ecd.btnSalvar.PerformClick()
            Next
            ' Maria is saved twice and João once; João's row must still exist, as exactly one row,
            ' after Maria's second save.
            Assert.Equal(1L, CLng(Banco.Valor("SELECT COUNT(*) FROM arquivos_ecd WHERE cod_registro = 'J930' AND layout_arquivo LIKE '%João Diretor%'")))

            ecd.btnFechar.PerformClick()
            Assert.False(ecd.Visible)
            Assert.True(Janelas.Padrao(Of frmExportacaoSPEDContab)().Visible)
            Janelas.Padrao(Of frmPrincipal)().Close()
        End Using
    End Sub

    <Fact>
    Public Sub MissingRequiredFieldIsRefusedWithItsMessageAndNothingSaved()
        classMySQL.Executar("DELETE FROM arquivos_ecd")
        Using janelas As New Janelas()
            Dim ecd = AbrirEditor(janelas)
            ecd.cmbRegistro.SelectedItem = "I010"
            ' Index 0 counts as no value: the save stops with that field's message as the only one
            ' and writes no row at all.
            ecd.cbpIndEscrit_I010.SelectedIndex = 0
            ecd.btnSalvar.PerformClick()
            Assert.Equal({"Campo Ind. de Escrituração é obrigatório."}, janelas.Mensagens)
            Assert.Equal(0L, CLng(Banco.Valor("SELECT COUNT(*) FROM arquivos_ecd")))
            Janelas.Padrao(Of frmPrincipal)().Close()
        End Using
    End Sub
End Class
