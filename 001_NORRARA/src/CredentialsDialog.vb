' Modal dialog that collects a user name and password. ShowLogin seeds both boxes from its ByRef
' arguments, shows the form, and on OK writes the edited text back through those same arguments.
Partial Friend NotInheritable Class CredentialsDialog

    Private Sub Criar(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Icon = NORRARA.ResLib.RecIcone("frmSenha", 0)
        Me.IconPicture.Image = NORRARA.ResLib.RecImagem("iconPassWord", 32)
    End Sub

    Private Sub Criar_Events(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Me.Focus()
    End Sub

    Public Function ShowLogin(ByVal Titulo As String, ByVal Mensagem As String, ByRef TextoUsuario As String, ByRef Texto As String) As Boolean
        ' An empty title or message keeps the form's existing text instead of blanking it.
        If Titulo.Length > 0 Then
            Text = Titulo
        End If
        If Mensagem.Length > 0 Then
            Me.MessageLabel.Text = Mensagem
        End If
        UserBox.Text = TextoUsuario
        PasswordBox.Text = Texto
        If ShowDialog() = DialogResult.OK Then
            TextoUsuario = UserBox.Text
            Texto = PasswordBox.Text
            Return True
        Else
            ' Any result other than OK, including closing the window, leaves both ByRef arguments
            ' exactly as they were passed in.
            Return False
        End If
    End Function

End Class
