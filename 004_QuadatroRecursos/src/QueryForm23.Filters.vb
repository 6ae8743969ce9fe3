' Drives the filter panel of a query form. The numeric value in the period combo decides which
' pairs of cached strings fill the result list, which extra controls appear, and which status
' style is applied. LoadOptionsForSelection first puts every control it touches into a hidden or
' disabled state, then lets one Select Case branch turn back on what that period needs. After each
' change to the all-items check it calls RefreshFilterState, so the filter group's visibility and
' caption stay in step. Smaller helpers map the type and status combo values to cached
' descriptions, open the shared lookup dialog into a target text box, and pass a Boolean to
' RunSelectedReport.
Partial Public NotInheritable Class QueryForm23
    Inherits Form

    Friend WithEvents CodeTextBox As TextBox
    ''' <summary>
    ''' These controls are declared WithEvents so the Handles clauses below can bind to them:
    ''' QuickSearchButton.Click runs OnFilterTextChanged, and HelpLink.LinkClicked runs
    ''' OnHelpLinkClicked.
    ''' </summary>
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents HelpLink As NORRARA.Visual.LinkLabel

#Region "Funções"

    ''' <summary>
    ''' Maps the type combo's numeric prefix to a cached description string. It returns an empty
    ''' string when the combo shows the sentinel entry fetched with key 1276644933, and otherwise
    ''' always returns one of five descriptions.
    ''' </summary>
    Private Function GetCodeDescription() As String
        Dim result As String = String.Empty

        ' The sentinel test comes before parsing, so the sentinel entry never reaches Val and
        ' never falls into Case Else.
        If Me.GetTypeCombo.Text <> StringResources.GetCachedString(1276644933) Then
            ' Val reads the leading number and ignores trailing text, so "3 - anything" selects
            ' Case 3. Text with no leading digits parses to 0 and gets the Case Else description,
            ' as do 5 and above. A fractional value such as 2.5 matches no Case and also lands in
            ' Case Else.
            Select Case Val(Me.GetTypeCombo.Text)
                Case 1
                    result = StringResources.GetCachedString(1276269544)
                Case 2
                    result = StringResources.GetCachedString(1276269337)
                Case 3
                    result = StringResources.GetCachedString(1276268695)
                Case 4
                    result = StringResources.GetCachedString(1276268545)
                Case Else
                    result = StringResources.GetCachedString(1276268978)
            End Select
        End If

        Return result
    End Function

    ''' <summary>
    ''' Same pattern as GetCodeDescription, applied to the status combo. It checks the same sentinel
    ''' key, has four numbered descriptions plus a fallback, and returns an empty string for the
    ''' sentinel.
    ''' </summary>
    Private Function GetSituationDescription() As String
        Dim result As String = String.Empty

        If Me.GetStatusCombo.Text <> StringResources.GetCachedString(1276644933) Then
            ' Val parsing works as in GetCodeDescription: 1 to 4 map directly, and 0, unparsable
            ' text and any other number take Case Else.
            Select Case Val(Me.GetStatusCombo.Text)
                Case 1
                    result = StringResources.GetCachedString(1276269048)
                Case 2
                    result = StringResources.GetCachedString(1276268816)
                Case 3
                    result = StringResources.GetCachedString(1276268864)
                Case 4
                    result = StringResources.GetCachedString(1276272379)
                Case Else
                    result = StringResources.GetCachedString(1276272241)
            End Select
        End If

        Return result
    End Function

#End Region

#Region "Eventos"

    ''' <summary>
    ''' Logs the new checked state of the include-canceled check under the form's name, then enables
    ''' or disables the issue date range to match.
    ''' </summary>
    Private Sub OnAdvancedToggled(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AppSession.Session.Logger.Write(Me.Name, StringResources.GetCachedString(1276272520), CStr(Me.GetIncludeCanceledCheck.Checked), _
            True, False)

        ' Both pickers always change together, so the start and end of the range are never half
        ' enabled.
        If Me.GetIncludeCanceledCheck.Checked Then
            Me.IssueEndPicker.Enabled = True
            Me.GetIssueStartPicker.Enabled = True
        Else
            Me.IssueEndPicker.Enabled = False
            Me.GetIssueStartPicker.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only when attached elsewhere or called directly, as
    ''' LoadOptionsForSelection does after every change to the all-items check. It shows the filter
    ''' group only when the check is both checked and enabled. It then swaps the caption between two
    ''' cached texts based only on Checked.
    ''' </summary>
    Private Sub RefreshFilterState(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' And on two Booleans gives a plain logical AND here. A checked but disabled box therefore
        ' still hides the group, which is the state the reset step in LoadOptionsForSelection
        ' relies on.
        Me.GetFilterGroup.Visible = Me.GetAllItemsCheck.Checked And Me.GetAllItemsCheck.Enabled

        If Me.GetAllItemsCheck.Checked Then
            Me.GetAllItemsCheck.Text = StringResources.GetCachedString(1276272619)
        Else
            Me.GetAllItemsCheck.Text = StringResources.GetCachedString(1276269928)
        End If
    End Sub

    ''' <summary>
    ''' Runs on HelpLink clicks and fills DescriptionToBox through the lookup dialog.
    ''' </summary>
    Private Sub OnHelpLinkClicked(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpLink.LinkClicked
        ' Uses the same dialog call as the other two lookup handlers, differing only in the cached
        ' title key and the target box. The two empty strings, slot 0 and the trailing empty
        ' string are passed unchanged in all three calls.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), Me.DescriptionToBox, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)
    End Sub

    Private Sub OnQuickSearchClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Targets GetDescriptionToBox rather than DescriptionToBox. Without a Handles clause, this
        ' runs only if it is attached with AddHandler.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645988), Me.GetDescriptionToBox, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)
    End Sub

    Private Sub OnFilterTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles QuickSearchButton.Click
        ' Despite its name, this is bound to QuickSearchButton.Click, and its lookup result goes
        ' into NotesToBox.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), Me.NotesToBox, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)
    End Sub

    ''' <summary>
    ''' Rebuilds the result list and the visible filter controls for the period picked in the period
    ''' combo. It works in three phases: reset, a per-period branch, then check every row added.
    ''' Each branch only switches things on, so any control it leaves alone keeps the reset state.
    ''' </summary>
    Private Sub LoadOptionsForSelection(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Clearing first matters because branches only call Items.Add. Without it, rows from the
        ' previous period would build up.
        Me.GetResultList.Items.Clear()

        Me.GetStatusCombo.Visible = False
        Me.GetDocumentLabel.Visible = False

        ' Style 1 is the default status style for the form. Branches 2, 10, 11 and 13 override it
        ' with style 0, and every other period keeps style 1.
        FormStateHelpers.ApplyQueryStatusStyle(Me, CType(1, NORRARA.Visual.SituacaoConsultas))

        Me.GetStartDateLabel.Visible = False
        Me.GetFirstFilterBox.Visible = False

        ' The all-items check is unchecked as well as disabled. A period that re-enables it
        ' therefore starts unchecked and shows the unchecked caption, and the filter group stays
        ' hidden.
        Me.GetAllItemsCheck.Enabled = False
        Me.GetAllItemsCheck.Checked = False

        ' Called directly after the reset so the filter group and caption match the disabled,
        ' unchecked box even when no branch calls it again.
        Me.RefreshFilterState(Me.GetAllItemsCheck, New System.EventArgs())

        ' The group combo is enabled here because Case 13 disables it. Without this line, choosing
        ' period 13 and then any other period would leave the combo locked.
        Me.GetGroupCombo.Enabled = True

        ' Val parses the combo's leading number. Text with no digits gives 0 and so takes the Case
        ' 0 list. Any value with no Case, such as 9, 25 or a fraction, adds no rows and leaves
        ' every control in its reset state.
        Select Case Val(Me.GetPeriodCombo.Text)
            Case 0
                ' Each row is built from a pair of cached strings plus an empty third argument.
                ' Several pairs recur across periods, such as the 1276939309 and 1276183216 first
                ' strings.
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276823479), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276183906), StringResources.GetCachedString(1277052288), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276272632), StringResources.GetCachedString(1276272585), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276186255), StringResources.GetCachedString(1276120926), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276136112), StringResources.GetCachedString(1276272419), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276822472), StringResources.GetCachedString(1276829666), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276272384), StringResources.GetCachedString(1277052392), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276183879), StringResources.GetCachedString(1276183899), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276137407), StringResources.GetCachedString(1276927455), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276272482), StringResources.GetCachedString(1276272497), String.Empty)
            Case 1
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276272470), StringResources.GetCachedString(1276120926), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276271780), StringResources.GetCachedString(1276271800), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276271763), StringResources.GetCachedString(1276271844), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276185380), StringResources.GetCachedString(1276272585), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276186046), StringResources.GetCachedString(1276823117), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276258788), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1277100940), StringResources.GetCachedString(1276271819), String.Empty)

                ' Period 1 adds seven rows and also shows the status combo and the document label.
                ' Period 15 and period 16 do the same with their own rows.
                Me.GetStatusCombo.Visible = True
                Me.GetDocumentLabel.Visible = True
            ' Period 2 adds no rows. It only shows the status controls, switches to style 0 and
            ' enables the all-items check, so CheckAll at the end has nothing to check.
            Case 2
                Me.GetStatusCombo.Visible = True
                Me.GetDocumentLabel.Visible = True

                FormStateHelpers.ApplyQueryStatusStyle(Me, CType(0, NORRARA.Visual.SituacaoConsultas))

                Me.GetAllItemsCheck.Enabled = True

                ' RefreshFilterState is called again after enabling, but the box is still
                ' unchecked from the reset, so the filter group stays hidden until the user checks
                ' it.
                Me.RefreshFilterState(Me.GetAllItemsCheck, New System.EventArgs())

            Case 3
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276186255), StringResources.GetCachedString(1276120926), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276823479), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276186046), StringResources.GetCachedString(1277052288), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276822472), StringResources.GetCachedString(1276829666), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276272384), StringResources.GetCachedString(1277052392), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276183879), StringResources.GetCachedString(1276183899), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276185380), StringResources.GetCachedString(1276272585), String.Empty)

            ' Worked example for period 5: the list gets five rows and the all-items check becomes
            ' enabled but stays unchecked. The refresh keeps the filter group hidden with the
            ' unchecked caption, and CheckAll then ticks all five rows.
            Case 5
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276259143), StringResources.GetCachedString(1276259167), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276183216), StringResources.GetCachedString(1276183176), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276183265), StringResources.GetCachedString(1276183294), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276829037), StringResources.GetCachedString(1276183252), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276183102), StringResources.GetCachedString(1276953661), String.Empty)

                Me.GetAllItemsCheck.Enabled = True

                Me.RefreshFilterState(Me.GetAllItemsCheck, New System.EventArgs())

            ' Period 4 is period 5 without the 1276183265 row, so it has four rows and the same
            ' all-items handling.
            Case 4
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276259143), StringResources.GetCachedString(1276259167), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276183216), StringResources.GetCachedString(1276183176), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276829037), StringResources.GetCachedString(1276183252), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276183102), StringResources.GetCachedString(1276953661), String.Empty)

                Me.GetAllItemsCheck.Enabled = True

                Me.RefreshFilterState(Me.GetAllItemsCheck, New System.EventArgs())

            ' Periods 6, 7 and 14 share one list: period 5's rows minus the first pair, with
            ' all-items enabled.
            Case 6, 7, 14
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276183216), StringResources.GetCachedString(1276183176), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276183265), StringResources.GetCachedString(1276183294), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276829037), StringResources.GetCachedString(1276183252), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276183102), StringResources.GetCachedString(1276953661), String.Empty)

                Me.GetAllItemsCheck.Enabled = True

                Me.RefreshFilterState(Me.GetAllItemsCheck, New System.EventArgs())

            ' Period 8 adds three rows. It leaves the all-items check disabled and keeps status
            ' style 1.
            Case 8
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276183216), StringResources.GetCachedString(1276183176), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276829037), StringResources.GetCachedString(1276183252), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276271666), StringResources.GetCachedString(1276953661), String.Empty)

            Case 10
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276271616), StringResources.GetCachedString(1276182773), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276271735), StringResources.GetCachedString(1276182554), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276272037), StringResources.GetCachedString(1276182957), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276272018), StringResources.GetCachedString(1276183033), String.Empty)

                ' Periods 10 and 11 both switch to style 0. Only period 10 also enables the
                ' all-items check.
                FormStateHelpers.ApplyQueryStatusStyle(Me, CType(0, NORRARA.Visual.SituacaoConsultas))

                Me.GetAllItemsCheck.Enabled = True

                Me.RefreshFilterState(Me.GetAllItemsCheck, New System.EventArgs())

            Case 11
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276272121), StringResources.GetCachedString(1276182794), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276271910), StringResources.GetCachedString(1276825645), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276182875), StringResources.GetCachedString(1276183330), String.Empty)

                FormStateHelpers.ApplyQueryStatusStyle(Me, CType(0, NORRARA.Visual.SituacaoConsultas))

            ' Period 12 adds four rows. It changes no control state, so the status combo stays
            ' hidden and style 1 remains.
            Case 12
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276271879), StringResources.GetCachedString(1276271902), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276258744), StringResources.GetCachedString(1276258707), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276258788), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276183906), StringResources.GetCachedString(1277052288), String.Empty)

            ' Period 13 adds no rows. Instead it forces the group combo to its first entry and
            ' locks it, and enables the all-items check.
            Case 13
                FormStateHelpers.ApplyQueryStatusStyle(Me, CType(0, NORRARA.Visual.SituacaoConsultas))

                ' SelectedIndex 0 assumes the combo holds at least one item. It is set before
                ' Enabled is turned off, so the selection is made while the control is still
                ' enabled.
                Me.GetGroupCombo.SelectedIndex = 0
                Me.GetGroupCombo.Enabled = False

                Me.GetAllItemsCheck.Enabled = True

                Me.RefreshFilterState(Me.GetAllItemsCheck, New System.EventArgs())

            Case 15
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276271996), StringResources.GetCachedString(1276271952), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276259143), StringResources.GetCachedString(1276259167), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276183216), StringResources.GetCachedString(1276183176), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276183265), StringResources.GetCachedString(1276183294), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276829037), StringResources.GetCachedString(1276183252), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276183102), StringResources.GetCachedString(1276953661), String.Empty)

                Me.GetStatusCombo.Visible = True
                Me.GetDocumentLabel.Visible = True

            Case 16
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276186255), StringResources.GetCachedString(1276271280), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276271243), StringResources.GetCachedString(1276272585), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276271259), StringResources.GetCachedString(1276823117), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276271339), StringResources.GetCachedString(1276271354), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1277100940), StringResources.GetCachedString(1276271139), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276177892), StringResources.GetCachedString(1276271166), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276271132), StringResources.GetCachedString(1276271218), String.Empty)

                Me.GetStatusCombo.Visible = True
                Me.GetDocumentLabel.Visible = True

            ' Periods 17 and 18 are listed with an empty body, so they behave exactly like an
            ' unlisted value and keep the reset state with an empty list.
            Case 17, 18

            Case 19
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276183216), StringResources.GetCachedString(1276183176), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276183265), StringResources.GetCachedString(1276183294), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276185757), StringResources.GetCachedString(1276185844), String.Empty)

                Me.GetAllItemsCheck.Enabled = True

                Me.RefreshFilterState(Me.GetAllItemsCheck, New System.EventArgs())

            ' Period 20 pairs the 1276272037 first string with a different second string than
            ' period 10 does, so shared first strings do not imply identical rows.
            Case 20
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276177641), StringResources.GetCachedString(1276237647), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276272037), StringResources.GetCachedString(1276237690), String.Empty)

                Me.GetAllItemsCheck.Enabled = True

                Me.RefreshFilterState(Me.GetAllItemsCheck, New System.EventArgs())

            Case 21
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276183265), StringResources.GetCachedString(1276183294), String.Empty)

            Case 22
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276823479), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276183906), StringResources.GetCachedString(1277052288), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276272632), StringResources.GetCachedString(1276272585), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276822472), StringResources.GetCachedString(1276829666), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276272384), StringResources.GetCachedString(1277052392), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276271191), StringResources.GetCachedString(1276908546), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276271526), StringResources.GetCachedString(1276271545), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276183879), StringResources.GetCachedString(1276136897), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276271509), StringResources.GetCachedString(1276647716), String.Empty)

                ' Only period 22 shows the start-date label and first filter box. Every other
                ' period leaves them hidden by the reset.
                Me.GetStartDateLabel.Visible = True
                Me.GetFirstFilterBox.Visible = True

            Case 23
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276822317), StringResources.GetCachedString(1276825204), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276271191), StringResources.GetCachedString(1276908546), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276822472), StringResources.GetCachedString(1276829666), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276186003), StringResources.GetCachedString(1276186090), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276271588), StringResources.GetCachedString(1276271608), String.Empty)

            Case 24
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276939309), StringResources.GetCachedString(1276823479), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276186046), StringResources.GetCachedString(1277052288), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276185380), StringResources.GetCachedString(1276272585), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276822472), StringResources.GetCachedString(1276829666), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276272384), StringResources.GetCachedString(1277052392), String.Empty)
                Me.GetResultList.Items.Add(StringResources.GetCachedString(1276183879), StringResources.GetCachedString(1276136897), String.Empty)
        End Select

        ' Runs after every branch, including those that add nothing, so each row just added starts
        ' checked.
        Me.GetResultList.CheckAll(True)
    End Sub

    ''' <summary>
    ''' Runs the selected report with false. OnFilterClicked passes true, and that flag is the only
    ''' difference between the two buttons.
    ''' </summary>
    Private Sub OnNoFilterClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.RunSelectedReport(False)
    End Sub

    ''' <summary>
    ''' Has no Handles clause, like OnNoFilterClicked, so both run only when attached to their
    ''' buttons elsewhere.
    ''' </summary>
    Private Sub OnFilterClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.RunSelectedReport(True)
    End Sub

#End Region

End Class
