' Lets the user turn an optional Bling key on or off, edit it with a live preview, test it against
' the API from a popup menu, and save it. Initialize reads the stored enabled flag and key from a
' SettingsRepository for SyncEntry.ActiveDatabase, fills the check box and text box, and refreshes
' the preview. Every text change parses the key again with ConnectionParser to rebuild the preview
' label. OK checks the key only when the feature is enabled, saves, and sets DialogResult.OK only
' after a successful save.
Imports System.Text

Public NotInheritable Class CredentialsForm

    ''' <summary>
    ''' Set once Initialize has loaded settings, so a later Initialize(False) call does nothing.
    ''' </summary>
    Private aoIniciado As Boolean

#Region " Event Handlers for the Form and Controls "

    Private Sub CredentialsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Icon = NORRARA.ResLib.RecIcone("icoForm", 0)
    End Sub

    Private Sub CredentialsForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Disposing on close means this instance cannot be shown again after it closes.
        Me.Dispose()
    End Sub

    Private Sub BtnAppTest_Click(sender As Object, e As EventArgs) Handles BtnAppTest.Click
        Dim MnuPopUp As New NORRARA.Visual.PopUpMenu
        MnuPopUp.Title = "Opções"

        Dim selectedValue As String

        ' When the box is unchecked the menu gets no entries, so the test below can never run.
        If CheckBox1.Checked Then
            MnuPopUp.AddMenu("Acessar API Bling ",
                             "Key about app Bling special and validate account Upgrade ",
                             False,
                             False,
                             True,
                             True)
        End If

        selectedValue = MnuPopUp.ShowPopupMenu(BtnAppTest)
        MnuPopUp = Nothing

        ' The result is matched against the second AddMenu argument, trailing space included, so
        ' both strings must change together.
        If selectedValue = "Key about app Bling special and validate account Upgrade " Then
            ValidationAccountProductBling()
        End If
    End Sub

    Private Sub ValidationAccountProductBling()
        If Trim(Cx_Text.Text) = String.Empty Then
            NORRARA.Geral.MsgBox("Por favor, informe a sua key solicitada  e a autorização." & vbNewLine &
                              "Ela está localizada dentro do aplicativo do bling",
                              MsgBoxStyle.Exclamation,
                              String.Empty)
            Cx_Text.Focus()
            Exit Sub
        End If

        Dim sb As New StringBuilder
        Dim blnSuccess As Boolean = False
        Dim Integracao As New CloudUploader

        Dim objInfoToken As ConnectionParser.ConnectionInfo = ConnectionParser.Parse(Cx_Text.Text)

        Dim Info As String = String.Empty
        Dim blnPossuiRefresh As Boolean = False
        Dim blnTokenValido As Boolean = False
        Dim strNovoTokenAcesso As String = String.Empty

        ' The four variables after the flag are read afterwards as the test's results. When the
        ' test fails, only Info is used from them.
        blnSuccess = ConnectionParser.TestConnection(objInfoToken.AccessToken,
                                                     "Validação Acesso BLING",
                                                     False,
                                                     blnPossuiRefresh,
                                                     blnTokenValido,
                                                     Info,
                                                     strNovoTokenAcesso)

        ' Each line falls back to a "not verified" text on failure. The expiry line compares the
        ' returned value with the parsed Expires_in, ignoring case. For example, if both are
        ' "21600", it shows "Validade confirmada: 21600."; otherwise it shows both values. Info is
        ' added after a blank line only when it has visible text.
        Dim TextoToken As String =
            If(blnSuccess, "Token Realizado com Sucesso. ",
                           "Acesso API - Test App do BLING não realizado.") &
            vbNewLine & vbNewLine &
            If(blnSuccess, If(blnPossuiRefresh, "Possui Refresh Token.", "Não Possui Refresh Token."),
                           "Refresh Token não verificado.") &
            vbNewLine &
            If(blnSuccess, If(blnTokenValido, "Token Válido.", "Token Inválido."),
                           "Token não verificado.") &
            vbNewLine &
            If(blnSuccess,
               If(strNovoTokenAcesso.Equals(objInfoToken.Expires_in, StringComparison.InvariantCultureIgnoreCase),
                  "Validade confirmada: " & strNovoTokenAcesso & ".",
                  "Validade retornada: " & strNovoTokenAcesso & " (informada: " & objInfoToken.Expires_in & ")."),
               "Validade não verificada.") &
            If(String.IsNullOrWhiteSpace(Info), String.Empty, vbNewLine & vbNewLine & Info)

        sb.Append(TextoToken)

        If blnSuccess Then
            NORRARA.Geral.MsgBox(sb.ToString, MsgBoxStyle.Information, String.Empty)
        Else
            NORRARA.Geral.ExibeErros(sb.ToString)
        End If
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        ' Resetting to None keeps the dialog open when any check below exits early.
        Me.DialogResult = DialogResult.None

        If Me.CheckBox1.Checked AndAlso Trim(Me.Cx_Text.Text).Length = 0 Then
            NORRARA.Geral.MsgBox("Por favor, informe a sua key solicitada no aplicativo Bling.", MsgBoxStyle.Exclamation, String.Empty)
            Me.Cx_Text.Focus()
            Exit Sub
        End If

        ' The parse check runs only when the box is checked, so a disabled option saves whatever
        ' text is present, blank included.
        If Not ConnectionParser.Parse(Me.Cx_Text.Text).IsEnabled AndAlso Me.CheckBox1.Checked Then ' Valida a key
            NORRARA.Geral.MsgBox("Não foi possível validar a key do Bling.Verifique todos os campos se está preenchido corretamente.", MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        Dim oCol As New SettingsRepository(SyncEntry.ActiveDatabase)
        Dim sErro As String = String.Empty
        ' The trimmed text is stored. On failure sErro is shown and the form stays open.
        If Not oCol.SaveOption(New OptionalValue With {.Enabled = Me.CheckBox1.Checked,
                                                .Value = Me.Cx_Text.Text.Trim()}, sErro) Then
            NORRARA.Geral.ExibeErros(sErro)
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Public Sub Initialize(Optional Reload As Boolean = True)
        ' Reload defaults to True, so a call without arguments always reloads from the repository.
        If Reload OrElse Not aoIniciado Then
            Dim oCol As New SettingsRepository(SyncEntry.ActiveDatabase)
            Dim oItem As OptionalValue = oCol.LoadOption()

            Me.CheckBox1.Checked = oItem.Enabled
            Me.Cx_Text.Text = oItem.Value

            oItem = Nothing

            ShowConnectionStringsPreview()
            aoIniciado = True
        End If
    End Sub

    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles btnCancelar.Click
        Me.Close()
    End Sub

    Private Sub Cx_Text_TextChanged(sender As Object, e As EventArgs) Handles Cx_Text.TextChanged
        ShowConnectionStringsPreview()
    End Sub

    Private Sub ShowConnectionStringsPreview()
        Dim sb As New StringBuilder

        ' Only an entered key with a non-blank AccessToken adds text. The expiry line also needs
        ' IsEnabled, Expires_in and Json all present.
        If Me.Cx_Text.Text.Trim.Length > 0 Then
            Dim Token As ConnectionParser.ConnectionInfo = ConnectionParser.Parse(Me.Cx_Text.Text)

            If Not String.IsNullOrWhiteSpace(Token.AccessToken) Then
                sb.AppendLine("TOKEN: " & Token.AccessToken)
                sb.AppendLine()
                sb.AppendLine("ACCESS TOKEN:")
                sb.AppendLine()
                If Token.IsEnabled AndAlso
                        Not String.IsNullOrWhiteSpace(Token.Expires_in) AndAlso
                        Not String.IsNullOrWhiteSpace(Token.Json) Then

                    sb.AppendLine("EXPIRA EM: " & Token.Expires_in)
                End If
            End If

        End If

        ' An empty buffer covers both blank input and a key without an access token.
        If sb.Length = 0 Then
            Me.Lb_Preview.Text = "Não está autenticado."
        Else
            Me.Lb_Preview.Text = sb.ToString
        End If
        sb = Nothing
    End Sub

#End Region

End Class
