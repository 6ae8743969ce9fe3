Imports NORRARA
Imports NORRARA.Visual

Partial Public NotInheritable Class RecordForm6
    Inherits System.Windows.Forms.Form

    Public Function IsPaused() As Boolean
        Return _isInitialized
    End Function

    Public Sub SetPaused(ByVal am As Boolean)
        _isInitialized = am
        If _isInitialized = True Then
            GetNotesTextBox.DesativaTimer()
            GetSearchTextBox.DesativaTimer()
            GetDescriptionTextBox.DesativaTimer()
        Else
            GetNotesTextBox.AtivaTimer(500)
            GetSearchTextBox.AtivaTimer(500)
            GetDescriptionTextBox.AtivaTimer(500)
        End If
    End Sub

    Private Sub OnTypeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles StatusComboBox.TextChanged
        If Val(TypeTextBox.Text) = 1 Then
            ExpiryDateLabel.Visible = True
            GetExpiryDatePicker.Visible = True
            GetExpiryDatePicker.Value = Today
        Else
            ExpiryDateLabel.Visible = False
            GetExpiryDatePicker.Visible = False
            GetExpiryDatePicker.Value = #1/1/1753#
        End If
    End Sub

    Private Sub OnClearClick(ByVal sender As Object, ByVal e As EventArgs) Handles ClearButton.Click
        FormStateHelpers.AppendLookupValue(LookupTextBox, False, True)
    End Sub

    Private Sub OnFormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        GetNotesTextBox.DesativaTimer()
        GetDescriptionTextBox.DesativaTimer()
        GetSearchTextBox.DesativaTimer()
        FormStateHelpers.SaveSelectedTab(GetTabControl)
    End Sub

    Private Sub OnDeleteClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim bm As Boolean = AccessControl.CheckAccess(StringResources.GetCachedString(1276643702), StringResources.GetCachedString(1276644140), DialogMode.YesNo, True, String.Empty, False)

        If (bm = True) Then
            If (AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1276170634) & GetDescriptionTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276532236) & GetNotesTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276526127) & 2 & StringResources.GetCachedString(1277052218) & Val(GetSearchTextBox.Text), True, StringResources.GetCachedString(1276682617)) = True) Then
                Geral.MsgBox(StringResources.GetCachedString(1276526103), MsgBoxStyle.Exclamation, String.Empty)
                Return
            Else
                Me.Enabled = False

                bm = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276710652), StringResources.GetCachedString(1277026663) & GetDescriptionTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1277094009) & GetNotesTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645067) & Val(GetSearchTextBox.Text), True, True, False, StringResources.GetCachedString(1276526526) & GetDescriptionTextBox.Text & StringResources.GetCachedString(1276526578) & GetNotesTextBox.Text & StringResources.GetCachedString(1276532328) & Val(GetSearchTextBox.Text) & StringResources.GetCachedString(1276526528), String.Empty, String.Empty)

                If (bm = True) Then
                    AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1276170634) & GetDescriptionTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276526288) & GetNotesTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276506537) & 2 & StringResources.GetCachedString(1277052218) & Val(GetSearchTextBox.Text), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                    AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276710138), StringResources.GetCachedString(1277026663) & GetDescriptionTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1277157150) & Val(GetSearchTextBox.Text) & StringResources.GetCachedString(1277079172) & GetNotesTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                    AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1276532291) & 17 & StringResources.GetCachedString(1277127831) & GetNotesTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645067) & Val(GetSearchTextBox.Text) & StringResources.GetCachedString(1276506367) & GetDescriptionTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                    bm = True
                Else
                    bm = False
                End If

                Me.Enabled = True

            End If


            StatusFlag.Signal(If(bm = True, InfoFlag.Flags.Modified, If(StatusFlag.IsGray = True, InfoFlag.Flags.Readonly, InfoFlag.Flags.[Nothing])))
        Else
            Return
        End If

    End Sub

End Class
