Namespace My
    ' The start: the login window first; the program ends when its last window closes (the main
    ' window closes the login, and "Trocar de Usuário" shows it again). Dates and numbers are pt-BR.
    Partial Friend Class MyApplication
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = False
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterAllFormsClose
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.CTB.NET.frmLogin
        End Sub

        Protected Overrides Function OnInitialize(commandLineArgs As System.Collections.ObjectModel.ReadOnlyCollection(Of String)) As Boolean
            ChangeCulture("pt-BR")
            ChangeUICulture("pt-BR")
            Return MyBase.OnInitialize(commandLineArgs)
        End Function
    End Class
End Namespace
