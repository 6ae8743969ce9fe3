' Shows, hides, enables and clears the settings form's controls so that only the fields matching
' the current checkbox choices are presented. UpdateModeLayout switches between two field sets on
' the mode checkbox, empties the text of fields it hides, and then re-runs the hint and sync
' handlers because both depend on the mode checkbox. The cache and browse handlers offer log
' clearing and file browsing only when the session database type is MSSQLServer.
Partial Public NotInheritable Class SettingsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Also runs as the form closes. Every proxy control follows the one Checked value: text boxes
    ''' through Enabled and labels through Visible, so disabled boxes keep their text.
    ''' </summary>
    Private Sub UpdateProxyFields(sender As Object, e As EventArgs) Handles _proxyEnabledCheck.CheckedChanged, Me.FormClosed, Me.FormClosing
        Dim isChecked = Me._proxyEnabledCheck.Checked
        Me.GetProxyAddressTextBox().Enabled = isChecked
        Me.GetProxyAddressLabel().Visible = isChecked
        Me.GetProxyPasswordTextBox().Enabled = isChecked
        Me.GetProxyPasswordLabel().Visible = isChecked
        Me.GetProxyDomainTextBox().Enabled = isChecked
        Me.GetProxyDomainLabel().Visible = isChecked
        Me.GetProxyBypassTextBox().Enabled = isChecked
        Me.GetProxyBypassLabel().Visible = isChecked
        Me._docsLink.Visible = isChecked
        Me._proxyUserTextBox.Visible = isChecked
    End Sub

    Private Sub UpdateHintVisibility(ByVal sender As Object, ByVal e As EventArgs)
        ' The hint shows only when both the read-only and mode boxes are checked.
        Me.GetModeHintLabel().Visible = Me.GetReadOnlyCheck().Checked And Me.GetModeCheck().Checked
    End Sub

    Private Sub UpdateSyncFieldVisibility(Optional ByVal sender As Object = Nothing, Optional ByVal e As EventArgs = Nothing) Handles _licenseTextBox.TextChangedTimer
        ' Needs both the sync and mode boxes checked. The label and text box are always set
        ' together, so they never differ in visibility.
        If Me.GetSyncCheck().Checked And Me.GetModeCheck().Checked Then
            Me.GetSyncHintLabel().Visible = True
            Me.GetSyncTextBox().Visible = True
        Else
            Me.GetSyncHintLabel().Visible = False
            Me.GetSyncTextBox().Visible = False
        End If
    End Sub

    ''' <summary>
    ''' With the mode box checked, the server, port, user, password, domain, sender and reply fields
    ''' are hidden and their text emptied, and the folder fields are shown. Otherwise the reverse
    ''' applies.
    ''' </summary>
    Private Sub UpdateModeLayout(ByVal sender As Object, ByVal e As EventArgs) Handles _proxyAuthCheck.CheckedChanged
        If Me.GetModeCheck().Checked Then
            Me.GetReadOnlyCheck().Visible = True
            Me._proxyAuthCheck.Visible = True
            Me._autoUpdateCheck.Visible = True

            Me.GetServerLabel().Visible = False
            Me.GetServerTextBox().Visible = False
            Me.GetServerTextBox().Text = String.Empty
            Me.GetPortLabel().Visible = False
            Me.GetPortBox().Visible = False
            Me.GetUserNameLabel().Visible = False
            Me.GetUserNameTextBox().Visible = False
            Me.GetUserNameTextBox().Text = String.Empty
            Me.GetUserPasswordTextBox().Visible = False
            Me.GetFolderTextBox().Visible = True
            Me.GetFolderLabel().Visible = True
            Me.GetUserPasswordTextBox().Text = String.Empty
            Me.GetDomainTextBox().Visible = False
            Me.GetDomainTextBox().Text = String.Empty
            Me.GetDomainLabel().Visible = False
            Me.GetSenderTextBox().Visible = False
            Me.GetSenderOption().Visible = False
            Me.GetSenderTextBox().Text = String.Empty
            Me.GetReplyLabel().Visible = False
            Me.GetReplyTextBox().Visible = False
            Me.GetReplyOption().Visible = False
            Me.GetReplyTextBox().Text = String.Empty

            ' Within mode, the proxy-auth box chooses between the account fields and the sync/map
            ' checkboxes. The account text is emptied in both cases.
            If Me._proxyAuthCheck.Checked Then
                Me.GetAccountLabel().Visible = True
                Me.GetAccountTextBox().Visible = True
                Me.GetAccountTextBox().Text = String.Empty
                Me.GetSyncCheck().Visible = False
                Me.GetMapCheck().Visible = False
            Else
                Me.GetSyncCheck().Visible = True
                Me.GetMapCheck().Visible = True
                Me.GetAccountLabel().Visible = False
                Me.GetAccountTextBox().Visible = False
                Me.GetAccountTextBox().Text = String.Empty
            End If
        Else
            ' Read-only is unchecked, not just hidden, so it does not carry over when mode is
            ' turned back on.
            Me.GetReadOnlyCheck().Visible = False
            Me.GetReadOnlyCheck().Checked = False
            Me.GetSyncCheck().Visible = False
            Me.GetMapCheck().Visible = False
            Me._proxyAuthCheck.Visible = False
            Me._autoUpdateCheck.Visible = False
            Me.GetPortLabel().Visible = True
            Me.GetPortBox().Visible = True
            Me.GetServerLabel().Visible = True
            Me.GetServerTextBox().Visible = True
            Me.GetDomainTextBox().Visible = True
            Me.GetUserNameLabel().Visible = True
            Me.GetUserNameTextBox().Visible = True
            Me.GetUserPasswordTextBox().Visible = True

            Me.GetFolderTextBox().Visible = False
            Me.GetFolderTextBox().Text = String.Empty
            Me.GetFolderLabel().Visible = False
            Me.GetDomainLabel().Visible = True
            Me.GetSenderTextBox().Visible = True
            Me.GetSenderOption().Visible = True
            Me.GetReplyLabel().Visible = True
            Me.GetReplyTextBox().Visible = True
            Me.GetReplyOption().Visible = True

            Me.GetAccountLabel().Visible = True
            Me.GetAccountTextBox().Visible = True
        End If

        ' These run last because they read the mode and read-only boxes set above. For example,
        ' after leaving mode both the hint and the sync fields end up hidden.
        Me.UpdateHintVisibility(Me.GetReadOnlyCheck(), New System.EventArgs)
        Me.UpdateSyncFieldVisibility(Me.GetSyncCheck(), New System.EventArgs)
    End Sub

    Private Sub UpdateCacheFields(ByVal sender As Object, ByVal e As EventArgs)
        If Me.GetCacheCheck().Checked Then
            Me.GetSourceLabel().Visible = True
            Me.GetLogPathTextBox().Visible = True
            Me.GetDebugCheck().Visible = True
            Me.GetVerboseCheck().Visible = True
            ' The clear-log button is shown and enabled only for an MSSQLServer database, even
            ' when caching is on.
            Me.GetClearLogButton().Visible = AppSession.GetDatabase().Info.Tipo = NORRARA.Dados.TiposDB.MSSQLServer
            Me.GetClearLogButton().Enabled = AppSession.GetDatabase().Info.Tipo = NORRARA.Dados.TiposDB.MSSQLServer
        Else
            ' Turning caching off empties the log path and unchecks debug and verbose. Re-enabling
            ' it therefore starts from a blank path and both boxes unchecked.
            Me.GetSourceLabel().Visible = False
            Me.GetLogPathTextBox().Visible = False
            Me.GetLogPathTextBox().Text = String.Empty
            Me.GetDebugCheck().Visible = False
            Me.GetDebugCheck().Checked = False
            Me.GetVerboseCheck().Visible = False
            Me.GetVerboseCheck().Checked = False
            Me.GetClearLogButton().Visible = False
            Me.GetClearLogButton().Enabled = False
        End If

        ' Runs after the branch, so it sees the log path as just set, which is empty when caching
        ' is off.
        Me.UpdateFieldVisibility(Me.GetLogPathTextBox(), New System.EventArgs)
    End Sub

    Private Sub UpdateCompressFields(ByVal sender As Object, ByVal e As EventArgs)
        ' The four controls follow the checkbox together, and unlike the cache fields nothing is
        ' cleared when they are hidden.
        If Me.GetCompressCheck().Checked Then
            Me.GetTargetLabel().Visible = True
            Me.GetSearchTextBox().Visible = True
            Me.GetApplyButton().Visible = True
            Me.GetApplyHintLabel().Visible = True
        Else
            Me.GetTargetLabel().Visible = False
            Me.GetSearchTextBox().Visible = False
            Me.GetApplyButton().Visible = False
            Me.GetApplyHintLabel().Visible = False
        End If
    End Sub

    Private Sub ClearStatusText(ByVal sender As Object, ByVal e As EventArgs)
        Me.GetStatusLabel().Text = String.Empty
    End Sub

    Private Sub OnBrowseClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Browsing does nothing unless the database type is MSSQLServer.
        If AppSession.GetDatabase().Info.Tipo = NORRARA.Dados.TiposDB.MSSQLServer Then
            Dim filePath = Me.GetLogPathTextBox().Text
            ' The starting folder comes from the current path, or from the database's BaseDados
            ' when the path is blank or only spaces. The text box changes only when the dialog
            ' returns True.
            If NORRARA.Arquivos.DialogoAbrirArquivo(filePath, StringResources.GetCachedString(1276987922), NORRARA.Arquivos.RetornaNomePasta(If(Trim(filePath) = String.Empty, AppSession.GetDatabase().Info.BaseDados, filePath), True), StringResources.GetCachedString(1276988023)) Then
                Me.GetLogPathTextBox().Text = filePath
            End If
        End If
    End Sub

End Class
