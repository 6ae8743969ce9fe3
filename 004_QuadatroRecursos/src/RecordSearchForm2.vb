''' <summary>
''' Lists the records tied to the code typed in CodeInput, narrowed by a code filter and a name
''' filter, and lets the user add, delete or batch-edit them in one of three list modes read from
''' ModeCombo. LoadRecords is the central path: the filter timers, ModeCombo and, through
''' SearchButton_Click, the checkboxes and the end of every action all reload through it. ShowView
''' switches between three layouts: no selection, a results list, and a single-item edit panel. When
''' a batch query in Individual mode returns rows, LoadRecords fills ItemCombo instead of the list.
''' ItemCombo_SelectedIndexChanged then builds the detail text and writes two ids into
''' TitleLabel.Tag, which InfoButton_Click and DeleteButton_Click read back. Each changing action
''' asks the user to retype the CodeInput code, then fills a hidden ClientRecordForm, calls
''' SaveRecord(True) and treats CanPrint turning True as success.
''' </summary>
Public NotInheritable Class RecordSearchForm2
    ''' <summary>
    ''' Set to True only by ClearButton_Click while it blanks its three text boxes. Any LoadRecords
    ''' call made during those resets returns at once, and a single explicit search follows.
    ''' </summary>
    Private loadingRecords As Boolean

    ''' <summary>
    ''' Builds the edit panel for the ItemCombo entry. It reads one row keyed by the combo text's
    ''' number and the entry's ItemData, works out notRegistered and pendingFlag, and joins several
    ''' TBLerCampoTabela lookups into one details string. It then stores the two ids in
    ''' TitleLabel.Tag and sets which value, warning and ignore controls show.
    ''' </summary>
    Private Sub ItemCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ItemCombo.SelectedIndexChanged
        Dim rs As NORRARA.Dados.Recordset = Nothing

        ' LoadRecords disables ItemCombo while it clears and refills the entries, then re-enables
        ' it and calls this handler itself. This guard therefore keeps the panel from being built
        ' for each intermediate SelectedIndex change.
        If ItemCombo.Enabled Then
            Dim details As String
            Dim notRegistered As Boolean
            Dim pendingFlag As Boolean
            Dim hasSecondary As Boolean

            ' Val reads only the leading number of the combo text, which LoadRecords starts with
            ' one field's numeric value; ItemData carries the other numeric field. If TBExecutaSql
            ' reports no rows, the whole panel update is skipped and the previous view stays.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275784825) & Val(ItemCombo.Text) &
                                                     StringResources.GetCachedString(1276824829) & Val(NORRARA.Visual.Forms.ItemData(ItemCombo, -1)), rs) > 0 Then

                ' The same three row fields are reused below in the pending-flag lookup and in the
                ' details text, so they must describe a single record.
                notRegistered = AppHelpers.IsNotRegistered(CInt(Val(rs.Value(StringResources.GetCachedString(1276647699)))),
                                                           CStr(rs.Value(StringResources.GetCachedString(1276684478))),
                                                           CStr(rs.Value(StringResources.GetCachedString(1276857092))))
                ' A record that is not registered counts as pending without the extra lookup. The
                ' warning rules below tell the two cases apart through notRegistered.
                If notRegistered Then
                    pendingFlag = True
                Else
                    ' Val of the looked-up field must equal exactly 1. An empty or missing value
                    ' becomes 0, so pendingFlag is then False.
                    pendingFlag = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1275728544), StringResources.GetCachedString(1276760150),
                                    StringResources.GetCachedString(1276645115) & rs.Value(StringResources.GetCachedString(1276684478)) &
                                    StringResources.GetCachedString(1276885380) & StringResources.GetCachedString(1276824829) &
                                    Val(rs.Value(StringResources.GetCachedString(1276647699))) & StringResources.GetCachedString(1275728561) &
                                    rs.Value(StringResources.GetCachedString(1276857092)) & StringResources.GetCachedString(1276645316), False)) = 1
                End If

                ' hasSecondary only matters further down, and only when the row's secondary id is
                ' greater than zero.
                hasSecondary = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1275732586),
                                    StringResources.GetCachedString(1275731833) & Val(rs.Value(StringResources.GetCachedString(1276685353))),
                                    True, StringResources.GetCachedString(1276682617))

                ' The details text is a series of labelled sections, and each section closes with
                ' the same resource string. Keep that closing string on any section added here so
                ' the label layout stays the same.
                details = StringResources.GetCachedString(1275785136) & Val(rs.Value(StringResources.GetCachedString(1276647699))) &
                          StringResources.GetCachedString(1275785091) & Val(rs.Value(StringResources.GetCachedString(1276644844))) &
                          StringResources.GetCachedString(1276644135)

                ' The date comes from a separate lookup keyed by the record id and is formatted as
                ' DD_MM_AA_HH_MM.
                details = details & StringResources.GetCachedString(1275785110) &
                          NORRARA.Formatacao.Formata_Data(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276133367), StringResources.GetCachedString(1276928440),
                                StringResources.GetCachedString(1276823411) & Val(rs.Value(StringResources.GetCachedString(1276647699))), False),
                                NORRARA.Formatacao.FormatoDatas.DD_MM_AA_HH_MM, False) &
                          StringResources.GetCachedString(1276644135)

                ' Combines the row's code with a name looked up by record id plus that code.
                details = details & StringResources.GetCachedString(1275785199) & rs.Value(StringResources.GetCachedString(1276684478)) &
                          StringResources.GetCachedString(1276681075) &
                          AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1275728013),
                                StringResources.GetCachedString(1276823411) & Val(rs.Value(StringResources.GetCachedString(1276647699))) &
                                StringResources.GetCachedString(1276857679) & rs.Value(StringResources.GetCachedString(1276684478)) &
                                StringResources.GetCachedString(1276645316), False) &
                          StringResources.GetCachedString(1276644135)

                ' Same pattern as the section above, keyed by a different field of the row, read
                ' from the same table with another column.
                details = details & StringResources.GetCachedString(1275785157) & rs.Value(StringResources.GetCachedString(1276857092)) &
                          StringResources.GetCachedString(1276681075) &
                          AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276760150),
                                StringResources.GetCachedString(1276823411) & Val(rs.Value(StringResources.GetCachedString(1276647699))) &
                                StringResources.GetCachedString(1275728561) & rs.Value(StringResources.GetCachedString(1276857092)) &
                                StringResources.GetCachedString(1276645316), False) &
                          StringResources.GetCachedString(1276644135)

                ' A secondary id of zero, or a non-numeric one (Val gives 0), hides the secondary
                ' caption and box whatever hasSecondary says. A positive id adds its section and
                ' shows them only if the existence check passed.
                If Val(rs.Value(StringResources.GetCachedString(1276685353))) > 0 Then
                    details = details & StringResources.GetCachedString(1275784995) & Val(rs.Value(StringResources.GetCachedString(1276685353))) &
                              StringResources.GetCachedString(1276681075) &
                              AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276759792),
                                    StringResources.GetCachedString(1276644309) & Val(rs.Value(StringResources.GetCachedString(1276685353))), False) &
                              StringResources.GetCachedString(1276644135)
                    SecondaryCaptionLabel.Visible = hasSecondary
                    SecondaryValueTextBox.Visible = hasSecondary
                Else
                    SecondaryCaptionLabel.Visible = False
                    SecondaryValueTextBox.Visible = False
                End If

                ' The final section pairs a formatted date with ConvDecimalHora of the numeric
                ' field parsed by ValEx.
                details = details & StringResources.GetCachedString(1275785017) &
                          NORRARA.Formatacao.Formata_Data(rs.Value(StringResources.GetCachedString(1276824581)), NORRARA.Formatacao.FormatoDatas.DD_MM_AA_HH_MM) &
                          StringResources.GetCachedString(1276644595) &
                          NORRARA.DataHora.ConvDecimalHora(NORRARA.Numeros.ValEx(rs.Value(StringResources.GetCachedString(1276824679))), False, String.Empty, False) &
                          StringResources.GetCachedString(1276644135)

                ' Tag holds two GravarTag entries, the record id and the group id.
                ' InfoButton_Click and DeleteButton_Click read them back with LerTag under the
                ' same names, so renaming either tag here breaks both.
                TitleLabel.Text = details
                TitleLabel.Tag = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1275784982), CStr(Val(rs.Value(StringResources.GetCachedString(1276647699)))), False) &
                                 NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1275730309), CStr(Val(rs.Value(StringResources.GetCachedString(1276644844)))), False)

                ' With ReloadCheck on, the value box is emptied and hidden. A delete started from
                ' this state therefore passes an empty DetailDescriptionBox.
                If ReloadCheck.Checked Then
                    ValueTextBox.Text = String.Empty
                    ValueTextBox.Visible = False
                    PrimaryCaptionLabel.Visible = False
                Else
                    ' Otherwise the current value is fetched by record id plus code, passed
                    ' through ReportHelper.FormatUnitCell, and the box gets focus.
                    ValueTextBox.Text = ReportHelper.FormatUnitCell(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276133158), StringResources.GetCachedString(1276762874),
                                            StringResources.GetCachedString(1276823411) & Val(rs.Value(StringResources.GetCachedString(1276647699))) &
                                            StringResources.GetCachedString(1276857679) & rs.Value(StringResources.GetCachedString(1276684478)) &
                                            StringResources.GetCachedString(1276645316), False), String.Empty, True)
                    ValueTextBox.Visible = True
                    PrimaryCaptionLabel.Visible = True
                    NORRARA.Visual.Forms.Foco(ValueTextBox, True, True)
                End If

                ' Example: ReloadCheck off, notRegistered False and pendingFlag True give a
                ' visible, checked IgnoreCheck and a visible warning. With ReloadCheck on, the
                ' warning shows only when pendingFlag came from the lookup and was not forced by
                ' notRegistered.
                If ReloadCheck.Checked Then
                    IgnoreCheck.Visible = False
                    ' Changing IgnoreCheck.Checked fires IgnoreCheck_CheckedChanged, which
                    ' re-enables ReloadCheck here. In the pending branch, setting it to True
                    ' disables ReloadCheck.
                    IgnoreCheck.Checked = False
                    WarningLabel.Visible = pendingFlag And Not notRegistered
                ElseIf notRegistered Then
                    IgnoreCheck.Visible = True
                    IgnoreCheck.Checked = False
                    WarningLabel.Visible = False
                ElseIf pendingFlag Then
                    IgnoreCheck.Visible = True
                    IgnoreCheck.Checked = True
                    WarningLabel.Visible = True
                Else
                    IgnoreCheck.Visible = False
                    IgnoreCheck.Checked = False
                    WarningLabel.Visible = False
                End If

                ' InfoButton_Click, DeleteButton_Click and the F9 key all require DeleteButton to
                ' be visible and enabled. This is the only place it becomes so, and LoadRecords
                ' hides it again on every reload.
                DeleteButton.Visible = True
                DeleteButton.Enabled = True

                ShowView(ViewState.Editing)
            End If

            rs = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The Enabled guard matters because Initialize and LoadRecords disable ModeCombo before
    ''' changing its items or resetting SelectedIndex to 0. Without it those programmatic changes
    ''' would start a nested reload. A user change reloads without moving focus.
    ''' </summary>
    Private Sub ModeCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ModeCombo.SelectedIndexChanged
        If ModeCombo.Enabled Then
            LoadRecords(CInt(Val(CodeFilterBox.Text)), Trim(NameFilterBox.Text), False)
        End If
    End Sub

    ''' <summary>
    ''' Toggling RelatedCheck decides whether LoadRecords appends its extra restriction, so the list
    ''' is rebuilt straight away.
    ''' </summary>
    Private Sub RelatedCheck_CheckedChanged(sender As Object, e As EventArgs) Handles RelatedCheck.CheckedChanged
        SearchButton_Click(SearchButton, New EventArgs)
    End Sub

    ''' <summary>
    ''' FilterCheck decides whether Individual mode opens the single-item panel or the full list, so
    ''' any change reruns the search. UpdateFilterCheck unchecking it also lands here.
    ''' </summary>
    Private Sub FilterCheck_CheckedChanged(sender As Object, e As EventArgs) Handles FilterCheck.CheckedChanged
        SearchButton_Click(SearchButton, New EventArgs)
    End Sub

    ''' <summary>
    ''' Rebuilds the edit panel so the value box and the IgnoreCheck and warning rules follow the
    ''' new ReloadCheck state.
    ''' </summary>
    Private Sub ReloadCheck_CheckedChanged(sender As Object, e As EventArgs) Handles ReloadCheck.CheckedChanged
        ItemCombo_SelectedIndexChanged(ItemCombo, New EventArgs)
    End Sub

    ''' <summary>
    ''' Keeps IgnoreCheck and ReloadCheck exclusive. Checking IgnoreCheck unchecks and locks
    ''' ReloadCheck, and that uncheck rebuilds the panel through ReloadCheck_CheckedChanged.
    ''' </summary>
    Private Sub IgnoreCheck_CheckedChanged(sender As Object, e As EventArgs) Handles IgnoreCheck.CheckedChanged
        If IgnoreCheck.Checked Then
            ReloadCheck.Enabled = False
            If ReloadCheck.Checked Then
                ReloadCheck.Checked = False
            End If
        Else
            ReloadCheck.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Adds records for the current code. Individual mode handles the single selected list row and
    ''' may first ask for a code through a selection dialog. The batch modes ask for one reference
    ''' through a lookup dialog and save every checked row with it. A successful save always ends
    ''' with a fresh search.
    ''' </summary>
    Private Sub AddButton_Click(sender As Object, e As EventArgs) Handles AddButton.Click
        Dim selectedCode As Integer
        Dim recordForm As ClientRecordForm
        Dim selectForm As NORRARA.Visual.Telas.frmSelecionar
        Dim index As Integer
        Dim batchId As Integer
        Dim mode As ListMode = GetListMode()

        ' Batch modes need at least one checked row. This check runs before the visibility guard
        ' below, so F5 can also show this message.
        If mode <> ListMode.Individual AndAlso Not HasCheckedItems() Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275785058), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        Dim title As String
        ' The title is used both as the prompt caption and inside the prompt text.
        Select Case mode
            Case ListMode.BatchInclude : title = StringResources.GetCachedString(1275785043)
            Case ListMode.BatchEdit : title = StringResources.GetCachedString(1275784328)
            Case Else : title = StringResources.GetCachedString(1275784391)
        End Select

        ' F5 calls this handler directly. Requiring the button to be visible and enabled keeps the
        ' key from adding anything when LoadRecords found no rows.
        If AddButton.Visible And AddButton.Enabled Then
            Dim selectedItem As NORRARA.Visual.ItemText
            Dim customerCode As String
            Dim excluded As Boolean
            Dim typedCode As String = String.Empty

            ' The typed value must match CodeInput.Text, compared after LCase. If Digitar returns
            ' False, the handler ends without a message.
            If NORRARA.Visual.Forms.Digitar(title, StringResources.GetCachedString(1275784234) & title & StringResources.GetCachedString(1276822033), typedCode, 13, NORRARA.Visual.TiposDados.Numerico, False, String.Empty) Then
                If LCase(typedCode) <> LCase(CodeInput.Text) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275784294), MsgBoxStyle.Exclamation, String.Empty)
                    Exit Sub
                End If

                ' Single quotes in CodeInput are doubled before the value goes into the filter
                ' text. A code that is not found gives Val 0, so batchId becomes 0.
                batchId = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276790512),
                                StringResources.GetCachedString(1275784259) & Replace(CodeInput.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)))

                ' The same flag field lets LoadRecords enable ModeCombo. Unless it is exactly 1,
                ' batch modes stop here.
                If mode <> ListMode.Individual AndAlso Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1275727958), StringResources.GetCachedString(1276790512),
                                StringResources.GetCachedString(1276644309) & batchId, False)) <> 1 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275784274), MsgBoxStyle.Exclamation, String.Empty)
                    Exit Sub
                End If

                Dim includeFlag As Boolean

                If mode = ListMode.Individual Then
                    ' With no selected row the handler leaves without a message.
                    If RecordList.SelectedItem Is Nothing Then
                        Exit Sub
                    End If

                    ' SubItems indexes follow the order of the Add calls in LoadRecords. Index 1
                    ' is the first added subitem and index 3 the fourth, so changing that order
                    ' changes what is saved here.
                    customerCode = RecordList.SelectedItem.SubItems(1).Text
                    excluded = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1275731182), StringResources.GetCachedString(1276758107),
                                    StringResources.GetCachedString(1276648071) & customerCode & StringResources.GetCachedString(1276645316), False)) = 1

                    ' When FilterCheck is off, an existing row for this batch blocks the add with
                    ' a message. Checking FilterCheck skips the test.
                    If Not FilterCheck.Checked AndAlso AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1275728630),
                                    StringResources.GetCachedString(1275784690) & batchId & StringResources.GetCachedString(1276591761),
                                    True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275784642), MsgBoxStyle.Exclamation, String.Empty)
                        Exit Sub
                    End If

                    ' Records not marked excluded need a code, picked from a selection list built
                    ' for this customer and batch. Excluded records are saved with an empty
                    ' selection code.
                    If Not excluded Then
                        selectForm = New NORRARA.Visual.Telas.frmSelecionar
                        selectForm.Hide()
                        selectForm.Initialize()

                        ' The variable passed to PassarSQL is written back with
                        ' AppSession.SetDatabase afterwards. The session then refers to whatever
                        ' instance the variable holds after the call.
                        Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
                        Dim loaded As Boolean = selectForm.PassarSQL(database, StringResources.GetCachedString(1275784478) & customerCode &
                                                    StringResources.GetCachedString(1275783877) & batchId & StringResources.GetCachedString(1275783734), False)
                        AppSession.SetDatabase(database)

                        If Not loaded Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275784171), MsgBoxStyle.Exclamation, String.Empty)
                            Exit Sub
                        End If

                        selectForm.ConfiguraForm(StringResources.GetCachedString(1275783993), StringResources.GetCachedString(1275784038), False, False)
                        selectForm.ObrigarSelecionarUmItem = True
                        ' When TotalLinhas is zero or less, the dialog is skipped and the code is
                        ' read from row 1, column 0 of DadosSelecao. Otherwise the dialog is
                        ' shown, and leaving it with Ok False cancels the add.
                        If selectForm.TotalLinhas <= 0 Then
                            selectedCode = CInt(Val(selectForm.DadosSelecao(1, 0)))
                            selectForm = Nothing
                        Else
                            selectForm.ShowDialog()
                            If Not selectForm.Ok Then
                                selectForm = Nothing
                                Exit Sub
                            End If
                            ' The code comes from column 0 of the first marked row.
                            selectedCode = CInt(Val(selectForm.DadosSelecao(selectForm.PrimeiroItemMarcado, 0)))
                            selectForm = Nothing
                        End If
                    End If

                    ' The hidden ClientRecordForm works only as a save engine. FilterTimerBox is
                    ' set before NewRecordClick and the rest after it, the same order the batch
                    ' loop below uses.
                    recordForm = New ClientRecordForm
                    recordForm.Initialize(False)
                    recordForm.Visible = False

                    recordForm.FilterTimerBox.Text = CStr(Val(RecordList.SelectedItem.Text))
                    recordForm.NewRecordClick(Nothing, Nothing)
                    recordForm.FilterNameBox.Text = RecordList.SelectedItem.SubItems(3).Text
                    recordForm.SearchFilterBox.Text = customerCode
                    recordForm.SearchTypeList.SelectedIndex = 0

                    If excluded Then
                        recordForm.SelectionCodeBox.Text = String.Empty
                        recordForm.GetFilterTextBox.Text = CStr(batchId)
                    Else
                        recordForm.SelectionCodeBox.Text = CStr(selectedCode)
                        recordForm.GetFilterTextBox.Text = CStr(batchId)
                    End If

                    ' CanPrint is reset to False before SaveRecord(True), so afterwards True means
                    ' this save succeeded. Only then is the list refreshed; otherwise a message is
                    ' shown.
                    recordForm.CanDelete = True
                    recordForm.CanPrint = False
                    recordForm.SaveRecord(True)

                    If recordForm.CanPrint Then
                        SearchButton_Click(SearchButton, New EventArgs)
                    Else
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275783300), MsgBoxStyle.Exclamation, String.Empty)
                    End If

                    recordForm.Close()
                    recordForm = Nothing
                Else
                    ' Cancelling the lookup, or choosing an entry whose text has Val 0, stops
                    ' before any record is saved.
                    selectedItem = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    If Not FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), selectedItem, StringResources.GetCachedString(1275783413),
                                                             String.Empty, StringResources.GetCachedString(1275783390), String.Empty) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275783225), MsgBoxStyle.Exclamation, String.Empty)
                        Exit Sub
                    End If

                    If Val(selectedItem.Text) = 0 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275783196), MsgBoxStyle.Exclamation, String.Empty)
                        Exit Sub
                    End If

                    ' One hidden form is reused for every checked row and closed once after the
                    ' loop.
                    recordForm = New ClientRecordForm
                    recordForm.Initialize(False)
                    recordForm.Visible = False

                    For index = 0 To RecordList.Items.Count - 1
                        If RecordList.Items(index).Checked Then
                            recordForm.FilterTimerBox.Text = CStr(Val(RecordList.Items(index).Text))
                            recordForm.NewRecordClick(Nothing, Nothing)
                            recordForm.FilterNameBox.Text = RecordList.Items(index).SubItems(3).Text
                            recordForm.SearchFilterBox.Text = RecordList.Items(index).SubItems(1).Text

                            ' includeFlag comes from a lookup keyed by record id, code and
                            ' customer. A value of 1 selects SearchTypeList index 1, and anything
                            ' else selects index 2.
                            includeFlag = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1275730023), StringResources.GetCachedString(1276760150),
                                            StringResources.GetCachedString(1276823411) & Val(recordForm.FilterTimerBox.Text) &
                                            StringResources.GetCachedString(1276857679) & recordForm.FilterNameBox.Text &
                                            StringResources.GetCachedString(1275727908) & recordForm.SearchFilterBox.Text &
                                            StringResources.GetCachedString(1276645316), False)) = 1

                            recordForm.SearchTypeList.SelectedIndex = If(includeFlag, 1, 2)
                            recordForm.SelectionCodeBox.Text = String.Empty
                            recordForm.GetFilterTextBox.Text = CStr(batchId)
                            recordForm.ReferenceBox.Text = selectedItem.Text

                            recordForm.CanDelete = True
                            recordForm.CanPrint = False
                            recordForm.SaveRecord(True)

                            ' A failed row gets its own message naming its customer, code and id.
                            ' The loop carries on with the remaining checked rows.
                            If Not recordForm.CanPrint Then
                                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275783295) & recordForm.SearchFilterBox.Text &
                                                  StringResources.GetCachedString(1275783598) & recordForm.FilterNameBox.Text &
                                                  StringResources.GetCachedString(1275783613) & Val(recordForm.FilterTimerBox.Text) &
                                                  StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                            End If
                        End If
                    Next

                    recordForm.Close()
                    recordForm = Nothing

                    ' A single search after the loop refreshes the list once for the whole batch.
                    SearchButton_Click(SearchButton, New EventArgs)
                End If

                ' Clearing these checkboxes fires their handlers when they were checked, and each
                ' of those handlers runs another search.
                RelatedCheck.Checked = False
                FilterCheck.Checked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the notes for the item in the edit panel, using the record and group ids stored in
    ''' TitleLabel.Tag. The DeleteButton test limits this to the state set by
    ''' ItemCombo_SelectedIndexChanged. It also keeps F12 from doing anything while the list is
    ''' showing.
    ''' </summary>
    Private Sub InfoButton_Click(sender As Object, e As EventArgs) Handles InfoButton.Click
        If Trim(CStr(TitleLabel.Tag)) <> String.Empty AndAlso (DeleteButton.Visible And DeleteButton.Enabled) Then
            Dim recordId As Integer
            Dim groupNote As String
            Dim ownerNote As String
            Dim ownerName As String
            Dim ownerCode As String
            Dim recordNote As String
            Dim groupId As Integer

            recordId = CInt(Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1275784982), CStr(TitleLabel.Tag), False)))
            groupId = CInt(Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1275730309), CStr(TitleLabel.Tag), False)))

            ' ownerCode is looked up first because the owner name and owner note below are keyed
            ' by record id plus that code.
            ownerCode = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1275728630),
                            StringResources.GetCachedString(1276823411) & recordId & StringResources.GetCachedString(1276682602) & groupId, False)
            groupNote = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1275728630),
                            StringResources.GetCachedString(1276823411) & recordId & StringResources.GetCachedString(1276682602) & groupId, False))
            ownerName = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276648922), StringResources.GetCachedString(1275728013),
                            StringResources.GetCachedString(1276823411) & recordId & StringResources.GetCachedString(1276857679) & ownerCode & StringResources.GetCachedString(1276645316), False))
            ownerNote = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1275728013),
                            StringResources.GetCachedString(1276823411) & recordId & StringResources.GetCachedString(1276857679) & ownerCode & StringResources.GetCachedString(1276645316), False))
            recordNote = Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276928440),
                            StringResources.GetCachedString(1276823411) & recordId, False))

            ' recordNote alone does not bring up the details message. It is included only when the
            ' owner name, owner note or group note is non-empty, and each part appears only when
            ' it has text.
            If Trim(ownerNote) <> String.Empty Or Trim(groupNote) <> String.Empty Or Trim(ownerName) <> String.Empty Then
                NORRARA.Geral.MsgBox(If(recordNote = String.Empty, String.Empty, StringResources.GetCachedString(1275783570) & recordNote & StringResources.GetCachedString(1276644990)) &
                                  If(ownerName = String.Empty, String.Empty, StringResources.GetCachedString(1275783671) & ownerName & StringResources.GetCachedString(1276644990)) &
                                  If(ownerNote = String.Empty, String.Empty, StringResources.GetCachedString(1275783647) & ownerNote & StringResources.GetCachedString(1276644990)) &
                                  If(groupNote = String.Empty, String.Empty, StringResources.GetCachedString(1275783431) & groupNote), MsgBoxStyle.Information, String.Empty)
                Exit Sub
            End If

            ' When none of those three values has text, a fixed information message is shown
            ' instead.
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275783526), MsgBoxStyle.Information, String.Empty)
        End If
    End Sub

    ''' <summary>
    ''' Saves the item shown in the edit panel through a hidden ClientRecordForm with OperationCombo
    ''' index 1, after the same retyped-code check as the other actions. The panel's secondary
    ''' value, ignore state and value box are copied into the form unchanged.
    ''' </summary>
    Private Sub DeleteButton_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click
        If DeleteButton.Visible And DeleteButton.Enabled Then
            Dim typedCode As String = String.Empty
            If NORRARA.Visual.Forms.Digitar(StringResources.GetCachedString(1275783548), StringResources.GetCachedString(1275786912), typedCode, 13, NORRARA.Visual.TiposDados.Numerico, False, String.Empty) Then
                If LCase(typedCode) <> LCase(CodeInput.Text) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275784294), MsgBoxStyle.Exclamation, String.Empty)
                    Exit Sub
                End If

                Dim recordForm As New ClientRecordForm
                recordForm.Initialize(False)
                recordForm.Visible = False

                ' Both ids come back from the tags that ItemCombo_SelectedIndexChanged wrote, and
                ' Val turns a missing tag into 0.
                recordForm.FilterTimerBox.Text = CStr(Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1275784982), CStr(TitleLabel.Tag), False)))
                recordForm.GetAutoSearchTextBox.Text = CStr(Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1275730309), CStr(TitleLabel.Tag), False)))
                recordForm.OperationCombo.SelectedIndex = 1
                recordForm.ExtraValueBox.Text = SecondaryValueTextBox.Text
                recordForm.ActiveCheck.Checked = IgnoreCheck.Checked
                recordForm.DetailDescriptionBox.Text = ValueTextBox.Text

                recordForm.CanDelete = True
                recordForm.CanPrint = False
                recordForm.SaveRecord(True)

                ' As in AddButton_Click, CanPrint turning True after SaveRecord(True) is the only
                ' success signal, and only success refreshes the list.
                If recordForm.CanPrint Then
                    SearchButton_Click(SearchButton, New EventArgs)
                Else
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275786946), MsgBoxStyle.Exclamation, String.Empty)
                End If

                recordForm.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Many handlers call this directly to reload with the current filters and move focus to
    ''' CodeInput.
    ''' </summary>
    Private Sub SearchButton_Click(sender As Object, e As EventArgs) Handles SearchButton.Click
        LoadRecords(CInt(Val(CodeFilterBox.Text)), Trim(NameFilterBox.Text), True)
    End Sub

    ''' <summary>
    ''' Val takes the leading number of the selected ModeCombo text: 1 gives BatchInclude and 2
    ''' gives BatchEdit. Any other value gives Individual, including 0 for text with no leading
    ''' digits.
    ''' </summary>
    Private Function GetListMode() As ListMode
        Dim mode As ListMode
        Dim value As Double = Val(ModeCombo.Text)

        If value = 1 Then
            mode = ListMode.BatchInclude
        ElseIf value = 2 Then
            mode = ListMode.BatchEdit
        Else
            mode = ListMode.Individual
        End If

        Return mode
    End Function

    ''' <summary>
    ''' Rebuilds the whole view for the code in CodeInput. It resets the action buttons, checks that
    ''' the code exists and passes ValidateRecordStatus, and sets ModeCombo and the list columns for
    ''' the mode. It then opens the single-item panel or fills RecordList row by row with visibility
    ''' and highlight rules. codeFilter is applied only when positive and nameFilter only when
    ''' non-empty.
    ''' </summary>
    Private Sub LoadRecords(codeFilter As Integer, nameFilter As String, setFocus As Boolean)
        Dim rs As NORRARA.Dados.Recordset = Nothing
        Dim item As ListViewItem
        Dim mode As ListMode
        Dim batchId As Integer
        Dim visibleItem As Boolean
        Dim hasLink As Boolean
        Dim permissionRs As NORRARA.Dados.Recordset = Nothing

        If Not loadingRecords Then
            Dim highlighted As Boolean
            Dim comboItem As NORRARA.Visual.ItemText
            Dim statusFilter As String
            Dim sql As String
            Dim includeAll As Boolean
            ' IsSystemEnabled is read once per reload and decides below whether each row needs its
            ' own permission query.
            Dim systemEnabled As Boolean = AppHelpers.IsSystemEnabled()

            mode = ListMode.Individual
            includeAll = RelatedCheck.Checked

            ' All action buttons are hidden up front. Only the paths that reach the end of this
            ' method or ItemCombo_SelectedIndexChanged show any of them again.
            AddButton.Visible = False
            AddButton.Enabled = False
            DeleteButton.Visible = False
            DeleteButton.Enabled = False
            BatchEditButton.Visible = False
            BatchEditButton.Enabled = False

            RecordList.Items.Clear()

            ' An empty code shows the no-selection layout and resets FilterCheck through
            ' UpdateFilterCheck(0).
            If Trim(CodeInput.Text) = String.Empty Then
                DescriptionTextBox.Text = StringResources.GetCachedString(1275786804)
                UpdateFilterCheck(0)
                ShowView(ViewState.NoSelection)
                NORRARA.Visual.Forms.Foco(CodeInput, True, True)
                Exit Sub
            End If

            Dim status As TriState
            ' The code is matched with single quotes doubled. The same filter text is used again
            ' to read batchId.
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276790512),
                        StringResources.GetCachedString(1275784259) & Replace(CodeInput.Text, "'", "''") & StringResources.GetCachedString(1276645316),
                        True, StringResources.GetCachedString(1276682617)) Then
                batchId = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276790512),
                                StringResources.GetCachedString(1275784259) & Replace(CodeInput.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)))
                status = TriState.UseDefault
                ' status is set to UseDefault before the call and checked afterwards. When
                ' validation fails, TriState.False keeps the code and shows a prefixed
                ' description. Any other status clears CodeInput and shows the empty-code message.
                If AccountingRules.ValidateRecordStatus(batchId, True, False, status, StringResources.GetCachedString(1276825204)) Then
                    DescriptionTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512),
                                StringResources.GetCachedString(1276644309) & batchId, False)
                Else
                    If status = TriState.False Then
                        DescriptionTextBox.Text = StringResources.GetCachedString(1275786781) &
                                AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512),
                                StringResources.GetCachedString(1276644309) & batchId, False)
                    Else
                        DescriptionTextBox.Text = StringResources.GetCachedString(1275786804)
                        CodeInput.Text = String.Empty
                    End If
                    UpdateFilterCheck(0)
                    NORRARA.Visual.Forms.Foco(CodeInput, True, True)
                    ShowView(ViewState.NoSelection)
                    Exit Sub
                End If
            Else
                ' An unknown code shows its own message and, unlike the other early exits, leaves
                ' focus where it is.
                DescriptionTextBox.Text = StringResources.GetCachedString(1275786871)
                UpdateFilterCheck(0)
                ShowView(ViewState.NoSelection)
                Exit Sub
            End If

            ' Whether FilterCheck is offered depends on a field read for this batch.
            UpdateFilterCheck(CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276861684), StringResources.GetCachedString(1276790512),
                                StringResources.GetCachedString(1276644309) & batchId, False))))

            If setFocus Then
                NORRARA.Visual.Forms.Foco(CodeInput, True, True)
            End If

            ' Batch modes are offered only when this batch flag is exactly 1. Otherwise ModeCombo
            ' is disabled before SelectedIndex is reset to 0, so its handler does not reload again
            ' and the mode falls back to the first item.
            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1275727958), StringResources.GetCachedString(1276790512),
                                StringResources.GetCachedString(1276644309) & batchId, False)) = 1 Then
                ModeCombo.Enabled = True
            Else
                ModeCombo.Enabled = False
                ModeCombo.SelectedIndex = 0
            End If

            mode = GetListMode()

            ' Checkboxes appear only in the batch modes, where AddButton_Click and
            ' BatchEditButton_Click act on the checked rows.
            If mode = ListMode.Individual Then
                RecordList.CheckBoxes = False
            Else
                RecordList.CheckBoxes = True
            End If

            ' The two keyed columns created in Initialize get different headers in BatchEdit. The
            ' other modes restore the original header text.
            If mode = ListMode.BatchEdit Then
                RecordList.Columns(StringResources.GetCachedString(1276650637)).Text = StringResources.GetCachedString(1275786838)
                RecordList.Columns(StringResources.GetCachedString(1276644289)).Text = StringResources.GetCachedString(1275787184)
            Else
                RecordList.Columns(StringResources.GetCachedString(1276650637)).Text = StringResources.GetCachedString(1276648922)
                RecordList.Columns(StringResources.GetCachedString(1276644289)).Text = StringResources.GetCachedString(1276644303)
            End If

            ' In Individual mode with FilterCheck off, a query for the batch that returns rows
            ' opens the single-item panel instead of the list. FilterCheck is enabled only on this
            ' path, and checking it skips the panel.
            If mode = ListMode.Individual AndAlso Not FilterCheck.Checked Then
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275787197) & batchId & StringResources.GetCachedString(1275787258), rs) > 0 Then
                    FilterCheck.Enabled = True
                    ItemCombo.Enabled = False
                    ItemCombo.Items.Clear()

                    While Not rs.EOF
                        comboItem = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                        ' The display text starts with one numeric field, which
                        ' ItemCombo_SelectedIndexChanged reads back with Val. ItemData keeps the
                        ' other field for the same lookup.
                        comboItem.Text = Val(rs.Value(StringResources.GetCachedString(1276644844))) & StringResources.GetCachedString(1275787043) &
                                         Val(rs.Value(StringResources.GetCachedString(1276647699))) & StringResources.GetCachedString(1275787066) &
                                         rs.Value(StringResources.GetCachedString(1276857092))
                        comboItem.ItemData = CStr(Val(rs.Value(StringResources.GetCachedString(1276647699))))
                        ItemCombo.Items.Add(comboItem)
                        rs.MoveNext()
                    End While

                    ItemCombo.SelectedIndex = 0
                    ' The combo is shown only when there is more than one entry. A single entry
                    ' appears directly in the panel.
                    If ItemCombo.Items.Count > 1 Then
                        ItemCombo.Visible = True
                    Else
                        ItemCombo.Visible = False
                    End If
                    ' Enabled goes back to True only after filling, so setting SelectedIndex = 0
                    ' above did not build the panel. The explicit call that follows builds it
                    ' once.
                    ItemCombo.Enabled = True

                    ItemCombo_SelectedIndexChanged(ItemCombo, New EventArgs)

                    rs = Nothing
                    ShowView(ViewState.Editing)
                    Exit Sub
                End If

                ' FilterCheck is disabled when the query finds nothing, or, through this If block,
                ' is left alone when the mode is not Individual.
                FilterCheck.Enabled = False
                rs = Nothing
            End If

            NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor)

            ' Single quotes in the name filter are doubled. The name is then wrapped in CarLike on
            ' both sides and matched against two fields.
            nameFilter = Replace(nameFilter, "'", "''")

            ' BatchEdit uses its own base query and ignores both RelatedCheck and the status
            ' filter.
            If mode = ListMode.BatchEdit Then
                sql = StringResources.GetCachedString(1275787019) &
                      If(codeFilter <= 0, String.Empty, StringResources.GetCachedString(1275786500) & codeFilter) &
                      If(nameFilter = String.Empty, String.Empty, StringResources.GetCachedString(1275786599) & AppSession.GetDatabase().CarLike & nameFilter & AppSession.GetDatabase().CarLike &
                            StringResources.GetCachedString(1275786583) & AppSession.GetDatabase().CarLike & nameFilter & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276957167))
            Else
                If mode = ListMode.Individual Then
                    ' Individual mode puts batchId twice into its status filter. BatchInclude uses
                    ' a fixed status filter with no batch id.
                    statusFilter = StringResources.GetCachedString(1275785860) & batchId & StringResources.GetCachedString(1275785853) & batchId & StringResources.GetCachedString(1275786086)
                Else
                    statusFilter = StringResources.GetCachedString(1275786077)
                End If
                ' The extra restriction is appended only when RelatedCheck is off. Checking
                ' RelatedCheck sets includeAll and so widens the list.
                sql = StringResources.GetCachedString(1275785230) & statusFilter &
                      If(codeFilter <= 0, String.Empty, StringResources.GetCachedString(1275786500) & codeFilter) &
                      If(nameFilter = String.Empty, String.Empty, StringResources.GetCachedString(1275786599) & AppSession.GetDatabase().CarLike & nameFilter & AppSession.GetDatabase().CarLike &
                            StringResources.GetCachedString(1275786583) & AppSession.GetDatabase().CarLike & nameFilter & AppSession.GetDatabase().CarLike & StringResources.GetCachedString(1276957167)) &
                      If(includeAll, String.Empty, StringResources.GetCachedString(1275788807))
            End If

            If AppSession.GetDatabase().TBExecutaSql(sql, rs) > 0 Then
                While Not rs.EOF
                    visibleItem = False

                    ' Every BatchEdit row is shown and drawn bold, with no permission or link
                    ' checks.
                    If mode = ListMode.BatchEdit Then
                        visibleItem = True
                        highlighted = True
                    Else
                        ' When the system check passes, every row starts out visible. Otherwise a
                        ' per-row query decides.
                        If systemEnabled Then
                            visibleItem = True
                        Else
                            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275788923) & Val(rs.Value(StringResources.GetCachedString(1276647699))) &
                                        StringResources.GetCachedString(1276857679) & rs.Value(StringResources.GetCachedString(1276684478)) &
                                        StringResources.GetCachedString(1276645316) & StringResources.GetCachedString(1275789197) &
                                        Val(rs.Value(StringResources.GetCachedString(1276989734))) & StringResources.GetCachedString(1275789213), permissionRs) > 0 Then
                                ' A row is visible only if the permission query's field is exactly
                                ' 1. When the query returns no row, the record stays visible.
                                visibleItem = Val(permissionRs.Value(StringResources.GetCachedString(1275789300))) = 1
                            Else
                                visibleItem = True
                            End If
                            permissionRs = Nothing
                        End If

                        ' In Individual mode a record whose field is not 1 needs a matching row
                        ' from the link query for this batch. With no match it is hidden.
                        If mode = ListMode.Individual Then
                            hasLink = True
                            If Val(rs.Value(StringResources.GetCachedString(1275731182))) <> 1 Then
                                Dim linkRs As NORRARA.Dados.Recordset = Nothing
                                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275789271) & rs.Value(StringResources.GetCachedString(1276857092)) &
                                            StringResources.GetCachedString(1276885380) & StringResources.GetCachedString(1275788468) & batchId &
                                            StringResources.GetCachedString(1275788515) & StringResources.GetCachedString(1275788343) &
                                            StringResources.GetCachedString(1275788366), linkRs) <= 0 Then
                                    hasLink = False
                                End If
                                linkRs = Nothing
                            End If
                        Else
                            hasLink = True
                        End If

                        ' Rows where the first flag is 1 and the second is 0 are bold and always
                        ' pass the link rule. The permission result still applies to them.
                        ' Example: permission True, no link row and highlighted gives a visible
                        ' row.
                        highlighted = Val(rs.Value(StringResources.GetCachedString(1275789252))) = 1 And Val(rs.Value(StringResources.GetCachedString(1275789300))) = 0
                        If highlighted Then
                            hasLink = True
                        End If

                        If Not hasLink Then
                            visibleItem = False
                        End If
                    End If

                    If visibleItem Then
                        ' Column order: item text, then SubItems 1 to 6 from the row, 7 a status,
                        ' 8 a date, and 9 and 10 mode-specific values. AddButton_Click reads
                        ' SubItems 1 and 3, and BatchEditButton_Click reads SubItems 5 and 10.
                        item = RecordList.Items.Add(rs.Value(StringResources.GetCachedString(1276647699)))
                        ' The row's font is replaced by the same font in bold or regular according
                        ' to highlighted.
                        item.Font = New Font(item.Font, If(highlighted, FontStyle.Bold, FontStyle.Regular))

                        item.SubItems.Add(rs.Value(StringResources.GetCachedString(1276857092)))
                        item.SubItems.Add(rs.Value(StringResources.GetCachedString(1275788686)))
                        item.SubItems.Add(rs.Value(StringResources.GetCachedString(1276684478)))
                        item.SubItems.Add(rs.Value(StringResources.GetCachedString(1276857142)))
                        item.SubItems.Add(rs.Value(StringResources.GetCachedString(1276847112)))
                        item.SubItems.Add(rs.Value(StringResources.GetCachedString(1276843879)))

                        If mode = ListMode.BatchEdit Then
                            item.SubItems.Add(StringResources.GetCachedString(1275742591)).ForeColor = Color.Yellow
                        Else
                            ' The status column shows red when the first field is 1, otherwise
                            ' yellow when the second is 1, otherwise the menu text colour. Its
                            ' text is the resource string of whichever field matched.
                            item.SubItems.Add(If(Val(rs.Value(StringResources.GetCachedString(1275789300))) = 1, StringResources.GetCachedString(1275789300),
                                              If(Val(rs.Value(StringResources.GetCachedString(1275789252))) = 1, StringResources.GetCachedString(1275789252),
                                              StringResources.GetCachedString(1276888294)))).ForeColor =
                                If(Val(rs.Value(StringResources.GetCachedString(1275789300))) = 1, Color.Red,
                                If(Val(rs.Value(StringResources.GetCachedString(1275789252))) = 1, Color.Yellow, SystemColors.MenuText))
                        End If

                        ' This is one more lookup per row shown, a date keyed by the record id.
                        item.SubItems.Add(NORRARA.Formatacao.Formata_Data(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276848150), StringResources.GetCachedString(1276928440),
                                            StringResources.GetCachedString(1276823411) & Val(rs.Value(StringResources.GetCachedString(1276647699))), False),
                                            NORRARA.Formatacao.FormatoDatas.DD_MM_AA_HH_MM, False))

                        ' In BatchEdit, SubItems(10) holds the numeric id that
                        ' BatchEditButton_Click passes on. The other modes show two text fields in
                        ' the renamed columns.
                        If mode = ListMode.BatchEdit Then
                            item.SubItems.Add(Val(rs.Value(StringResources.GetCachedString(1275730002))) & StringResources.GetCachedString(1276641789) &
                                              rs.Value(StringResources.GetCachedString(1275742561)))
                            item.SubItems.Add(CStr(Val(rs.Value(StringResources.GetCachedString(1276644844)))))
                        Else
                            item.SubItems.Add(rs.Value(StringResources.GetCachedString(1276648922)))
                            item.SubItems.Add(rs.Value(StringResources.GetCachedString(1276644303)))
                        End If
                    End If

                    rs.MoveNext()
                End While
            End If

            ' If ReloadCheck was checked, clearing it fires ReloadCheck_CheckedChanged.
            ReloadCheck.Checked = False

            NORRARA.Visual.Forms.Cursor(Nothing)

            ' AddButton is offered in Individual and BatchInclude modes and BatchEditButton in
            ' BatchEdit, but only when at least one row was added.
            If RecordList.Items.Count > 0 Then
                If mode = ListMode.BatchEdit Then
                    BatchEditButton.Visible = True
                    BatchEditButton.Enabled = True
                Else
                    AddButton.Visible = True
                    AddButton.Enabled = True
                End If
            End If

            RecordList.AutoResize(-1)

            rs = Nothing

            ' ShowView(Results) also shows RelatedCheck again unless the mode is BatchEdit.
            ShowView(ViewState.Results)
        End If
    End Sub

    ''' <summary>
    ''' The three boxes are cleared while loadingRecords is True, so LoadRecords returns at once
    ''' until the flag is reset. The single search afterwards finds an empty code and shows the
    ''' no-selection layout.
    ''' </summary>
    Private Sub ClearButton_Click(sender As Object, e As EventArgs) Handles ClearButton.Click
        loadingRecords = True
        CodeFilterBox.Text = String.Empty
        NameFilterBox.Text = String.Empty
        CodeInput.Text = String.Empty
        loadingRecords = False

        SearchButton_Click(SearchButton, New EventArgs)

        NORRARA.Visual.Forms.Foco(CodeInput, True, True)
    End Sub

    ''' <summary>
    ''' F5 adds, F8 clears, and F12 shows info. F9 deletes when the edit panel's DeleteButton is
    ''' active, otherwise batch-edits when BatchEditButton is.
    ''' </summary>
    Private Sub RecordSearchForm2_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F5 Then
            AddButton_Click(AddButton, New EventArgs)
        ElseIf e.KeyCode = Keys.F8 Then
            ClearButton_Click(ClearButton, New EventArgs)
        ElseIf e.KeyCode = Keys.F9 Then
            If DeleteButton.Visible And DeleteButton.Enabled Then
                DeleteButton_Click(DeleteButton, New EventArgs)
            ElseIf BatchEditButton.Visible And BatchEditButton.Enabled Then
                BatchEditButton_Click(BatchEditButton, New EventArgs)
            End If
        ElseIf e.KeyCode = Keys.F12 Then
            InfoButton_Click(InfoButton, New EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' The window registers its entry with the main window through UpdateEntry and then builds its
    ''' controls through Initialize.
    ''' </summary>
    Private Sub RecordSearchForm2_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276945963), 0)
        AppHost.AppSession.MainWindow.UpdateEntry(Me.Text, Me.Name, False)
        Initialize(False)
    End Sub

    ''' <summary>
    ''' UpdateEntry is called again with the same arguments when the form closes, and then the form
    ''' is disposed.
    ''' </summary>
    Private Sub RecordSearchForm2_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainWindow.UpdateEntry(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Sets up the mode choices, list columns, input types and filter timers, then runs a first
    ''' LoadRecords. The Static flag is kept per form instance, so later calls do nothing unless
    ''' Reload is True.
    ''' </summary>
    Public Sub Initialize(Optional ByVal Reload As Boolean = False)
        Static initialized As Boolean
        If Reload OrElse Not initialized Then
            ' ModeCombo stays disabled while its items change so the handler does not reload.
            ' LoadRecords later enables it only for batches that allow the batch modes.
            ModeCombo.Enabled = False
            ModeCombo.Items.Clear()
            ModeCombo.Items.Add(StringResources.GetCachedString(1275788701))
            ModeCombo.Items.Add(StringResources.GetCachedString(1275788785))
            ModeCombo.Items.Add(StringResources.GetCachedString(1275788756))
            ModeCombo.SelectedIndex = 0

            UpdateFilterCheck(0)

            FilterCheck.Enabled = False

            RecordList.Columns.Clear()
            RecordList.Columns.Add(StringResources.GetCachedString(1275788603))
            RecordList.Columns.Add(StringResources.GetCachedString(1276857294)).TextAlign = HorizontalAlignment.Right
            RecordList.Columns.Add(StringResources.GetCachedString(1276858901))
            RecordList.Columns.Add(StringResources.GetCachedString(1275788554))
            RecordList.Columns.Add(StringResources.GetCachedString(1275788572))
            RecordList.Columns.Add(StringResources.GetCachedString(1276847112)).TextAlign = HorizontalAlignment.Right
            RecordList.Columns.Add(StringResources.GetCachedString(1276843879))
            RecordList.Columns.Add(StringResources.GetCachedString(1276821868))
            RecordList.Columns.Add(StringResources.GetCachedString(1275788611))
            ' These two columns are added with keys because LoadRecords finds them by key to swap
            ' their headers in BatchEdit.
            RecordList.Columns.Add(StringResources.GetCachedString(1276650637), StringResources.GetCachedString(1276648922))
            RecordList.Columns.Add(StringResources.GetCachedString(1276644289), StringResources.GetCachedString(1276644303))
            RecordList.AutoResize(-1)

            CodeInput.Configura(NORRARA.Visual.TiposDados.Numerico, Nothing, Nothing, 0, False)
            CodeFilterBox.Configura(NORRARA.Visual.TiposDados.Inteiro, Nothing, Nothing, 0, False)
            NameFilterBox.Configura(NORRARA.Visual.TiposDados.Texto, Nothing, Nothing, 0, False)

            ' The TextChangedTimer handlers for these three boxes call LoadRecords, so typing
            ' reloads through the timers.
            CodeInput.AtivaTimer(500)
            CodeFilterBox.AtivaTimer(500)
            NameFilterBox.AtivaTimer(500)

            ' CodeInput is empty at this point, so this first load ends in the no-selection
            ' layout.
            LoadRecords(0, String.Empty, True)

            NoticeLabel.BackColor = Color.Yellow

            initialized = True
        End If
    End Sub

    ''' <summary>
    ''' Moves the form into one of three layouts. NoSelection and Editing hide the Add and BatchEdit
    ''' buttons, while Results leaves them as LoadRecords set them.
    ''' </summary>
    Private Sub ShowView(ByVal state As ViewState)
        If state = ViewState.NoSelection Then
            RecordList.Visible = False
            EmptyMessageLabel.Visible = True
            EditPanel.Visible = False
            AddButton.Visible = False
            AddButton.Enabled = False
            BatchEditButton.Visible = False
            BatchEditButton.Enabled = False
            RelatedCheck.Visible = False
            DescriptionCaptionLabel.Visible = True
            CodeFilterBox.Visible = True
            NoticeLabel.Visible = True
            NameCaptionLabel.Visible = True
            NameFilterBox.Visible = True
        ElseIf state = ViewState.Editing Then
            EditPanel.Visible = True
            RecordList.Visible = False
            EmptyMessageLabel.Visible = False
            AddButton.Visible = False
            AddButton.Enabled = False
            BatchEditButton.Visible = False
            BatchEditButton.Enabled = False
            RelatedCheck.Visible = False
            DescriptionCaptionLabel.Visible = False
            CodeFilterBox.Visible = False
            NoticeLabel.Visible = False
            NameCaptionLabel.Visible = False
            NameFilterBox.Visible = False
        Else
            RecordList.Visible = True
            EmptyMessageLabel.Visible = False
            EditPanel.Visible = False
            ' RelatedCheck only affects the non-BatchEdit queries, so it is hidden in BatchEdit.
            RelatedCheck.Visible = Not (GetListMode() = ListMode.BatchEdit)
            DescriptionCaptionLabel.Visible = True
            CodeFilterBox.Visible = True
            NoticeLabel.Visible = True
            NameCaptionLabel.Visible = True
            NameFilterBox.Visible = True
        End If

        ' DoEvents and Refresh repaint the layout right away, before the slower per-row work that
        ' may follow.
        Application.DoEvents()
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Offers FilterCheck only when a session constant and the flag read for databaseId are both 1.
    ''' LoadRecords passes 0 when there is no valid batch.
    ''' </summary>
    Private Function UpdateFilterCheck(ByVal databaseId As Integer) As Boolean
        Dim result As Boolean = False

        If Val(AppSession.Session.FieldValues.ReadConstant(StringResources.GetCachedString(1275780689), StringResources.GetCachedString(1275788631))) = 1 AndAlso
           Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1275787960), StringResources.GetCachedString(1276652809),
                StringResources.GetCachedString(1276644309) & databaseId, False)) = 1 Then
            result = True
        End If

        If result Then
            ' An offered FilterCheck is made visible only while unchecked, so the visibility of a
            ' checked one is left unchanged.
            If Not FilterCheck.Checked Then
                FilterCheck.Visible = True
            End If
        Else
            FilterCheck.Visible = False
            ' Unchecking fires FilterCheck_CheckedChanged, which calls SearchButton_Click. Because
            ' LoadRecords does not set loadingRecords, that search runs inside the current reload.
            If FilterCheck.Checked Then
                FilterCheck.Checked = False
            End If
        End If

        Return result
    End Function

    ''' <summary>
    ''' Only a change to CodeInput moves focus back to it. The two filter boxes below reload with
    ''' setFocus False so typing in them is not interrupted.
    ''' </summary>
    Private Sub CodeInput_TextChangedTimer() Handles CodeInput.TextChangedTimer
        LoadRecords(CInt(Val(CodeFilterBox.Text)), Trim(NameFilterBox.Text), True)
    End Sub

    Private Sub CodeFilterBox_TextChangedTimer() Handles CodeFilterBox.TextChangedTimer
        LoadRecords(CInt(Val(CodeFilterBox.Text)), Trim(NameFilterBox.Text), False)
    End Sub

    Private Sub NameFilterBox_TextChangedTimer() Handles NameFilterBox.TextChangedTimer
        LoadRecords(CInt(Val(CodeFilterBox.Text)), Trim(NameFilterBox.Text), False)
    End Sub

    ''' <summary>
    ''' Stops at the first checked row. An empty list gives False.
    ''' </summary>
    Private Function HasCheckedItems() As Boolean
        Dim result As Boolean = False
        Dim index As Integer

        For index = 0 To RecordList.Items.Count - 1
            If RecordList.Items(index).Checked Then
                result = True
                Exit For
            End If
        Next

        Return result
    End Function

    ''' <summary>
    ''' Saves each checked BatchEdit row through its own hidden ClientRecordForm with OperationCombo
    ''' index 1. The row id comes from the item text and the id from SubItems(10), and the value
    ''' comes from SubItems(5) as an integer. Each row is also linked to the batch id of the retyped
    ''' code.
    ''' </summary>
    Private Sub BatchEditButton_Click(sender As Object, e As EventArgs) Handles BatchEditButton.Click
        Dim recordForm As ClientRecordForm = Nothing

        If GetListMode() = ListMode.BatchEdit AndAlso (BatchEditButton.Visible And BatchEditButton.Enabled) Then
            If Not HasCheckedItems() Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275787928), MsgBoxStyle.Exclamation, String.Empty)
                Exit Sub
            End If

            Dim index As Integer
            Dim batchId As Integer
            Dim typedCode As String = String.Empty

            If NORRARA.Visual.Forms.Digitar(StringResources.GetCachedString(1275787983), StringResources.GetCachedString(1275787826), typedCode, 13, NORRARA.Visual.TiposDados.Numerico, False, String.Empty) Then
                ' This is the same retyped-code check as the add and delete actions. A mismatch
                ' stops before any row is saved.
                If LCase(typedCode) <> LCase(CodeInput.Text) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275784294), MsgBoxStyle.Exclamation, String.Empty)
                    Exit Sub
                End If

                batchId = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276790512),
                                StringResources.GetCachedString(1275784259) & Replace(CodeInput.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)))

                For index = 0 To RecordList.Items.Count - 1
                    If RecordList.Items(index).Checked Then
                        recordForm = New ClientRecordForm
                        recordForm.Initialize(False)
                        recordForm.Visible = False

                        recordForm.FilterTimerBox.Text = CStr(Val(RecordList.Items(index).Text))
                        recordForm.GetAutoSearchTextBox.Text = RecordList.Items(index).SubItems(10).Text
                        recordForm.OperationCombo.SelectedIndex = 1
                        recordForm.ExtraValueBox.Text = String.Empty
                        recordForm.ActiveCheck.Checked = False
                        ' SubItems(5) is the right-aligned column, converted with ValEx as an
                        ' integer before being set as the description.
                        recordForm.DetailDescriptionBox.Text = CStr(NORRARA.Numeros.ValEx(RecordList.Items(index).SubItems(5).Text, NORRARA.Numeros.TiposNumerosValEx.Integer))
                        recordForm.LinkFilterBox.Text = CStr(batchId)

                        recordForm.CanDelete = True
                        recordForm.CanPrint = False
                        recordForm.SaveRecord(True)

                        ' A failed row gets its own message. The loop carries on, and one search
                        ' at the end refreshes the list.
                        If Not recordForm.CanPrint Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275787869) & recordForm.SearchFilterBox.Text &
                                              StringResources.GetCachedString(1275783598) & recordForm.FilterNameBox.Text &
                                              StringResources.GetCachedString(1275783613) & Val(recordForm.FilterTimerBox.Text) &
                                              StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                        End If

                        recordForm.Close()
                        recordForm = Nothing
                    End If
                Next

                ' Each form in the loop is already closed and set to Nothing, so this runs only if
                ' the loop left a form behind.
                If recordForm IsNot Nothing Then
                    recordForm.Close()
                End If
                recordForm = Nothing

                SearchButton_Click(SearchButton, New EventArgs)
            End If
        End If
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Close()
    End Sub

End Class
