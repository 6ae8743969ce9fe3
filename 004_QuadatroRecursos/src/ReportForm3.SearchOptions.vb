' Configures the report form's search and filter controls from the current selections.
' PopulateSearchOptions first resets the form to a baseline. Then, keyed on the number in
' categoryComboBox, it fills searchOptionsList and shows the date and period controls that
' category uses. The status and check-box handlers work as a chain: a status change sets
' activeCheckBox, and ToggleDependentControls then copies its check onto the two issue date
' pickers. ApplyFilterLayout hides or slides date pickers whenever the value or operator combo
' changes, reading monthComboBox and operatorCombo. RefreshLayout and the two quick-search methods
' all end in RunQuery with a Boolean flag.
Partial Class ReportForm3
    Inherits System.Windows.Forms.Form

    Friend WithEvents fieldCombo As System.Windows.Forms.ComboBox
    Friend WithEvents fieldLabel As System.Windows.Forms.Label
    ''' <summary>
    ''' Declared WithEvents so the Handles clause on OnOperatorComboChanged can bind to it. Its text
    ''' and selected index control the second row of pickers in ApplyFilterLayout.
    ''' </summary>
    Friend WithEvents operatorCombo As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Second end-date picker. ApplyFilterLayout shows or hides it and places it either beside
    ''' fromDatePicker or in fromDatePicker's own position.
    ''' </summary>
    Friend WithEvents endDatePicker2 As System.Windows.Forms.DateTimePicker

    ''' <summary>
    ''' Does no layout work itself and only delegates to DisableQuickSearch, so a call here runs
    ''' RunQuery(False). DisableQuickSearch never reads the Nothing arguments.
    ''' </summary>
    Public Sub RefreshLayout()
        DisableQuickSearch(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Runs when the status selection changes. Status value 1 is the only value that leaves activeCheckBox
    ''' usable. Any other value disables it and clears its check. Nothing happens while
    ''' statusComboBox is disabled.
    ''' </summary>
    Private Sub UpdateQuickSearchState(sender As Object, e As EventArgs) Handles statusComboBox.SelectedIndexChanged
        If statusComboBox.Enabled Then
            ' Val reads only the leading number of the text. Text "1" enables the box, while empty
            ' or non-numeric text gives 0 and takes the Else branch.
            If Val(statusComboBox.Text) = 1 Then
                activeCheckBox.Enabled = True
            Else
                activeCheckBox.Enabled = False
                ' Clearing Checked as well as disabling keeps a check from surviving behind a box
                ' the user can no longer change. The call below then turns the issue pickers off.
                activeCheckBox.Checked = False
            End If
            ' No Handles clause in this code ties ToggleDependentControls to activeCheckBox, so it
            ' is called directly to bring the issue date pickers in line with the state just set.
            ToggleDependentControls(activeCheckBox, New EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Both this handler and the operator handler rerun the same full layout pass, so either change
    ''' recomputes every picker's visibility and position.
    ''' </summary>
    Private Sub OnValueComboChanged(sender As Object, e As EventArgs) Handles ValueCombo.SelectedIndexChanged
        ApplyFilterLayout()
    End Sub

    Private Sub OnOperatorComboChanged(sender As Object, e As EventArgs) Handles operatorCombo.SelectedIndexChanged
        ApplyFilterLayout()
    End Sub

    ''' <summary>
    ''' Each picker row collapses to a single picker when its controlling combo is at index 2. In
    ''' that case the end picker takes the hidden start picker's Left. Otherwise both pickers show,
    ''' with the end picker placed 3 pixels to the right of the start picker.
    ''' </summary>
    Private Sub ApplyFilterLayout()
        ' First row: monthComboBox at index 2 hides startDatePicker, and endDatePicker moves into
        ' its slot so no gap is left.
        If monthComboBox.SelectedIndex = 2 Then
            startDatePicker.Visible = False
            endDatePicker.Left = startDatePicker.Left
        Else
            startDatePicker.Visible = True
            ' Worked example: startDatePicker at Left 100 with Width 120 puts endDatePicker at 100
            ' + 120 + 3 = 223.
            endDatePicker.Left = startDatePicker.Left + startDatePicker.Width + 3
        End If
        ' This compares displayed text, not indexes. When both combos show the same text, the
        ' whole second row is hidden whatever operatorCombo's index is.
        If monthComboBox.Text = operatorCombo.Text Then
            fromDatePicker.Visible = False
            endDatePicker2.Visible = False
        Else
            endDatePicker2.Visible = True
            ' Same collapse rule as the first row, but driven by operatorCombo's index.
            If operatorCombo.SelectedIndex = 2 Then
                fromDatePicker.Visible = False
                endDatePicker2.Left = fromDatePicker.Left
            Else
                fromDatePicker.Visible = True
                ' With fromDatePicker at Left 100 and Width 120, endDatePicker2 lands at Left 223,
                ' matching the first row's spacing.
                endDatePicker2.Left = fromDatePicker.Left + fromDatePicker.Width + 3
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies activeCheckBox.Checked onto both issue pickers. The sender and e parameters are not
    ''' read, so callers pass any placeholder.
    ''' </summary>
    Private Sub ToggleDependentControls(sender As Object, e As EventArgs)
        If activeCheckBox.Checked Then
            issueEndDatePicker.Enabled = True
            issueStartDatePicker.Enabled = True
        Else
            issueEndDatePicker.Enabled = False
            issueStartDatePicker.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the search options for the selected category in three steps. It resets every
    ''' category-dependent control to a baseline, then lets the Select Case turn on only what that
    ''' category needs, then checks all listed options. Because of the reset, controls shown by one
    ''' category do not leak into the next call.
    ''' </summary>
    Private Sub PopulateSearchOptions(sender As Object, e As EventArgs)
        ' The edition reported by the session feature flags, compared with a resource string,
        ' picks the default filter mode. Case 2 below overrides it with False.
        If AppSession.Session.FeatureFlags.GetEdition() = StringResources.GetCachedString(1276652714) Then
            ApplyFilterMode(True)
        Else
            ApplyFilterMode(False)
        End If
        ' Clearing first stops options from piling up when this runs again for another category.
        searchOptionsList.Items.Clear()
        ' Baseline state: status controls enabled, query status style set to Desabilitada, and
        ' every optional date, search and filter control hidden.
        statusComboBox.Enabled = True
        statusLabel.Enabled = True
        ' Only categories 16 and 17 switch this style to Habilitada later in the same call. Every
        ' other category leaves it at Desabilitada.
        FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Desabilitada)
        endDateLabel.Visible = False
        endDateControl.Visible = False
        startDateLabel.Visible = False
        searchTextField.Visible = False
        periodSearchButton.Visible = False
        filterGroup.Visible = False
        ' Re-enabling activeCheckBox does not change its Checked value, so the next call sets the
        ' issue pickers from whatever check the box already had.
        activeCheckBox.Enabled = True
        ToggleDependentControls(activeCheckBox, New EventArgs())
        ' Val parses the leading number of the text, so "3" selects Case 3 and empty or
        ' non-numeric text falls to Case 0. A value with no matching case, such as 18, adds no
        ' items and leaves the baseline as it is.
        Select Case Val(categoryComboBox.Text)
            Case 0
                ' Each Add passes a pair of resource strings and an empty third argument. Many of
                ' these pairs appear again, unchanged, in several other categories.
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558583), StringResources.GetCachedString(1276558539), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558391), StringResources.GetCachedString(1276916672), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276185704), StringResources.GetCachedString(1276823479), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276829037), StringResources.GetCachedString(1276819533), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558342), StringResources.GetCachedString(1276829666), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558362), StringResources.GetCachedString(1276823117), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558446), StringResources.GetCachedString(1276870051), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276828952), StringResources.GetCachedString(1276821868), String.Empty)
            Case 1
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558460), StringResources.GetCachedString(1276916672), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276823479), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276822472), StringResources.GetCachedString(1276829666), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276183906), StringResources.GetCachedString(1276823117), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276508664), StringResources.GetCachedString(1276870051), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276186255), StringResources.GetCachedString(1276821868), String.Empty)
            Case 2
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558460), StringResources.GetCachedString(1276916672), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558411), StringResources.GetCachedString(1276823479), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276822472), StringResources.GetCachedString(1276829666), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276186046), StringResources.GetCachedString(1276823117), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558426), StringResources.GetCachedString(1276558770), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558731), StringResources.GetCachedString(1276532396), String.Empty)
                ' Category 2 shows the end-date label and control and forces filter mode off,
                ' whatever the edition check chose above.
                endDateLabel.Visible = True
                endDateControl.Visible = True
                ApplyFilterMode(False)
            Case 3
                ' Category 3 lists its options and then locks the status selection.
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558817), StringResources.GetCachedString(1276558836), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558799), StringResources.GetCachedString(1276558813), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558391), StringResources.GetCachedString(1276916672), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276185704), StringResources.GetCachedString(1276823479), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558342), StringResources.GetCachedString(1276829666), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558362), StringResources.GetCachedString(1276823117), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558649), StringResources.GetCachedString(1276558610), String.Empty)
                ' The index is set before the combo is disabled. That way UpdateQuickSearchState,
                ' which does nothing while statusComboBox is disabled, still runs if the index
                ' actually changes.
                statusComboBox.SelectedIndex = 0
                statusComboBox.Enabled = False
                statusLabel.Enabled = False
            Case 4
                ' Category 4 adds no options and only shows the end-date controls. CheckAll still
                ' runs on the empty list.
                endDateLabel.Visible = True
                endDateControl.Visible = True
            Case 5
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558583), StringResources.GetCachedString(1276558539), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558391), StringResources.GetCachedString(1276916672), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276185704), StringResources.GetCachedString(1276823479), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276829037), StringResources.GetCachedString(1276819533), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558362), StringResources.GetCachedString(1276823117), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558446), StringResources.GetCachedString(1276870051), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276828952), StringResources.GetCachedString(1276821868), String.Empty)
                endDateLabel.Visible = True
                endDateControl.Visible = True
            Case 6
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558391), StringResources.GetCachedString(1276916672), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276185704), StringResources.GetCachedString(1276823479), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558342), StringResources.GetCachedString(1276829666), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558362), StringResources.GetCachedString(1276823117), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558649), StringResources.GetCachedString(1276558610), String.Empty)
            Case 7
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276183549), StringResources.GetCachedString(1276186288), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558342), StringResources.GetCachedString(1277033065), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558699), StringResources.GetCachedString(1276558718), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558680), StringResources.GetCachedString(1276557997), String.Empty)
            Case 8
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558583), StringResources.GetCachedString(1276558539), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558391), StringResources.GetCachedString(1276916672), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276185704), StringResources.GetCachedString(1276823479), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558342), StringResources.GetCachedString(1276829666), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558362), StringResources.GetCachedString(1276823117), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558446), StringResources.GetCachedString(1276870051), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276828952), StringResources.GetCachedString(1276821868), String.Empty)
                endDateLabel.Visible = True
                endDateControl.Visible = True
            Case 9
                ' Category 9 has the longest option list and shows the full set of period
                ' controls: end date, start label, search text and period button.
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276557967), StringResources.GetCachedString(1276647899), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558050), StringResources.GetCachedString(1276939663), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558065), StringResources.GetCachedString(1276558020), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558342), StringResources.GetCachedString(1276829666), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1277033188), StringResources.GetCachedString(1276558610), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558391), StringResources.GetCachedString(1276916672), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276185704), StringResources.GetCachedString(1276823479), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558045), StringResources.GetCachedString(1276518889), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276557872), StringResources.GetCachedString(1276518828), String.Empty)
                endDateLabel.Visible = True
                endDateControl.Visible = True
                startDateLabel.Visible = True
                searchTextField.Visible = True
                periodSearchButton.Visible = True
            Case 10
                searchOptionsList.Items.Add(StringResources.GetCachedString(1277033188), StringResources.GetCachedString(1276558610), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558342), StringResources.GetCachedString(1276829666), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558391), StringResources.GetCachedString(1276916672), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276185704), StringResources.GetCachedString(1276823479), String.Empty)
                ' Categories 10 and 11 lock statusComboBox at index 0 but leave statusLabel
                ' enabled as the baseline set it. Categories 3 and 15 disable both.
                statusComboBox.SelectedIndex = 0
                statusComboBox.Enabled = False
                endDateLabel.Visible = True
                endDateControl.Visible = True
            Case 11
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276557831), StringResources.GetCachedString(1276557849), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1277033188), StringResources.GetCachedString(1276558610), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558342), StringResources.GetCachedString(1276829666), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558391), StringResources.GetCachedString(1276916672), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276185704), StringResources.GetCachedString(1276823479), String.Empty)
                statusComboBox.SelectedIndex = 0
                statusComboBox.Enabled = False
                endDateLabel.Visible = True
                endDateControl.Visible = True
            Case 12
                ' Category 12 shows the same period controls as category 9 and also reveals
                ' filterGroup.
                searchOptionsList.Items.Add(StringResources.GetCachedString(1277033188), StringResources.GetCachedString(1276558610), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558391), StringResources.GetCachedString(1276916672), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276185704), StringResources.GetCachedString(1276823479), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558045), StringResources.GetCachedString(1276518889), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276557872), StringResources.GetCachedString(1276518828), String.Empty)
                endDateLabel.Visible = True
                endDateControl.Visible = True
                startDateLabel.Visible = True
                searchTextField.Visible = True
                periodSearchButton.Visible = True
                filterGroup.Visible = True
            Case 13
                ' Categories 13 and 14 list the same four options. Only 14 also shows the period
                ' controls.
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558391), StringResources.GetCachedString(1276916672), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276185704), StringResources.GetCachedString(1276823479), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558342), StringResources.GetCachedString(1276829666), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558649), StringResources.GetCachedString(1276558610), String.Empty)
            Case 14
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558391), StringResources.GetCachedString(1276916672), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276185704), StringResources.GetCachedString(1276823479), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558342), StringResources.GetCachedString(1276829666), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558649), StringResources.GetCachedString(1276558610), String.Empty)
                endDateLabel.Visible = True
                endDateControl.Visible = True
                startDateLabel.Visible = True
                searchTextField.Visible = True
                periodSearchButton.Visible = True
            Case 15
                ' Category 15 follows category 3's pattern, differing only in its last option
                ' pair.
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558817), StringResources.GetCachedString(1276558836), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558799), StringResources.GetCachedString(1276558813), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558391), StringResources.GetCachedString(1276916672), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276185704), StringResources.GetCachedString(1276823479), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558342), StringResources.GetCachedString(1276829666), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276558362), StringResources.GetCachedString(1276823117), String.Empty)
                searchOptionsList.Items.Add(StringResources.GetCachedString(1276557937), StringResources.GetCachedString(1276557903), String.Empty)
                statusComboBox.SelectedIndex = 0
                statusComboBox.Enabled = False
                statusLabel.Enabled = False
            Case 16
                ' Categories 16 and 17 add no options. They show the period controls and switch
                ' the query status style to Habilitada. Only 16 also reveals filterGroup.
                endDateLabel.Visible = True
                endDateControl.Visible = True
                startDateLabel.Visible = True
                searchTextField.Visible = True
                periodSearchButton.Visible = True
                filterGroup.Visible = True
                FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Habilitada)
            Case 17
                endDateLabel.Visible = True
                endDateControl.Visible = True
                startDateLabel.Visible = True
                searchTextField.Visible = True
                periodSearchButton.Visible = True
                FormStateHelpers.ApplyQueryStatusStyle(Me, NORRARA.Visual.SituacaoConsultas.Habilitada)
        End Select
        ' This runs for every category, including those that added nothing, so all listed options
        ' start checked after each rebuild.
        searchOptionsList.CheckAll(True)
    End Sub

    ''' <summary>
    ''' Event-handler signature with an unused sender and e. It runs RunQuery with False.
    ''' </summary>
    Private Sub DisableQuickSearch(sender As Object, e As EventArgs)
        Me.RunQuery(False)
    End Sub

    ''' <summary>
    ''' Counterpart of DisableQuickSearch. It runs RunQuery with True and also ignores its
    ''' arguments.
    ''' </summary>
    Private Sub EnableQuickSearch(sender As Object, e As EventArgs)
        Me.RunQuery(True)
    End Sub
End Class
