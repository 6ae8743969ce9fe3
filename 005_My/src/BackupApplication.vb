' Sets up the Windows Forms application host as a single instance with visual styles, saving
' settings on exit.
Namespace My
Partial Friend NotInheritable Class MyApplication
  Inherits Global.Microsoft.VisualBasic.ApplicationServices.WindowsFormsApplicationBase

  Public Sub New()
    MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
    Me.IsSingleInstance = True
    Me.EnableVisualStyles = True
    Me.SaveMySettingsOnExit = True
    Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
  End Sub

  Protected Overrides Sub OnCreateMainForm()
    ' Closing this form ends the application, as set by ShutdownStyle.
    Me.MainForm = My.Forms.MainForm
  End Sub

End Class
End Namespace
