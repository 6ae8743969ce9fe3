' A modal dialog that asks for a new password twice, checks it on every keystroke and returns it
' only when the user confirms with OK. AskNewPassword stores the minimum length and strength in
' the two fields, clears both boxes and runs InformacoesAdicionais once before ShowDialog. After
' that, each TextChanged event runs it again. InformacoesAdicionais is the only place that sets
' the OK button, the strength bar and the message label.
Imports NORRARA.Seguranca.Senhas

Friend NotInheritable Class PasswordChangeForm
    Private tamanhoMinimoSenha As Integer = 0
    Private forcaMinimaSenha As NiveisForcaSenha = NiveisForcaSenha.EmBranco

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()

        ' Esta chamada é necessária pelo Windows Form Designer.
        InitializeComponent()

        ' Adicione qualquer inicialização após a chamada a InitializeComponent().

    End Sub

    Private Sub PasswordChangeForm_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
        Me.Focus()
    End Sub

    Private Sub PasswordChangeForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        '--------------------------------------------------------------------------------------------------------------------------------
        '-  Evento     : Form Load
        '-  Finalidade : Mostrar ícone para alerta
        '--------------------------------------------------------------------------------------------------------------------------------

        '- Janela
        Me.Icon = NORRARA.ResLib.RecIcone("Alerta", 0)

        '- Informação
        AlertPicture.Image = NORRARA.ResLib.RecImagem("Alerta", 32)

    End Sub

    Private Sub InformacoesAdicionais()
        '--------------------------------------------------------------------------------------------------------------------------------
        '-  Objetivo   : Verificação das Textboxes para Controlar o Estado do Form
        '--------------------------------------------------------------------------------------------------------------------------------

        Dim senhaValida As Boolean = True
        ' This value also goes straight into StrengthBar.Value, so it must stay within the 0 to 5
        ' range that AskNewPassword sets.
        Dim forcaAtual As NiveisForcaSenha = VerificaForcaSenha(NewPasswordBox.Text, tamanhoMinimoSenha)
        Dim mensagem As String = String.Empty

        ' Rules add up rather than stopping at the first failure, so the label lists every broken
        ' rule at once. For example, with both boxes holding "a b" and a minimum of 8, the space
        ' and length messages both appear.
        If NewPasswordBox.Text <> ConfirmPasswordBox.Text Then
            mensagem &= "As senhas precisam ser iguais" + vbNewLine
            senhaValida = False
        End If

        If NewPasswordBox.Text.Contains(" ") Then
            mensagem &= "Não há suporte a espaço" + vbNewLine
            senhaValida = False
        End If

        If tamanhoMinimoSenha > 0 AndAlso NewPasswordBox.Text.Length < tamanhoMinimoSenha Then
            mensagem = mensagem + "A senha inserida deve possuir " + CStr(tamanhoMinimoSenha) + " caracteres" + vbNewLine
            senhaValida = False
        End If

        If forcaAtual < forcaMinimaSenha Then
            mensagem = mensagem + "A senha inserida deve possuir, ao menos, " + DescreveForcaSenha(forcaMinimaSenha) + vbNewLine
            senhaValida = False
        End If

        ' The strength and length line is always added, even when the password passes, so the
        ' label is never empty.
        mensagem = mensagem + "Força da senha atual: " + DescreveForcaSenha(forcaAtual) + " " + CStr(NewPasswordBox.Text.Length) + " caracteres" + vbNewLine

        StrengthBar.Value = forcaAtual
        ' OK stays disabled while any rule above has failed, which is what stops ShowDialog from
        ' returning OK with an invalid password.
        OkButton.Enabled = senhaValida
        MessageLabel.Text = mensagem

    End Sub

    ''' <summary>
    ''' Both boxes share this handler, so the mismatch message updates whichever side is typed in.
    ''' </summary>
    Private Sub Textos_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConfirmPasswordBox.TextChanged, NewPasswordBox.TextChanged
        '--------------------------------------------------------------------------------------------------------------------------------
        '-  Evento     : Mudança de Texto
        '-  Finalidade : Avisar do Processamento
        '--------------------------------------------------------------------------------------------------------------------------------

        InformacoesAdicionais()

    End Sub

    Public Function AskNewPassword(ByVal tituloJanela As String, ByVal tituloInterno As String, ByRef novaSenha As String, _
                                   ByVal tamanhoMinimo As Integer, ByVal forcaMinima As NiveisForcaSenha) As Boolean
        '--------------------------------------------------------------------------------------------------------------------------------
        '-  Objetivo   : Exibe Janela para Inserção de Nova Senha
        '--------------------------------------------------------------------------------------------------------------------------------

        If tituloJanela.Length > 0 Then Me.Text = tituloJanela
        If tituloInterno.Length > 0 Then TitleLabel.Text = tituloInterno

        tamanhoMinimoSenha = tamanhoMinimo
        forcaMinimaSenha = forcaMinima

        ' Cleared first so that any result other than OK hands back an empty string.
        novaSenha = String.Empty

        NewPasswordBox.Text = String.Empty
        ConfirmPasswordBox.Text = String.Empty

        StrengthBar.Minimum = 0
        StrengthBar.Maximum = 5

        ' Runs before the dialog opens, so the label, bar and OK state match the emptied boxes;
        ' with a minimum length set, OK starts disabled.
        InformacoesAdicionais()

        If ShowDialog() = DialogResult.OK Then
            novaSenha = NewPasswordBox.Text
            Return True
        Else
            Return False
        End If

    End Function

End Class
