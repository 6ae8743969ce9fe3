' Handles the form's button clicks and its closing. The OK button builds a pop-up action menu
' whose entries depend on whether the grid has rows, whether TBRegistroExiste finds a record for
' the branch number, and whether the email settings are filled in. The chosen key then goes to
' SelectAndUpdateRecords or PrintRecords. The delete button runs DeleteRecord: it checks access,
' is blocked when a matching record exists in one table, and otherwise deletes the branch row and
' runs the accounting follow-ups.
Partial Public NotInheritable Class RecordMaintenanceForm3
    Inherits System.Windows.Forms.Form

#Region " EVENTOS "

    Private Sub ShowActionMenu(ByVal sender As Object, ByVal e As System.EventArgs) Handles OkButton.Click
        Dim menu As New NORRARA.Visual.PopUpMenu : menu.Title = StringResources.GetCachedString(1276129994)
        ' Entries are added only when the grid has rows. Otherwise the menu shows just its title,
        ' and no Case below can match.
        If Me.ResultGrid.Rows > 0 Then
            menu.AddMenu(StringResources.GetCachedString(1276121241), StringResources.GetCachedString(1276121331), False, False, True, True)
            menu.AddMenu(StringResources.GetCachedString(1276121282), StringResources.GetCachedString(1276121130), False, False, True, True)
            menu.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276938790), False, False, True, True)
            menu.AddMenu(StringResources.GetCachedString(1276129829), StringResources.GetCachedString(1276129797), False, False, True, True)
            menu.AddMenu(StringResources.GetCachedString(1276129819), StringResources.GetCachedString(1276129859), False, False, True, True)
            ' Val reads the leading number of the branch text, so "12a" gives 12 and non-numeric
            ' text gives 0. The extra entries appear only when this lookup succeeds.
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276937882), StringResources.GetCachedString(1276823411) & Val(Me.BranchBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                menu.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276938857), False, False, True, True)
                menu.AddMenu(StringResources.GetCachedString(1276129880), StringResources.GetCachedString(1276130180), False, False, True, True)
                ' The email entry needs SMTP, Senha and Email all non-blank after trimming.
                ' GetEmailSettings is called once per field.
                If Trim(AppSession.Session.FeatureFlags.GetEmailSettings().SMTP) <> String.Empty And Trim(AppSession.Session.FeatureFlags.GetEmailSettings().Senha) <> String.Empty And Trim(AppSession.Session.FeatureFlags.GetEmailSettings().Email) <> String.Empty Then
                    menu.AddMenu(StringResources.GetCachedString(1276130199), StringResources.GetCachedString(1276130266), False, False, True, True)
                End If
            End If
        End If
        ' The returned key is trimmed and lowercased before matching, so a key only matches a
        ' cached string that is itself lowercase. The entries added with key 1276938790 and
        ' 1276938857 have no Case here, so choosing them does nothing.
        Select Case LCase(Trim(menu.ShowPopupMenu(Me.OkButton)))
            Case StringResources.GetCachedString(1276121331) : Me.SelectAndUpdateRecords(ActionKind.Current)
            Case StringResources.GetCachedString(1276121130) : Me.SelectAndUpdateRecords(ActionKind.Batch)
            Case StringResources.GetCachedString(1276129797) : Me.SelectAndUpdateRecords(ActionKind.Compose)
            Case StringResources.GetCachedString(1276129859) : Me.SelectAndUpdateRecords(ActionKind.List)
            Case StringResources.GetCachedString(1276130266) : Me.PrintRecords(True, True)
            Case StringResources.GetCachedString(1276130180) : Me.PrintRecords(True, False)
        End Select
        menu = Nothing
    End Sub

    Private Sub ClearSearchBox(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenFileButton.Click
        ' The local variable is written back to the field after the helper call, so any change the
        ' helper makes through the variable reaches the form.
        Dim box As System.Windows.Forms.TextBox = Me.FileNameBox : FormStateHelpers.AppendLookupValue(box, False, True) : Me.FileNameBox = box
    End Sub

    Private Sub HandleFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Same write-back pattern as the file-name box, applied to the tab control.
        Dim tabs As System.Windows.Forms.TabControl = Me.MainTabs : FormStateHelpers.SaveSelectedTab(tabs) : Me.MainTabs = tabs
    End Sub

    Private Sub RefreshOnClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        ' Passing True lets the delete path show its messages to the user.
        Me.DeleteRecord(True)
    End Sub

    Public Sub DeleteRecord(ByVal showMessage As Boolean)
        ' Nothing happens unless the delete access check passes.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646625), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            ' An existing matching record blocks the delete. The warning appears only when
            ' showMessage is True.
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276754625), StringResources.GetCachedString(1276130085) & Val(Me.BranchBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                If showMessage Then NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276130103), MsgBoxStyle.Exclamation, String.Empty)
            Else
                ' The form stays disabled during the delete and its follow-ups, and is re-enabled
                ' whether or not the delete succeeded.
                Me.Enabled = False
                Dim deleted As Boolean = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276937882), StringResources.GetCachedString(1276823411) & Val(Me.BranchBox.Text), showMessage, True, False, StringResources.GetCachedString(1276129408) & Val(Me.BranchBox.Text) & StringResources.GetCachedString(1276120056))
                If deleted Then
                    ' The follow-ups run only after a successful delete, in this order: apply
                    ' changes for parents, delete the related rows silently, then call SetStateTwo
                    ' with False.
                    AccountingRules.ApplyChangesForParents(CInt(Val(Me.BranchBox.Text)), True)
                    AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1277158853), StringResources.GetCachedString(1276823411) & Val(Me.BranchBox.Text), False, True, True, StringResources.GetCachedString(1276647978))
                    AccountingRules.SetStateTwo(CInt(Val(Me.BranchBox.Text)), False)
                End If
                Me.Enabled = True
                ' The flag turns green on success. On failure it stays gray if it was already
                ' gray, and otherwise turns red.
                Me.InfoFlag.Signal(If(deleted, NORRARA.Visual.InfoFlag.Flags.Green, If(Me.InfoFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Gray, NORRARA.Visual.InfoFlag.Flags.Red)))
            End If
        End If
    End Sub

#End Region

End Class
