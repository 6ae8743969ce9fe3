' Loads one record into the form, found by the number in ValueTextBox and the key in
' SearchKeyTextBox, or resets every field to new-entry defaults when the main query returns no
' row. Form input and recalculation are switched off first and switched back on only at the end.
' In between, the found branch copies record fields into controls and into the _totals, _calcScope
' and _documentSettings structures, and reads a second recordset for numbered fields 13 and up.
' Both branches then rebuild PendingItems, reload the GridColumns grid with its per-row
' descriptions, recompute totals and set edit rights on the owner field. Nothing runs while
' SuppressRefresh is set.
Partial Public NotInheritable Class SearchForm4
    Inherits System.Windows.Forms.Form

    Public Sub LoadRecord()
        Dim i As Integer
        Dim c As String
        ' Holds the main record first, is released, and is then reused for the pending-items query
        ' further down.
        Dim rs As NORRARA.Dados.Recordset = Nothing
        ' Holds the second recordset, which supplies numbered fields 13 to 36 and grid rows 12
        ' onward. It is read only in the found branch.
        Dim rist As NORRARA.Dados.Recordset
        ' Caches IsFeatureEnabled once so the grid loop does not call it for every row.
        Dim cct As Boolean
        Dim b As Short
        Dim myKey As String = ""
        Dim newv As Boolean
        Dim db As NORRARA.Dados.BaseDadosX

        ' While SuppressRefresh is set the method does nothing, so a caller can change the key
        ' boxes without triggering a reload.
        If Not SuppressRefresh Then
            ' A blank entry only switches the entry state and returns. No field is loaded or
            ' cleared, and the form is never disabled on this path.
            If Me.BlankEntryCheck.Checked Then
                Me.ApplyEntryState(True)
                Exit Sub
            End If

            ' Recalculation and user input stay off while controls are filled, because many of the
            ' assignments below can raise change handlers. Both are switched back on at the end of
            ' the method, or in the early exit for a different owner.
            Me._recalcEnabled = False
            Me.Enabled = False
            Me.StatusFlag.Disabled = True
            If Me.PendingItems IsNot Nothing Then
                Me.PendingItems = Nothing
            End If

            ' PendingItems starts empty on every load, so after this method it holds only the
            ' entries added for the current key.
            Me.PendingItems = New List(Of String)

            ' Val turns non-numeric text into 0, and Replace doubles single quotes so the key fits
            ' inside a quoted SQL literal. A row count above zero means the record exists and rs
            ' is positioned on it.
            If AppSession.GetDatabase().TBExecutaSql(
                    StringResources.GetCachedString(1277131196) & Val(Me.ValueTextBox.Text) &
                    StringResources.GetCachedString(1277131255) & Replace(Me.SearchKeyTextBox.Text, "'", "''") &
                    StringResources.GetCachedString(1276645316), rs, , True, String.Empty, False) > 0 Then
                ' The owner check applies only to users with full access. If the record's stored
                ' user id differs from the current user, the user is informed and ValueTextBox
                ' gets a new code, then the method returns before any field is loaded.
                If AccessControl.HasFullAccess() Then
                    If AppSession.Session.Logger.CurrentUserId() <> Val(rs.Value(StringResources.GetCachedString(1276682506))) Then
                        ' The normal re-enable at the end is skipped on this path, so the form and
                        ' recalculation are switched back on here.
                        Me.Enabled = True
                        Me._recalcEnabled = True
                        AccessControl.ShowInfo(StringResources.GetCachedString(1277131208))
                        Me.ValueTextBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276647699),
                            StringResources.GetCachedString(1276870961) & Replace(Me.SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False, True, False, String.Empty)
                        Exit Sub
                    End If
                End If
                ' FormMode is kept on the form and is read again later, when the origin text is
                ' chosen and, on a later load, by the empty branch.
                Me._entryRank = Val(rs.Value(StringResources.GetCachedString(1277121416)))
                Me.FormMode = Val(rs.Value(StringResources.GetCachedString(1277111819)))
                Me.ApplyEntryState(False)
                Me.VisualCheckBox2.Checked = False
                Me.VisualCheckBox2.Enabled = True
                ' SeriesCombo stays disabled while its stored series is selected and is re-enabled
                ' once selection is done.
                Me.SeriesCombo.Enabled = False
                Me.SeriesCombo.Enabled = False
                ' A non-zero stored series is matched against each item's ItemData. For example, a
                ' stored 7 with items whose data is 5, 7 and 9 selects index 1. If nothing
                ' matches, SelectedIndex keeps its previous value. A zero series falls back to a
                ' lookup on another field.
                If Val(rs.Value(StringResources.GetCachedString(1276684334))) <> 0 Then
                    For i = 0 To Me.SeriesCombo.Items.Count - 1
                        If Val(NORRARA.Visual.Forms.ItemData(Me.SeriesCombo, i)) = Val(rs.Value(StringResources.GetCachedString(1276684334))) Then
                            Me.SeriesCombo.SelectedIndex = i
                            Exit For
                        End If
                    Next
                Else
                    Me.SeriesCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.SeriesCombo, CStr(Val(rs.Value(StringResources.GetCachedString(1277120663)))), True, True, -1)
                End If

                Me.SeriesCombo.Enabled = True
                ' SeriesCheck is disabled while its value is set, and its final Enabled state
                ' comes from the accounting setting, not from the record.
                Me.SeriesCheck.Enabled = False
                Me.SeriesCheck.Checked = Val(rs.Value(StringResources.GetCachedString(1277120643))) <> 0
                Me.SeriesCheck.Enabled = AccountingRules.IsSettingThreeEnabled()

                Me.NotesTextBox.Text = rs.Value(StringResources.GetCachedString(1276685264))
                Me.KindTextBox.Text = rs.Value(StringResources.GetCachedString(1276853852))

                ' The box is checked only for an exact stored value of 1.
                Me.CheckBoxActive.Checked = rs.ValueInteger(StringResources.GetCachedString(1277131026)) = 1

                ' The same field decides the text shown in EmailTextBox and, when it equals 1,
                ' forces CheckBoxDetails off. Otherwise CheckBoxDetails is checked only when a
                ' second field equals 9.
                Me.EmailTextBox.Text = If(Val(rs.Value(StringResources.GetCachedString(1276682126))) = 1, StringResources.GetCachedString(1276974306), StringResources.GetCachedString(1277131108))
                If rs.ValueInteger(StringResources.GetCachedString(1276682126)) = 1 Then
                    Me.CheckBoxDetails.Checked = False
                Else
                    Me.CheckBoxDetails.Checked = rs.ValueInteger(StringResources.GetCachedString(1277124582)) = 9
                End If

                Me.ActiveCheckBox.Checked = Val(rs.Value(StringResources.GetCachedString(1277131117))) <> 0

                Me.RegisterTextBox.Text = rs.Value(StringResources.GetCachedString(1277120619))
                ' Three record fields are packed into the Tag as concatenated GravarTag fragments.
                ' This keeps them with the control without showing them in its text.
                Me.RegisterTextBox.Tag = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276647885), rs.Value(StringResources.GetCachedString(1277120634)), False) &
                    NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276647699), rs.Value(StringResources.GetCachedString(1277120585)), False) &
                    NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276648922), rs.Value(StringResources.GetCachedString(1277120931)), False)
                Me.DocumentTextBox.Text = rs.Value(StringResources.GetCachedString(1276647899))
                Me.ObservationTextBox.Text = rs.Value(StringResources.GetCachedString(1276647716))

                Me.ExactMatchBox.Checked = Val(rs.Value(StringResources.GetCachedString(1277121861))) = 1

                Me.FieldTextBox1.Text = rs.Value(StringResources.GetCachedString(1276647729))
                Me.FieldTextBox2.Text = rs.Value(StringResources.GetCachedString(1276647743))
                Me.KeyTextBox.Text = rs.Value(StringResources.GetCachedString(1276679439))
                Me.RowLimitBox.Text = rs.Value(StringResources.GetCachedString(1277120958))
                Me.AddressTextBox.Text = rs.Value(StringResources.GetCachedString(1277131077))
                Me.CityTextBox.Text = rs.Value(StringResources.GetCachedString(1276679450))
                Me.NameTextBox.Text = rs.Value(StringResources.GetCachedString(1276838542))
                Me.FieldTextBox3.Text = rs.Value(StringResources.GetCachedString(1276679521))
                ' The country code is normalised by ProcessaSiglaPais and kept in the Tag. The
                ' visible text is the country name looked up from that Tag, so both must be set in
                ' this order.
                Me.PhoneTextBox.Tag = NORRARA.Enderecos.ProcessaSiglaPais(rs.Value(StringResources.GetCachedString(1276647684)))
                Me.PhoneTextBox.Text = AppSession.Session.FieldValues.GetCountryList().GetName(Me.PhoneTextBox.Tag)
                Me.SearchTextBox.Text = rs.Value(StringResources.GetCachedString(1276698553))
                ' SaveRecord is called as if it were an event raised by SearchTextBox, after its
                ' text is set, so the handler sees the loaded value.
                Me.SaveRecord(Me.SearchTextBox, New System.EventArgs)

                ' The footer controls are shown only when the stored flag equals 1. When they are
                ' hidden, their check and text are also cleared, so nothing stays from a previous
                ' record.
                Me.FooterCheck.Checked = Val(rs.Value(StringResources.GetCachedString(1277122781))) = 1
                If Val(rs.Value(StringResources.GetCachedString(1277122781))) = 1 Then
                    Me.FooterCheck.Visible = True
                    Me.FooterLabel.Visible = True
                    Me.CheckBoxExact.Visible = True
                    Me.CheckBoxExact.Checked = Val(rs.Value(StringResources.GetCachedString(1277122577))) = 1
                    Me.ReadOnlyTextBox.Visible = True
                    Me.ReadOnlyTextBox.Text = ReportHelper.FormatTwoDecimalsMasked(CStr(rs.ValueDouble(StringResources.GetCachedString(1277122613), 9)), String.Empty)
                Else
                    Me.FooterCheck.Visible = False
                    Me.FooterLabel.Visible = False
                    Me.CheckBoxExact.Visible = False
                    Me.CheckBoxExact.Checked = False
                    Me.ReadOnlyTextBox.Visible = False
                    Me.ReadOnlyTextBox.Text = String.Empty
                End If

                Me.ShowHiddenBox.Checked = Val(rs.Value(StringResources.GetCachedString(1277124535))) = 1
                Me.SelectAllBox.Checked = Val(rs.Value(StringResources.GetCachedString(1277124484))) = 1

                Me.FieldTextBox4.Text = rs.Value(StringResources.GetCachedString(1276712464))
                Me.AmountTextBox.Text = rs.Value(StringResources.GetCachedString(1276979125))

                ' Kept only in a field, with no control showing it.
                Me._bypassPricing = Val(rs.Value(StringResources.GetCachedString(1277086689))) = 1

                Me.VisualTextBox1.Text = rs.Value(StringResources.GetCachedString(1276685597))
                Me.StandardTextBox7.Text = rs.Value(StringResources.GetCachedString(1277120961))
                Me.FieldTextBox5.Text = If(Val(rs.Value(StringResources.GetCachedString(1277120924))) = 1, StringResources.GetCachedString(1276974306), StringResources.GetCachedString(1277131108))
                Me.StandardTextBox1.Text = rs.Value(StringResources.GetCachedString(1277120796))
                Me.FieldTextBox6.Text = rs.Value(StringResources.GetCachedString(1277120886))
                Me.StandardTextBox4.Text = rs.Value(StringResources.GetCachedString(1277120842))
                ' Unlike PhoneTextBox, this country code goes into the Tag without normalisation
                ' before the name is looked up.
                Me.StandardTextBox3.Tag = rs.Value(StringResources.GetCachedString(1277120858))
                Me.StandardTextBox3.Text = AppSession.Session.FieldValues.GetCountryList().GetName(Me.StandardTextBox3.Tag)
                Me.FieldTextBox7.Text = rs.Value(StringResources.GetCachedString(1277121011))
                Me.FieldTextBox8.Text = rs.Value(StringResources.GetCachedString(1277120782))
                Me.FieldTextBox9.Text = rs.Value(StringResources.GetCachedString(1277124264))
                Me.TextBoxCode.Text = rs.Value(StringResources.GetCachedString(1276694838))

                ' Stored codes 8 and 9 are looked up directly. A code of zero or less with a
                ' positive value in the field later shown in VisualTextBox2 forces index 2. For
                ' example, code 0 with 150 selects index 2. Any other code uses the same lookup as
                ' the first branch.
                If Val(rs.Value(StringResources.GetCachedString(1277121460))) = 9 Or Val(rs.Value(StringResources.GetCachedString(1277121460))) = 8 Then
                    Me.FreightTypeCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.FreightTypeCombo, CStr(Val(rs.Value(StringResources.GetCachedString(1277121460)))), True, True, -1)
                ElseIf Val(rs.Value(StringResources.GetCachedString(1277121460))) <= 0 And Val(rs.Value(StringResources.GetCachedString(1277121150))) > 0 Then
                    Me.FreightTypeCombo.SelectedIndex = 2
                Else
                    Me.FreightTypeCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.FreightTypeCombo, CStr(Val(rs.Value(StringResources.GetCachedString(1277121460)))), True, True, -1)
                End If

                ' The layout handler runs after the freight type is chosen, so controls that
                ' depend on it match the selection before their values are filled.
                Me.UpdateLayoutForCount(Me.FreightTypeCombo, New System.EventArgs)

                Me.VisualTextBox2.Text = rs.Value(StringResources.GetCachedString(1277121150))
                Me.VisualTextBox7.Text = rs.Value(StringResources.GetCachedString(1277121443))
                Me.DeliveryDatePicker.Value = rs.ValueDate(StringResources.GetCachedString(1277121102))
                Me.CategoryCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.CategoryCombo, CStr(Val(rs.Value(StringResources.GetCachedString(1277121845)))), True, True, -1)

                Me.ComboPeriod.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.ComboPeriod, CStr(Val(rs.Value(StringResources.GetCachedString(1277120983)))), True, True, -1)

                Me.StandardTextBox6.Text = rs.Value(StringResources.GetCachedString(1277120814))
                Me.StandardTextBox5.Text = rs.Value(StringResources.GetCachedString(1277131095))

                Me.VisualTextBox6.Text = rs.Value(StringResources.GetCachedString(1277124286))

                Me.FieldTextBox10.Text = rs.Value(StringResources.GetCachedString(1277124233))
                Me.FieldTextBox11.Text = rs.Value(StringResources.GetCachedString(1277124248))
                ' Numeros.valor yields a number, which the assignment turns back into text.
                Me.VisualTextBox4.Text = NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1277124291)))
                Me.VisualTextBox5.Text = NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1277124307)))

                Me.FieldTextBox19.Text = rs.Value(StringResources.GetCachedString(1277124129))

                Me.ActiveOnlyBox.Checked = Val(rs.Value(StringResources.GetCachedString(1277124605))) = 1

                Me.PanelToggleCheck.Checked = Val(rs.Value(StringResources.GetCachedString(1277120557))) <> 0
                ' ToggleTabPanel is called directly because the handler must run after the check
                ' state is set.
                Me.ToggleTabPanel(Me.PanelToggleCheck, New System.EventArgs)

                Me.FieldTextBox12.Text = rs.Value(StringResources.GetCachedString(1276867844))
                Me.DatePicker.Value = rs.ValueDate(StringResources.GetCachedString(1276822729))
                Me.FilterTextBox.Text = rs.Value(StringResources.GetCachedString(1277121806))
                Me.OptionCheck1.Checked = Val(rs.Value(StringResources.GetCachedString(1277121823))) > 0
                ' An exact string match selects RadioToday; any other stored value selects
                ' RadioPeriod.
                If rs.ValueStr(StringResources.GetCachedString(1277121904)) = StringResources.GetCachedString(1277098563) Then
                    Me.RadioToday.Checked = True
                Else
                    Me.RadioPeriod.Checked = True
                End If
                ' The form treats 1/1/1753 as its empty date. A stored date on or before it leaves
                ' DateEnabledCheck off, and the picker still receives the stored value.
                Me.DateEnabledCheck.Checked = rs.ValueDate(StringResources.GetCachedString(1277120515)) > #1/1/1753#
                Me.DateTimePicker1.Value = rs.ValueDate(StringResources.GetCachedString(1277120515))
                ' When the So_Numeros result of the stored time has a numeric value above zero,
                ' the stored text is used. Otherwise the picker gets the default time string.
                If Val(NORRARA.Formatacao.So_Numeros(rs.Value(StringResources.GetCachedString(1277120535)), False)) > 0 Then
                    Me.DatePicker1.SetTime(If(Trim(rs.Value(StringResources.GetCachedString(1277120535))) = "", StringResources.GetCachedString(1276940329), rs.Value(StringResources.GetCachedString(1277120535))))
                Else
                    Me.DatePicker1.SetTime(StringResources.GetCachedString(1276940329))
                End If
                Me.NameTextBox2.Text = rs.Value(StringResources.GetCachedString(1276644303))

                Me.FieldTextBox13.Text = rs.Value(StringResources.GetCachedString(1277100764))

                Me.CodeTextBox.Text = rs.Value(StringResources.GetCachedString(1276979151))
                Me.VisualTextBox20.Text = ReportHelper.FormatTwoDecimals(rs.Value(StringResources.GetCachedString(1277124178)), String.Empty)
                Me.VisualTextBox22.Text = ReportHelper.FormatTwoDecimals(rs.Value(StringResources.GetCachedString(1277124150)), String.Empty)
                Me.VisualTextBox15.Text = ReportHelper.FormatTwoDecimals(rs.Value(StringResources.GetCachedString(1277124201)), String.Empty)
                Me.VisualTextBox12.Text = ReportHelper.FormatTwoDecimals(rs.Value(StringResources.GetCachedString(1276852194)), String.Empty)
                Me.VisualTextBox13.Text = ReportHelper.FormatTwoDecimals(rs.Value(StringResources.GetCachedString(1276852153)), String.Empty)
                Me.FieldTextBox14.Text = ReportHelper.FormatTwoDecimals(rs.Value(StringResources.GetCachedString(1277124216)), String.Empty)
                Me.VisualTextBox16.Text = ReportHelper.FormatTwoDecimals(rs.Value(StringResources.GetCachedString(1276979173)), String.Empty)
                Me.VisualTextBox17.Text = ReportHelper.FormatTwoDecimals(rs.Value(StringResources.GetCachedString(1277124106)), String.Empty)
                Me.VisualTextBox18.Text = ReportHelper.FormatTwoDecimals(rs.Value(StringResources.GetCachedString(1277086546)), String.Empty)
                Me.VisualTextBox19.Text = ReportHelper.FormatTwoDecimals(rs.Value(StringResources.GetCachedString(1277124122)), String.Empty)
                ' This is the one field formatted with four masked decimals; its neighbours use
                ' two decimals.
                Me.VisualTextBox24.Text = ReportHelper.FormatFourDecimalsMasked(rs.Value(StringResources.GetCachedString(1277121301)), String.Empty)
                Me.VisualTextBox23.Text = ReportHelper.FormatTwoDecimals(rs.Value(StringResources.GetCachedString(1277121391)), String.Empty)

                Me.SortCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.SortCombo, CStr(Val(rs.Value(StringResources.GetCachedString(1277124328)))), True, True, -1)
                ' The grid refresh handler runs after the sort choice is set, so the grid reflects
                ' the loaded order.
                Me.OnGridRefresh(Me.SortCombo, New System.EventArgs)

                ' This is the same user id field compared at the top; at the end it decides
                ' whether VisualTextBox3 can be edited.
                Me.VisualTextBox3.Text = rs.Value(StringResources.GetCachedString(1276682506))
                Me.FieldTextBox15.Text = rs.Value(StringResources.GetCachedString(1277124513))
                Me.TextBoxCityCode.Text = rs.ValueStr(StringResources.GetCachedString(1277122996))

                Me.PageSizeCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.PageSizeCombo, CStr(Val(rs.Value(StringResources.GetCachedString(1276978989)))), True, True, -1)

                Me.QuickSearchTextBox.Text = If(Val(rs.Value(StringResources.GetCachedString(1276966801))) = 1, StringResources.GetCachedString(1276989742), StringResources.GetCachedString(1277092327))

                Me.VisualTextBox11.Text = ReportHelper.FormatTwoDecimalsMasked(rs.Value(StringResources.GetCachedString(1277120765)), String.Empty)
                Me.VisualTextBox10.Text = ReportHelper.FormatTwoDecimals(rs.Value(StringResources.GetCachedString(1277120716)), String.Empty)
                Me.FieldTextBox16.Text = ReportHelper.FormatTwoDecimals(rs.Value(StringResources.GetCachedString(1277120734)), String.Empty)

                ' Exactly one of VisualTextBox8, FooterTextBox and VisualTextBox9 gets a value,
                ' and the other two are blanked. Non-blank text selects mode A with that text.
                ' Otherwise a positive amount selects mode B. Otherwise mode A is used with a
                ' four-decimal value, or blank when that value is zero.
                If Trim(rs.Value(StringResources.GetCachedString(1277121350))) <> "" Then
                    Me.ModeRadioA.Checked = True
                    Me.VisualTextBox9.Text = ""
                    Me.FooterTextBox.Text = ""
                    Me.VisualTextBox8.Text = rs.Value(StringResources.GetCachedString(1277121350))
                Else
                    If rs.ValueDouble(StringResources.GetCachedString(1277120682), 9) > 0 Then
                        Me.ModeRadioB.Checked = True
                        Me.VisualTextBox8.Text = ""
                        Me.VisualTextBox9.Text = ""
                        Me.FooterTextBox.Text = ReportHelper.FormatTwoDecimals(CStr(rs.ValueDouble(StringResources.GetCachedString(1277120682), 9)), String.Empty)
                    Else
                        Me.ModeRadioA.Checked = True
                        Me.VisualTextBox8.Text = ""
                        If rs.ValueDouble(StringResources.GetCachedString(1277121366), 9) = 0 Then
                            Me.VisualTextBox9.Text = ""
                        Else
                            Me.VisualTextBox9.Text = ReportHelper.FormatFourDecimals(CStr(rs.ValueDouble(StringResources.GetCachedString(1277121366), 9)), String.Empty)
                        End If
                    End If
                End If

                Me.FieldTextBox17.Text = ReportHelper.FormatTwoDecimals(CStr(rs.ValueDouble(StringResources.GetCachedString(1277122764), 9)), String.Empty)

                rist = Nothing
                ' The second query uses the same key and number in the other order. Its row count
                ' is not checked before rist is read below.
                AppSession.GetDatabase().TBExecutaSql(
                    StringResources.GetCachedString(1277134500) & Replace(Me.SearchKeyTextBox.Text, "'", "''") &
                    StringResources.GetCachedString(1277079195) & Val(Me.ValueTextBox.Text), rist, , True, String.Empty, False)

                Me.PageSizeTextBox.Text = ""
                Dim qq As Double = 0

                ' Sums the 36 numbered fields: 1 to 12 from rs and 13 to 36 from rist. For
                ' example, twelve values of 10 in rs and zeros in rist give 120, shown with two
                ' decimals.
                For i = 1 To 36
                    If i > 12 Then
                        qq = qq + NORRARA.Numeros.valor(rist.Value(StringResources.GetCachedString(1276729062) & i))
                    Else
                        qq = qq + NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1276729062) & i))
                    End If
                Next
                Me.PageSizeTextBox.Text = ReportHelper.FormatTwoDecimals(CStr(qq), String.Empty)

                ' Redraw is suspended while every row is written and turned back on after the
                ' loop.
                Me.ResultGrid.AutoRedraw = False

                cct = IsFeatureEnabled()
                ' Row i reads field number i + 1. Rows 0 to 11 come from rs and rows 12 onward
                ' from rist, matching the split in the sum above.
                For i = 0 To Me.ResultGrid.Rows - 1
                    c = i + 1
                    If i > 11 Then
                        Me.ResultGrid.SetValue(i, 0, rist.ValueDate(StringResources.GetCachedString(1276728960) & c))
                        Me.ResultGrid.SetValue(i, 3, ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.valor(rist.Value(StringResources.GetCachedString(1276729062) & c))), String.Empty))
                    Else
                        Me.ResultGrid.SetValue(i, 0, rs.ValueDate(StringResources.GetCachedString(1276728960) & c))
                        Me.ResultGrid.SetValue(i, 3, ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1276729062) & c))), String.Empty))
                    End If
                    ' Only the row whose index equals the stored number minus one is ticked in
                    ' column 5. A stored 3 ticks row 2, while a stored 0 or less ticks none.
                    If i = Val(rs.Value(StringResources.GetCachedString(1277120743))) - 1 Then
                        Me.ResultGrid.CellChecked(i, 5) = True
                    Else
                        Me.ResultGrid.CellChecked(i, 5) = False
                    End If
                    ' Column 6 is a separate database lookup per row, keyed by the search key and
                    ' the value in column 4. Each row therefore costs one query.
                    Me.ResultGrid.SetValue(i, 6, ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276878762), StringResources.GetCachedString(1277134561),
                        StringResources.GetCachedString(1276870961) & Replace(Me.SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276870915) & NORRARA.Numeros.ValExStr(Me.ResultGrid.TextMatrix(i, 4), True), False))), String.Empty))
                    ' Column 7 shows a two-decimal value only when the feature is enabled;
                    ' otherwise it is emptied so no old value stays.
                    If cct Then
                        If i > 11 Then
                            Me.ResultGrid.SetValue(i, 7,
                                NORRARA.Formatacao.F_Pontos(NORRARA.Numeros.valor(rist.Value(StringResources.GetCachedString(1276729033) & c)), 2))
                        Else
                            Me.ResultGrid.SetValue(i, 7,
                                NORRARA.Formatacao.F_Pontos(NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1276729033) & c)), 2))
                        End If
                    Else
                        Me.ResultGrid.SetValue(i, 7, String.Empty)
                    End If
                Next

                Me.ResultGrid.AutoRedraw = True

                Me.VisualCheckBox1.Checked = Val(rs.Value(StringResources.GetCachedString(1277109109))) <> 0
                Me.IncludeInactiveBox.Checked = Val(rs.Value(StringResources.GetCachedString(1277109020))) <> 0

                ' The tooltip is cleared first because only the first two origin cases below set a
                ' new one.
                HelpTips.SetToolTip(Me.OriginTextBox, String.Empty)

                ' Codes 2 to 7 and 9 each select a suffix string. Any other code leaves myKey
                ' empty, and then no prefix is added and nothing is appended to the origin text.
                b = Val(rs.Value(StringResources.GetCachedString(1277112146)))
                myKey = String.Empty

                Select Case b
                    Case 2
                        myKey = StringResources.GetCachedString(1277122487)
                    Case 3
                        myKey = StringResources.GetCachedString(1277122435)
                    Case 4
                        myKey = StringResources.GetCachedString(1277122446)
                    Case 5
                        myKey = StringResources.GetCachedString(1277122462)
                    Case 6
                        myKey = StringResources.GetCachedString(1277122375)
                    Case 7
                        myKey = StringResources.GetCachedString(1277122384)
                    Case 9
                        myKey = StringResources.GetCachedString(1277121762)
                End Select
                ' The prefix is added only to a non-empty suffix, so an unmapped code changes the
                ' origin text not at all.
                If myKey <> String.Empty Then
                    myKey = StringResources.GetCachedString(1276644595) & myKey
                End If

                ' Stored values 2 and 1 each get their own text and a tooltip built from a second
                ' trimmed field. With neither, a positive FormMode and a blank third field choose
                ' between two texts by a fourth field. Everything else gets the default text.
                If Val(rs.Value(StringResources.GetCachedString(1277111908))) = 2 Then
                    Me.OriginTextBox.Text = StringResources.GetCachedString(1277111844)
                    HelpTips.SetToolTip(Me.OriginTextBox, StringResources.GetCachedString(1277134587) & Trim(rs.Value(StringResources.GetCachedString(1277134539))))
                ElseIf Val(rs.Value(StringResources.GetCachedString(1277111908))) = 1 Then
                    Me.OriginTextBox.Text = StringResources.GetCachedString(1277112020)
                    HelpTips.SetToolTip(Me.OriginTextBox, StringResources.GetCachedString(1277134587) & Trim(rs.Value(StringResources.GetCachedString(1277134539))))
                ElseIf Me.FormMode > 0 And Trim(rs.Value(StringResources.GetCachedString(1277111829))) = "" Then
                    If Val(rs.Value(StringResources.GetCachedString(1277111255))) > 0 Then
                        Me.OriginTextBox.Text = StringResources.GetCachedString(1277134368)
                    Else
                        Me.OriginTextBox.Text = StringResources.GetCachedString(1277134390)
                    End If
                Else
                    Me.OriginTextBox.Text = StringResources.GetCachedString(1277032783)
                End If
                ' The suffix from the code lookup above is appended after the origin text is
                ' chosen.
                Me.OriginTextBox.Text = Me.OriginTextBox.Text & myKey

                Me.DescriptionBox.Text = ReportHelper.FormatTwoDecimals(CStr(rs.ValueDouble(StringResources.GetCachedString(1277121432), 9)), String.Empty)

                Me.CompactSearchBox.Text = ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1277123671)))), String.Empty)

                ' These amounts are kept only in _totals and are not shown on the form; the empty
                ' branch sets each of them to zero.
                _totals.Amount1 = NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1277124022)))
                _totals.Amount2 = NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1277123993)))

                Me.CodeFilterBox.Text = ReportHelper.FormatTwoDecimals(CStr(rs.ValueDouble(StringResources.GetCachedString(1277121515), 9)), String.Empty)

                Me.FieldTextBox18.Text = ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1277124001)))), String.Empty)

                _totals.Amount3 = NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1277123972)))
                _totals.Amount4 = NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1277124078)))
                _totals.Amount5 = NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1277124060)))
                _totals.Amount6 = NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1277124034)))
                _totals.Amount7 = NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1277123324)))
                _totals.Amount8 = NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1277123110)))
                _totals.Amount9 = NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1277123884)))
                _totals.Amount10 = NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1277124045)))
                _totals.Amount11 = NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1277123283)))
                _totals.Amount12 = NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1277123124)))
                _totals.Amount13 = NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1277121529)))
                _totals.Amount14 = NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1277121488)))
                _totals.Amount15 = NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1277121326)))
                _totals.Amount16 = NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1277121286)))
                _totals.Amount17 = NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1277122685)))
                _totals.Amount18 = NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1277122675)))
                _totals.Amount19 = NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1277122636)))

                ' Codes and categories are stored trimmed and upper-cased, so later comparisons do
                ' not depend on how they were typed.
                _calcScope.IsActive = Val(rs.Value(StringResources.GetCachedString(1277123919))) = 1
                _calcScope.Code = UCase(Trim(rs.Value(StringResources.GetCachedString(1277123900))))
                _calcScope.StartDate = rs.ValueDate(StringResources.GetCachedString(1277123855))
                _calcScope.EndDate = rs.ValueDate(StringResources.GetCachedString(1277123864))
                _calcScope.Reference = Trim(rs.Value(StringResources.GetCachedString(1277123945)))
                _calcScope.Category = UCase(Trim(rs.Value(StringResources.GetCachedString(1277123964))))
                _calcScope.Amount = NORRARA.Numeros.valor(rs.Value(StringResources.GetCachedString(1277123234)))
                ' CType to an enum does not check range, so a stored number outside TransportMode
                ' is kept as is without error. The same applies to ImportType and GiftStatus
                ' below.
                _calcScope.Transport = CType(Val(rs.Value(StringResources.GetCachedString(1277123244))), FiscalTextWriter.TransportMode)
                _calcScope.Rate = rs.ValueDouble(StringResources.GetCachedString(1277123210), 9)
                _calcScope.Import = CType(Val(rs.Value(StringResources.GetCachedString(1277123297))), FiscalTextWriter.ImportType)

                _documentSettings.FirstFlag = Val(rs.Value(StringResources.GetCachedString(1277123082))) = 1
                _documentSettings.SecondFlag = Val(rs.Value(StringResources.GetCachedString(1277123100))) = 1
                _documentSettings.FirstDate = rs.ValueDate(StringResources.GetCachedString(1277123194))
                _documentSettings.FirstNote = rs.Value(StringResources.GetCachedString(1277123151))
                _documentSettings.Gift = CType(Val(rs.Value(StringResources.GetCachedString(1277123503))), GiftStatus)
                _documentSettings.SecondDate = rs.ValueDate(StringResources.GetCachedString(1277123462))
                _documentSettings.SecondNote = rs.Value(StringResources.GetCachedString(1277123160))

                ' This field is read with ValueInteger, while the other combos here use Val on the
                ' raw value.
                Me.ComboStatus.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.ComboStatus, CStr(rs.ValueInteger(StringResources.GetCachedString(1277121962))), True, True, -1)

                Me.ComboGroup.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.ComboGroup, CStr(Val(rs.Value(StringResources.GetCachedString(1277121981)))), True, True, -1)

                Me.TextBoxAmount.Text = ReportHelper.FormatTwoDecimals(CStr(rs.ValueDouble(StringResources.GetCachedString(1277121938), 9)), String.Empty)

                Me.ComboSort.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.ComboSort, CStr(Val(rs.Value(StringResources.GetCachedString(1277122021)))), True, True, -1)

                Me.TextBoxTo.Text = ReportHelper.FormatTwoDecimals(CStr(rs.ValueDouble(StringResources.GetCachedString(1277122042), 9)), String.Empty)

                Me.ComboOrder.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.ComboOrder, CStr(Val(rs.Value(StringResources.GetCachedString(1277121997)))), True, True, -1)

                Me.TextBoxFrom.Text = ReportHelper.FormatTwoDecimals(CStr(rs.ValueDouble(StringResources.GetCachedString(1277121826), 9)), String.Empty)

                Me.TextBoxName.Text = ReportHelper.FormatTwoDecimalsMasked(CStr(rs.ValueDouble(StringResources.GetCachedString(1277134337), 9)), String.Empty)

                ' The loaded branch signals a different status flag from the empty branch at its
                ' end.
                Me.StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.nenhum)

            Else

                ' No row was found, so the form is prepared for a new entry. Several defaults come
                ' from session settings, not fixed values.
                Me.ApplyEntryState(True)
                Me.VisualCheckBox2.Checked = True
                ' The checkbox can be changed unless the stored setting equals 1.
                Me.VisualCheckBox2.Enabled = Val(AppSession.Session.FieldValues.ReadSetting(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1277134363))) <> 1
                Me.SeriesCombo.Enabled = False
                ' SeriesCombo is disabled while the default index 3 is selected, as in the loaded
                ' branch.
                Me.SeriesCombo.SelectedIndex = 3
                Me.SeriesCombo.Enabled = True
                Me.SeriesCheck.Enabled = False
                Me.SeriesCheck.Checked = True
                Me.SeriesCheck.Enabled = AccountingRules.IsSettingThreeEnabled()

                ' FormMode is not reset on this path, so this test reads the value left by the
                ' previous load.
                Me.CheckBoxActive.Checked = FormMode = 3

                Me.NotesTextBox.Text = ""
                Me.KindTextBox.Text = ""

                Me.EmailTextBox.Text = ""
                Me.CheckBoxDetails.Checked = False

                Me.ActiveCheckBox.Checked = False

                Me.RegisterTextBox.Text = ""
                Me.RegisterTextBox.Tag = ""
                Me.DocumentTextBox.Text = ""
                Me.ObservationTextBox.Text = ""

                ' The default comes from a session setting, where the loaded branch takes it from
                ' the record.
                Me.ExactMatchBox.Checked = Val(AppSession.Session.FieldValues.ReadSetting(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1277134403))) = 1

                Me.FieldTextBox1.Text = ""
                Me.FieldTextBox2.Text = ""
                Me.KeyTextBox.Text = ""
                Me.RowLimitBox.Text = ""
                Me.AddressTextBox.Text = ""
                Me.CityTextBox.Text = ""
                Me.NameTextBox.Text = ""
                Me.FieldTextBox3.Text = ""
                ' An empty Tag is passed to the country lookup so the name shown matches an empty
                ' code.
                Me.PhoneTextBox.Tag = ""
                Me.PhoneTextBox.Text = AppSession.Session.FieldValues.GetCountryList().GetName(Me.PhoneTextBox.Tag)
                Me.SearchTextBox.Text = ""
                Me.SaveRecord(Me.SearchTextBox, New System.EventArgs)

                Me.FooterCheck.Visible = False
                Me.FooterLabel.Visible = False
                Me.FooterCheck.Checked = False
                Me.CheckBoxExact.Visible = False
                Me.CheckBoxExact.Checked = False
                Me.ReadOnlyTextBox.Visible = False
                Me.ReadOnlyTextBox.Text = ""

                Me.ShowHiddenBox.Checked = False
                Me.SelectAllBox.Checked = False

                Me.FieldTextBox4.Text = ""
                Me.AmountTextBox.Text = ""

                Me._bypassPricing = False

                Me.VisualTextBox1.Text = ""
                Me.StandardTextBox7.Text = ""
                Me.FieldTextBox5.Text = ""
                Me.StandardTextBox1.Text = ""
                Me.FieldTextBox6.Text = ""
                Me.StandardTextBox4.Text = ""
                Me.StandardTextBox3.Tag = ""
                Me.StandardTextBox3.Text = AppSession.Session.FieldValues.GetCountryList().GetName(Me.StandardTextBox3.Tag)
                Me.FieldTextBox8.Text = ""
                Me.FieldTextBox9.Text = ""
                ' A new entry starts with the default code from AccountingRules, not blank.
                Me.TextBoxCode.Text = CStr(AccountingRules.GetDefaultCode())
                Me.FieldTextBox7.Text = ""

                Me.FreightTypeCombo.SelectedIndex = 0
                ' The layout handler runs after index 0 is selected, as in the loaded branch.
                Me.UpdateLayoutForCount(Me.FreightTypeCombo, New System.EventArgs)
                Me.VisualTextBox2.Text = ""
                Me.VisualTextBox7.Text = ""
                ' 1/1/1753 is the form's empty date, matching the test in the loaded branch.
                Me.DeliveryDatePicker.Value = #1/1/1753#
                Me.CategoryCombo.SelectedIndex = 0
                ' The default period is found by the count read from configuration.
                Me.ComboPeriod.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.ComboPeriod, CStr(AccountingRules.ReadConfigCount()), True, True, -1)
                Me.StandardTextBox6.Text = ""
                Me.StandardTextBox5.Text = ""

                Me.VisualTextBox6.Text = ""

                Me.FieldTextBox10.Text = ""
                Me.FieldTextBox11.Text = ""
                Me.VisualTextBox4.Text = ""
                Me.VisualTextBox5.Text = ""

                Me.FieldTextBox19.Text = ""
                Me.FilterTextBox.Text = ""
                Me.OptionCheck1.Checked = False
                Me.RadioPeriod.Checked = True
                Me.ActiveOnlyBox.Checked = False

                Me.PanelToggleCheck.Checked = False
                Me.ToggleTabPanel(Me.PanelToggleCheck, New System.EventArgs)
                Me.FieldTextBox12.Text = ""
                Me.PageSizeTextBox.Text = ""

                Me.DatePicker.Value = Today

                ' When the setting equals 1, the new entry gets today's date and the current time.
                ' For example, with the time written as HH:mm:ss, 14:35:07 gives "14:35".
                ' Otherwise the date is emptied and the default time string is used.
                If Val(AppSession.Session.FieldValues.ReadSetting(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1277134431))) = 1 Then
                    Me.DateEnabledCheck.Checked = True
                    Me.DateTimePicker1.Value = Today
                    Me.DatePicker1.SetTime(Strings.Left(CStr(TimeOfDay), 5))
                Else
                    Me.DateEnabledCheck.Checked = False
                    Me.DateTimePicker1.Value = #1/1/1753#
                    Me.DatePicker1.SetTime(StringResources.GetCachedString(1276940329))
                End If

                Me.NameTextBox2.Text = ""

                Me.FieldTextBox13.Text = ""

                Me.CodeTextBox.Text = ""
                Me.VisualTextBox20.Text = ""
                Me.VisualTextBox22.Text = ""
                Me.VisualTextBox15.Text = ""
                Me.VisualTextBox12.Text = ""
                Me.VisualTextBox13.Text = ""
                Me.FieldTextBox14.Text = ""
                Me.VisualTextBox16.Text = ""
                Me.VisualTextBox17.Text = ""
                Me.VisualTextBox18.Text = ""
                Me.VisualTextBox19.Text = ""

                Me.SortCombo.SelectedIndex = 0
                Me.OnGridRefresh(Me.SortCombo, New System.EventArgs)

                ' This field starts from a stored setting formatted with two masked decimals.
                Me.VisualTextBox11.Text = ReportHelper.FormatTwoDecimalsMasked(AppSession.Session.FieldValues.ReadSetting(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990809)), String.Empty)
                Me.VisualTextBox10.Text = ""

                ' A default four-decimal value is shown only when the setting is non-zero, the
                ' fiscal feature is enabled and the sub-mode is not.
                If Val(AppSession.Session.FieldValues.ReadSetting(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276989608))) <> 0 AndAlso FiscalItemRules.IsFeatureEnabled() AndAlso Not FiscalItemRules.IsSubModeEnabled() Then
                    Me.VisualTextBox24.Text = ReportHelper.FormatFourDecimalsMasked(CStr(NORRARA.Numeros.ValEx(AppSession.Session.FieldValues.ReadSetting(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276989575)))), String.Empty)
                Else
                    Me.VisualTextBox24.Text = ""
                End If

                Me.VisualTextBox23.Text = ""
                Me.FieldTextBox16.Text = ""
                Me.VisualTextBox9.Text = ""
                Me.FooterTextBox.Text = ""
                Me.VisualTextBox8.Text = ""
                Me.FieldTextBox17.Text = ""

                Me.VisualTextBox3.Text = ""
                Me.FieldTextBox15.Text = ""
                Me.TextBoxCityCode.Text = ""

                Me.VisualCheckBox1.Checked = False
                Me.IncludeInactiveBox.Checked = Val(AppSession.Session.FieldValues.ReadSetting(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1277134729))) = 1

                Me.QuickSearchTextBox.Text = ""

                ' The default origin text for a new entry, with no suffix and no tooltip.
                Me.OriginTextBox.Text = StringResources.GetCachedString(1277134828)
                HelpTips.SetToolTip(Me.OriginTextBox, String.Empty)

                Me.DescriptionBox.Text = ""
                ' Every _totals amount is zeroed so no value from a previous record remains.
                _totals.Amount1 = 0
                Me.CompactSearchBox.Text = ""
                _totals.Amount2 = 0
                Me.CodeFilterBox.Text = ""
                _totals.Amount3 = 0
                Me.FieldTextBox18.Text = ""
                _totals.Amount4 = 0
                _totals.Amount6 = 0
                _totals.Amount5 = 0
                _totals.Amount7 = 0
                _totals.Amount8 = 0
                _totals.Amount10 = 0
                _totals.Amount9 = 0
                _totals.Amount11 = 0
                _totals.Amount12 = 0
                _totals.Amount13 = 0
                _totals.Amount14 = 0
                _totals.Amount15 = 0
                _totals.Amount16 = 0
                _totals.Amount17 = 0
                _totals.Amount18 = 0
                _totals.Amount19 = 0

                ' Scope and settings go back to fixed defaults, using 1/1/1753 for empty dates.
                _calcScope.IsActive = False
                _calcScope.Code = ""
                _calcScope.StartDate = #1/1/1753#
                _calcScope.EndDate = #1/1/1753#
                _calcScope.Reference = ""
                _calcScope.Category = ""
                _calcScope.Amount = 0
                _calcScope.Transport = FiscalTextWriter.TransportMode.Maritima
                _calcScope.Rate = 0
                _calcScope.Import = FiscalTextWriter.ImportType.ImportacaoContaPropria

                _documentSettings.FirstFlag = False
                _documentSettings.SecondFlag = False
                _documentSettings.FirstDate = #1/1/1753#
                _documentSettings.FirstNote = ""
                _documentSettings.Gift = GiftStatus.SemBrinde
                _documentSettings.SecondDate = #1/1/1753#
                _documentSettings.SecondNote = ""

                Me.ComboStatus.SelectedIndex = 0
                Me.ComboGroup.SelectedIndex = 0
                Me.TextBoxAmount.Text = ""
                Me.ComboSort.SelectedIndex = 0
                Me.TextBoxTo.Text = ""
                Me.ComboOrder.SelectedIndex = 0
                Me.TextBoxFrom.Text = ""
                Me.TextBoxName.Text = ""

                ' The empty branch signals a different status flag from the loaded branch.
                Me.StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.pertoAutomatico)

            End If

            ' rs is released before it is reused for the pending-items query below.
            rs = Nothing

            ' When the flag is on, ActiveOnlyBox is visible and enabled. When it is off, the box
            ' stays visible only if it is already checked, and it cannot be changed.
            newv = AccountingRules.IsThirdFlagEnabled()

            Me.ActiveOnlyBox.Visible = If(newv, True, ActiveOnlyBox.Checked)
            Me.ActiveOnlyBox.Enabled = newv

            ' With the flag off, a checked box is kept only if a matching row exists for this key
            ' and number; otherwise it is unchecked.
            If Not newv Then
                If Me.ActiveOnlyBox.Checked Then
                    If Not (AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276870961) & Replace(Me.SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276870915) & Val(Me.ValueTextBox.Text), True, StringResources.GetCachedString(1276682617))) Then
                        Me.ActiveOnlyBox.Checked = False
                    End If
                End If
            End If

            ' Pending items are collected only when session feature flags are active; otherwise
            ' PendingItems stays empty.
            If AppSession.Session.FeatureFlags.IsActive() Then

                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277134786) & Replace(Trim(Me.SearchKeyTextBox.Text), "'", "''") &
                                    StringResources.GetCachedString(1277134009) & 0 &
                                    StringResources.GetCachedString(1277133981) & Val(Me.ValueTextBox.Text) &
                                    StringResources.GetCachedString(1277134068), rs, , True, String.Empty, False) > 0 Then

                    ' Each row adds one entry: the integer field, a separator string, then the
                    ' text field.
                    Do While Not rs.EOF
                        PendingItems.Add(
                                rs.ValueInteger(StringResources.GetCachedString(1277125574)).ToString() & StringResources.GetCachedString(1276641789) &
                                rs.ValueStr(StringResources.GetCachedString(1276650351)))

                        rs.MoveNext()
                    Loop

                End If

                ' rs is released again once the loop ends.
                rs = Nothing

            End If

            ' Redraw is suspended while the grid is reloaded and rewritten row by row.
            Me.GridColumns.AutoRedraw = False

            db = AppSession.GetDatabase()
            ' The numbers placed between the strings are fixed, so only ValueTextBox and the
            ' quote-doubled search key change the query from one load to the next.
            Me.GridColumns.AddSql(db, StringResources.GetCachedString(1277134045) & 2 & StringResources.GetCachedString(1276775857) & 2 &
                StringResources.GetCachedString(1277133886) & 1 & StringResources.GetCachedString(1276775857) & 1 &
                StringResources.GetCachedString(1277133840) & 0 & StringResources.GetCachedString(1277133854) & 1 &
                StringResources.GetCachedString(1277134145) & 2 & StringResources.GetCachedString(1277134165) & 1 &
                StringResources.GetCachedString(1277134145) & 2 & StringResources.GetCachedString(1277133341) & Val(Me.ValueTextBox.Text) &
                StringResources.GetCachedString(1277131255) & Replace(Me.SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1277132972), False, True, False)
            ' The database object used by AddSql is handed back to the session once the grid has
            ' loaded.
            AppSession.SetDatabase(db)

            ' Columns 20, 31, 43 and 47 arrive as numeric codes and are replaced by their
            ' descriptions. After this pass they hold text, so the pass must run only on rows just
            ' loaded by AddSql.
            For i = 0 To Me.GridColumns.Rows - 1
                Me.GridColumns.SetValue(i, 20, FiscalItemRules.GetCodeDescription(CType(Val(Me.GridColumns.TextMatrix(i, 20)), DocumentCode)))
                Me.GridColumns.SetValue(i, 31, FiscalItemRules.GetKindDescription(CType(Val(Me.GridColumns.TextMatrix(i, 31)), RecordKind)))
                Me.GridColumns.SetValue(i, 43, FiscalItemRules.GetStatusDescription(CType(Val(Me.GridColumns.TextMatrix(i, 43)), FiscalItemRules.StatusCode)))
                Me.GridColumns.SetValue(i, 47, FiscalItemRules.GetStatusDescription(CType(Val(Me.GridColumns.TextMatrix(i, 47)), FiscalItemRules.StatusCode)))

                ' Row state is updated after the descriptions are written and before column 17 is
                ' built.
                UpdateRowState(i)
                ' Column 17 is built from the number, the key, column 2 and the 1-based row
                ' position, so row 0 passes 1.
                Me.GridColumns.SetValue(i, 17, AccountingRules.BuildItemCodes(CInt(Val(Me.ValueTextBox.Text)), Me.SearchKeyTextBox.Text, Me.GridColumns.TextMatrix(i, 2), i + 1, Nothing))
            Next

            ' Redraw is turned back on here only when the session is not initialized; otherwise it
            ' stays off.
            If Not AppSession.IsInitialized Then Me.GridColumns.AutoRedraw = True

            ' Totals are recomputed after the grid is complete. _recalcEnabled is still off at
            ' this point and is switched on only at the end.
            Me.RecalculateTotals(False)

            ' The first row is selected only when the grid has rows, but the column is always set
            ' to 1.
            If Me.GridColumns.Rows > 0 Then
                Me.GridColumns.Row = 0
            End If
            Me.GridColumns.Col = 1

            ' The owner field can be edited when the rights for that user id allow it, or when the
            ' id is zero or less. For example, a new entry with a blank field reads 0 and is
            ' editable.
            If AccessControl.GetRecordRights(CInt(Val(Me.VisualTextBox3.Text))).CanEdit = True Or Val(Me.VisualTextBox3.Text) <= 0 Then
                Me.VisualTextBox3.ReadOnly = False
                Me.ClearControlButton.Enabled = True
            Else
                Me.VisualTextBox3.ReadOnly = True
                Me.ClearControlButton.Enabled = False
            End If

            Me.RefreshPercentages()
            Me.RefreshCountDisplay()

            myKey = String.Empty
            ' myKey is emptied first, so the counters are updated with an empty key and not with
            ' the origin suffix.
            UpdateCounters(myKey)

            ' Recalculation and input are switched back on only after every control is filled, and
            ' focus then returns to the form.
            Me._recalcEnabled = True
            Me.Enabled = True
            NORRARA.Visual.Forms.Foco(Me, True, True)

        End If
    End Sub
End Class
