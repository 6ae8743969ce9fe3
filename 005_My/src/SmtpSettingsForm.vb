' Lets the user view, test and save the SMTP account the program sends mail through.
' FillFromSettings copies a stored tuple of enabled flag, AcessoSMTP account and reply address
' into the controls. PopulateOptions must run before it, because FillFromSettings selects SSL
' index 1 or 2 and matches the port against combo items. Get_ParametrosDeEmail reads the controls
' back into an AcessoSMTP. The test button sends mail with that object through Logger.SendEmail,
' and the save button validates the fields and passes it to BackupSettings.SaveSmtpAccess. The
' preset menu overwrites the account fields with resolved strings.
Imports NORRARA
Imports NORRARA.Geral
Imports NORRARA.Rede.Mail
Imports NORRARA.Visual.WinForms

Public NotInheritable Class SmtpSettingsForm
    Sub New()
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Item1 drives the enable checkbox, Item2 fills the account fields and Item3 goes to
    ''' StatusTextBox. Nothing here validates the loaded values.
    ''' </summary>
    Sub FillFromSettings()

        Dim res = BackupSettings.LoadSmtpAccess()
        AuthCheckBox.Checked = res.Item1
        With res.Item2
            ServerTextBox.Text = .Servidor
            ' The stored port is searched as text, so a Porta of 587 looks for an item reading
            ' "587". The result for a port missing from the list depends on what LocalizaItemCombo
            ' returns.
            PortComboBox.SelectedIndex = LocalizaItemCombo(PortComboBox, .Porta.ToString, True, True, -1)
            EmailTextBox.Text = .Email
            AlternateEmailTextBox.Text = .LoginSMTP
            PasswordTextBox.Text = .Senha
            ' The index order is 0 for default, 1 for True and 2 for False. It has to match the
            ' order of the items added in PopulateOptions.
            Select Case .UsarSSL
                Case TriState.True
                    SslModeComboBox.SelectedIndex = 1
                Case TriState.False
                    SslModeComboBox.SelectedIndex = 2
                Case Else
                    SslModeComboBox.SelectedIndex = 0
            End Select
        End With
        ' The third stored value is shown here. The save handler validates it as a single reply
        ' address and writes it back trimmed.
        StatusTextBox.Text = res.Item3

    End Sub

    ''' <summary>
    ''' The test uses the values currently typed in the form, not the saved settings. Msg starts
    ''' empty, and the server error line is appended only if SendEmail leaves text in it.
    ''' </summary>
    Private Sub cmdTestar_Click(sender As Object, e As EventArgs) Handles TestButton.Click

        Dim Msg As String = String.Empty
        If Logger.SendEmail(Get_ParametrosDeEmail, "CONFIGURAÇÃO DE EMAIL", "Certifique-se de ter configurado corretamente o servidor SMTP, a porta de envio, o login e a senha do email.", Msg, String.Empty) Then
            MsgBox("Email de teste enviado com sucesso." & vbCrLf &
                   "Verifique sua Caixa de Entrada em breve." & vbCrLf &
                   "Caso não esteja lá, confira as mensagens na pasta de span.",
                   vbInformation, String.Empty)
        Else
            MsgBox("O email de teste não pôde ser enviado." & vbCrLf &
                   "Verifique os parâmetros e as configurações de Rede." &
                   If(String.IsNullOrWhiteSpace(Msg), String.Empty, vbCrLf & vbCrLf & "Mensagem de erro do servidor: " & Msg),
                   vbExclamation, String.Empty)
        End If

    End Sub

    ''' Coleta os dados do Form e devolve como Parametro de Email
    Private Function Get_ParametrosDeEmail() As AcessoSMTP
        '
        Dim UsarSSL As TriState = TriState.UseDefault
        ' The SSL setting comes from the combo's displayed text, not its index. Only text equal to
        ' "true" or "false", ignoring case, gives an explicit value; any other item leaves
        ' UseDefault.
        Select Case SslModeComboBox.Text _
                .ToLower()
            Case "true"
                UsarSSL = TriState.True
            Case "false"
                UsarSSL = TriState.False
        End Select
        '
        Return New AcessoSMTP With {
            .Servidor = ServerTextBox.Text,
            .Porta = ValInt(PortComboBox.Text),
            .Email = EmailTextBox.Text,
            .LoginSMTP = AlternateEmailTextBox.Text,
            .Senha = PasswordTextBox.Text,
            .UsarSSL = UsarSSL
        }
        '
    End Function
    ''' <summary>
    ''' DialogResult is reset to None so that each early Exit Sub keeps the form open. Every failed
    ''' check shows a message, focuses the offending box and stops. When the checkbox is unchecked,
    ''' all checks are skipped and the values are saved as they are.
    ''' </summary>
    Private Sub cmdSalvar_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        '
        DialogResult = DialogResult.None
        ' Verifica se esta ativo
        If AuthCheckBox.Checked Then
            ' Verifica Servidor
            If Trim(ServerTextBox.Text) = String.Empty Then
                MsgBox("Informe o servidor SMTP para centralizar os seus envios de Email.", vbExclamation, String.Empty)
                ServerTextBox.Select()
                Exit Sub
            End If
            ' Verifica Email
            If Trim(EmailTextBox.Text) = String.Empty Then
                MsgBox("Informe um email para pode enviar emails por ele.", vbExclamation, String.Empty)
                EmailTextBox.Select()
                Exit Sub
            End If
            ' A separator or line break would make the sender field a list of addresses. It is
            ' rejected before Verifica_Email checks the format.
            If EmailTextBox.Text.Contains(";") OrElse EmailTextBox.Text.Contains(",") OrElse
                EmailTextBox.Text.Contains(vbCrLf) OrElse EmailTextBox.Text.Contains(vbCr) Then
                MsgBox("Informe apenas 1 (um) email FROM por pasta.", vbExclamation, String.Empty)
                EmailTextBox.Select()
                Exit Sub
            Else
                Dim EMailTo = EmailTextBox.Text
                Dim Erro = String.Empty
                If Not Verifica_Email(EMailTo, Erro) Then
                    MsgBox("O email deve estar no formato cabível: nome_do_email@provedor.[com, org, net, etc]", vbExclamation, String.Empty)
                    EmailTextBox.Select()
                    Exit Sub
                End If
            End If
            ' Verifica Senha
            If Trim(PasswordTextBox.Text) = String.Empty Then
                MsgBox("Informe uma senha para que as conexão com o servidor SMTP tenham acesso.", vbExclamation, String.Empty)
                PasswordTextBox.Select()
                Exit Sub
            End If
            ' Unlike the alternate address, this reply field is checked even when blank. Whether
            ' empty text passes therefore rests on Verifica_Email.
            If StatusTextBox.Text.Contains(";") OrElse StatusTextBox.Text.Contains(",") Then
                MsgBox("Informe apenas 1 (um) email de resposta.", vbExclamation, String.Empty)
                StatusTextBox.Select()
                Exit Sub
            Else
                Dim EMailTo = StatusTextBox.Text
                Dim Erro = String.Empty
                If Not Verifica_Email(EMailTo, Erro) Then
                    MsgBox("O email deve estar no formato cabível: nome_do_email@provedor.(com, org, net, etc)", vbExclamation, String.Empty)
                    StatusTextBox.Select()
                    Exit Sub
                End If
            End If
            ' Verifica EMail Reply
            If Trim(AlternateEmailTextBox.Text).Length > 0 Then
                If AlternateEmailTextBox.Text.Contains(";") OrElse AlternateEmailTextBox.Text.Contains(",") OrElse
                    AlternateEmailTextBox.Text.Contains(vbCrLf) OrElse AlternateEmailTextBox.Text.Contains(vbCr) Then
                    MsgBox("Informe apenas 1 (um) email de resposta.", vbExclamation, String.Empty)
                    AlternateEmailTextBox.Select()
                    Exit Sub
                Else
                    Dim EMailTo = AlternateEmailTextBox.Text
                    Dim Erro = String.Empty
                    If Not Verifica_Email(EMailTo, Erro) Then
                        MsgBox("O email deve estar no formato cabível: nome_do_email@provedor.(com, org, net, etc)", vbExclamation, String.Empty)
                        AlternateEmailTextBox.Select()
                        Exit Sub
                    End If
                End If
            End If
        End If
        ' Grava Configuração
        Dim Msg = String.Empty
        ' On success, DialogResult is set to OK before Dispose closes the form, so the caller can
        ' tell that a save happened. On failure the form stays open, and a generic message
        ' replaces an empty Msg before ExibeErros shows it.
        If BackupSettings.SaveSmtpAccess(AuthCheckBox.Checked, Get_ParametrosDeEmail(), StatusTextBox.Text.Trim, Msg) Then
            DialogResult = DialogResult.OK
            Dispose()
        Else
            If String.IsNullOrWhiteSpace(Msg) Then
                Msg = ("Houve um erro ao tentar gravar os dados de configuração, no servidor, sobre o email. Consulte o seu administrador de sistemas e/ou equipamentos.")
            End If
            ExibeErros(Msg)
        End If
        '
    End Sub
    '
    Sub PopulateOptions()
        '
        ' Porta SMTP
        PortComboBox.Items.Clear()
        ' Each port item is a resolved string, and index 0 becomes the default. The preset handler
        ' later finds items by these same resolved texts, so changing the ids here changes what
        ' the presets select.
        PortComboBox.Items.Add(StringResolver.Lookup(1702751620))
        PortComboBox.Items.Add(StringResolver.Lookup(1702751639))
        PortComboBox.Items.Add(StringResolver.Lookup(1702751646))
        PortComboBox.Items.Add(StringResolver.Lookup(1702751652))
        PortComboBox.SelectedIndex = 0

        SslModeComboBox.Items.Clear()
        ' The first SSL item resolves from the same id as the first port item. The order of these
        ' three items is the index mapping used by FillFromSettings.
        SslModeComboBox.Items.Add(StringResolver.Lookup(1702751620))
        SslModeComboBox.Items.Add(StringResolver.Lookup(1702751666))
        SslModeComboBox.Items.Add(StringResolver.Lookup(1702750200))
        SslModeComboBox.SelectedIndex = 0
        '
    End Sub
    ''' <summary>
    ''' ShowPopupMenu's result is matched against the second argument given to each AddMenu. Every
    ''' handled preset clears the login and password and sets SSL back to index 0. Any other result,
    ''' including one not listed, falls to Case Else and leaves the fields untouched.
    ''' </summary>
    Private Sub cmdPredefições_Click(sender As Object, e As EventArgs) Handles PopupMenuButton.Click
        '
        ' Monta Menu
        Dim mnuStatus As New PopUpMenu With {
            .Title = "SELECIONE UM SERVIDOR PRÉ-DEFINIDO"
        }
        '
        mnuStatus.AddMenu("Gmail", "smtp.gmail.com", False, False, True, True, Nothing)
        mnuStatus.AddMenu("Outlook", "smtp.live.com", False, False, True, True, Nothing)
        mnuStatus.AddMenu("Yahoo", "smtp.mail.yahoo.com", False, False, True, True, Nothing)
        mnuStatus.AddMenu("HOST Quadatro", String.Empty, False, False, True, True, Nothing)
        mnuStatus.AddMenu("Outro servidor...", "Outro servidor...", False, False, True, True, Nothing)

        '
        Select Case mnuStatus.ShowPopupMenu(PopupMenuButton)
            ' These two menu values share one preset, which uses the port item found from the same
            ' id as the third port added in PopulateOptions.
            Case "smtp.live.com", "smtp.mail.yahoo.com"
                PortComboBox.SelectedIndex = LocalizaItemCombo(PortComboBox, StringResolver.Lookup(1702751646), True, True, -1)
                ServerTextBox.Text = StringResolver.Lookup(1702751314)
                EmailTextBox.Text = StringResolver.Lookup(1702751342)
                AlternateEmailTextBox.Text = String.Empty
                PasswordTextBox.Text = String.Empty
                SslModeComboBox.SelectedIndex = 0
            ' This preset picks the port item resolved from the fourth id added in PopulateOptions
            ' and has its own server and address strings.
            Case "smtp.gmail.com"
                PortComboBox.SelectedIndex = LocalizaItemCombo(PortComboBox, StringResolver.Lookup(1702751652), True, True, -1)
                ServerTextBox.Text = StringResolver.Lookup(1702751364)
                EmailTextBox.Text = StringResolver.Lookup(1702751391)
                AlternateEmailTextBox.Text = String.Empty
                PasswordTextBox.Text = String.Empty
                SslModeComboBox.SelectedIndex = 0
            ' The catch-all entry fills in generic server and address texts and the same port as
            ' the shared preset above.
            Case "Outro servidor..."
                PortComboBox.SelectedIndex = LocalizaItemCombo(PortComboBox, StringResolver.Lookup(1702751646), True, True, -1)
                ServerTextBox.Text = StringResolver.Lookup(1702751414)
                EmailTextBox.Text = StringResolver.Lookup(1702751436)
                AlternateEmailTextBox.Text = String.Empty
                PasswordTextBox.Text = String.Empty
                SslModeComboBox.SelectedIndex = 0
            Case Else
                Exit Sub
        End Select
        '
    End Sub
    ''' <summary>
    ''' The form closes without saving and without setting DialogResult here, so it keeps whatever
    ''' value it already had.
    ''' </summary>
    Private Sub Close_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Dispose()
    End Sub

End Class
