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
        ' The login screen stays, ready for another try.
        Assert.True(Ui.Get(Function() Global.My.MyProject.Forms.LoginForm.Visible AndAlso Global.My.MyProject.Forms.LoginForm.Enabled))
        Ui.Run(Sub() Global.My.MyProject.Forms.LoginForm.Hide())
    End Sub
    ''' <summary>A central login (RepPublicoVendas) is checked by the licence server; the stand-in refuses it.</summary>
    <Fact>
    Public Sub LicenceServerRefusesTheCentralLogin()
        Session.Enter()
        Using server As New LicenseServer006.AuthServer(8006)
            server.Start()
            Dim ok As Boolean = True
            Dim msg As String = String.Empty
            Ui.Run(Sub()
                       Dim info As NORRARA.Dados.InfoDB = AppRuntime.GetDatabase().Info
                       Dim tipo As NORRARA.Licencas.Lorrania.TiposUsuarios
                       ok = LicenseManager.ValidateLicense("RepPublicoVendas", "qualquer", info, tipo, msg)
                   End Sub)
            Assert.False(ok)
            Assert.Equal("Login ou senha incorreta.", msg)
            Assert.True(server.RequestCount >= 1, "the licence server was not asked")
            Assert.Contains("SISTEMA=REP_VENDAS_DOTNET", server.LastRequest)
        End Using
    End Sub

    ''' <summary>
    ''' With no licence stored, the licence check refuses and the activation prompt (F_Login) cannot
    ''' activate: the web database that holds the licences is not reachable.
    ''' </summary>
    <Fact>
    Public Sub NoLicenceIsRefused()
        Session.Enter()
        Dim stored As Boolean = True
        Ui.Run(Sub() stored = New ResellerLicense().Login(False))
        Assert.False(stored)
        Dim confirmado As Boolean = True
        Ui.Run(Sub()
                   Dim f As New F_Login()
                   f.Inicializa(7, World.Cnpj)
                   f.Show()
                   f.txtToken.Text = "token-de-teste"
                   f.txtSenha.Text = "senha-de-ativacao"
                   f.btnOk.PerformClick()
                   confirmado = f.LoginConfirmado()
                   f.Hide()
               End Sub)
        Assert.False(confirmado)
        Assert.NotEqual(String.Empty, Ui.DialogsText())
    End Sub
End Class
