' Configures the application framework: one running instance, Windows authentication, settings
' saved on exit, and shutdown only after every open form has closed.
Namespace My

    Partial Friend Class MyApplication

        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = True
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterAllFormsClose
        End Sub

        ''' <summary>
        ''' Under AfterAllFormsClose, closing LoginForm, the startup form, does not end the program
        ''' while MainForm is still open.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            ' LoginForm opens the database and shows MainForm after a good login.
            Me.MainForm = My.Forms.LoginForm
        End Sub
    End Class
End Namespace
