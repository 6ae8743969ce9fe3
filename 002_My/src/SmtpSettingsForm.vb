' Edits the outgoing mail settings kept in the active database. Initialize fills the port and
' encryption lists and loads the saved SmtpSettings into the controls. The preset menu can
' overwrite the server, port and credentials, the test button sends a message using the current
' unsaved values, and OK validates the fields and saves them. The test and save paths build
' AcessoSMTP from the controls in the same way, and Initialize maps the stored encryption value
' back to the combo. Initialize must be called before the form is shown, because the Load handler
' only sets the icon.
Imports NORRARA
Imports NORRARA.Rede.Mail
Imports NORRARA.Visual

Partial Public NotInheritable Class SmtpSettingsForm

    ''' <summary>
    ''' Set to True once Initialize has filled the controls, so a later call with
    ''' CarregarSomenteNovamente False can skip reloading and keep any edits.
    ''' </summary>
    Private DadosCarregados As Boolean

    <DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Form"

    Private Sub frmEmailConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = NORRARA.ResLib.RecIcone("Geral\Lotus.ico", NORRARA.TiposIcone.Flue16x16)
    End Sub

    Private Sub frmEmailConfig_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposes the form as soon as it closes, so a closed instance cannot be shown again;
        ' callers need a new SmtpSettingsForm for each use.
        MyBase.Dispose()
    End Sub

