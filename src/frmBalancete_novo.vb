Imports CTB.NET.Conexao
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmBalancete_novo
    Inherits System.Windows.Forms.Form

#Region "Variaveis Controles"
#End Region

End Class
