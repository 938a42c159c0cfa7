' Drives the ECD export screen. On load it sets the reference year to the previous year, derives
' the file layout version from that year, fills both signatory lists and loads the record combo.
' Changing the record refreshes the signatory lists and queries that record's data, but only while
' flgAtualizaCampos is True. Saving calls a block routine chosen by the first character of the
' record code. The return buttons hide this form and show frmExportacaoSPEDContab instead of
' closing it.
Partial Public Class frmExportacaoECD
    Inherits System.Windows.Forms.Form

    Private Sub btFechar_Click(sender As Object, e As System.EventArgs) Handles btFechar.Click

        ' The form closes only on Yes; No leaves it open with its entries intact.
        If MsgBox("As informações preenchidas para gerar o arquivo ECD serão perdidas. Deseja realmente sair?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Confirmação") = MsgBoxResult.Yes Then Me.Close()
    End Sub

    Private Sub frmExportacaoECD_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim anoAtual As Integer


        dtpAnoRef.Value.AddYears(-1)

        dtpAnoRef.Value = DateTime.Now.AddYears(-1)

        anoAtual = dtpAnoRef.Value.Year
        ' For 2022 this gives 10 + 2022 - 2021 = 11, so "11.00". Only the Case Else branch uses it.
        Dim ano As Integer = 10 + anoAtual - 2021

        ' Years 2013 to 2020 use fixed versions, and 2021 has no case of its own. For 2021 the
        ' Case Else gives 10 + 2021 - 2021 = 10, so "10.00".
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
                txtVersaoArquivo.Text = ano & ".00"
        End Select

        PreencheNomeSignatario()
        PreencheNomeSignatarioJ932()

        cmbRegistro.SelectedItem = "0000"

        grpExemplo.Visible = True
        ' With no indicator selected, Trim of Nothing gives "", so the False branch runs.
        If Strings.Left(Trim(Me.cboIndFinEscrit_0000.SelectedItem), 1) = "1" Then
            PreencheComboRegistroECD(cmbRegistro, True)
        Else
            PreencheComboRegistroECD(cmbRegistro, False)
        End If


    End Sub

    Private Sub cmbRegistro_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbRegistro.SelectedIndexChanged
        ' When the flag is False, a selection change does nothing.
        If flgAtualizaCampos = True Then
            PreencheNomeSignatario()
            PreencheNomeSignatarioJ932()
            ConsultaRegistro(CStr(cmbRegistro.SelectedItem), CStr(dtpAnoRef.Value.Year), Trim(Me.txtVersaoArquivo.Text), "")
        End If
    End Sub

    ''' <summary>
    ''' Hiding instead of closing keeps this form's entries for when it is shown again.
    ''' </summary>
    Private Sub btnSpedECD_Click(sender As System.Object, e As System.EventArgs) Handles btnSpedECD.Click
        Me.Visible = False
        frmExportacaoSPEDContab.Visible = True
    End Sub

    ''' <summary>
    ''' There is no confirmation here. The other form's combo is reloaded with record 0000 using the
    ''' same indicator rule as on load.
    ''' </summary>
    Private Sub btnFechar_Click(sender As System.Object, e As System.EventArgs) Handles btnFechar.Click
        Me.Visible = False
        frmExportacaoSPEDContab.Visible = True
        ConsultaRegistro("0000", CStr(dtpAnoRef.Value.Year), Trim(Me.txtVersaoArquivo.Text), "")
        If Strings.Left(Trim(Me.cboIndFinEscrit_0000.SelectedItem), 1) = "1" Then
            PreencheComboRegistroECD(frmExportacaoSPEDContab.cmbRegistro, True)
        Else
            PreencheComboRegistroECD(frmExportacaoSPEDContab.cmbRegistro, False)
        End If
    End Sub

    Private Sub btnSalvar_Click(sender As System.Object, e As System.EventArgs) Handles btnSalvar.Click
        ' Only codes starting with "0", "I" or "J" do anything; any other prefix is ignored.
        If Trim(Strings.Left(cmbRegistro.SelectedItem, 1)) = "0" Then
            Bloco0()

        ElseIf Trim(Strings.Left(cmbRegistro.SelectedItem, 1)) = "I" Then
            BlocoI()

        ElseIf Trim(Strings.Left(cmbRegistro.SelectedItem, 1)) = "J" Then
            BlocoJ()
            ' The J930 and J932 lists are refreshed and their fields cleared only when gerarBlocoJ
            ' is True after BlocoJ.
            If gerarBlocoJ Then
                If cmbRegistro.SelectedItem = "J930" Then
                    PreencheNomeSignatario()
                    LimpaCamposRegistroJ930()
                End If

                If cmbRegistro.SelectedItem = "J932" Then
                    PreencheNomeSignatarioJ932()
                    LimpaCamposRegistroJ932()
                End If
            End If
        End If

    End Sub


End Class
