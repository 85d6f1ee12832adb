Option Strict On
Option Explicit On


Namespace My

    'NOTA: questo file viene generato automaticamente; non modificarlo direttamente. Per apportare modifiche,
    ' o in caso di errori di compilazione in questo file, passare a Progettazione progetti.
    ' (Passare alle proprietà del progetto o fare doppio clic sul nodo My Project in
    ' Esplora soluzioni), quindi apportare le modifiche nella scheda Applicazione.
    '
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.VatCheckService.frmMain
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateSplashScreen()
            Me.SplashScreen = Global.VatCheckService.frmSplash
        End Sub
    End Class
End Namespace
