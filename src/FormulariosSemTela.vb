' The windows that the menus open and whose screens are not part of this code: each is a plain
' window titled as its menu item (Apoio.UI.frmSemTela).
Public Class frmCadastroPlanoContas
    Inherits Apoio.UI.frmSemTela

    ''' <summary>
    ''' The title passed here becomes both the window caption and the text of the centred label that
    ''' frmSemTela shows. Every class below follows the same pattern with its own title.
    ''' </summary>
    Public Sub New()
        MyBase.New("Plano de Contas")
    End Sub
End Class

Public Class frmCadastroPlanoContasRef
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Plano Referencial")
    End Sub
End Class

Public Class frmCadastroLote
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Lote")
    End Sub
End Class

Public Class frmCadastroHistorico
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Histórico")
    End Sub
End Class

Public Class frmCadastroEmpresa
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Empresa")
    End Sub
End Class

''' <summary>
''' The title is also what the label quotes, so changing it changes both places at once.
''' </summary>
Public Class frmLanctoSimples
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Lançamento partida Simples")
    End Sub
End Class

Public Class frmLanctoDuplo
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Lançamento partida Dupla")
    End Sub
End Class

Public Class frmLanctoExclusao
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Exclusão de Lançamentos")
    End Sub
End Class

Public Class frmTransfenciaAtividades
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Transferência para Atividades")
    End Sub
End Class

Public Class frmEncerramentoAnual
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Encerramento Anual")
    End Sub
End Class

''' <summary>
''' Like the others, it only passes its title and adds nothing of its own.
''' </summary>
Public Class frmManutencaoPosicaoMensal_novo
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Manutenção da Posição Mensal")
    End Sub
End Class

Public Class frmExportacaoBMP
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Exportação BMP")
    End Sub
End Class

Public Class frmImportacaoPlanilhaLancto
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Planilha de Lançamentos")
    End Sub
End Class

Public Class frmImportacaoTxtLancto
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Arquivo de Lançamentos")
    End Sub
End Class

Public Class frmRelRazao
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Razão")
    End Sub
End Class

Public Class frmRelDiario
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Diário")
    End Sub
End Class

Public Class frmRelBalancoPatrimonial
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("BP - Balanço Patrimonial")
    End Sub
End Class

Public Class frmRelDRE
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("DRE - Demonstração de Resultado do Exercício")
    End Sub
End Class

Public Class frmRelDMPL
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("DMPL - Demonstração de Mutação do Patrimônio Líquido")
    End Sub
End Class

Public Class frmRelPlanoContas
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Relatório do Plano de Contas")
    End Sub
End Class

Public Class frmRelErro
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Erros")
    End Sub
End Class

''' <summary>
''' This window and the two after it only pass their titles.
''' </summary>
Public Class frmMySqlConfig
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Configurar Conexão")
    End Sub
End Class

Public Class frmMySqlBackUp
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Criar Backup")
    End Sub
End Class

Public Class frmMySqlRestore
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Restaurar Backup")
    End Sub
End Class

''' <summary>
''' Only the title reaches frmSemTela; the class name itself shows nowhere on screen.
''' </summary>
Public Class frm2014RelPagar
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Fornecedores à Pagar")
    End Sub
End Class

Public Class frmImportacaoContabAntigo
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Importação Contab")
    End Sub
End Class

Public Class frmImportacaoPlanoConta
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Plano de Contas e PC Referencial")
    End Sub
End Class

Public Class frmPesquisarDebCred
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Pesquisa Dif Deb/Cred")
    End Sub
End Class

Public Class frmTeste
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Testes")
    End Sub
End Class

Public Class frmVerificacaoPlanoContas
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Verificação plano de contas")
    End Sub
End Class

Public Class frmContasECD
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Manutenção contas ECD")
    End Sub
End Class

Public Class frmManutencaoLimparTabelas
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Limpar e otimizar tabelas")
    End Sub
End Class

Public Class frmLocalizarLancto
    Inherits Apoio.UI.frmSemTela

    Public Sub New()
        MyBase.New("Localizar Lançamento")
    End Sub
End Class
