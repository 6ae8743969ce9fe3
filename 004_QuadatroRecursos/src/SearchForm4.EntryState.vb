' Partial form that keeps an entry's display in step with its stored data. Control events feed
' RecalcRowsIfChecked, which reruns column 14 of every grid row and the totals. LoadRecord2 reads
' flags and the entry kind keyed by SearchKeyTextBox and hands them to ApplyEntryState, which sets
' the title, icon, tooltip, field lengths and editability. PopulateFromRecordset runs a query
' keyed by the numeric value of NotesTextBox and fills or clears the detail controls. FormMode,
' _entryRank, _recalcEnabled and AllowEdit are shared across these methods, so ApplyEntryState
' must run before anything that reads FormMode.
Partial Public NotInheritable Class SearchForm4
  Inherits System.Windows.Forms.Form

#Region "Campos privados"

#End Region

#Region "Eventos"

  ''' <summary>
  ''' Recalculates totals with True on every click, without the gate that the text, value and check
  ''' handlers go through.
  ''' </summary>
  Private Sub HandleRefreshClick(sender As Object, e As EventArgs)

    Call RecalculateTotals(True)

  End Sub

  ''' <summary>
  ''' This handler and the value-changed and check-changed handlers below share one gate in
  ''' RecalcRowsIfChecked. Nothing happens while AllowEdit is on, while _recalcEnabled is off, or
  ''' while VisualCheckBox2 is unchecked.
  ''' </summary>
  Private Sub HandleTextChanged()

    Call RecalcRowsIfChecked()

  End Sub

  Private Sub HandleValueChanged()

    Call RecalcRowsIfChecked()

  End Sub

  Private Sub HandleCheckChanged()

    Call RecalcRowsIfChecked()

  End Sub

  Private Sub HandleEmptyEvent(sender As Object, e As EventArgs)

  End Sub

  ''' <summary>
  ''' Case-insensitive prefix tests pick the colour, and the first matching pair wins. Text that
  ''' starts with either red prefix is never tested against the yellow prefixes. Any other text,
  ''' empty text included, gets the default control colour. Or evaluates both sides of each test.
  ''' </summary>
  Private Sub ColorStatusBackground(sender As Object, e As EventArgs)

    If (StatusTextBox.Text.StartsWith(StringResources.GetCachedString(1277112020), StringComparison.InvariantCultureIgnoreCase) _
            Or StatusTextBox.Text.StartsWith(StringResources.GetCachedString(1277111844), StringComparison.InvariantCultureIgnoreCase)) Then
      StatusTextBox.BackColor = Color.Red
    ElseIf (StatusTextBox.Text.StartsWith(StringResources.GetCachedString(1277134368), StringComparison.InvariantCultureIgnoreCase) _
            Or StatusTextBox.Text.StartsWith(StringResources.GetCachedString(1277134390), StringComparison.InvariantCultureIgnoreCase)) Then
      StatusTextBox.BackColor = Color.Yellow
    Else
      StatusTextBox.BackColor = SystemColors.Control
    End If

  End Sub

  Private Sub RefreshCodeLabel(sender As Object, e As EventArgs)

    ' Val reads only the leading number of NotesTextBox, so "12abc" gives 12 and non-numeric text
    ' gives 0, and the lookup condition ends in "0".
    Label2.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940),
                                                            StringResources.GetCachedString(1276644309) & CStr(Val(NotesTextBox.Text)), False)

    ' Row values are recalculated with -1 as the argument once the label has been refreshed.
    Call RecalcRowValues(-1)

  End Sub

  ''' <summary>
  ''' An exact match on EmailTextBox picks one label pair and shows the key field. ActiveCheckBox is
  ''' unchecked before it is hidden, so a hidden box never stays checked. In the other case the box
  ''' becomes visible again and keeps whatever check state it had.
  ''' </summary>
  Private Sub UpdateOptionVisibility(sender As Object, e As EventArgs)

    If EmailTextBox.Text = StringResources.GetCachedString(1276974306) Then
      KindLabel.Text = StringResources.GetCachedString(1276837341)
      TotalLabel.Text = StringResources.GetCachedString(1276837128)
      KeyLabel.Visible = True
      NameTextBox.Visible = True
      ActiveCheckBox.Checked = False
      ActiveCheckBox.Visible = False
    Else
      KindLabel.Text = StringResources.GetCachedString(1276896832)
      TotalLabel.Text = StringResources.GetCachedString(1276957853)
      KeyLabel.Visible = False
      NameTextBox.Visible = False
      ActiveCheckBox.Visible = True
    End If

  End Sub

  ''' <summary>
  ''' Uses the same comparison text and label texts as UpdateOptionVisibility, but reads
  ''' KindTextBox, writes Label7 and Label6, and changes no visibility.
  ''' </summary>
  Private Sub UpdateLabelTexts(sender As Object, e As EventArgs)

    If KindTextBox.Text = StringResources.GetCachedString(1276974306) Then
      Label7.Text = StringResources.GetCachedString(1276837341)
      Label6.Text = StringResources.GetCachedString(1276837128)
    Else
      Label7.Text = StringResources.GetCachedString(1276896832)
      Label6.Text = StringResources.GetCachedString(1276957853)
    End If

  End Sub

#End Region

#Region "Ações"

  ''' <summary>
  ''' Runs only in view mode (AllowEdit off), with recalculation enabled and VisualCheckBox2
  ''' checked.
  ''' </summary>
  Private Sub RecalcRowsIfChecked()

    If Not AllowEdit AndAlso _recalcEnabled AndAlso VisualCheckBox2.Checked Then

      ' Both flags are saved so they can be restored after the forced pass. Turning _recalcEnabled
      ' off makes any reentrant call to this method return at once through its own gate.
      Dim oldRecalcEnabled As Boolean = _recalcEnabled
      Dim oldAllowEdit As Boolean = AllowEdit

      _recalcEnabled = False
      AllowEdit = True

      ' With zero rows the loop body never runs, but the totals are still recalculated.
      For row As Integer = 0 To GridColumns.Rows - 1
        Call OnCellValueChanged(row, 14)
      Next

      ' The totals run with recalculation on and editing off, the same state the gate required on
      ' entry.
      _recalcEnabled = True
      AllowEdit = False

      Call RecalculateTotals(True)

      _recalcEnabled = oldRecalcEnabled
      AllowEdit = oldAllowEdit

    End If

  End Sub

  ''' <summary>
  ''' With readType True, FormMode is reread from the database and _entryRank is reset. With False,
  ''' the current FormMode and _entryRank are reused and only the display is rebuilt.
  ''' </summary>
  Private Sub ApplyEntryState(readType As Boolean)

    Dim subTypeText As String
    Dim title As String
    Dim subType As Short
    Dim isPrimary As Boolean
    ' The key is trimmed and upper-cased before the check. The result affects only the title, and
    ' only when FormMode ends up above 0.
    Dim blocked As Boolean = AccessChecker.IsBlocked(UCase(Trim(SearchKeyTextBox.Text)))

    title = StringResources.GetCachedString(1276659546)

    If readType Then

      _entryRank = 0

      ' Single quotes in the key are doubled so the key fits inside a quoted SQL literal. Val
      ' turns an empty or non-numeric field into 0. CShort raises OverflowException for values
      ' outside the Short range.
      FormMode = CShort(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277111819), StringResources.GetCachedString(1276730715),
                                                                      StringResources.GetCachedString(1276648071) & SearchKeyTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)))

      ' Each known kind survives only when its feature flag returns True, which also sets the rank
      ' (1 for Secondary, 3 for the others). A failed flag or an unknown value sets FormMode to 0.
      Select Case CType(FormMode, OutputKind)

        Case OutputKind.Secondary
          If AppSession.Session.FeatureFlags.myf() Then
            _entryRank = 1
          Else
            FormMode = 0
          End If

        Case OutputKind.Tertiary
          If AppSession.Session.FeatureFlags.vvy() Then
            _entryRank = 3
          Else
            FormMode = 0
          End If

        Case OutputKind.Primary
          If AppSession.Session.FeatureFlags.vvw() Then
            _entryRank = 3
          Else
            FormMode = 0
          End If

        Case Else
          FormMode = 0

      End Select

    End If

    ' The kind text and a 16-pixel icon are appended first, and the blocked suffix after them.
    If FormMode > 0 Then

      Select Case CType(FormMode, OutputKind)
        Case OutputKind.Primary
          title &= StringResources.GetCachedString(1277132931)
          TypeIcon.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276677359), 16)
        Case OutputKind.Tertiary
          title &= StringResources.GetCachedString(1277132941)
          TypeIcon.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1277132956), 16)
        Case OutputKind.Secondary
          title &= StringResources.GetCachedString(1277133035)
          TypeIcon.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1277133050), 16)
      End Select

      If blocked Then
        title &= StringResources.GetCachedString(1277132993)
      End If

      Select Case CType(FormMode, OutputKind)

        Case OutputKind.Primary

          ' The tooltip starts with a fixed text plus the rank, for example the text followed by
          ' "3". A subtype above 1 then adds a separator and the subtype text.
          HelpTips.SetToolTip(TypeIcon, StringResources.GetCachedString(1277132838) & CStr(_entryRank))

          subType = CShort(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277122464), StringResources.GetCachedString(1276730715),
                                                                         StringResources.GetCachedString(1276648071) & SearchKeyTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)))
          subTypeText = String.Empty

          ' Only subtypes 2 to 7 have texts. A value above 1 without a listed text, such as 8,
          ' still appends the separator followed by an empty text.
          Select Case subType
            Case 2
              subTypeText = StringResources.GetCachedString(1277122487)
            Case 3
              subTypeText = StringResources.GetCachedString(1277122435)
            Case 4
              subTypeText = StringResources.GetCachedString(1277122446)
            Case 5
              subTypeText = StringResources.GetCachedString(1277122462)
            Case 6
              subTypeText = StringResources.GetCachedString(1277122375)
            Case 7
              subTypeText = StringResources.GetCachedString(1277122384)
          End Select

          If subType > 1 Then
            HelpTips.SetToolTip(TypeIcon, HelpTips.GetToolTip(TypeIcon) & StringResources.GetCachedString(1277132815) & subTypeText)
            title = title & StringResources.GetCachedString(1277132903) & subTypeText
          End If

        Case OutputKind.Tertiary

          HelpTips.SetToolTip(TypeIcon, StringResources.GetCachedString(1277132925) & CStr(_entryRank))

          subType = CShort(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277122464), StringResources.GetCachedString(1276730715),
                                                                         StringResources.GetCachedString(1276648071) & SearchKeyTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)))
          subTypeText = String.Empty

          ' Tertiary entries list texts only for subtypes 5 and 9, so for 2, for instance, the
          ' separator is appended with an empty text.
          Select Case subType
            Case 5
              subTypeText = StringResources.GetCachedString(1277122462)
            Case 9
              subTypeText = StringResources.GetCachedString(1277121762)
          End Select

          If subType > 1 Then
            HelpTips.SetToolTip(TypeIcon, HelpTips.GetToolTip(TypeIcon) & StringResources.GetCachedString(1277132815) & subTypeText)
            title = title & StringResources.GetCachedString(1277132903) & subTypeText
          End If

        ' Secondary entries get the rank tooltip with no subtype lookup.
        Case OutputKind.Secondary

          HelpTips.SetToolTip(TypeIcon, StringResources.GetCachedString(1277133227) & CStr(_entryRank))
          subType = 0
          subTypeText = String.Empty

      End Select

    End If

    ' The icon shows only for a kind that survived the flag checks.
    TypeIcon.Visible = FormMode > 0

    Text = title

    ' Entries with a kind allow 600 characters in the name and code fields, and plain entries
    ' allow 254.
    If FormMode > 0 Then
      NameTextBox.MaxLength = 600
      CodeTextBox.MaxLength = 600
    Else
      NameTextBox.MaxLength = 254
      CodeTextBox.MaxLength = 254
    End If

    ' isPrimary is true only when FormMode equals 1. It drives the subtype controls and the
    ' editability of the two text boxes below.
    isPrimary = (FormMode = 1)

    SubTypeCombo.Enabled = isPrimary
    SubTypeCombo.Visible = isPrimary
    SubTypeLabel.Visible = isPrimary

    If isPrimary Then

      VisualTextBox2.ReadOnly = False
      VisualTextBox2.TabStop = True
      VisualTextBox2.BackColor = SystemColors.Window
      VisualTextBox7.ReadOnly = False
      VisualTextBox7.TabStop = True
      VisualTextBox7.BackColor = SystemColors.Window

    Else

      VisualTextBox2.ReadOnly = True
      VisualTextBox2.TabStop = False
      VisualTextBox2.BackColor = SystemColors.Control
      VisualTextBox7.ReadOnly = True
      VisualTextBox7.TabStop = False
      VisualTextBox7.BackColor = SystemColors.Control
      ' Setting SelectedIndex to 0 raises ArgumentOutOfRangeException if the combo has no items at
      ' this point.
      SubTypeCombo.SelectedIndex = 0
      ' Layout is refreshed with the form as the sender after the subtype has been reset.
      Call UpdateLayoutForCount(Me, New EventArgs)

    End If

  End Sub

  Private Sub LoadRecord2()

    ' Each lookup uses the same condition built from SearchKeyTextBox with quotes doubled.
    FilterTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276730715),
                                                                   StringResources.GetCachedString(1276648071) & SearchKeyTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)

    ' _isClosing and _isLocked are True only when their stored value is exactly 1. Blank or any
    ' other number gives False.
    _isClosing = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277133201), StringResources.GetCachedString(1276730715),
                                                               StringResources.GetCachedString(1276648071) & SearchKeyTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)) = 1

    _isLocked = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277133302), StringResources.GetCachedString(1276730715),
                                                              StringResources.GetCachedString(1276648071) & SearchKeyTextBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)) = 1

    ' ApplyEntryState runs after the flags are read and before the description styling, so
    ' FormMode is current for every later step.
    Call ApplyEntryState(True)

    If _isLocked Then
      ' A locked entry borrows DisabledTextBox's colour, and an unlocked one borrows
      ' VisualTextBox3's colour.
      DescriptionTextBox.ReadOnly = True
      DescriptionTextBox.BackColor = DisabledTextBox.BackColor
      DescriptionTextBox.TabStop = False
    Else
      DescriptionTextBox.ReadOnly = False
      DescriptionTextBox.BackColor = VisualTextBox3.BackColor
      DescriptionTextBox.TabStop = True
    End If

    ' The list is cleared before being refilled with "0" to "36", 37 items, so repeated loads do
    ' not duplicate entries.
    SortCombo.Items.Clear()

    For item As Integer = 0 To 36
      SortCombo.Items.Add(CStr(item))
    Next

    SortCombo.SelectedIndex = 0

    Call CopyAmountField()

    ' Column 7 takes its decimals from one session setting, and columns 8 and 9 take the rounding
    ' digits.
    GridColumns.ColDecimals(7) = AppSession.Session.jrk
    GridColumns.ColDecimals(8) = AppSession.Session.RoundingDigits
    GridColumns.ColDecimals(9) = AppSession.Session.RoundingDigits

    ' The next code is loaded only when refresh is not suppressed, while input mode is configured
    ' in both cases.
    If Not SuppressRefresh Then
      Call LoadNextCode(False)
    End If

    Call ConfigureInputMode()

  End Sub

  Private Sub PopulateFromRecordset()

    Dim wRs As NORRARA.Dados.Recordset = Nothing
    Dim wDb As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()

    ' The query ends with the numeric value of NotesTextBox, so non-numeric notes text queries
    ' with 0.
    Dim STSql As String = StringResources.GetCachedString(1277133258) &
      EnderecoService.BuildKeyString(StringResources.GetCachedString(1276858089), EnderecoService.TipoEntidade.Cliente, EnderecoService.TipoRegistro.Completo) &
      StringResources.GetCachedString(1277136631) & CStr(Val(NotesTextBox.Text))

    Dim wMsgEsp As String = String.Empty

    ' A positive result from TBExecutaSql fills the controls from the recordset. Zero or less
    ' clears them.
    If wDb.TBExecutaSql(STSql, wRs, wMsgEsp, True, String.Empty, False) > 0 Then

      ' FormMode 3 forces CheckBoxActive on. Otherwise the box follows whether the stored field
      ' equals 3.
      If FormMode = 3 Then
        CheckBoxActive.Checked = True
      Else
        CheckBoxActive.Checked = Val(wRs.Value(StringResources.GetCachedString(1276895092))) = 3
      End If

      ' When this field is 1, EmailTextBox gets the same text that UpdateOptionVisibility tests
      ' for, CheckBoxDetails is cleared, ActiveCheckBox stays off, and the footer controls stay
      ' hidden.
      EmailTextBox.Text = If(Val(wRs.Value(StringResources.GetCachedString(1276682126))) = 1,
                             StringResources.GetCachedString(1276974306),
                             StringResources.GetCachedString(1277131108))

      If wRs.ValueInteger(StringResources.GetCachedString(1276682126)) = 1 Then
        CheckBoxDetails.Checked = False
      Else
        CheckBoxDetails.Checked = wRs.ValueInteger(StringResources.GetCachedString(1277124582)) = 9
      End If

      ActiveCheckBox.Checked = Val(wRs.Value(StringResources.GetCachedString(1276990778))) = 1 And
        Not (Val(wRs.Value(StringResources.GetCachedString(1276682126))) = 1)

      KeyTextBox.Text = CStr(wRs.Value(StringResources.GetCachedString(1276679439)))
      RowLimitBox.Text = CStr(wRs.Value(StringResources.GetCachedString(1277120958)))
      AddressTextBox.Text = CStr(wRs.Value(StringResources.GetCachedString(1277131077)))
      CityTextBox.Text = CStr(wRs.Value(StringResources.GetCachedString(1276679450)))
      NameTextBox.Text = CStr(wRs.Value(StringResources.GetCachedString(1276838542)))
      ContactTextBox.Text = CStr(wRs.Value(StringResources.GetCachedString(1276679521)))
      Label2.Text = CStr(wRs.Value(StringResources.GetCachedString(1276645214)))

      ' The displayed register text is composed from three fields. The Tag keeps each raw value in
      ' its own tag so the parts can be read back separately.
      RegisterTextBox.Text = NORRARA.Enderecos.MontaEndereco(CStr(wRs.Value(StringResources.GetCachedString(1276647885))),
                                                          CStr(wRs.Value(StringResources.GetCachedString(1276647699))),
                                                          CStr(wRs.Value(StringResources.GetCachedString(1276648922))),
                                                          StringResources.GetCachedString(1276647805))

      RegisterTextBox.Tag = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276647885), CStr(wRs.Value(StringResources.GetCachedString(1276647885))), False, String.Empty) &
                            NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276647699), CStr(wRs.Value(StringResources.GetCachedString(1276647699))), False, String.Empty) &
                            NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276648922), CStr(wRs.Value(StringResources.GetCachedString(1276648922))), False, String.Empty)

      DocumentTextBox.Text = CStr(wRs.Value(StringResources.GetCachedString(1276647899)))
      ObservationTextBox.Text = CStr(wRs.Value(StringResources.GetCachedString(1276647716)))
      DistrictTextBox.Text = CStr(wRs.Value(StringResources.GetCachedString(1276647729)))
      ZipTextBox.Text = CStr(wRs.Value(StringResources.GetCachedString(1276647743)))

      ' The Tag holds the processed country code, and the visible text is that country's name.
      PhoneTextBox.Tag = NORRARA.Enderecos.ProcessaSiglaPais(CStr(wRs.Value(StringResources.GetCachedString(1276647684))))
      PhoneTextBox.Text = AppSession.Session.FieldValues.GetCountries().GetName(CStr(PhoneTextBox.Tag))

      VisualTextBox3.Text = CStr(wRs.Value(StringResources.GetCachedString(1276682506)))
      SearchTextBox.Text = CStr(wRs.Value(StringResources.GetCachedString(1277136498)))
      VisualTextBox1.Text = CStr(wRs.Value(StringResources.GetCachedString(1276685597)))
      ' This load runs here and again after the If, so on this path it runs twice with the same
      ' text.
      Call LoadRecordOnChange(VisualTextBox1, New EventArgs)

      ' A nonzero numeric value in this field replaces the text just read into SearchTextBox with
      ' that number, for example " 42" becomes "42".
      If Val(wRs.Value(StringResources.GetCachedString(1276698553))) <> 0 Then
        SearchTextBox.Text = CStr(Val(wRs.Value(StringResources.GetCachedString(1276698553))))
      End If

      ' The footer box is checked only when the field is 1 and the accounting feature is on.
      ' Visibility also requires the kind field not to be 1.
      FooterCheck.Checked = Val(wRs.Value(StringResources.GetCachedString(1277122781))) = 1 AndAlso AccountingRules.IsFeatureEnabled()

      If Val(wRs.Value(StringResources.GetCachedString(1277122781))) = 1 AndAlso
         Val(wRs.Value(StringResources.GetCachedString(1276682126))) <> 1 Then

        FooterCheck.Visible = True
        FooterLabel.Visible = True
        CheckBoxExact.Visible = True
        CheckBoxExact.Checked = Val(wRs.Value(StringResources.GetCachedString(1277122577))) = 1
        ReadOnlyTextBox.Visible = True
        ReadOnlyTextBox.Text = ReportHelper.FormatTwoDecimalsMasked(CStr(wRs.ValueDouble(StringResources.GetCachedString(1277122613), 9)), String.Empty)

      Else

        FooterCheck.Visible = False
        FooterLabel.Visible = False
        FooterCheck.Checked = False
        CheckBoxExact.Visible = False
        CheckBoxExact.Checked = False
        ReadOnlyTextBox.Visible = False
        ReadOnlyTextBox.Text = String.Empty

      End If

      ' Records for the code are loaded only when this integer field is positive.
      If wRs.ValueInteger(StringResources.GetCachedString(1276727786)) > 0 Then
        Call LoadRecordsForCode(True, False, False, False)
      End If

      ' Account and amount are set only when the account field is non-blank. Otherwise they keep
      ' their previous values, and the clearing branch below does not reset them either.
      If Trim(CStr(wRs.Value(StringResources.GetCachedString(1276712464)))) <> String.Empty Then

        AccountTextBox.Text = CStr(wRs.Value(StringResources.GetCachedString(1276712464)))
        AmountTextBox.Text = CStr(wRs.Value(StringResources.GetCachedString(1276979125)))

      End If

      If Val(wRs.Value(StringResources.GetCachedString(1277136455))) = 1 Then
        SearchTextBox.ForeColor = Color.Red
      Else
        SearchTextBox.ForeColor = DocumentTextBox.ForeColor
      End If

      ' The period combo is matched against the field's numeric value as text, with -1 passed to
      ' the lookup.
      ComboPeriod.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(ComboPeriod, CStr(Val(wRs.Value(StringResources.GetCachedString(1277120983)))), True, True, -1)

    Else

      ' Without a row, the fields are cleared and the country falls back to a default code
      ' resolved to its name. AccountTextBox, AmountTextBox and ComboPeriod are left unchanged.
      CheckBoxActive.Checked = False
      KeyTextBox.Text = String.Empty
      RowLimitBox.Text = String.Empty
      CityTextBox.Text = String.Empty
      NameTextBox.Text = String.Empty
      EmailTextBox.Text = String.Empty
      ActiveCheckBox.Checked = False
      Label2.Text = String.Empty
      RegisterTextBox.Text = String.Empty
      RegisterTextBox.Tag = String.Empty
      DocumentTextBox.Text = String.Empty
      ObservationTextBox.Text = String.Empty
      DistrictTextBox.Text = String.Empty
      ZipTextBox.Text = String.Empty
      ContactTextBox.Text = String.Empty
      PhoneTextBox.Tag = StringResources.GetCachedString(1276939086)
      PhoneTextBox.Text = AppSession.Session.FieldValues.GetCountries().GetName(CStr(PhoneTextBox.Tag))
      VisualTextBox3.Text = String.Empty
      CheckBoxDetails.Checked = False
      FooterCheck.Visible = False
      FooterLabel.Visible = False
      FooterCheck.Checked = False
      CheckBoxExact.Visible = False
      CheckBoxExact.Checked = False
      ReadOnlyTextBox.Visible = False
      ReadOnlyTextBox.Text = String.Empty
      SearchTextBox.Text = String.Empty
      VisualTextBox1.Text = String.Empty
      Call LoadRecordOnChange(VisualTextBox1, New EventArgs)
      SearchTextBox.ForeColor = DocumentTextBox.ForeColor

    End If

    Call LoadRecordOnChange(VisualTextBox1, New EventArgs)

    ' Drops the recordset reference before the recalculation and UI refresh steps.
    wRs = Nothing

    Call RecalculateAll()

    ' CInt rounds Val's result to the nearest even integer at .5, so "2.5" sets the icon for 2.
    Call FormStateHelpers.SetAlertButtonIcon(AlertButton, CInt(Val(NotesTextBox.Text)))

    Call ToggleNoteText()

    Call ConfigureInputMode()

  End Sub

#End Region

End Class
