' Sets up the Windows Forms application host with Windows authentication, multiple instances
' allowed, visual styles on and settings not saved on exit.
Namespace My
Partial Friend NotInheritable Class MyApplication
    Inherits Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase

    <System.Diagnostics.DebuggerStepThrough()>
    Public Sub New()
        MyBase.New(Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
        Me.IsSingleInstance = False
        Me.EnableVisualStyles = True
        Me.SaveMySettingsOnExit = False
        ' The splash form is the main form, so shutdown waits for every open form, not just the
        ' splash.
        Me.ShutdownStyle = Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterAllFormsClose
    End Sub

    <System.Diagnostics.DebuggerStepThrough()>
    Protected Overrides Sub OnCreateMainForm()
        Me.MainForm = My.Forms.SplashForm
    End Sub
End Class
End Namespace
