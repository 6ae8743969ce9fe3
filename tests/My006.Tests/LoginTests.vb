''' <summary>Start, login and licence: the program's own LoginForm and licence checks.</summary>
<Collection("UI")>
Public Class LoginTests

    Public Sub New()
        World.Make()
        Ui.ClearDialogs()
    End Sub

    ''' <summary>The start screen lists the company of the INI and, after a wrong password, stays without main window.</summary>
    <Fact>
    Public Sub WrongPasswordIsRefused()
        Ui.Run(Sub()
                   AppRuntime.Config.IniFilePath = World.IniPath
                   Dim f As LoginForm = Global.My.MyProject.Forms.LoginForm
                   f.Show()
               End Sub)
        Ui.Pump()
        Dim empresa = Ui.Get(Function() Global.My.MyProject.Forms.LoginForm.ServerComboBox.Text)
        Assert.Contains(World.Cnpj, empresa)
        Ui.Run(Sub()
                   Dim f As LoginForm = Global.My.MyProject.Forms.LoginForm
                   f.UserTextBox.Text = World.UserLogin
                   f.PasswordTextBox.Text = "errada"
                   f.OkButton.PerformClick()
               End Sub)
        Ui.Pump()
        Assert.Contains("Login ou senha incorreta", Ui.DialogsText())
        Assert.False(Ui.Get(Function() Global.My.MyProject.Forms.m_MainForm IsNot Nothing AndAlso Global.My.MyProject.Forms.m_MainForm.Visible))
    End Sub
End Class
