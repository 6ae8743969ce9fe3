''' <summary>
''' Edits one record of a table, keyed by the code typed in CodeBox. Changing CodeBox.Text, whether
''' typed, set by the New button or picked from the lookup dialog, runs CodeBox_TextChanged, which
''' fills every field from the matching row or resets them. The leading number of TypeCombo's text
''' (1, 2, 3 or none) is the shared state that UpdateOptionVisibility, UpdateStatusLabels, the
''' HighlightCheck handler and Save all read, so TypeCombo must be set before those run. Save checks
''' flag combinations and type/status rules before one TBGravaRegistro call, then runs one
''' TBAlteraRegistro per checked flag. Delete first checks four other tables for rows using the
''' code, and StatusFlag reports the record's state after each load, save or delete.
''' </summary>
Public NotInheritable Class RecordEditForm17

    ''' <summary>
    ''' When checked, the alternate code is hidden and made equal to the primary code, and
    ''' PrimaryCodeBox_TextChanged keeps it in step afterwards. Unchecking only shows the box again,
    ''' so it keeps the last copied value until edited.
    ''' </summary>
    Private Sub ShowAltCodeCheck_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowAltCodeCheck.CheckedChanged
        If ShowAltCodeCheck.Checked Then
            AltCodeBox.Visible = False
            AltCodeLabel.Visible = False
            AltCodeBox.Text = PrimaryCodeBox.Text
        Else
            AltCodeBox.Visible = True
            AltCodeLabel.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' The strikeout decision uses the access check that matches the current type, so the font
    ''' depends on both the checkbox and TypeCombo. Example: type 2 with HasUserAccess False gives a
    ''' regular red caption. A type outside 1–3 leaves strike at True and always strikes the caption
    ''' out.
    ''' </summary>
    Private Sub HighlightCheck_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HighlightCheck.CheckedChanged
        If HighlightCheck.Checked Then
            Dim checkFont As System.Drawing.Font = Me.Font
            Dim strike As Boolean = True
            ' Val reads only the leading digits of the item text, so an item added as 2 & text
            ' gives 2, and an item with no leading number gives 0 and matches no case.
            Select Case CInt(Val(TypeCombo.Text))
                Case 2
                    strike = AccessChecker.HasUserAccess()
                Case 3
                    strike = AccessChecker.HasManagerAccess()
                Case 1
                    strike = AccessChecker.HasAdminAccess()
            End Select
            ' Builds a new font from the form's font with only the style changed, so the size and
            ' family follow the form.
            checkFont = New System.Drawing.Font(checkFont, If(strike, System.Drawing.FontStyle.Strikeout, System.Drawing.FontStyle.Regular))
            HighlightCheck.Font = checkFont
        Else
            HighlightCheck.Font = Me.Font
        End If
        ' When unchecked, the caption borrows FlagOneCheck's colour rather than a fixed colour, so
        ' both checkboxes look the same.
        HighlightCheck.ForeColor = If(HighlightCheck.Checked, System.Drawing.Color.Red, FlagOneCheck.ForeColor)
        ' The warning colour and suffix below depend on HighlightCheck, so the labels must be
        ' rebuilt after every change to it.
        UpdateStatusLabels()
    End Sub

    ''' <summary>
    ''' Each of types 1–3 builds WarningLabel from a type-specific text plus one of two shared
    ''' suffixes chosen by HighlightCheck. StatusLabel shows one fixed text in ControlText when that
    ''' type's feature flag is off. When the flag is on, it shows a base text plus a granted or
    ''' denied suffix from the matching access check, in DarkGreen only when access is granted. Each
    ''' case also sets HighlightCheck's caption. Any other type hides both labels and leaves the
    ''' captions as they were.
    ''' </summary>
    Private Sub UpdateStatusLabels()
        Select Case CInt(Val(TypeCombo.Text))
            Case 2
                WarningLabel.Visible = True
                StatusLabel.Visible = True
                WarningLabel.Text = StringResources.GetCachedString(1276167707)
                WarningLabel.ForeColor = If(HighlightCheck.Checked, System.Drawing.Color.Blue, System.Drawing.Color.DarkGreen)
                WarningLabel.Text = WarningLabel.Text & If(HighlightCheck.Checked, StringResources.GetCachedString(1276168103), StringResources.GetCachedString(1276167763))
                ' Type 2 is tied to the myf flag and HasUserAccess, the same pairing used in
                ' Initialize, UpdateOptionVisibility and the HighlightCheck handler.
                If Not AppSession.Session.FeatureFlags.myf() Then
                    StatusLabel.Text = StringResources.GetCachedString(1276168126)
                    StatusLabel.ForeColor = System.Drawing.SystemColors.ControlText
                Else
                    StatusLabel.Text = StringResources.GetCachedString(1276168191)
                    If AccessChecker.HasUserAccess() Then
                        StatusLabel.Text = StatusLabel.Text & StringResources.GetCachedString(1276167979)
                        StatusLabel.ForeColor = System.Drawing.Color.DarkGreen
                    Else
                        StatusLabel.Text = StatusLabel.Text & StringResources.GetCachedString(1276168034)
                        StatusLabel.ForeColor = System.Drawing.SystemColors.ControlText
                    End If
                End If
                HighlightCheck.Text = StringResources.GetCachedString(1276168022)
                Return
            Case 3
                WarningLabel.Visible = True
                StatusLabel.Visible = True
                WarningLabel.Text = StringResources.GetCachedString(1276167353)
                WarningLabel.ForeColor = If(HighlightCheck.Checked, System.Drawing.Color.Blue, System.Drawing.Color.DarkGreen)
                WarningLabel.Text = WarningLabel.Text & If(HighlightCheck.Checked, StringResources.GetCachedString(1276168103), StringResources.GetCachedString(1276167763))
                ' Type 3 is tied to the vvy flag and HasManagerAccess.
                If Not AppSession.Session.FeatureFlags.vvy() Then
                    StatusLabel.Text = StringResources.GetCachedString(1276167415)
                    StatusLabel.ForeColor = System.Drawing.SystemColors.ControlText
                Else
                    StatusLabel.Text = StringResources.GetCachedString(1276167220)
                    If AccessChecker.HasManagerAccess() Then
                        StatusLabel.Text = StatusLabel.Text & StringResources.GetCachedString(1276167979)
                        StatusLabel.ForeColor = System.Drawing.Color.DarkGreen
                    Else
                        StatusLabel.Text = StatusLabel.Text & StringResources.GetCachedString(1276168034)
                        StatusLabel.ForeColor = System.Drawing.SystemColors.ControlText
                    End If
                End If
                HighlightCheck.Text = StringResources.GetCachedString(1276167264)
                Return
            Case 1
                WarningLabel.Visible = True
                StatusLabel.Visible = True
                ' Only type 1 also looks at the code. Code 950 or 900 picks the first text, shown
                ' in red when highlighted. Code 12, or non-numeric text that Val turns into 0,
                ' picks the second text, shown in blue.
                If Val(CodeBox.Text) >= 900 Then
                    WarningLabel.Text = StringResources.GetCachedString(1276167243)
                    WarningLabel.ForeColor = If(HighlightCheck.Checked, System.Drawing.Color.Red, System.Drawing.Color.DarkGreen)
                Else
                    WarningLabel.Text = StringResources.GetCachedString(1276167558)
                    WarningLabel.ForeColor = If(HighlightCheck.Checked, System.Drawing.Color.Blue, System.Drawing.Color.DarkGreen)
                End If
                WarningLabel.Text = WarningLabel.Text & If(HighlightCheck.Checked, StringResources.GetCachedString(1276168103), StringResources.GetCachedString(1276167763))
                ' Type 1 is tied to the vvw flag and HasAdminAccess.
                If Not AppSession.Session.FeatureFlags.vvw() Then
                    StatusLabel.Text = StringResources.GetCachedString(1276167666)
                    StatusLabel.ForeColor = System.Drawing.SystemColors.ControlText
                Else
                    StatusLabel.Text = StringResources.GetCachedString(1276167474)
                    If AccessChecker.HasAdminAccess() Then
                        StatusLabel.Text = StatusLabel.Text & StringResources.GetCachedString(1276167979)
                        StatusLabel.ForeColor = System.Drawing.Color.DarkGreen
                    Else
                        StatusLabel.Text = StatusLabel.Text & StringResources.GetCachedString(1276168034)
                        StatusLabel.ForeColor = System.Drawing.SystemColors.ControlText
                    End If
                End If
                HighlightCheck.Text = StringResources.GetCachedString(1276164926)
                Return
            Case Else
                StatusLabel.Visible = False
                WarningLabel.Visible = False
                Return
        End Select
    End Sub

    ''' <summary>
    ''' Nothing happens unless CheckAccess allows the Delete mode. The four reference checks run
    ''' only when the row exists, and the first table that still has a row for the code stops the
    ''' delete with a message and focuses CodeBox. When the row doesn't exist, the checks are
    ''' skipped and TBApagaRegistro is still called.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646650), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            Dim deleted As Boolean
            ' The table and filter strings are the same ones used by save and navigation. The code
            ' has each apostrophe doubled before it is placed between the two cached filter
            ' strings, the same way as every other query in this form.
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276648071) & Replace(CodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                ' These reference checks build their filter from a different cached prefix than
                ' the main-table filter, with the same escaped code and closing string.
                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276708845), StringResources.GetCachedString(1276870961) & Replace(CodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276167449), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(CodeBox, True, True)
                    Return
                End If
                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276710652), StringResources.GetCachedString(1276870961) & Replace(CodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276166833), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(CodeBox, True, True)
                    Return
                End If
                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1277144989), StringResources.GetCachedString(1276870961) & Replace(CodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276166861), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(CodeBox, True, True)
                    Return
                End If
                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276870961) & Replace(CodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276166767), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(CodeBox, True, True)
                    Return
                End If
            End If
            ' The form is disabled for the length of the blocking database call, so no button or
            ' field can start another action until it returns.
            Me.Enabled = False
            deleted = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276648071) & Replace(CodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            Me.Enabled = True
            ' Success marks the code as no longer existing. On failure, a gray flag becomes Novo
            ' and any other state becomes Existente, since the row is assumed to still be there.
            StatusFlag.Signal(If(deleted, NORRARA.Visual.InfoFlag.Flags.Inexistente, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Novo, NORRARA.Visual.InfoFlag.Flags.Existente)))
        End If
    End Sub

    ''' <summary>
    ''' The checks run in a fixed order: access, then the required Code and Reference fields, then
    ''' flag combinations, then type and status rules. The first failure shows a message, focuses
    ''' the offending control and returns before anything is written.
    ''' </summary>
    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646650), StringResources.GetCachedString(1276644140), DialogMode.Save, True, String.Empty, False) Then
            ' The names are paired with the boxes by index, so the first name describes CodeBox
            ' and the second describes ReferenceBox.
            Dim requiredNames As String() = {StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276819918)}
            Dim stockKind As Integer
            Dim typeName As String
            Dim saved As Boolean
            Dim requiredBoxes As Object = New TextBox() {CodeBox, ReferenceBox}
            If FormStateHelpers.ValidateRequiredFields(requiredNames, requiredBoxes, True) Then
                ' These three pairwise tests together allow at most one of FlagOneCheck,
                ' FlagTwoCheck and ExtraFlagCheck to be checked.
                If FlagOneCheck.Checked AndAlso FlagTwoCheck.Checked Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276167053), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(FlagOneCheck, True, True)
                    Return
                End If
                If FlagOneCheck.Checked AndAlso ExtraFlagCheck.Checked Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276166948), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(ExtraFlagCheck, True, True)
                    Return
                End If
                If ExtraFlagCheck.Checked AndAlso FlagTwoCheck.Checked Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276167038), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(ExtraFlagCheck, True, True)
                    Return
                End If
                ' ActiveCheck excludes all three flags, so Active can only be saved alone.
                If ActiveCheck.Checked Then
                    If FlagOneCheck.Checked OrElse FlagTwoCheck.Checked OrElse ExtraFlagCheck.Checked Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276166371), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(ActiveCheck, True, True)
                        Return
                    End If
                End If
                ' Any numbered type forbids ExtraFlagCheck and ActiveCheck, so with a type set
                ' only FlagOneCheck or FlagTwoCheck can be saved.
                If Val(TypeCombo.Text) > 0 Then
                    If ExtraFlagCheck.Checked OrElse ActiveCheck.Checked Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276166205), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(ExtraFlagCheck, True, True)
                        Return
                    End If
                End If
                ' Types other than 1 and 3 always save 0 in the first column, whatever StatusCombo
                ' shows.
                stockKind = 0
                If CInt(Val(TypeCombo.Text)) = 1 OrElse CInt(Val(TypeCombo.Text)) = 3 Then
                    typeName = String.Empty
                    stockKind = CInt(Val(StatusCombo.Text))
                    If CInt(Val(TypeCombo.Text)) = 3 Then
                        ' Type 3 accepts only statuses 0, 1, 5 and 9, so status 2 is rejected.
                        ' Type 1 rejects only 9.
                        If stockKind <> 0 AndAlso stockKind <> 1 AndAlso stockKind <> 5 AndAlso stockKind <> 9 Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276166531), MsgBoxStyle.Exclamation, String.Empty)
                            NORRARA.Visual.Forms.Foco(StatusCombo, True, True)
                            Return
                        End If
                    ElseIf stockKind = 9 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277122397), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(StatusCombo, True, True)
                        Return
                    End If
                    ' The code must be numeric here because the two rules below compare it with
                    ' 900 through Val.
                    If Not IsNumeric(CodeBox.Text) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276166618), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(CodeBox, True, True)
                        Return
                    End If
                    ' Code exactly 900 requires status 3, and status 3 requires a code of at least
                    ' 900. Example: code 900 with status 0 fails here and moves StatusCombo to the
                    ' item found for a cached text. Code 850 with status 3 fails the next rule.
                    If Val(StatusCombo.Text) <> 3 And Val(CodeBox.Text) = 900 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276166422), MsgBoxStyle.Exclamation, String.Empty)
                        StatusCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(StatusCombo, StringResources.GetCachedString(1276963728), True, True, -1)
                        NORRARA.Visual.Forms.Foco(StatusCombo, True, True)
                        Return
                    End If
                    If Val(StatusCombo.Text) = 3 And Val(CodeBox.Text) < 900 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276169868), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(StatusCombo, True, True)
                        Return
                    End If
                    ' Statuses 2, 4, 5, 6 and 7 only produce an information message naming the
                    ' status. The save still goes ahead. Under type 3, only 5 of these can reach
                    ' this point.
                    Select Case stockKind
                        Case 2
                            typeName = StringResources.GetCachedString(1276169828)
                        Case 4
                            typeName = StringResources.GetCachedString(1276170170)
                        Case 5
                            typeName = StringResources.GetCachedString(1276170086)
                        Case 6
                            typeName = StringResources.GetCachedString(1277122375)
                        Case 7
                            typeName = StringResources.GetCachedString(1277122384)
                    End Select
                    If typeName <> String.Empty Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276169216) & typeName & StringResources.GetCachedString(1276641373), MsgBoxStyle.Information, String.Empty)
                    End If
                End If
                Me.Enabled = False
                ' The column-name array and the value array are paired by position, so stockKind
                ' goes to the first name and ActiveCheck to the fifteenth. CodeBox_TextChanged
                ' reads the same column strings back, so a new field must be added at the same
                ' index in both arrays and also loaded there.
                saved = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276730715), New String() {StringResources.GetCachedString(1277122464), StringResources.GetCachedString(1276169321), StringResources.GetCachedString(1277111819), StringResources.GetCachedString(1276169283), StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1277113655), StringResources.GetCachedString(1277112411), StringResources.GetCachedString(1276964386), StringResources.GetCachedString(1276169302), StringResources.GetCachedString(1276964401), StringResources.GetCachedString(1277133201), StringResources.GetCachedString(1277133302), StringResources.GetCachedString(1276169649)}, New Object() {stockKind, HighlightCheck.Checked, Val(TypeCombo.Text), ObservationBox.Text, CodeBox.Text, ReferenceBox.Text, DescriptionBox.Text, Val(PrimaryCodeBox.Text), Val(AltCodeBox.Text), FlagOneCheck.Checked, ExtraFlagCheck.Checked, FlagTwoCheck.Checked, FlagThreeCheck.Checked, ShowAltCodeCheck.Checked, ActiveCheck.Checked}, StringResources.GetCachedString(1276648071) & Replace(CodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                ' Each checked flag gets an extra update on the same table with a filter built
                ' from another prefix and the code. A failed update only shows a message and
                ' leaves saved True, so the status flag below still reports success.
                If saved Then
                    If FlagOneCheck.Checked AndAlso Not AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276169620), StringResources.GetCachedString(1277089412) & Replace(CodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, String.Empty) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276169705), MsgBoxStyle.Exclamation, String.Empty)
                    End If
                    If FlagTwoCheck.Checked AndAlso Not AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276169521), StringResources.GetCachedString(1277089412) & Replace(CodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, String.Empty) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276169494), MsgBoxStyle.Exclamation, String.Empty)
                    End If
                    If ExtraFlagCheck.Checked AndAlso Not AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276168866), StringResources.GetCachedString(1277089412) & Replace(CodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, String.Empty) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276168835), MsgBoxStyle.Exclamation, String.Empty)
                    End If
                    If ActiveCheck.Checked AndAlso Not AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276168911), StringResources.GetCachedString(1277089412) & Replace(CodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, String.Empty) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276168752), MsgBoxStyle.Exclamation, String.Empty)
                    End If
                End If
                Me.Enabled = True
                ' After a failed write, a gray flag becomes Novo and any other state becomes
                ' Inexistente, which is the reverse of the fallback after a failed delete.
                StatusFlag.Signal(If(saved, NORRARA.Visual.InfoFlag.Flags.Existente, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Novo, NORRARA.Visual.InfoFlag.Flags.Inexistente)))
            End If
        End If
    End Sub

    ''' <summary>
    ''' The four navigation buttons differ only in the movement they pass to Navigate.
    ''' </summary>
    Private Sub FirstButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        Navigate(NORRARA.Dados.TiposMov.Primeiro)
    End Sub

    Private Sub PreviousButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        Navigate(NORRARA.Dados.TiposMov.Anterior)
    End Sub

    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Navigate(NORRARA.Dados.TiposMov.Proximo)
    End Sub

    Private Sub LastButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LastButton.Click
        Navigate(NORRARA.Dados.TiposMov.Ultimo)
    End Sub

    ''' <summary>
    ''' The filter is built from the current code in the same way as in save and delete. The code
    ''' column name and CodeBox itself are passed together with the movement.
    ''' </summary>
    Private Sub Navigate(ByVal movement As NORRARA.Dados.TiposMov)
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276648071) & Replace(CodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), StringResources.GetCachedString(1276644844), CodeBox, movement, String.Empty, False, String.Empty)
    End Sub

    Private Sub NewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton.Click
        ' Assigning CodeBox.Text raises CodeBox_TextChanged when the text changes. Unless
        ' LockButton is checked, that handler loads or clears every field for the new code.
        CodeBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276964611), String.Empty, False, True, False, String.Empty, String.Empty)
        NORRARA.Visual.Forms.Foco(CodeBox, True, True)
        ' This runs after the load triggered above, so it replaces the Existente or Inexistente
        ' state that the load set.
        StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Novo)
    End Sub

    Private Sub QuickSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuickSearchButton.Click
        ' CodeBox is the target of the lookup, so a chosen value reaches the form through
        ' CodeBox_TextChanged.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646650), CodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub RecordEditForm17_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Registers the form's caption with the main window again on close, as Load does on open,
        ' so that window's list stays in step.
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    Private Sub RecordEditForm17_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        AppHost.AppSession.MainWindow().RefreshAndSelectWindow(Text, Me.Name, False)
        ' Passing False means a second Load on the same instance reuses the first setup.
        Initialize(False)
    End Sub

    ''' <summary>
    ''' Static locals in this instance method keep their values between calls on the same form.
    ''' After the first full run, later calls return at once unless reload is True. detailsShrunk
    ''' ensures the form's height is reduced only once, even after several reloads.
    ''' </summary>
    Public Sub Initialize(Optional ByVal reload As Boolean = False)
        Static initialized As Boolean
        Static detailsShrunk As Boolean
        If Not reload AndAlso initialized Then
            Return
        End If
        ' StatusFlag is started with CodeBox as its only watched control.
        StatusFlag.Start(New Control() {CodeBox})
        StatusCombo.Items.Clear()
        ' StatusCombo receives seven items, so indexes 0–6 are the positions that
        ' LocalizaItemCombo can return.
        StatusCombo.Items.Add(StringResources.GetCachedString(1276992719))
        StatusCombo.Items.Add(StringResources.GetCachedString(1276168768))
        StatusCombo.Items.Add(StringResources.GetCachedString(1276168793))
        StatusCombo.Items.Add(StringResources.GetCachedString(1276169150))
        StatusCombo.Items.Add(StringResources.GetCachedString(1276169115))
        StatusCombo.Items.Add(StringResources.GetCachedString(1276169205))
        StatusCombo.Items.Add(StringResources.GetCachedString(1276169175))
        StatusCombo.SelectedIndex = 0
        TypeCombo.Enabled = False
        TypeCombo.Items.Clear()
        ' The first item has no leading number, so selecting it gives type 0 everywhere this form
        ' reads TypeCombo.
        TypeCombo.Items.Add(StringResources.GetCachedString(1276169002))
        If AppSession.Session.FeatureFlags.vvw() Then
            ' Concatenating the integer 1 with the text makes the item start with "1", and Val
            ' turns that back into type 1. Each numbered item exists only when its feature flag is
            ' on.
            TypeCombo.Items.Add(1 & StringResources.GetCachedString(1276169019))
        End If
        If AppSession.Session.FeatureFlags.myf() Then
            TypeCombo.Items.Add(2 & StringResources.GetCachedString(1276168987))
        End If
        If AppSession.Session.FeatureFlags.vvy() Then
            TypeCombo.Items.Add(3 & StringResources.GetCachedString(1276169031))
        End If
        TypeCombo.SelectedIndex = 0
        TypeCombo.Enabled = True
        ' The options group, TypeCombo and HighlightCheck are shown only when at least one of the
        ' three type flags is on.
        Dim available As Boolean = (AppSession.Session.FeatureFlags.vvw() OrElse AppSession.Session.FeatureFlags.myf() OrElse AppSession.Session.FeatureFlags.vvy())
        OptionsGroup.Visible = available
        TypeCombo.Visible = available
        TypeCombo.Enabled = available
        ' Called directly so that option visibility and labels are worked out for the refilled
        ' combo before the record is loaded.
        TypeCombo_SelectedIndexChanged(Nothing, Nothing)
        HighlightCheck.Visible = available
        HighlightCheck.Enabled = available
        ' StatusCombo's visibility here follows only vvw. UpdateOptionVisibility replaces it on
        ' every record load.
        StatusCombo.Visible = AppSession.Session.FeatureFlags.vvw()
        CodeBox.Configura(NORRARA.Visual.TiposDados.Texto, QuickSearchButton, Nothing, 0, False)
        PrimaryCodeBox.Configura(NORRARA.Visual.TiposDados.Numero, Nothing, Nothing, 0, False)
        AltCodeBox.Configura(NORRARA.Visual.TiposDados.Numero, Nothing, Nothing, 0, False)
        ' When myd returns False, the details group is hidden and its height removed from the
        ' form, guarded by detailsShrunk so a reload doesn't shrink the form twice.
        If Not AppSession.Session.FeatureFlags.myd(True, False) Then
            DetailsGroup.Visible = False
            If Not detailsShrunk Then
                Height -= DetailsGroup.Height
                detailsShrunk = True
            End If
        End If
        ' Initialization ends by fetching a fresh code, which loads or clears the fields and
        ' leaves StatusFlag at Novo.
        NewButton_Click(Nothing, Nothing)
        initialized = True
    End Sub

    ''' <summary>
    ''' While LockButton is checked, typing a code loads nothing. StatusFlag is disabled while the
    ''' fields are filled and enabled again at the end. A positive row count from TBExecutaSql fills
    ''' every field from the returned record, and any other count resets them all.
    ''' </summary>
    Private Sub CodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeBox.TextChanged
        Dim record As NORRARA.Dados.Recordset = Nothing
        If LockButton.Checked Then
            Return
        End If
        StatusFlag.Disabled = True
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276168369) & Replace(CodeBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), record, String.Empty, True, String.Empty, False) > 0 Then
            ' ShowAltCodeCheck is set before the code boxes, so that PrimaryCodeBox_TextChanged
            ' copies only when the loaded record says so.
            ShowAltCodeCheck.Checked = Val(record.Value(StringResources.GetCachedString(1277133302))) <> 0
            ' Called directly because setting Checked to the value it already has raises no
            ' CheckedChanged, and the box's visibility must still match.
            ShowAltCodeCheck_CheckedChanged(ShowAltCodeCheck, New EventArgs())
            ' The stored type number is turned into text, for example 2 becomes "2", and used to
            ' find the matching TypeCombo item. The direct handler call refreshes visibility and
            ' labels even when the index didn't change.
            TypeCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(TypeCombo, CStr(Val(record.Value(StringResources.GetCachedString(1277111819)))), True, True, -1)
            TypeCombo_SelectedIndexChanged(Nothing, Nothing)
            ' HighlightCheck is set after the type, so its handler's access check and the labels
            ' use the loaded type.
            HighlightCheck.Checked = Val(record.Value(StringResources.GetCachedString(1276169321))) <> 0
            ReferenceBox.Text = record.ValueStr(StringResources.GetCachedString(1276650351))
            ObservationBox.Text = record.ValueStr(StringResources.GetCachedString(1276169283))
            DescriptionBox.Text = record.ValueStr(StringResources.GetCachedString(1276644303))
            PrimaryCodeBox.Text = record.ValueStr(StringResources.GetCachedString(1277113655))
            ' AltCodeBox is set after PrimaryCodeBox, so the stored alternate value replaces any
            ' copy made by PrimaryCodeBox_TextChanged.
            AltCodeBox.Text = record.ValueStr(StringResources.GetCachedString(1277112411))
            FlagOneCheck.Checked = record.ValueInteger(StringResources.GetCachedString(1276964386)) <> 0
            FlagTwoCheck.Checked = record.ValueInteger(StringResources.GetCachedString(1276964401)) <> 0
            ExtraFlagCheck.Checked = record.ValueInteger(StringResources.GetCachedString(1276169302)) <> 0
            ActiveCheck.Checked = record.ValueInteger(StringResources.GetCachedString(1276169649)) <> 0
            ' A status loaded here can still be reset to index 0 by UpdateOptionVisibility below,
            ' for type 2 or when no type is set.
            StatusCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(StatusCombo, CStr(Val(record.Value(StringResources.GetCachedString(1277122464)))), True, True, -1)
            FlagThreeCheck.Checked = Val(record.Value(StringResources.GetCachedString(1277133201))) <> 0
            StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Existente)
        Else
            ' CodeBox keeps the typed code while every other field goes back to its default.
            ShowAltCodeCheck.Checked = False
            ShowAltCodeCheck_CheckedChanged(ShowAltCodeCheck, New EventArgs())
            TypeCombo.SelectedIndex = 0
            TypeCombo_SelectedIndexChanged(Nothing, Nothing)
            HighlightCheck.Checked = False
            StatusCombo.SelectedIndex = 0
            ReferenceBox.Text = String.Empty
            ObservationBox.Text = String.Empty
            DescriptionBox.Text = String.Empty
            PrimaryCodeBox.Text = String.Empty
            AltCodeBox.Text = String.Empty
            FlagOneCheck.Checked = False
            FlagTwoCheck.Checked = False
            ExtraFlagCheck.Checked = False
            ActiveCheck.Checked = False
            FlagThreeCheck.Checked = False
            StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Inexistente)
        End If
        ' Run last so visibility matches the loaded type. For type 0 it also unchecks
        ' HighlightCheck, overriding the value loaded above.
        UpdateOptionVisibility()
        StatusFlag.Disabled = False
    End Sub

    Private Sub PrimaryCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrimaryCodeBox.TextChanged
        ' Keeps the hidden alternate code equal to the primary code while the sync checkbox is on.
        If ShowAltCodeCheck.Checked Then
            AltCodeBox.Text = PrimaryCodeBox.Text
        End If
    End Sub

    ''' <summary>
    ''' For types 1–3, HighlightCheck and StatusCombo are shown according to that type's feature
    ''' flag, except that type 2 always hides StatusCombo and resets it to index 0. Any other type
    ''' hides both, unchecks HighlightCheck and resets the status. Unchecking raises
    ''' HighlightCheck_CheckedChanged when the state changes.
    ''' </summary>
    Private Sub UpdateOptionVisibility()
        Select Case CInt(Val(TypeCombo.Text))
            Case 2
                HighlightCheck.Visible = AppSession.Session.FeatureFlags.myf()
                StatusCombo.Visible = False
                StatusCombo.SelectedIndex = 0
                Exit Select
            Case 3
                HighlightCheck.Visible = AppSession.Session.FeatureFlags.vvy()
                StatusCombo.Visible = AppSession.Session.FeatureFlags.vvy()
                Exit Select
            Case 1
                HighlightCheck.Visible = AppSession.Session.FeatureFlags.vvw()
                StatusCombo.Visible = AppSession.Session.FeatureFlags.vvw()
                Exit Select
            Case Else
                HighlightCheck.Visible = False
                HighlightCheck.Checked = False
                StatusCombo.Visible = False
                StatusCombo.SelectedIndex = 0
                Exit Select
        End Select
    End Sub

    Private Sub TypeCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TypeCombo.SelectedIndexChanged
        ' Visibility runs first because it may uncheck HighlightCheck. The labels are then rebuilt
        ' from the final checkbox state.
        UpdateOptionVisibility()
        UpdateStatusLabels()
    End Sub
End Class
