' Fills the form with one record keyed by VisualTextBox05, VisualTextBox04 and VisualTextBox01, or
' resets it to defaults when no record matches. LoadRecord disables the form and StatusFlag and
' runs one lookup query. On a hit it copies each column into its control, sums 36 numbered amount
' fields and fills ResultGrid row by row with dates, amounts and per-date rates. On a miss it
' clears the controls and seeds defaults from the session, AccountingRules and a keyed table read.
' Both paths then settle LinkedRecordCheckBox, fill Grid01 and SubstitutionGrid from queries built
' from the same three keys, recalculate totals and re-enable the form.
#Region "Imports"

Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Numeros
Imports NORRARA.Visual

#End Region

#Region "Classe IRPR"

Partial Public NotInheritable Class ItemSelectionForm
    Inherits System.Windows.Forms.Form

#Region "Dados do PART B - FICHA"

#Region "Campos"

#End Region

#End Region

#Region "Dados do PART B - QUADRO 9 - IMOVEIS"

    ''' <summary>
    ''' Loads or resets the whole form from the three key boxes. The helpers it calls with a sender
    ''' and EventArgs (UpdateControlStates, ApplyPrefixToRows, GenerateRows, LoadAddressRecord) are
    ''' each invoked right after the control passed to them has been assigned, so they run on the
    ''' new value.
    ''' </summary>
    Public Sub LoadRecord()

        Dim src As Recordset = Nothing
        Dim index As Integer
        Dim rateText As String
        Dim flagEnabled As Boolean
        Dim rowText As String
        Dim database As BaseDadosX
        Dim rates As Recordset
        Dim checker As AccessChecker2
        Dim nameFilter As String
        Dim sql As String
        Dim errorText As String = String.Empty

        ' The exit happens before the form is disabled, so skipping the load leaves the enabled
        ' state and StatusFlag untouched.
        If IsInitialized = True OrElse LockButton.Checked = True Then
            Exit Sub
        End If

        ' _isLoading stays False while the controls are filled and becomes True only at the very
        ' end of the method.
        _isLoading = False
        Me.Enabled = False
        StatusFlag.Disabled = True

        ' A count above zero means the keyed record exists and src holds its columns. Val turns
        ' each numeric key box into a number, and doubling single quotes in VisualTextBox04 keeps
        ' a quote typed there from ending the SQL string literal.
        If AppSession.GetDatabase.TBExecutaSql(StringResources.GetCachedString(1277161438) & Val(VisualTextBox05.Text) & StringResources.GetCachedString(1276871736) & Replace(VisualTextBox04.Text, "'", "''") & StringResources.GetCachedString(1276645067) & Val(VisualTextBox01.Text), src, errorText, True, String.Empty, False) > 0 Then
            ' A found record always ends with OnlyOpenCheckBox unchecked. If it is already
            ' unchecked, ApplyEditMode is called directly instead.
            If OnlyOpenCheckBox.Checked = True Then
                OnlyOpenCheckBox.Checked = False
            Else
                ApplyEditMode(Nothing, Nothing)
            End If
            ' This box is checked only when the stored value is exactly 1, while the three boxes
            ' below accept any nonzero value. A stored 2, for example, leaves this box clear but
            ' would check the others.
            LinkedRecordCheckBox.Checked = (Val(src.Value(StringResources.GetCachedString(1277124605))) = 1)
            ExactMatchCheckBox.Checked = (Val(src.Value(StringResources.GetCachedString(1277158164))) <> 0)
            ActiveCheckBox.Checked = (Val(src.Value(StringResources.GetCachedString(1277158258))) <> 0)
            InactiveCheckBox.Checked = (Val(src.Value(StringResources.GetCachedString(1277109109))) <> 0)
            ' LocalizaItemCombo finds the combo entry for the stored number, and its result
            ' becomes the selected index.
            StatusCombo.SelectedIndex = Forms.LocalizaItemCombo(StatusCombo, Val(src.Value(StringResources.GetCachedString(1276978989))), True, True, -1)
            TextBox02.Text = src.Value(StringResources.GetCachedString(1276853852))
            ActiveCheckBox2.Checked = Val(src.Value(StringResources.GetCachedString(1277121234))) <> 0
            ' A stored 1 shows the first cached text, and any other value, including 0 or blank,
            ' shows the second. TextBox09 below follows the same rule.
            InputTextBox11.Text = If(Val(src.Value(StringResources.GetCachedString(1276682126))) = 1, StringResources.GetCachedString(1276974306), StringResources.GetCachedString(1277131108))
            InputTextBox3.Text = src.Value(StringResources.GetCachedString(1277120619))
            InputTextBox4.Text = src.Value(StringResources.GetCachedString(1276647899))
            InputTextBox5.Text = src.Value(StringResources.GetCachedString(1276647716))
            InputTextBox8.Text = src.Value(StringResources.GetCachedString(1276647729))
            InputTextBox7.Text = src.Value(StringResources.GetCachedString(1276647743))
            InputTextBox10.Text = src.Value(StringResources.GetCachedString(1276679439))
            InputTextBox9.Text = src.Value(StringResources.GetCachedString(1276679450))
            InputTextBox2.Text = src.Value(StringResources.GetCachedString(1276679521))
            InputTextBox1.Text = src.Value(StringResources.GetCachedString(1276698553))
            ' UpdateControlStates runs after InputTextBox1 is filled, so it sees the loaded value
            ' rather than the previous record's.
            UpdateControlStates(InputTextBox1, New EventArgs)
            VisualTextBox08.Text = src.Value(StringResources.GetCachedString(1276685597))
            DetailTextBox1.Text = src.Value(StringResources.GetCachedString(1277120961))
            TextBox09.Text = If(Val(src.Value(StringResources.GetCachedString(1277120924))) = 1, StringResources.GetCachedString(1276974306), StringResources.GetCachedString(1277131108))
            DetailTextBox2.Text = src.Value(StringResources.GetCachedString(1277120796))
            TextBox18.Text = src.Value(StringResources.GetCachedString(1277120886))
            TextBox20.Text = src.Value(StringResources.GetCachedString(1277120842))
            ' The raw code is kept in Tag, and the next line turns it into the readable
            ' description shown as Text. The Tag must be set first because the lookup reads it.
            CodeDescriptionTextBox.Tag = src.Value(StringResources.GetCachedString(1277120858))
            CodeDescriptionTextBox.Text = AppSession.Session.FieldValues.GetCodeTable().GetDescription(CStr(CodeDescriptionTextBox.Tag))
            TextBox10.Text = src.Value(StringResources.GetCachedString(1277121011))
            TextBox08.Text = src.Value(StringResources.GetCachedString(1277120782))
            DetailTextBox3.Text = src.Value(StringResources.GetCachedString(1277124264))
            DefaultCodeTextBox.Text = src.Value(StringResources.GetCachedString(1276694838))
            SecondaryCombo.SelectedIndex = Forms.LocalizaItemCombo(SecondaryCombo, Val(src.Value(StringResources.GetCachedString(1277120983))), True, True, -1)
            TextBox22.Text = src.Value(StringResources.GetCachedString(1277120814))
            TextBox21.Text = src.Value(StringResources.GetCachedString(1277131095))
            DetailTextBox4.Text = src.Value(StringResources.GetCachedString(1277124286))
            DetailTextBox5.Text = src.Value(StringResources.GetCachedString(1277124233))
            DetailTextBox6.Text = src.Value(StringResources.GetCachedString(1277124248))
            TextBox12.Text = src.Value(StringResources.GetCachedString(1277124291))
            DetailTextBox7.Text = src.Value(StringResources.GetCachedString(1277124307))
            TextBox15.Text = src.Value(StringResources.GetCachedString(1277124129))
            DatePicker01.Value = src.ValueDate(StringResources.GetCachedString(1276822729))
            DatePicker.Value = src.ValueDate(StringResources.GetCachedString(1277158213))
            DetailTextBox8.Text = src.Value(StringResources.GetCachedString(1276644303))
            VisualTextBox06.Text = src.Value(StringResources.GetCachedString(1277100764))
            CodeInput.Text = src.Value(StringResources.GetCachedString(1277158232))
            DetailTextBox9.Text = src.Value(StringResources.GetCachedString(1276979151))
            VisualTextBox03.Text = src.Value(StringResources.GetCachedString(1276712464))
            VisualTextBox02.Text = src.Value(StringResources.GetCachedString(1276979125))
            ' ValueInput uses the masked two-decimal formatter, and the other amount boxes below
            ' use the plain two-decimal or four-decimal one. An empty second argument is passed to
            ' every call.
            ValueInput.Text = ReportHelper.FormatTwoDecimalsMasked(src.Value(StringResources.GetCachedString(1277120765)), String.Empty) 'Graus
            MinutesTextBox.Text = ReportHelper.FormatTwoDecimals(src.Value(StringResources.GetCachedString(1277120716)), String.Empty) 'Minutos
            NotesInput.Text = ReportHelper.FormatTwoDecimals(src.Value(StringResources.GetCachedString(1277120734)), String.Empty) 'Segundos
            FilterInput.Text = ReportHelper.FormatFourDecimals(src.Value(StringResources.GetCachedString(1277121366)), String.Empty) 'Ares
            ExtraInputSix.Text = ReportHelper.FormatTwoDecimals(src.Value(StringResources.GetCachedString(1277124178)), String.Empty)
            DetailTextBox10.Text = ReportHelper.FormatTwoDecimals(src.Value(StringResources.GetCachedString(1277124150)), String.Empty)
            ExtraInputOne.Text = ReportHelper.FormatTwoDecimals(src.Value(StringResources.GetCachedString(1277124201)), String.Empty)
            DelayedSearchInput.Text = ReportHelper.FormatTwoDecimals(src.Value(StringResources.GetCachedString(1276852194)), String.Empty) ' ano
            DelayedFilterInput.Text = ReportHelper.FormatTwoDecimals(src.Value(StringResources.GetCachedString(1276852153)), String.Empty) ' mes
            DelayedCodeInput.Text = ReportHelper.FormatTwoDecimals(src.Value(StringResources.GetCachedString(1277124216)), String.Empty)
            ExtraInputTwo.Text = ReportHelper.FormatTwoDecimals(src.Value(StringResources.GetCachedString(1276979173)), String.Empty)
            ExtraInputThree.Text = ReportHelper.FormatTwoDecimals(src.Value(StringResources.GetCachedString(1277124106)), String.Empty)
            ExtraInputFour.Text = ReportHelper.FormatTwoDecimals(src.Value(StringResources.GetCachedString(1277086546)), String.Empty)
            ExtraInputFive.Text = ReportHelper.FormatTwoDecimals(src.Value(StringResources.GetCachedString(1277124122)), String.Empty)
            NameInput.Text = src.Value(StringResources.GetCachedString(1276867844))
            ' ApplyPrefixToRows is triggered with the freshly loaded name.
            ApplyPrefixToRows(NameInput, New EventArgs)
            TypeCombo.SelectedIndex = Forms.LocalizaItemCombo(TypeCombo, Val(src.Value(StringResources.GetCachedString(1277124328))), True, True, -1)
            ' GenerateRows runs after TypeCombo gets its stored index and before the loop below
            ' reads ResultGrid.Rows.
            GenerateRows(TypeCombo, New EventArgs)
            ExtraTextSeven.Text = String.Empty
            ' Sums the 36 numbered amount fields, prefix followed by 1 to 36, keeping the running
            ' total as text between steps. If fields 1 and 2 hold 10.5 and 4.25 and the rest are
            ' 0, the total is 14.75, which is then formatted.
            For index = 1 To 36
                ExtraTextSeven.Text = ValEx(ExtraTextSeven.Text, TiposNumerosValEx.Normal) + ValEx(src.Value(StringResources.GetCachedString(1276729062) & index))
            Next
            ExtraTextSeven.Text = ReportHelper.FormatTwoDecimals(ExtraTextSeven.Text, String.Empty) 'Montante total de ganhos
            nameFilter = Trim(NameInput.Text)
            ' Grid row i reads the fields numbered i + 1, so row 0 shows date field 1 in column 0
            ' and amount field 1 in column 3. That amount field is the same numbered field summed
            ' above.
            For index = 0 To CInt(ResultGrid.Rows) - 1
                rowText = CStr(index + 1)
                ResultGrid.SetValue(index, 0, src.ValueDate(StringResources.GetCachedString(1276728960) & rowText))
                ResultGrid.SetValue(index, 3, ReportHelper.FormatTwoDecimals(ValEx(src.Value(StringResources.GetCachedString(1276729062) & rowText)), String.Empty))
                ' The per-date rate in column 4 is looked up only when NameInput is blank after
                ' trimming. Otherwise column 4 keeps whatever GenerateRows left there.
                If nameFilter = String.Empty Then
                    rates = Nothing
                    rateText = String.Empty
                    database = AppSession.GetDatabase
                    ' The rate query uses the text key, the numeric key from VisualTextBox01
                    ' twice, and this row's date converted by CDataDB.
                    sql = StringResources.GetCachedString(1277161237) & Replace(VisualTextBox04.Text, "'", "''") & StringResources.GetCachedString(1277160648) & Val(VisualTextBox01.Text) & StringResources.GetCachedString(1277160506) & Val(VisualTextBox01.Text) & StringResources.GetCachedString(1277160548) & AppSession.GetDatabase.CDataDB(src.ValueDate(StringResources.GetCachedString(1276728960) & rowText), True)
                    errorText = String.Empty
                    If database.TBExecutaSql(sql, rates, errorText, True, String.Empty, False) > 0 Then
                        rateText = rates.ValueStr(StringResources.GetCachedString(1276650624))
                    End If
                    rates = Nothing
                    ' If no rate row is found or the value is blank, column 4 falls back to a
                    ' cached default text, so the cell is never left empty on this path.
                    If Trim(rateText) = String.Empty Then
                        rateText = StringResources.GetCachedString(1276864486)
                    End If
                    ResultGrid.SetValue(index, 4, rateText)
                End If
            Next

            VisualTextBox07.Text = src.Value(StringResources.GetCachedString(1276821836)) 'Notas
            checker = New AccessChecker2
            RecordService = checker.LoadLoanRepayments(Trim(VisualTextBox04.Text), Val(VisualTextBox01.Text), Val(CInt(VisualTextBox05.Text))) 'Carregar as parcelas de reembolso dos juros de mutuo
            checker = Nothing
            ' A stored 2 or 1 each picks its own caption, and any other value, including blank,
            ' picks the third.
            If Val(src.Value(StringResources.GetCachedString(1277111908))) = 2 Then
                TextBox01.Text = StringResources.GetCachedString(1277111844)
            ElseIf Val(src.Value(StringResources.GetCachedString(1277111908))) = 1 Then
                TextBox01.Text = StringResources.GetCachedString(1277112020)
            Else
                TextBox01.Text = StringResources.GetCachedString(1277032783)
            End If
            ' Normal marks the form as showing an existing record. The reset branch signals Novo
            ' instead.
            StatusFlag.Signal(InfoFlag.Flags.Normal)
        Else
            ' This mirrors the found branch in reverse: the miss always ends with OnlyOpenCheckBox
            ' checked, or calls ApplyEditMode directly if it is already checked.
            If OnlyOpenCheckBox.Checked = False Then
                OnlyOpenCheckBox.Checked = True
            Else
                ApplyEditMode(Nothing, Nothing)
            End If
            StatusCombo.SelectedIndex = 0
            LinkedRecordCheckBox.Checked = False
            ExactMatchCheckBox.Checked = False
            ActiveCheckBox.Checked = False
            InactiveCheckBox.Checked = False
            InputTextBox1.Text = String.Empty
            UpdateControlStates(InputTextBox1, New EventArgs)
            VisualTextBox08.Text = String.Empty
            DetailTextBox1.Text = String.Empty
            TextBox09.Text = String.Empty
            DetailTextBox2.Text = String.Empty
            TextBox18.Text = String.Empty
            TextBox20.Text = String.Empty
            CodeDescriptionTextBox.Text = String.Empty
            TextBox08.Text = String.Empty
            DetailTextBox3.Text = String.Empty
            TextBox10.Text = String.Empty
            ' A new record starts with AccountingRules' default code and a ValueInput value read
            ' from the session's field values.
            DefaultCodeTextBox.Text = AccountingRules.GetDefaultCode()
            ValueInput.Text = ValEx(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276990798), StringResources.GetCachedString(1276990809)), TiposNumerosValEx.Normal)
            MinutesTextBox.Text = String.Empty
            NotesInput.Text = String.Empty
            FilterInput.Text = ReportHelper.FormatFourDecimals(StringResources.GetCachedString(1276648305), String.Empty)
            SecondaryCombo.SelectedIndex = 0
            TextBox22.Text = String.Empty
            TextBox21.Text = String.Empty
            DetailTextBox4.Text = String.Empty
            DetailTextBox5.Text = String.Empty
            DetailTextBox6.Text = String.Empty
            TextBox12.Text = String.Empty
            DetailTextBox7.Text = String.Empty
            TextBox15.Text = String.Empty
            ' Both dates start at today for a new record.
            DatePicker01.Value = Today
            DatePicker.Value = Today
            DetailTextBox8.Text = String.Empty
            VisualTextBox06.Text = String.Empty
            CodeInput.Text = String.Empty
            DetailTextBox9.Text = String.Empty

            VisualTextBox03.Text = String.Empty
            VisualTextBox02.Text = String.Empty
            ' VisualTextBox03 and VisualTextBox02 are prefilled only when VisualTextBox01 holds a
            ' nonzero number and the table read for that key returns non-blank text. They use the
            ' same field names the found branch reads from the record.
            If Val(VisualTextBox01.Text) <> 0 AndAlso Trim(AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(VisualTextBox01.Text), False)) <> String.Empty Then
                VisualTextBox03.Text = AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(VisualTextBox01.Text), False)
                VisualTextBox02.Text = AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276979125), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(VisualTextBox01.Text), False)
            End If
            ExtraInputSix.Text = String.Empty
            DetailTextBox10.Text = String.Empty
            ExtraInputOne.Text = String.Empty
            DelayedSearchInput.Text = String.Empty ' ano
            DelayedFilterInput.Text = String.Empty ' mes
            DelayedCodeInput.Text = String.Empty
            ExtraInputTwo.Text = String.Empty
            ExtraInputThree.Text = String.Empty
            ExtraInputFour.Text = String.Empty
            ExtraInputFive.Text = String.Empty
            NameInput.Text = String.Empty
            ApplyPrefixToRows(NameInput, New EventArgs)
            ExtraTextSeven.Text = String.Empty
            TypeCombo.SelectedIndex = 0
            GenerateRows(TypeCombo, New EventArgs)
            VisualTextBox07.Text = String.Empty
            ' RecordService is reset here, while the found branch replaces it with newly loaded
            ' repayments.
            RecordService.Reset()
            ' LoadAddressRecord runs only on the reset path, keyed on VisualTextBox01.
            LoadAddressRecord(VisualTextBox01, New EventArgs)
            TextBox01.Text = StringResources.GetCachedString(1277134828)
            StatusFlag.Signal(InfoFlag.Flags.Novo)
        End If
        ' Both paths share everything from here on. The box shows when the rule is on or a loaded
        ' record already checked it, but it can be edited only when the rule is on.
        flagEnabled = AccountingRules.IsThirdFlagEnabled()
        LinkedRecordCheckBox.Visible = flagEnabled OrElse LinkedRecordCheckBox.Checked = True
        LinkedRecordCheckBox.Enabled = flagEnabled
        ' With the rule off, a checked box stays checked only if a matching row exists in the
        ' keyed table. Otherwise it is cleared.
        If flagEnabled = False AndAlso LinkedRecordCheckBox.Checked = True Then
            If AppSession.GetDatabase.TBRegistroExiste(StringResources.GetCachedString(1276743249), StringResources.GetCachedString(1276870961) & Replace(VisualTextBox04.Text, "'", "''") & StringResources.GetCachedString(1276870915) & Val(VisualTextBox05.Text) & StringResources.GetCachedString(1277136017) & Val(VisualTextBox01.Text), True, StringResources.GetCachedString(1276682617)) = False Then
                LinkedRecordCheckBox.Checked = False
            End If
        End If
        'Proprietários
        Grid01.AutoRedraw = False
        ' Redraw is off while the query fills Grid01 and the per-row fix-ups below run, and it is
        ' switched back on once they finish.
        Grid01.AddSql(AppSession.GetDatabase, StringResources.GetCachedString(1277134045) & 2 & StringResources.GetCachedString(1276775857) & 2 & StringResources.GetCachedString(1277160525) & 1 & StringResources.GetCachedString(1276775857) & 1 & StringResources.GetCachedString(1277133840) & 0 & StringResources.GetCachedString(1277160873) & 1 & StringResources.GetCachedString(1277134145) & 2 & StringResources.GetCachedString(1277160068) & 1 & StringResources.GetCachedString(1277134145) & 2 & StringResources.GetCachedString(1277160011) & Val(VisualTextBox05.Text) & StringResources.GetCachedString(1277079172) & Replace(VisualTextBox04.Text, "'", "''") & StringResources.GetCachedString(1277157150) & Val(VisualTextBox01.Text) & StringResources.GetCachedString(1277108371), False, True, False)
        FormStateHelpers.FillGridColumnFromField(Grid01, CInt(Val(VisualTextBox01.Text)), 13, 2)
        For index = 0 To CInt(Grid01.Rows) - 1
            ' Column 17 arrives as a numeric code. It is cast to DocumentCode and replaced by its
            ' description, so after this loop the column holds text rather than the code.
            Grid01.SetValue(index, 17, FiscalItemRules.GetCodeDescription(CType(Val(Grid01.TextMatrix(index, 17)), DocumentCode)))
            RefreshRowState(index)
            ' Column 14 gets a list built from the three keys, the row's column 2 value and the
            ' 1-based row number, so row 0 passes 1.
            Grid01.SetValue(index, 14, AccountingRules.BuildValueList(Val(VisualTextBox05.Text), VisualTextBox04.Text, Val(VisualTextBox01.Text), Grid01.TextMatrix(index, 2), index + 1))
        Next
        Grid01.AutoRedraw = True
        'Pessoas sobre as quais foi operada substituicao tributaria
        SubstitutionGrid.AutoRedraw = False
        ' SubstitutionGrid is filled from a query built from the same three keys, with redraw
        ' suspended during the fill.
        SubstitutionGrid.AddSql(AppSession.GetDatabase, StringResources.GetCachedString(1277160296) & Val(VisualTextBox05.Text) & StringResources.GetCachedString(1277079172) & Replace(VisualTextBox04.Text, "'", "''") & StringResources.GetCachedString(1277157150) & Val(VisualTextBox01.Text) & StringResources.GetCachedString(1277159561), False, True, False)
        SubstitutionGrid.AutoRedraw = True
        ' Totals are recalculated only after both grids and all boxes hold their final values.
        RecalculateTotals()
        'Sem esta instrucao nao parece
        If Grid01.Rows > 0 Then
            ' Setting Row is guarded because an empty grid has no row 0, while Col is set even
            ' when the grid is empty.
            Grid01.Row = 0
        End If
        Grid01.Col = 1
        ' These steps restore what the start of the method turned off, in the opposite order. The
        ' loading panel is hidden, the buttons are shown, _isLoading is set True, and the form and
        ' StatusFlag are enabled again.
        LoadingPanel.Visible = False
        ButtonsGroup.Visible = True
        _isLoading = True
        Me.Enabled = True
        StatusFlag.Disabled = False
    End Sub

#End Region

End Class

#End Region
