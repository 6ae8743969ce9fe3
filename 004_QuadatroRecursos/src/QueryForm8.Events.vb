' Event handlers for the query form. ConfigureForSituation clears GetResultsList, applies query
' style 1 and hides every optional control, then uses the numeric value of GetStatusComboBox to
' add column pairs and show one subset of check boxes, date pickers and filter controls.
' UpdateDateRange is called from several places, and each call sets GetStartDatePicker2 to a date
' built from Today and shows or hides it. OpenSelectionDialog strips GetNotesTextBox down to
' digits, runs a query through frmSelecionar against the session database, and writes the chosen
' row back into the box. The lookup handlers and the two PrintReport handlers each pass fixed
' arguments to a shared helper.
Partial Public NotInheritable Class QueryForm8
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both branches take Today as the reference date, so the check box only decides whether
    ''' GetStartDatePicker2 is visible. The date is rebuilt the same way in both cases: the day from
    ''' RetornaUltimoDiaMes, then the month, then the year, joined by a cached separator string. For
    ''' example, if that call returns 28 in month 2 of year Y, the text is 28, separator, 2,
    ''' separator, Y.
    ''' </summary>
    Private Sub UpdateDateRange(sender As Object, e As EventArgs)
        Dim referencia As Date
        If GetShowDetailsCheck.Checked Then
            referencia = Today
            GetStartDatePicker2.Visible = True
        Else
            referencia = Today
            GetStartDatePicker2.Visible = False
        End If
        ' The text is passed to Formata_Data with format code 3 and then to CDate. The result
        ' therefore depends on CDate accepting the formatted text under the current culture; if it
        ' cannot parse the text it throws InvalidCastException.
        GetStartDatePicker2.Value = CDate(NORRARA.Formatacao.Formata_Data(CStr(NORRARA.DataHora.RetornaUltimoDiaMes(referencia)) & StringResources.GetCachedString(1276685616) & CStr(Month(referencia)) & StringResources.GetCachedString(1276685616) & CStr(Year(referencia)), CType(3, NORRARA.Formatacao.FormatoDatas), False))
    End Sub

    Private Sub OpenSelectionDialog(sender As Object, e As EventArgs)
        Dim valor As String
        Dim selecionar As NORRARA.Visual.Telas.frmSelecionar
        ' Input that is blank, or that is only the separator string, gets a warning and the focus
        ' goes back to the box. No dialog or query runs in that case.
        If Trim(GetNotesTextBox.Text) = String.Empty OrElse Trim(GetNotesTextBox.Text) = StringResources.GetCachedString(1276685616) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277030748), MsgBoxStyle.Exclamation, String.Empty)
            NORRARA.Visual.Forms.Foco(GetNotesTextBox, True, True)
            Exit Sub
        End If
        valor = Trim(GetNotesTextBox.Text)
        ' InStr is 1-based, so Left keeps everything up to and including the first separator. If
        ' the separator is at position 4, the first four characters stay and the rest is dropped.
        If InStr(1, valor, StringResources.GetCachedString(1276685616)) > 0 Then
            valor = Strings.Left(valor, InStr(1, valor, StringResources.GetCachedString(1276685616)))
        End If
        ' The trimmed value goes through So_Numeros before it is joined into the query text, and
        ' only this filtered value reaches the SQL.
        valor = NORRARA.Formatacao.So_Numeros(valor, False)
        selecionar = New NORRARA.Visual.Telas.frmSelecionar
        selecionar.Initialize()
        ' The database object is read once, passed to PassarSQL and then stored back with
        ' SetDatabase. CarLike comes from a separate GetDatabase call made between those two
        ' steps.
        Dim baseDados As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        selecionar.PassarSQL(baseDados, StringResources.GetCachedString(1277034120) & valor & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1277034006), False)
        AppSession.SetDatabase(baseDados)
        ' The dialog caption uses the raw text box contents, not the filtered value sent to the
        ' query.
        selecionar.ConfiguraForm(StringResources.GetCachedString(1277034413), StringResources.GetCachedString(1277034373) & GetNotesTextBox.Text & StringResources.GetCachedString(1276645316), False, False)
        ' This is set before the modal ShowDialog so that it applies while the user picks a row.
        selecionar.ObrigarSelecionarUmItem = True
        selecionar.ShowDialog()
        ' The box is written only when the dialog reports Ok and a row index of zero or more. If
        ' the dialog is cancelled, the typed text stays as it was. Column 0 of the selected row
        ' becomes the new text.
        If selecionar.Ok AndAlso selecionar.GridSelecao.Row >= 0 Then
            GetNotesTextBox.Text = selecionar.DadosSelecao(selecionar.GridSelecao.Row, 0)
        End If
        ' DadosSelecao is read before Dispose, and this order must be kept because the selection
        ' data is read from the dialog object.
        selecionar.Dispose()
        selecionar = Nothing
    End Sub

    ''' <summary>
    ''' The three lookup handlers differ only in the cached string and the target box. This one
    ''' fills GetStateTextBox, and every other argument is empty or FieldSlot.None.
    ''' </summary>
    Private Sub OpenCodeLookup(sender As Object, e As EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645988), GetStateTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub OpenNameLookup(sender As Object, e As EventArgs)
        ' Fills GetEndCodeTextBox using its own cached string.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), GetEndCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub OpenValueLookup(sender As Object, e As EventArgs)
        ' Fills GetStartCodeTextBox using its own cached string.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646888), GetStartCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub ConfigureForSituation(sender As Object, e As EventArgs)
        ' The list is cleared and the default layout reset before the Select Case. Each case then
        ' only turns on its own controls, and anything it does not mention stays hidden.
        GetResultsList.Items.Clear()
        FormStateHelpers.ApplyQueryStatusStyle(Me, CType(1, NORRARA.Visual.SituacaoConsultas))
        GetExportCheck.Checked = False
        GetExportCheck.Visible = False
        LookupCheckBox.Visible = False
        GetActiveOnlyCheck.Visible = True
        GetPeriodLabel2.Visible = False
        GetNotesTextBox.Visible = False
        GetObservationTextBox.Visible = False
        FirstRadioButton.Visible = False
        ThirdRadioButton.Visible = False
        SecondRadioButton.Visible = False
        GetRadioGroupLabel.Visible = False
        GetPeriodLabel2.Visible = False
        GetNotesTextBox.Visible = False
        GetObservationTextBox.Visible = False
        GetShowDetailsCheck.Visible = True
        ' This call runs before any case changes GetShowDetailsCheck, so the picker's visibility
        ' first reflects the current check state. The call passes GetShowDetailsCheck as the
        ' sender but does not depend on it.
        UpdateDateRange(GetShowDetailsCheck, New EventArgs())
        GetShowDetailsCheck.Text = StringResources.GetCachedString(1277031088)
        PeriodLabel.Text = StringResources.GetCachedString(1277008879)
        PeriodLabel.Visible = False
        StartDatePicker.Visible = False
        EndDatePicker.Visible = False
        ' Resetting both pickers to Short on every call undoes the custom format that case 9 sets,
        ' so switching away from case 9 restores the short date display.
        StartDatePicker.Format = DateTimePickerFormat.Short
        EndDatePicker.Format = DateTimePickerFormat.Short
        SelectAllCheckBox.Visible = False
        IncludeCheckBox.Visible = False
        ActiveCheckBox.Visible = False
        FilterComboBox.Visible = False
        FilterLabel.Visible = False
        FieldLabel.Visible = False
        TypeComboBox.Visible = False
        CriteriaLabel.Visible = False
        FieldComboBox.Visible = False
        HintLabel.Visible = False
        ' Val reads the leading number of the combo text, so text starting with 4 selects Case 4.
        ' Text with no leading number gives 0 and falls into Case 0. A value outside 0 to 9, or a
        ' fraction such as 2.5, matches no case and leaves the reset layout with an empty list.
        Select Case Val(GetStatusComboBox.Text)
            Case 0
                ' Each Add call receives two cached strings and an empty third argument. Case 0
                ' shares its second strings with cases 1, 6 and 9 but uses different first
                ' strings.
                GetResultsList.Items.Add(StringResources.GetCachedString(1277034489), StringResources.GetCachedString(1277034260), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1277034327), StringResources.GetCachedString(1277033658), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1277033716), StringResources.GetCachedString(1277033686), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1277033519), StringResources.GetCachedString(1276825645), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1277033487), StringResources.GetCachedString(1277031003), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1277033579), StringResources.GetCachedString(1277033549), String.Empty)
                ActiveCheckBox.Visible = True
                GetExportCheck.Visible = True
                LookupCheckBox.Visible = True
                IncludeCheckBox.Visible = True
                SelectAllCheckBox.Visible = True
                SelectAllCheckBox.Text = StringResources.GetCachedString(1277033912)
            Case 1
                ' Cases 1, 6 and 9 add the same six pairs in the same order.
                GetResultsList.Items.Add(StringResources.GetCachedString(1277033877), StringResources.GetCachedString(1277034260), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1276910658), StringResources.GetCachedString(1277033658), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1277033764), StringResources.GetCachedString(1277033686), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1276909940), StringResources.GetCachedString(1276825645), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1276909906), StringResources.GetCachedString(1277031003), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1277033788), StringResources.GetCachedString(1277033549), String.Empty)
                SelectAllCheckBox.Visible = True
                SelectAllCheckBox.Text = StringResources.GetCachedString(1277031384)
                ' The box is checked only when the setting matches the cached string. Otherwise
                ' its earlier Checked state is kept, because the reset block changes only its
                ' Visible property.
                If AppSession.Session.FeatureFlags.GetSetting() = StringResources.GetCachedString(1276653393) Then
                    SelectAllCheckBox.Checked = True
                End If
            Case 2
                GetResultsList.Items.Add(StringResources.GetCachedString(1277033756), StringResources.GetCachedString(1277033846), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1277033123), StringResources.GetCachedString(1277033141), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1277033188), StringResources.GetCachedString(1277033214), String.Empty)
                FilterComboBox.Visible = True
                FilterLabel.Visible = True
                FieldLabel.Visible = True
                TypeComboBox.Visible = True
                CriteriaLabel.Visible = True
                FieldComboBox.Visible = True
                HintLabel.Visible = True
            Case 3
                ' Case 3 adds no columns and applies style 0, replacing the style 1 applied at the
                ' top.
                FormStateHelpers.ApplyQueryStatusStyle(Me, CType(0, NORRARA.Visual.SituacaoConsultas))
            Case 4
                GetResultsList.Items.Add(StringResources.GetCachedString(1277006652), StringResources.GetCachedString(1277033181), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1277006623), StringResources.GetCachedString(1277033014), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1277032975), StringResources.GetCachedString(1276911213), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1277032984), StringResources.GetCachedString(1277033686), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1276822472), StringResources.GetCachedString(1277033065), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1277033025), StringResources.GetCachedString(1277033385), String.Empty)
                GetPeriodLabel2.Visible = True
                GetNotesTextBox.Visible = True
                GetObservationTextBox.Visible = True
                FirstRadioButton.Visible = True
                ThirdRadioButton.Visible = True
                SecondRadioButton.Visible = True
                GetRadioGroupLabel.Visible = True
                ' GetShowDetailsCheck must be unchecked before UpdateDateRange runs so that
                ' GetStartDatePicker2 ends up hidden. Cases 5 to 9 repeat this sequence.
                GetShowDetailsCheck.Visible = False
                GetShowDetailsCheck.Checked = False
                UpdateDateRange(GetShowDetailsCheck, New EventArgs())
                GetActiveOnlyCheck.Visible = False
            Case 5
                GetResultsList.Items.Add(StringResources.GetCachedString(1277033363), StringResources.GetCachedString(1276672639), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1277006652), StringResources.GetCachedString(1277033181), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1277033448), StringResources.GetCachedString(1277033465), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1277033258), StringResources.GetCachedString(1277033274), String.Empty)
                GetPeriodLabel2.Visible = True
                GetNotesTextBox.Visible = True
                GetObservationTextBox.Visible = True
                GetShowDetailsCheck.Visible = False
                GetShowDetailsCheck.Checked = False
                UpdateDateRange(GetShowDetailsCheck, New EventArgs())
                GetActiveOnlyCheck.Visible = False
            Case 6
                GetResultsList.Items.Add(StringResources.GetCachedString(1277033877), StringResources.GetCachedString(1277034260), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1276910658), StringResources.GetCachedString(1277033658), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1277033764), StringResources.GetCachedString(1277033686), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1276909940), StringResources.GetCachedString(1276825645), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1276909906), StringResources.GetCachedString(1277031003), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1277033788), StringResources.GetCachedString(1277033549), String.Empty)
                PeriodLabel.Visible = True
                StartDatePicker.Visible = True
                EndDatePicker.Visible = True
                GetShowDetailsCheck.Visible = False
                GetShowDetailsCheck.Checked = False
                UpdateDateRange(GetShowDetailsCheck, New EventArgs())
                FieldLabel.Visible = True
                TypeComboBox.Visible = True
                CriteriaLabel.Visible = True
                FieldComboBox.Visible = True
                HintLabel.Visible = True
            Case 7, 8
                PeriodLabel.Visible = True
                StartDatePicker.Visible = True
                EndDatePicker.Visible = True
                GetShowDetailsCheck.Visible = False
                GetShowDetailsCheck.Checked = False
                UpdateDateRange(GetShowDetailsCheck, New EventArgs())
                ' Cases 7 and 8 show only the period pickers, add no list entries, and switch to
                ' style 0 like case 3.
                FormStateHelpers.ApplyQueryStatusStyle(Me, CType(0, NORRARA.Visual.SituacaoConsultas))
            Case 9
                GetResultsList.Items.Add(StringResources.GetCachedString(1277033877), StringResources.GetCachedString(1277034260), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1276910658), StringResources.GetCachedString(1277033658), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1277033764), StringResources.GetCachedString(1277033686), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1276909940), StringResources.GetCachedString(1276825645), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1276909906), StringResources.GetCachedString(1277031003), String.Empty)
                GetResultsList.Items.Add(StringResources.GetCachedString(1277033788), StringResources.GetCachedString(1277033549), String.Empty)
                ' Case 9 alone replaces the period caption and gives both pickers the same custom
                ' format string.
                PeriodLabel.Text = StringResources.GetCachedString(1277033316)
                PeriodLabel.Visible = True
                StartDatePicker.Visible = True
                EndDatePicker.Visible = True
                StartDatePicker.Format = DateTimePickerFormat.Custom
                StartDatePicker.CustomFormat = StringResources.GetCachedString(1277007637)
                EndDatePicker.Format = DateTimePickerFormat.Custom
                EndDatePicker.CustomFormat = StringResources.GetCachedString(1277007637)
                GetShowDetailsCheck.Visible = False
                GetShowDetailsCheck.Checked = False
                UpdateDateRange(GetShowDetailsCheck, New EventArgs())
                FieldLabel.Visible = True
                TypeComboBox.Visible = True
                CriteriaLabel.Visible = True
                FieldComboBox.Visible = True
                HintLabel.Visible = True
        End Select
        ' All entries are checked only after the case has added them, and the resize covers
        ' whatever columns were added. In cases 3, 7 and 8 the list is empty at this point.
        GetResultsList.CheckAll(True)
        GetResultsList.AutoResize(-1)
        ' UpdateOptionalFields runs last, so it sees the final visibility and check states set
        ' above.
        UpdateOptionalFields()
    End Sub

    Private Sub OnDateRangeUnchecked(sender As Object, e As EventArgs)
        ' Forwards to PrintReport with False.
        PrintReport(False)
    End Sub

    Private Sub OnDateRangeChecked(sender As Object, e As EventArgs)
        ' Forwards to PrintReport with True.
        PrintReport(True)
    End Sub
End Class
