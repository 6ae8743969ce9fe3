' Controls which parts of the record form are shown, based on the numeric values in
' MovementKindText and SearchTypeList. It also handles deleting and saving the record and closing
' the form. RefreshFields is the main path. It calls UpdateFieldVisibility, then toggles the
' end-date, description, checkbox and grid controls, and finishes with UpdateDetailVisibility and
' the StartDateLabel decision. The three filter boxes (FilterTimerBox, FilterNameBox,
' SearchFilterBox) feed both the lookup queries and the delete queries. Deletion removes dependent
' entries only after the main record is deleted successfully.
Partial Public NotInheritable Class ClientRecordForm
    Inherits Form

#Region "Windows Form Designer generated code "
#End Region

    Private Sub RefreshFields(sender As Object, e As EventArgs)
        UpdateFieldVisibility()
        ' A Tag value of 1 skips everything after UpdateFieldVisibility, so the form keeps
        ' whatever visibility that call set.
        If Val(MovementKindText.Tag) <> 1 Then
            Dim showLabel As Boolean
            ' Computed once because both branches below use it to decide the label and the
            ' checkbox.
            Dim notRegistered As Boolean = AppHelpers.IsNotRegistered(CInt(Val(FilterTimerBox.Text)), FilterNameBox.Text, SearchFilterBox.Text)
            ' A blank or whitespace-only search filter hides the label before notRegistered or the
            ' lookup is considered.
            If Trim(SearchFilterBox.Text) = String.Empty Then
                showLabel = False
            ElseIf notRegistered Then
                showLabel = True
            Else
                ' Filter values are concatenated with single quotes doubled. The label shows only
                ' when the returned value evaluates to 1: "1" gives True, while an empty result
                ' gives Val 0 and so False.
                showLabel = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1275728544), StringResources.GetCachedString(1276760150), StringResources.GetCachedString(1276645115) & Replace(FilterNameBox.Text, "'", "''") & StringResources.GetCachedString(1277097338) & CStr(Val(FilterTimerBox.Text)) & StringResources.GetCachedString(1275728561) & Replace(SearchFilterBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)) = 1
            End If
            ' Kinds 1 and 2 reveal the end-date and description controls. Any other value,
            ' including 0 from non-numeric text, takes the Else branch, which hides and clears
            ' them.
            If Val(MovementKindText.Text) = 1 OrElse Val(MovementKindText.Text) = 2 Then
                ExtraInfoLabel.Visible = DetailStatusLabel.Visible
                ExtraInfoText.Visible = DetailNotesBox.Visible
                DetailNotesLabel.Visible = True
                EndDatePicker.Visible = True
                EndDateField.Visible = True
                ' The Else branch writes 1/1/1753 as the empty value, so a picker still holding it
                ' is set to today when it becomes visible.
                If EndDatePicker.Value <= #1/1/1753# Then
                    EndDatePicker.Value = Today
                End If
                ' The time field is refilled with the current time only while it holds the same
                ' cached value the Else branch writes.
                If EndDateField.GetTime() = StringResources.GetCachedString(1276940329) Then
                    EndDateField.SetTime(CStr(TimeOfDay))
                End If
                SearchNameLabel.Visible = True
                DetailDescriptionBox.Visible = True
                ' Kind 2 always hides and unchecks ActiveCheck and hides the label, whatever the
                ' lookup returned.
                If Val(MovementKindText.Text) = 2 Then
                    ActiveCheck.Visible = False
                    ActiveCheck.Checked = False
                    showLabel = False
                Else
                    ' The description comes from a second lookup keyed on the timer and name
                    ' filters and is passed through FormatUnitCell.
                    DetailDescriptionBox.Text = ReportHelper.FormatUnitCell(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276133158), StringResources.GetCachedString(1276762874), StringResources.GetCachedString(1276823411) & CStr(Val(FilterTimerBox.Text)) & StringResources.GetCachedString(1276857679) & Replace(FilterNameBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False), String.Empty, True)
                    ' Not registered gives a visible but unchecked box; a lookup value of 1 gives
                    ' a visible checked box; any other result hides the box.
                    If notRegistered Then
                        ActiveCheck.Visible = True
                        ActiveCheck.Checked = False
                        showLabel = False
                    ElseIf showLabel Then
                        ActiveCheck.Visible = True
                        ActiveCheck.Checked = True
                    Else
                        ActiveCheck.Visible = False
                        ActiveCheck.Checked = False
                        showLabel = False
                    End If
                End If
                ' The code label and the grid appear only for search type 0.
                SearchCodeLabel.Visible = Val(SearchTypeList.Text) = 0
                ItemsGrid.Visible = Val(SearchTypeList.Text) = 0
                ' The selection dialog opens automatically only when MovementKindText is enabled
                ' and the session setting reads 1.
                If MovementKindText.Enabled AndAlso Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1275728523), StringResources.GetCachedString(1275728533))) = 1 Then
                    OpenSelectionDialog(True)
                End If
            Else
                ExtraInfoLabel.Visible = False
                ExtraInfoText.Visible = False
                ExtraInfoText.Text = String.Empty
                DetailNotesLabel.Visible = False
                EndDatePicker.Visible = False
                EndDateField.Visible = False
                EndDatePicker.Value = #1/1/1753#
                EndDateField.SetTime(StringResources.GetCachedString(1276940329))
                DetailDescriptionBox.Text = String.Empty
                SearchNameLabel.Visible = False
                DetailDescriptionBox.Visible = False
                DetailDescriptionBox.Text = String.Empty
                ActiveCheck.Visible = False
                ActiveCheck.Checked = False
                SearchCodeLabel.Visible = False
                ItemsGrid.Visible = False
                ' Only notRegistered forces the label off here; otherwise the earlier lookup
                ' result stands.
                If notRegistered Then
                    showLabel = False
                End If
            End If
            ' Runs after the branch so the link controls follow the current kind.
            UpdateDetailVisibility()
            StartDateLabel.Visible = showLabel
            ' The Tag stores the same decision as 1 or 0.
            StartDateLabel.Tag = If(showLabel, 1, 0)
        End If
    End Sub

    ''' <summary>
    ''' The link controls show only when both the search type and the kind are 1 or 2. For example,
    ''' type 2 with kind 1 shows them, while type 0 with kind 1 hides them.
    ''' </summary>
    Private Sub UpdateDetailVisibility()
        If Val(SearchTypeList.Text) = 1 OrElse Val(SearchTypeList.Text) = 2 Then
            If Val(MovementKindText.Text) = 1 OrElse Val(MovementKindText.Text) = 2 Then
                OpenLink.Visible = True
                LinkFilterBox.Visible = True
                LinkNameText.Visible = True
                LinkQuickButton.Visible = True
                LinkGroup.Visible = True
                Return
            End If
        End If
        OpenLink.Visible = False
        LinkFilterBox.Visible = False
        LinkNameText.Visible = False
        LinkQuickButton.Visible = False
        LinkGroup.Visible = False
    End Sub

    Private Sub OnReloadClick(sender As Object, e As EventArgs)
        ApplyTabVisibility()
    End Sub

    Private Sub OnFormClosingSaveTab(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        FormStateHelpers.SaveSelectedTab(MainTabs)
    End Sub

    Private Sub OnDeleteClick(sender As Object, e As EventArgs)
        ' When CheckAccess returns False the handler does nothing.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646129), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            ' The form is disabled during the delete calls and re-enabled afterwards, whether the
            ' delete succeeded or not.
            Me.Enabled = False
            Dim errorText As String = String.Empty
            Dim deleted As Boolean = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1275728630), StringResources.GetCachedString(1276644309) & CStr(Val(GetAutoSearchTextBox.Text)) & StringResources.GetCachedString(1276824829) & CStr(Val(FilterTimerBox.Text)), True, True, False, StringResources.GetCachedString(1275728588), String.Empty, errorText)
            If deleted Then
                ' Dependent cleanup runs only when the main delete reported success.
                AccountingRules.DeleteRecordByKey(StringResources.GetCachedString(1277015593) & CStr(6) & StringResources.GetCachedString(1277015612) & CStr(Val(FilterTimerBox.Text)) & StringResources.GetCachedString(1276641373) & CStr(Val(GetAutoSearchTextBox.Text)) & StringResources.GetCachedString(1277015578), False)
                ' Cleared so the second delete starts with an empty error text; its result is not
                ' checked.
                errorText = String.Empty
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276760646), StringResources.GetCachedString(1276823411) & CStr(Val(FilterTimerBox.Text)) & StringResources.GetCachedString(1275728440) & CStr(Val(GetAutoSearchTextBox.Text)), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, errorText)
            End If
            Me.Enabled = True
            ' The flag is 1 on success; on failure it is 2 when StatusFlag is gray, otherwise 0.
            StatusFlag.Signal(If(deleted, CType(1, NORRARA.Visual.InfoFlag.Flags), If(StatusFlag.IsGray, CType(2, NORRARA.Visual.InfoFlag.Flags), CType(0, NORRARA.Visual.InfoFlag.Flags))))
        End If
    End Sub

    Private Sub OnRefreshClick(sender As Object, e As EventArgs)
        SaveRecord(False)
    End Sub
End Class