#End Region

    Private Sub btnTestar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTestar.Click
        Dim sMessageGerada As String = String.Empty
        ' The encryption combo text is compared in lower case: "SSL" gives TriState.True, "TLS"
        ' gives TriState.False, and anything else, such as "Padrão", gives UseDefault. The port
        ' text is converted with Numeros.ValInt. No validation runs before the test, so blank or
        ' malformed fields reach the sender as typed.
        If Logger.FalhouEnvioTeste(New AcessoSMTP With {.Servidor = txtServidorEMail.Text, .Porta = Numeros.ValInt(cbbPortaSMTP.Text), .Email = txtEMail.Text, .LoginSMTP = txtLoginSMTP.Text, .Senha = txtSenhaEMail.Text, .UsarSSL = If(cbbUsarCriptografia.Text.ToLower = "ssl", Microsoft.VisualBasic.TriState.True, If(cbbUsarCriptografia.Text.ToLower = "tls", Microsoft.VisualBasic.TriState.False, TriState.UseDefault)), .GerarMessageId = chkGerarMessageId.Checked}, "Enlace Contábil - Lotus" & Chr(34) & "Configuração de E-Mail" & Chr(34), "Envio Automático do E-Mail enviado ao seu site pessoal ao publicador de Alertas do sistema Enlace Contábil - Lotus." & vbNewLine & "Pode ser excluído com seguraça se não tiver configurado as pastas: Modelos de alertas.", sMessageGerada, String.Empty, String.Empty) Then
            Geral.MsgBox("Não foi possível enviar e-mail teste com suas configurações atuais de E-Mail.", MsgBoxStyle.Information, String.Empty)
            Exit Sub
        End If
        ' If sMessageGerada comes back non-blank, it is added on a new line after the success
        ' text.
        Geral.MsgBox("E-Mail de teste enviado com sucesso." & If(String.IsNullOrWhiteSpace(sMessageGerada), String.Empty, vbNewLine & sMessageGerada), MsgBoxStyle.Exclamation, String.Empty)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' DialogResult is cleared first so that every early Exit Sub below leaves the dialog open;
        ' only a successful save reaches the OK assignment at the end.
        Me.DialogResult = DialogResult.None
        Dim dadosSMTPAlerta As AcessoSMTP
        ' Field checks run only when this box is checked. When it is unchecked, the values are
        ' saved exactly as typed with IsEnabled False. The checks run in order, and the first one
        ' that fails shows its message, focuses its field and stops the save.
        If chkAutenticar.Checked = True Then
            If Trim(txtServidorEMail.Text) = String.Empty Then
                Geral.MsgBox("Necessário informar o Servidor de E-Mail." & vbNewLine & "Exemplo: smtp.gmail.com", MsgBoxStyle.Exclamation, String.Empty)
                txtServidorEMail.Focus()
                Exit Sub
            ElseIf Trim(txtEMail.Text) = String.Empty Then
                Geral.MsgBox("Necessário informar o Porta que deve ser usada pelo Servidor de E-Mail." & vbNewLine & "Exemplo: 465", MsgBoxStyle.Exclamation, String.Empty)
                txtEMail.Focus()
                Exit Sub
            ElseIf txtEMail.Text.Contains("'") OrElse txtEMail.Text.Contains(Chr(34)) _
                OrElse txtEMail.Text.Contains("/") OrElse txtEMail.Text.Contains("\") Then
                Geral.MsgBox("Não pode conter:" & vbNewLine _
                         & "'," & Chr(34) & ",\ e /", MsgBoxStyle.Exclamation, String.Empty)
                txtEMail.Focus()
                Exit Sub
            ElseIf Validacoes.Verifica_Email(txtEMail.Text, String.Empty) = False Then
                Geral.MsgBox("E-mail inválido." & Chr(10) _
                         & "Corrija o campo E-mail", MsgBoxStyle.Exclamation, String.Empty)
                txtEMail.Focus()
                Exit Sub
            ElseIf Trim(txtSenhaEMail.Text) = String.Empty Then
                Geral.MsgBox("Necessário informar o seu E-Mail/'Login servidor'." & vbNewLine & "Exemplo: seunome@sitedoseuemail.com", MsgBoxStyle.Exclamation, String.Empty)
                txtSenhaEMail.Focus()
                Exit Sub
            ElseIf txtCopyTo.Text.Contains("'") OrElse txtCopyTo.Text.Contains(Chr(34)) Then
                Geral.MsgBox("Não pode conter:" & vbNewLine _
                         & "'," & Chr(34), MsgBoxStyle.Exclamation, String.Empty)
                txtCopyTo.Focus()
                Exit Sub
            ElseIf Validacoes.Verifica_Email(txtCopyTo.Text, String.Empty) = False Then
                Geral.MsgBox("E-mail inválido." & Chr(10) _
                         & "Corrija o campo E-mail", MsgBoxStyle.Exclamation, String.Empty)
                txtCopyTo.Focus()
                Exit Sub
            ElseIf Trim(txtLoginSMTP.Text).Length > 0 Then
                If txtLoginSMTP.Text.Contains("'") OrElse txtLoginSMTP.Text.Contains(Chr(34)) _
                    OrElse txtLoginSMTP.Text.Contains("/") OrElse txtLoginSMTP.Text.Contains("\") Then
                    Geral.MsgBox("E-mail inválido" & vbNewLine &
                "Não pode conter:" & vbNewLine & "'," & Chr(34) & ",\ e /", MsgBoxStyle.Exclamation, String.Empty)
                    txtLoginSMTP.Focus()
                    Exit Sub
                ElseIf Validacoes.Verifica_Email(txtLoginSMTP.Text, String.Empty) = False Then
                    Geral.MsgBox("E-mail inválido." & Chr(10) & "Corrija o campo E-mail", MsgBoxStyle.Exclamation, String.Empty)
                    txtLoginSMTP.Focus()
                    Exit Sub
                End If
            End If
        End If
        ' The repository reads and writes the same active database that Initialize loads from, so
        ' a saved value appears the next time the form is initialised.
        Dim frmAuxConfig As New SettingsRepository(SyncEntry.ActiveDatabase)
        ' The same control-to-AcessoSMTP mapping as the test button, so the settings that are
        ' tested match the settings that are saved.
        dadosSMTPAlerta = New AcessoSMTP With {.Servidor = txtServidorEMail.Text, .Porta = Numeros.ValInt(cbbPortaSMTP.Text), .Email = txtEMail.Text, .LoginSMTP = txtLoginSMTP.Text, .Senha = txtSenhaEMail.Text, .UsarSSL = If(cbbUsarCriptografia.Text.ToLower = "ssl", Microsoft.VisualBasic.TriState.True, If(cbbUsarCriptografia.Text.ToLower = "tls", Microsoft.VisualBasic.TriState.False, TriState.UseDefault)), .GerarMessageId = chkGerarMessageId.Checked}
        Dim sErro As String = String.Empty
        ' The copy field is trimmed and stored as Host. If the save fails, sErro is shown and the
        ' form stays open with its values intact.
        If Not frmAuxConfig.SaveMailConfig(New SmtpSettings With {.IsEnabled = chkAutenticar.Checked, .Access = dadosSMTPAlerta, .Host = Trim(txtCopyTo.Text)}, sErro) Then
            Geral.ExibeErros(sErro)
            Exit Sub
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

#Region "Métodos Públicos"

    ''' <summary>
    ''' With the default of True, every call rebuilds the lists and reloads from the database,
    ''' discarding edits. Passing False reloads only on the first call.
    ''' </summary>
    Public Sub Initialize(Optional ByVal CarregarSomenteNovamente As Boolean = True)
        If CarregarSomenteNovamente = True OrElse Me.DadosCarregados = False Then
            Me.cbbPortaSMTP.Items.Clear()
            Me.cbbPortaSMTP.Items.Add("25")
            Me.cbbPortaSMTP.Items.Add("465")
            Me.cbbPortaSMTP.Items.Add("587")
            ' These index-0 selections are only defaults; the loaded values below overwrite them.
            Me.cbbPortaSMTP.SelectedIndex = 0
            Me.cbbUsarCriptografia.Items.Clear()
            Me.cbbUsarCriptografia.Items.Add("Padrão")
            Me.cbbUsarCriptografia.Items.Add("SSL")
            Me.cbbUsarCriptografia.Items.Add("TLS")
            Me.cbbUsarCriptografia.SelectedIndex = 0

            Dim cAuxConfig As New SettingsRepository(SyncEntry.ActiveDatabase)
            Dim MeusDados As SmtpSettings = cAuxConfig.LoadMailConfig()

            Me.chkAutenticar.Checked = MeusDados.IsEnabled
            Me.txtServidorEMail.Text = MeusDados.Access.Servidor
            ' The stored port number is looked up as text among the three listed ports; for
            ' example, a saved 465 selects the second item.
            Me.cbbPortaSMTP.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.cbbPortaSMTP, MeusDados.Access.Porta.ToString, True, True, -1)
            Me.txtEMail.Text = MeusDados.Access.Email
            Me.txtLoginSMTP.Text = MeusDados.Access.LoginSMTP
            Me.txtSenhaEMail.Text = MeusDados.Access.Senha
            ' Reverses the save mapping: True selects "SSL" (index 1), False selects "TLS" (index
            ' 2), and any other value selects "Padrão" (index 0).
            Select Case MeusDados.Access.UsarSSL
                Case Microsoft.VisualBasic.TriState.True
                    Me.cbbUsarCriptografia.SelectedIndex = 1
                Case Microsoft.VisualBasic.TriState.False
                    Me.cbbUsarCriptografia.SelectedIndex = 2
                Case Else
                    Me.cbbUsarCriptografia.SelectedIndex = 0
            End Select
            Me.txtCopyTo.Text = MeusDados.Host
            Me.chkGerarMessageId.Checked = MeusDados.Access.GerarMessageId
            MeusDados = Nothing

            Me.DadosCarregados = True
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Builds a preset menu anchored to this button. Only the picks named in the Select Case change
    ''' any fields; the custom entry has an empty value and no case, so it leaves the form as it is.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim myPopUpMenu As New PopUpMenu With {.Title = "Seleção de Parâmetro/Seleção de Servidor"}
        myPopUpMenu.AddMenu("Google GMail (Seu E-Mail)", "Google GMail (Seu E-Mail)", False, False, True, True, Nothing)
        myPopUpMenu.AddMenu("Microsoft Outlook.com (Seu E-Mail)", "Microsoft Outlook.com (Seu E-Mail)", False, False, True, True, Nothing)
        myPopUpMenu.AddMenu("Yahoo Mail (Seu E-Mail)", "Yahoo Mail (Seu E-Mail)", False, False, True, True, Nothing)
        myPopUpMenu.AddMenu("SMTP Personalizado", String.Empty, False, False, True, True, Nothing)
        myPopUpMenu.AddMenu("Yandex (Seu E-Mail)", "Yandex (Seu E-Mail)", False, False, True, True, Nothing)

        Dim ctlOrigem As Control = Me.Button2
        Dim myPick As String = myPopUpMenu.ShowPopupMenu(ctlOrigem)
        Select Case myPick
            ' These two presets share one branch, and the server is chosen by the pick's prefix,
            ' so a pick starting with "Yahoo" gets the Yahoo host and the other gets
            ' smtp.live.com.
            Case "Microsoft Outlook.com (Seu E-Mail)", "Yahoo Mail (Seu E-Mail)"
                Me.cbbPortaSMTP.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.cbbPortaSMTP, "587", True, True, -1)
                Me.txtServidorEMail.Text = If(myPick.StartsWith("Yahoo"), "smtp.mail.yahoo.com", "smtp.live.com")
                Me.txtEMail.Text = String.Empty
                ' Presets clear e-mail, login and password so values typed for another server
                ' are not kept.
                Me.txtLoginSMTP.Text = String.Empty
                Me.txtSenhaEMail.Text = String.Empty
                ' Each preset sets port 587 and resets encryption to "Padrão", which saves as
                ' TriState.UseDefault unless the user changes it.
                Me.cbbUsarCriptografia.SelectedIndex = 0
            Case "Google GMail (Seu E-Mail)"
                Me.cbbPortaSMTP.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.cbbPortaSMTP, "587", True, True, -1)
                Me.txtServidorEMail.Text = "smtp.gmail.com"
                Me.txtEMail.Text = String.Empty
                Me.txtLoginSMTP.Text = String.Empty
                Me.txtSenhaEMail.Text = String.Empty
                Me.cbbUsarCriptografia.SelectedIndex = 0
            Case "Yandex (Seu E-Mail)"
                Me.cbbPortaSMTP.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.cbbPortaSMTP, "587", True, True, -1)
                Me.txtServidorEMail.Text = "smtp.yandex.com"
                Me.txtEMail.Text = String.Empty
                Me.txtLoginSMTP.Text = String.Empty
                Me.txtSenhaEMail.Text = String.Empty
                Me.cbbUsarCriptografia.SelectedIndex = 0
        End Select
    End Sub

    Private Sub btnCancelar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancelar.Click
        ' Closes without saving. DialogResult is not set to OK here, and the form is then disposed
        ' by the FormClosed handler.
        Me.Close()
    End Sub

End Class
