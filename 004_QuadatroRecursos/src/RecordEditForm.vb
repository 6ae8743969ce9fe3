Partial Public NotInheritable Class RecordEditForm
    Inherits System.Windows.Forms.Form

#Region "Campos, Variáveis e Propriedades"
    ''' <summary>
    ''' Set True only at the very end of Initialize, so a later Initialize(False) skips the whole
    ''' control setup once a full pass has finished; Initialize(True) ignores this flag and runs the
    ''' setup again.
    ''' </summary>
    Private isInitialized As Boolean ' Indica a primeira execução do método Initialize
#End Region 'Campos, Variáveis e Propriedades

#Region "Eventos e Métodos do Formulário"
    ''' <summary>
    ''' Toggles categoryCodeTextBox between a value taken from the database and locked, and an
    ''' empty, editable field. Setting Checked to its current value raises no CheckedChanged, so
    ''' this runs only on a real change.
    ''' </summary>
    Private Sub LookupCheckBox_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lookupCheckBox.CheckedChanged
        ' AndAlso means the feature check runs only when the box is ticked. If the box is ticked
        ' while the feature is off, the Else branch runs and the category code is cleared and
        ' unlocked just as if it were unticked.
        If Me.lookupCheckBox.Checked AndAlso AppSession.Session.FeatureFlags.IsEnabled() Then
            ' Reads one field through TBLerCampoTabela and writes it into the category box; the
            ' filter argument is a resource prefix with the literal 3 appended. Writing Text
            ' raises CategoryCodeTextBox_TextChanged, which refreshes summaryDisplayTextBox.
            Me.categoryCodeTextBox.Text = _
                AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), _
                                                          StringResources.GetCachedString(1276730715),
                                                          StringResources.GetCachedString(1276140279) & CStr(3), False)
            ' ReadOnly, TabStop off and the display box's back colour make the field look like the
            ' read-only display fields. Disabling remarksSearchButton stops a lookup from
            ' overwriting the forced value.
            Me.categoryCodeTextBox.ReadOnly = True
            Me.categoryCodeTextBox.TabStop = False
            Me.categoryCodeTextBox.BackColor = Me.summaryDisplayTextBox.BackColor
            Me.remarksSearchButton.Enabled = False
        Else
            ' Unticking clears whatever was there, including a value loaded from a record. For
            ' that reason CodeTextBox_TextChanged sets this check box before it sets
            ' categoryCodeTextBox.
            Me.categoryCodeTextBox.Text = String.Empty
            Me.categoryCodeTextBox.ReadOnly = False
            Me.categoryCodeTextBox.TabStop = True
            Me.categoryCodeTextBox.BackColor = System.Drawing.SystemColors.Window
            Me.remarksSearchButton.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' One lookup fills two boxes at once, shortCodeTextBox and valueTextBox, because those two
    ''' fields are validated and described together as a pair.
    ''' </summary>
    Private Sub FirstSearchButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles firstSearchButton.Click
        ' The array order is the order in which the lookup's results are handed over, so the first
        ' box must stay shortCodeTextBox and the second valueTextBox.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646599), New NORRARA.Visual.TextBox() {Me.shortCodeTextBox, Me.valueTextBox}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Fills statusTextBox from a lookup; its TextChanged handler then refreshes summaryTextBox.
    ''' </summary>
    Private Sub SummarySearchButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles summarySearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646528), Me.statusTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' This button is disabled while lookupCheckBox forces the category code, so the lookup can
    ''' only change a free-form category.
    ''' </summary>
    Private Sub RemarksSearchButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles remarksSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646650), Me.categoryCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Fills amountTextBox from a lookup; AmountTextBox_TextChanged then shows the matching
    ''' description in secondDisplayTextBox.
    ''' </summary>
    Private Sub ThirdSearchButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles thirdSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), Me.amountTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Stores the active tab so that Initialize can restore it through RestoreSelectedTab the next
    ''' time the form is set up.
    ''' </summary>
    Private Sub RecordEditForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FormStateHelpers.SaveSelectedTab(Me.mainTabControl)
    End Sub

    ''' <summary>
    ''' Deletes the record shown and its item rows, after a Delete access check that uses the same
    ''' two resource keys as the Save check.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles deleteButton.Click
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646435), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            ' The form is disabled only around the database calls and is re-enabled on both
            ' outcomes before the status flag is updated.
            Me.Enabled = False
            Dim lu_bol_Excluido As Boolean
            ' The key is Val of codeTextBox, so text such as "12abc" targets record 12 and
            ' non-numeric text targets 0. The item rows are deleted only when this parent delete
            ' returns True.
            If AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276727786), StringResources.GetCachedString(1276644309) & Val(Me.codeTextBox.Text), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty) Then
                ' Removes the item rows tied to this code with a different filter prefix. Its
                ' return value is ignored, so the record still counts as deleted even if this call
                ' fails.
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276730933), StringResources.GetCachedString(1276171984) & Val(Me.codeTextBox.Text), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                lu_bol_Excluido = True
            Else
                lu_bol_Excluido = False
            End If
            Me.Enabled = True
            ' Flag 1 is signalled after a successful delete. On failure the flag depends on
            ' IsGray: 2 if the flag was gray, otherwise 0.
            Me.statusFlag.Signal(If(lu_bol_Excluido, CType(1, NORRARA.Visual.InfoFlag.Flags), If(Me.statusFlag.IsGray, CType(2, NORRARA.Visual.InfoFlag.Flags), CType(0, NORRARA.Visual.InfoFlag.Flags))))
        End If
    End Sub

    ''' <summary>
    ''' Validates every field and each grid row, saves the record, then rewrites its item rows. Any
    ''' failed check shows a message, moves focus to the offending control and exits before the form
    ''' is disabled, so no early exit can leave the form disabled.
    ''' </summary>
    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles saveButton.Click

        ' Saving needs Edit access on the same resource pair that Delete checks with
        ' DialogMode.Delete.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646435), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
            ' These two resource strings go to ValidateRequiredFields together with codeTextBox
            ' and nameTextBox, one string per box in the same order.
            Dim lu_str_Controles As String() = New String() {StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276819918)}
            Dim lu_int_TamanhoMenor As Short
            Dim lu_bol_Gravado As Boolean
            Dim lu_str_Codigo As String
            If FormStateHelpers.ValidateRequiredFields(lu_str_Controles, New System.Windows.Forms.TextBox() {Me.codeTextBox, Me.nameTextBox}, True) Then
                ' Val turns blank or non-numeric text into 0, so an empty code or "abc" is
                ' rejected here as well as 0 and negative values.
                If Val(Me.codeTextBox.Text) <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276819932), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(Me.codeTextBox, True, True)
                    Exit Sub
                End If
                ' The pair is checked only when at least one half is filled: a blank short code
                ' together with a value of 0 skips the check, but "X" with 0, or blank with 5, is
                ' looked up. Or evaluates both sides.
                If Trim(Me.shortCodeTextBox.Text) <> "" _
                  Or Val(Me.valueTextBox.Text) <> 0 Then
                    ' Both halves go into one existence filter: the trimmed short code, a resource
                    ' separator, then Val of the value box. That is the same filter
                    ' ShortCodeTextBox_TextChanged uses to fetch the description.
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276712464), _
                                   StringResources.GetCachedString(1276648071) & Trim(Me.shortCodeTextBox.Text) & StringResources.GetCachedString(1277086302) & Val(Me.valueTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276171810), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(Me.shortCodeTextBox, True, True)
                        Exit Sub
                    End If
                End If
                If Trim(Me.categoryCodeTextBox.Text) <> "" Then
                    ' Single quotes in the category code are doubled before the code is placed
                    ' between the two resource strings, so a code such as O'K becomes O''K inside
                    ' the filter.
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276730715),
                                    StringResources.GetCachedString(1276648071) & Replace(Trim(Me.categoryCodeTextBox.Text), "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277113911), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(Me.categoryCodeTextBox, True, True)
                        Exit Sub
                    End If
                End If
                ' Only a non-zero status is checked. When yesOptionRadioButton hides statusTextBox
                ' its text is cleared, Val gives 0, and this check is skipped.
                If Val(Me.statusTextBox.Text) <> 0 Then
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276698553),
                           StringResources.GetCachedString(1276644309) & Val(Me.statusTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277112829), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(Me.statusTextBox, True, True)
                        Exit Sub
                    End If
                End If
                ' ValidateRecordWithKind is called with OutputKind.MessageBox and receives
                ' CInt(Val(quantity)), so that call must show any message itself; this method only
                ' moves focus back to the quantity box.
                If Not AccountingRules.ValidateRecordWithKind(CInt(Val(Me.quantityTextBox.Text)), False, True, TriState.UseDefault, StringResources.GetCachedString(1277115851), FiscalTextWriter.ModalityKind.None, OutputKind.MessageBox) Then
                    NORRARA.Visual.Forms.Foco(Me.quantityTextBox, True, True)
                    Exit Sub
                End If
                ' As with status, an amount of 0 counts as not set and is not looked up.
                If Val(Me.amountTextBox.Text) <> 0 Then
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940),
                           StringResources.GetCachedString(1276644309) & Val(Me.amountTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276940464), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(Me.amountTextBox, True, True)
                        Exit Sub
                    End If
                End If
                ' Each grid row is checked in turn and the first failing row stops the save. The
                ' messages show lu_int_TamanhoMenor + 1, so the user sees rows numbered from 1
                ' while the grid uses 0.
                For lu_int_TamanhoMenor = 0 To Me.itemsGrid.Rows - 1
                    ' Column 0 holds the item code that ItemsGrid_ButtonClick and ItemsGrid_Change
                    ' fill in and that the save loop later writes as the first item field.
                    lu_str_Codigo = Trim(Me.itemsGrid.TextMatrix(lu_int_TamanhoMenor, 0))
                    ' The item code is placed between the same prefix and suffix resource strings
                    ' used for the category check, but here its quotes are not doubled.
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & lu_str_Codigo & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277117290) & CStr(lu_int_TamanhoMenor + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                        Me.mainTabControl.SelectedIndex = 2
                        Me.itemsGrid.Row = lu_int_TamanhoMenor
                        Me.itemsGrid.Col = 0
                        NORRARA.Visual.Forms.Foco(Me.itemsGrid, True, True)
                        Exit Sub
                    Else
                        ' The item exists, but if a field read from it has a numeric value of
                        ' exactly 1 the row is rejected. Any other value, including an empty read
                        ' that Val turns into 0, passes.
                        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276950367), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & lu_str_Codigo & StringResources.GetCachedString(1276645316), False)) = 1 Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277116578) & CStr(lu_int_TamanhoMenor + 1) & StringResources.GetCachedString(1276119474), MsgBoxStyle.Exclamation, String.Empty)
                            Me.mainTabControl.SelectedIndex = 2
                            Me.itemsGrid.Row = lu_int_TamanhoMenor
                            Me.itemsGrid.Col = 0
                            NORRARA.Visual.Forms.Foco(Me.itemsGrid, True, True)
                            Exit Sub
                        End If
                    End If
                    ' Column 5 must parse to a positive number through ValEx, so a row with an
                    ' empty, zero or negative column 5 blocks the save. Unlike the two item checks
                    ' above, this branch does not change mainTabControl.SelectedIndex.
                    If NORRARA.Numeros.ValEx(Me.itemsGrid.TextMatrix(lu_int_TamanhoMenor, 5), CType(0, NORRARA.Numeros.TiposNumerosValEx)) <= 0 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277120103) & CStr(lu_int_TamanhoMenor + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                        Me.itemsGrid.Row = lu_int_TamanhoMenor
                        Me.itemsGrid.Col = 5
                        NORRARA.Visual.Forms.Foco(Me.itemsGrid, True, True)
                        Exit Sub
                    End If
                Next lu_int_TamanhoMenor
                ' From here on the form stays disabled until one of the two branches after
                ' TBGravaRegistro turns it back on.
                Me.Enabled = False
                ' When the flag is gray and the code already exists, a new code is fetched before
                ' writing so the existing record is not overwritten. And evaluates both sides, so
                ' the existence query runs even when the flag is not gray.
                If Me.statusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276727786), _
                                   StringResources.GetCachedString(1276644309) & Val(Me.codeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    ' While lockButton is checked CodeTextBox_TextChanged does nothing, so
                    ' NewButton_Click can replace the code without reloading and wiping the fields
                    ' the user typed.
                    Me.lockButton.Checked = True
                    ' NewButton_Click also signals flag 2 and moves focus to the code box; only
                    ' the code changes, and the rest of the form keeps the user's input.
                    Me.NewButton_Click(Me.newButton, New EventArgs)
                    Me.lockButton.Checked = False
                End If
                ' The field-name array and the value array are parallel, with fifteen entries
                ' each, paired by position. CodeTextBox_TextChanged reads the same keys back into
                ' the same controls, so a field added or moved here must be changed there too. The
                ' radio pair is stored as 1 when noOptionRadioButton is checked, otherwise 0.
                lu_bol_Gravado = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276727786), _
                                             New String() {StringResources.GetCachedString(1276644844), _
                                                           StringResources.GetCachedString(1276644303), _
                                                           StringResources.GetCachedString(1277084953), _
                                                           StringResources.GetCachedString(1277109068), _
                                                           StringResources.GetCachedString(1276698553), _
                                                           StringResources.GetCachedString(1276846295), _
                                                           StringResources.GetCachedString(1276712464), _
                                                           StringResources.GetCachedString(1276979125), _
                                                           StringResources.GetCachedString(1276650351), _
                                                           StringResources.GetCachedString(1276685597),
                                                           StringResources.GetCachedString(1277109001),
                                                           StringResources.GetCachedString(1276685264),
                                                           StringResources.GetCachedString(1276171795),
                                                           StringResources.GetCachedString(1277109109),
                                                           StringResources.GetCachedString(1277109020)},
                                               New Object() {Val(Me.codeTextBox.Text),
                                                             Me.observationsTextBox.Text,
                                                             Me.notesTextBox.Text,
                                                             Me.remarksTextBox.Text,
                                                             Val(Me.statusTextBox.Text),
                                                             Me.categoryCodeTextBox.Text,
                                                             Trim(Me.shortCodeTextBox.Text),
                                                             Val(Me.valueTextBox.Text),
                                                             Me.nameTextBox.Text,
                                                             Val(Me.quantityTextBox.Text),
                                                             If(Me.noOptionRadioButton.Checked, 1, 0),
                                                             Val(Me.amountTextBox.Text),
                                                             Me.lookupCheckBox.Checked,
                                                             Me.activeCheckBox.Checked,
                                                             Me.secondaryCheckBox.Checked},
                                          StringResources.GetCachedString(1276644309) & Val(Me.codeTextBox.Text), True, True,
                                          StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True,
                                          False, False, String.Empty, String.Empty)
                ' Item rows are rewritten only after the main record saved; on failure the form is
                ' simply re-enabled and no flag is signalled.
                If lu_bol_Gravado Then
                    ' When lookupCheckBox is checked, the saved record gets an extra
                    ' TBAlteraRegistro update keyed by its code. A failure only shows a warning
                    ' and the item rows are still saved.
                    If Me.lookupCheckBox.Checked _
                    AndAlso Not AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276727786), StringResources.GetCachedString(1276171874), _
                                                                 StringResources.GetCachedString(1276171891) & Val(Me.codeTextBox.Text), True, String.Empty) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276171842), MsgBoxStyle.Exclamation, String.Empty)
                    End If
                    ' All existing item rows for this code are deleted first and then re-inserted
                    ' from the grid, so the grid's current content replaces the stored list
                    ' completely, including rows the user removed.
                    AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276730933), StringResources.GetCachedString(1276171984) & Val(Me.codeTextBox.Text), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                    ' Each row gets the sequence number lu_int_TamanhoMenor + 1, so a grid of
                    ' three rows is stored as 1, 2 and 3, and the same number goes into that row's
                    ' filter.
                    For lu_int_TamanhoMenor = 0 To Me.itemsGrid.Rows - 1
                        ' Values are column 0, the parent code, column 3, column 6 formatted by
                        ' FormatQuantityCell, column 5 formatted by FormatUnitCell, and the
                        ' sequence. Column 6 is first normalised through ValEx and CStr, so text
                        ' that does not parse is sent as 0.
                        AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276730933), New String() {StringResources.GetCachedString(1276684478),
                                                                                   StringResources.GetCachedString(1276979948),
                                                                                   StringResources.GetCachedString(1276648922),
                                                                                   StringResources.GetCachedString(1276860522),
                                                                                   StringResources.GetCachedString(1276847112),
                                                                                   StringResources.GetCachedString(1276989734)},
                                                      New Object() {Me.itemsGrid.TextMatrix(lu_int_TamanhoMenor, 0), Val(Me.codeTextBox.Text),
                                                                    Me.itemsGrid.TextMatrix(lu_int_TamanhoMenor, 3), ReportHelper.FormatQuantityCell(CStr(NORRARA.Numeros.ValEx(Me.itemsGrid.TextMatrix(lu_int_TamanhoMenor, 6), CType(0, NORRARA.Numeros.TiposNumerosValEx))), String.Empty, True),
                                                                    ReportHelper.FormatUnitCell(Me.itemsGrid.TextMatrix(lu_int_TamanhoMenor, 5), String.Empty, False), lu_int_TamanhoMenor + 1},
                                                      StringResources.GetCachedString(1276171984) & Val(Me.codeTextBox.Text) & StringResources.GetCachedString(1276989803) & CStr(lu_int_TamanhoMenor + 1), False,
                                                      True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False, String.Empty, String.Empty)
                    Next lu_int_TamanhoMenor
                    ' The form is re-enabled only after every item row has been written. The flag
                    ' that follows is always 0 here, because this branch runs only when
                    ' lu_bol_Gravado is True.
                    Me.Enabled = True
                    Me.statusFlag.Signal(If(lu_bol_Gravado, CType(0, NORRARA.Visual.InfoFlag.Flags), If(Me.statusFlag.IsGray, CType(2, NORRARA.Visual.InfoFlag.Flags), CType(1, NORRARA.Visual.InfoFlag.Flags))))
                Else
                    Me.Enabled = True
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The four navigation buttons differ only in the TiposMov value, 0 to 3, that they pass to
    ''' MoveRecord.
    ''' </summary>
    Private Sub FirstButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles firstButton.Click
        Me.MoveRecord(CType(0, NORRARA.Dados.TiposMov))
    End Sub

    Private Sub PreviousButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles previousButton.Click
        Me.MoveRecord(CType(1, NORRARA.Dados.TiposMov))
    End Sub

    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles nextButton.Click
        Me.MoveRecord(CType(2, NORRARA.Dados.TiposMov))
    End Sub

    Private Sub LastButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lastButton.Click
        Me.MoveRecord(CType(3, NORRARA.Dados.TiposMov))
    End Sub

    ''' <summary>
    ''' Navigates relative to the code currently shown and lets the result come back through
    ''' codeTextBox.
    ''' </summary>
    Private Sub MoveRecord(ByVal ao_tipo_Movimento As NORRARA.Dados.TiposMov)
        ' Receives the current code as a filter, the key field and codeTextBox as the target. Any
        ' change to that box's text runs CodeTextBox_TextChanged, which loads the record and its
        ' grid.
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276727786), StringResources.GetCachedString(1276644309) & Val(Me.codeTextBox.Text), StringResources.GetCachedString(1276644844), Me.codeTextBox, ao_tipo_Movimento, String.Empty, False, String.Empty)
    End Sub

    ''' <summary>
    ''' Puts a fresh code from TBNovoCodigo into codeTextBox. Unless lockButton is checked, setting
    ''' the text runs CodeTextBox_TextChanged, which finds no record, clears the fields and signals
    ''' flag 1.
    ''' </summary>
    Private Sub NewButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles newButton.Click
        Me.codeTextBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276727786), StringResources.GetCachedString(1276644844), String.Empty, False, True, False, String.Empty, String.Empty)
        NORRARA.Visual.Forms.Foco(Me.codeTextBox, True, True)
        ' Runs after the text change, so flag 2 replaces the flag 1 that the empty load just
        ' signalled.
        Me.statusFlag.Signal(CType(2, NORRARA.Visual.InfoFlag.Flags))
    End Sub

    Private Sub SecondSearchButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles secondSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645901), Me.quantityTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Picking a code here goes through codeTextBox.Text like every other way of changing the code,
    ''' so the chosen record loads.
    ''' </summary>
    Private Sub CodeSearchButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles codeSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646435), Me.codeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' The window list is updated before Initialize. Initialize(False) does the full setup only on
    ''' the first load.
    ''' </summary>
    Private Sub RecordEditForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        ' FormClosed calls UpdateWindowList with the same arguments again, so the open and close
        ' notifications always match.
        AppHost.AppSession.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        Me.Initialize(False)
    End Sub

    Private Sub RecordEditForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        ' Disposes the form once it has closed, so each later use needs a new instance.
        MyBase.Dispose()
    End Sub
#End Region 'Eventos e Métodos do Formulário

    ''' <summary>
    ''' Prepares the status flag, the grid columns and menu, and the links between text boxes,
    ''' search buttons and link labels, then starts on a new code. Pass True to run it again on a
    ''' form that is already set up.
    ''' </summary>
    Public Sub Initialize(Optional ByVal ao_bol_Forcar As Boolean = False)
        If ao_bol_Forcar OrElse Not Me.isInitialized Then
            ' Only codeTextBox is handed to statusFlag.Start.
            Me.statusFlag.Start(New System.Windows.Forms.Control() {Me.codeTextBox})
            ' The same feature check that LookupCheckBox_CheckedChanged repeats decides whether
            ' the box is shown and usable, so it cannot be ticked while the feature is off.
            Me.lookupCheckBox.Visible = AppSession.Session.FeatureFlags.IsEnabled()
            Me.lookupCheckBox.Enabled = AppSession.Session.FeatureFlags.IsEnabled()
            ' Menus must be allowed before AddMenu. The menu text key added here is the one
            ' ItemsGrid_MenuClick compares against to open ProductForm.
            Me.itemsGrid.AllowMenus = True
            Me.itemsGrid.AddMenu(StringResources.GetCachedString(1277080472), StringResources.GetCachedString(1276646325), String.Empty)
            ' The SetCol calls run in order, and later code addresses the grid only by column
            ' index, so reordering them changes what every TextMatrix and SetValue index refers
            ' to.
            Me.itemsGrid.SetCol(StringResources.GetCachedString(1276847158),
                                StringResources.GetCachedString(1276834912), _
                                CType(3, NORRARA.Visual.TiposDados), False, 0, True, Nothing, False)
            Me.itemsGrid.SetCol(StringResources.GetCachedString(1276819533), String.Empty, CType(0, NORRARA.Visual.TiposDados), True, 0, False, Nothing, False)
            ' The second argument here is a run of 40 '@' characters followed by a resource
            ' string.
            Me.itemsGrid.SetCol(StringResources.GetCachedString(1276648922), New String("@"c, 40) & StringResources.GetCachedString(1276641638), CType(0, NORRARA.Visual.TiposDados), False, 0, False, Nothing, False)
            Me.itemsGrid.SetCol(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276844944), CType(0, NORRARA.Visual.TiposDados), True, 0, False, Nothing, False)
            Me.itemsGrid.SetCol(StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(True, True), CType(2, NORRARA.Visual.TiposDados), False, 0, False, Nothing, False)
            Me.itemsGrid.SetCol(StringResources.GetCachedString(1277130315), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedQuantityText(True, True), CType(2, NORRARA.Visual.TiposDados), False, 0, False, Nothing, False)
            Me.itemsGrid.SetCol(StringResources.GetCachedString(1276849884), String.Empty, CType(0, NORRARA.Visual.TiposDados), True, 0, False, Nothing, False)
            ' Column 7 receives the calculated total in ItemsGrid_Change and is aligned right.
            Me.itemsGrid.ColAlign(7) = System.Windows.Forms.HorizontalAlignment.Right
            Me.itemsGrid.AllowInsertRemoveRows = True
            ' Each Configura call ties a text box to its search button and, where one is given,
            ' its link label.
            Me.codeTextBox.Configura(CType(1, NORRARA.Visual.TiposDados), Me.codeSearchButton, Nothing, 0, False)
            Me.quantityTextBox.Configura(CType(1, NORRARA.Visual.TiposDados), Me.secondSearchButton, Me.firstLinkLabel, 0, False)
            Me.amountTextBox.Configura(CType(1, NORRARA.Visual.TiposDados), Me.thirdSearchButton, Me.thirdLinkLabel, 0, False)
            Me.categoryCodeTextBox.Configura(CType(3, NORRARA.Visual.TiposDados), Me.remarksSearchButton, Me.summaryLinkLabel, 0, False)
            Me.statusTextBox.Configura(CType(1, NORRARA.Visual.TiposDados), Me.summarySearchButton, Me.nameLinkLabel, 0, False)
            ' shortCodeTextBox and valueTextBox share firstSearchButton and remarksLinkLabel,
            ' matching the pair that FirstSearchButton_Click fills and that OpenDocumentLookup
            ' sends together.
            Me.shortCodeTextBox.Configura(CType(3, NORRARA.Visual.TiposDados), Me.firstSearchButton, Me.remarksLinkLabel, 0, False)
            Me.valueTextBox.Configura(CType(1, NORRARA.Visual.TiposDados), Me.firstSearchButton, Me.remarksLinkLabel, 0, False)
            ' Restores the tab stored by RecordEditForm_FormClosing.
            FormStateHelpers.RestoreSelectedTab(Me.mainTabControl)
            ' Called with Nothing for sender and e; NewButton_Click uses neither, so the form
            ' opens on a fresh, empty code.
            Me.NewButton_Click(Nothing, Nothing)
            ' Set only after every step above has finished, so an exception part-way through
            ' leaves the next Initialize(False) free to try again.
            Me.isInitialized = True
        End If
    End Sub 'Initialize

    ''' <summary>
    ''' Opens or brings forward RecordMaintenanceForm4 and, only when that succeeds, sends both
    ''' halves of the short code and value pair into its two code boxes.
    ''' </summary>
    Public Sub OpenDocumentLookup(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles remarksLinkLabel.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordMaintenanceForm4, False, False, True, True, StringResources.GetCachedString(1276646599), DialogMode.None, DialogResult.None) Then
            AppHost.AppSession.RecordMaintenanceForm4.CodeTextBox.Text = Me.shortCodeTextBox.Text
            AppHost.AppSession.RecordMaintenanceForm4.SubCodeTextBox.Text = Me.valueTextBox.Text
        End If
    End Sub

    ''' <summary>
    ''' The status is sent as CStr(Val(...)), so " 12 " arrives as "12" and blank text as "0".
    ''' </summary>
    Public Sub OpenRateLookup(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles nameLinkLabel.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm2, False, False, True, True, StringResources.GetCachedString(1276646528), DialogMode.None, DialogResult.None) Then
            AppHost.AppSession.RecordEditorForm2.CodeTextBox.Text = CStr(Val(Me.statusTextBox.Text))
        End If
    End Sub

    ''' <summary>
    ''' The category code is trimmed and sent as text, not through Val, because it is configured as
    ''' a text-type field like the short code.
    ''' </summary>
    Public Sub OpenNameLookup(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles summaryLinkLabel.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm17, False, False, True, True, StringResources.GetCachedString(1276646650), DialogMode.None, DialogResult.None) Then
            AppHost.AppSession.RecordEditForm17.GetCodeBox.Text = Trim(Me.categoryCodeTextBox.Text)
        End If
    End Sub

    ''' <summary>
    ''' Opens RecordEditorForm5 and sends the amount normalised through Val, as OpenRateLookup does
    ''' for status.
    ''' </summary>
    Public Sub OpenRemarkLookup(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles thirdLinkLabel.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.None, DialogResult.None) Then
            AppHost.AppSession.RecordEditorForm5.CodeTextBox.Text = CStr(Val(Me.amountTextBox.Text))
        End If
    End Sub

    ''' <summary>
    ''' Sends quantityTextBox.Text unchanged, without trimming or Val.
    ''' </summary>
    Public Sub OpenStatusLookup(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles firstLinkLabel.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.CustomerForm, False, False, True, True, StringResources.GetCachedString(1276645901), DialogMode.None, DialogResult.None) Then
            AppHost.AppSession.CustomerForm.CodeBox.Text = Me.quantityTextBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Shows statusTextBox and its link only while noOptionRadioButton is checked. Otherwise both
    ''' are hidden and the status is cleared, so a hidden status is never validated or saved as a
    ''' value.
    ''' </summary>
    Private Sub YesOptionRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles yesOptionRadioButton.CheckedChanged
        If Me.noOptionRadioButton.Checked Then
            Me.nameLinkLabel.Visible = True
            Me.statusTextBox.Visible = True
        Else
            Me.nameLinkLabel.Visible = False
            Me.statusTextBox.Visible = False
            ' Clearing the text runs StatusTextBox_TextChanged, which refreshes summaryTextBox to
            ' match the empty status.
            Me.statusTextBox.Text = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Either radio button changing runs the same visibility logic, so the result does not depend
    ''' on which of the pair raised its event.
    ''' </summary>
    Private Sub NoOptionRadioButton_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles noOptionRadioButton.CheckedChanged
        Me.YesOptionRadioButton_CheckedChanged(Me.yesOptionRadioButton, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Rebuilds the description from the pair shortCodeTextBox and valueTextBox, using the same
    ''' filter as the existence check in SaveButton_Click.
    ''' </summary>
    Private Sub ShortCodeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles shortCodeTextBox.TextChanged
        Me.remarksDisplayTextBox.Text = _
            AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), _
                                                      StringResources.GetCachedString(1276712464),
                                                      StringResources.GetCachedString(1276648071) & Trim(Me.shortCodeTextBox.Text) _
                                                     & StringResources.GetCachedString(1277086302) & Val(Me.valueTextBox.Text), False)
    End Sub

    ''' <summary>
    ''' Reads the description for Val of the status; a blank status is looked up as 0.
    ''' </summary>
    Private Sub StatusTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles statusTextBox.TextChanged
        Me.summaryTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276644309) & Val(Me.statusTextBox.Text), False)
    End Sub

    ''' <summary>
    ''' A change to either half of the pair needs a new lookup, so this reuses the short code
    ''' handler instead of repeating the query.
    ''' </summary>
    Private Sub ValueTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles valueTextBox.TextChanged
        Me.ShortCodeTextBox_TextChanged(Me.shortCodeTextBox, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Unlike the save check, this lookup does not double quotes in the category code.
    ''' </summary>
    Private Sub CategoryCodeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles categoryCodeTextBox.TextChanged
        Me.summaryDisplayTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276648071) & Trim(Me.categoryCodeTextBox.Text) & StringResources.GetCachedString(1276645316), False)
    End Sub

    ''' <summary>
    ''' Uses the same read-field key as QuantityTextBox_TextChanged but a different source key.
    ''' </summary>
    Private Sub AmountTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles amountTextBox.TextChanged
        Me.secondDisplayTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(Me.amountTextBox.Text), False)
    End Sub

    Private Sub QuantityTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles quantityTextBox.TextChanged
        Me.firstDisplayTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276685597), StringResources.GetCachedString(1276644309) & Val(Me.quantityTextBox.Text), False)
    End Sub

    ''' <summary>
    ''' Loads everything for the code in codeTextBox: main fields, radio pair, check boxes, status
    ''' flag and item grid. Every code change reaches this handler, from typing, lookup, navigation
    ''' or NewButton_Click.
    ''' </summary>
    Private Sub CodeTextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles codeTextBox.TextChanged
        Dim lu_obj_ConsultaCodigo As NORRARA.Dados.Recordset = Nothing
        ' SaveButton_Click checks lockButton while it swaps in a new code, so this load does not
        ' overwrite the user's pending input.
        If Not Me.lockButton.Checked Then
            Me.statusFlag.Disabled = True
            Me.Enabled = False
            Dim lu_int_TamanhoMenor As Short
            Dim lu_obj_BaseDados As NORRARA.Dados.BaseDadosX
            ' A result greater than 0 means the query for Val of the code returned at least one
            ' row; anything else takes the clearing branch below.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277109215) & CStr(Val(Me.codeTextBox.Text)), lu_obj_ConsultaCodigo, String.Empty, True, String.Empty, False) > 0 Then
                ' Set before the category code on purpose: changing this box can clear or replace
                ' categoryCodeTextBox, and the stored category written a few lines later must be
                ' the value that stays.
                Me.lookupCheckBox.Checked = (Val(lu_obj_ConsultaCodigo.Value(StringResources.GetCachedString(1276171795))) <> 0)
                Me.nameTextBox.Text = CStr(lu_obj_ConsultaCodigo.Value(StringResources.GetCachedString(1276650351)))
                Me.notesTextBox.Text = CStr(lu_obj_ConsultaCodigo.Value(StringResources.GetCachedString(1277084953)))
                Me.remarksTextBox.Text = CStr(lu_obj_ConsultaCodigo.Value(StringResources.GetCachedString(1277109068)))
                Me.observationsTextBox.Text = CStr(lu_obj_ConsultaCodigo.Value(StringResources.GetCachedString(1276644303)))
                Me.statusTextBox.Text = CStr(lu_obj_ConsultaCodigo.Value(StringResources.GetCachedString(1276698553)))
                Me.categoryCodeTextBox.Text = CStr(lu_obj_ConsultaCodigo.Value(StringResources.GetCachedString(1276846295)))
                Me.quantityTextBox.Text = CStr(lu_obj_ConsultaCodigo.Value(StringResources.GetCachedString(1276685597)))
                Me.amountTextBox.Text = CStr(lu_obj_ConsultaCodigo.Value(StringResources.GetCachedString(1276685264)))
                Me.shortCodeTextBox.Text = CStr(lu_obj_ConsultaCodigo.Value(StringResources.GetCachedString(1276712464)))
                Me.valueTextBox.Text = CStr(lu_obj_ConsultaCodigo.Value(StringResources.GetCachedString(1276979125)))
                ' Both check boxes are ticked only when the stored integer is exactly 1; any other
                ' value leaves them unticked.
                Me.activeCheckBox.Checked = lu_obj_ConsultaCodigo.ValueInteger(StringResources.GetCachedString(1277109109)) = 1
                Me.secondaryCheckBox.Checked = lu_obj_ConsultaCodigo.ValueInteger(StringResources.GetCachedString(1277109020)) = 1
                ' Mirrors the save, which writes 1 when noOptionRadioButton is checked. Setting a
                ' radio button raises the visibility handler, so statusTextBox is shown or hidden
                ' and cleared to match.
                If Val(lu_obj_ConsultaCodigo.Value(StringResources.GetCachedString(1277109001))) = 1 Then
                    Me.noOptionRadioButton.Checked = True
                Else
                    Me.yesOptionRadioButton.Checked = True
                End If
                ' Flag 0 marks a record that was found and loaded; the clearing branch below
                ' signals 1 instead.
                Me.statusFlag.Signal(CType(0, NORRARA.Visual.InfoFlag.Flags))
            Else
                ' No record was found, so every field is reset. Each assignment runs that
                ' control's own handler, which refreshes the matching description box.
                Me.lookupCheckBox.Checked = False
                Me.nameTextBox.Text = String.Empty
                Me.notesTextBox.Text = String.Empty
                Me.remarksTextBox.Text = String.Empty
                Me.observationsTextBox.Text = String.Empty
                Me.statusTextBox.Text = String.Empty
                Me.categoryCodeTextBox.Text = String.Empty
                Me.quantityTextBox.Text = String.Empty
                Me.shortCodeTextBox.Text = String.Empty
                Me.valueTextBox.Text = String.Empty
                Me.amountTextBox.Text = String.Empty
                Me.activeCheckBox.Checked = False
                Me.secondaryCheckBox.Checked = False
                ' A code with no record starts with noOptionRadioButton checked, so statusTextBox
                ' is visible and empty.
                Me.noOptionRadioButton.Checked = True
                Me.statusFlag.Signal(CType(1, NORRARA.Visual.InfoFlag.Flags))
            End If
            lu_obj_BaseDados = AppSession.GetDatabase()
            ' The grid is filled from a query built for the same code, whether or not the main
            ' record was found.
            Me.itemsGrid.AddSql(lu_obj_BaseDados, StringResources.GetCachedString(1276172186) & CStr(Val(Me.codeTextBox.Text)) & StringResources.GetCachedString(1276171509), False, True, False)
            ' The database object that AddSql used is stored back through AppSession.SetDatabase
            ' before later calls fetch it again.
            AppSession.SetDatabase(lu_obj_BaseDados)
            ' Rewrites column 6 of each row with its ValEx number, so the grid holds the same
            ' parsed value the save loop later formats.
            For lu_int_TamanhoMenor = 0 To Me.itemsGrid.Rows - 1
                Me.itemsGrid.SetValue(lu_int_TamanhoMenor, 6, NORRARA.Numeros.ValEx(Me.itemsGrid.TextMatrix(lu_int_TamanhoMenor, 6), CType(0, NORRARA.Numeros.TiposNumerosValEx)))
            Next lu_int_TamanhoMenor
            ' Selects the first row only when there is one, so an empty grid is never given Row 0.
            If Me.itemsGrid.Rows > 0 Then
                Me.itemsGrid.Row = 0
            End If
            ' Re-enables the form at the end of the load. statusFlag.Disabled, set to True above,
            ' is not changed back in this method.
            Me.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Marks Return as handled in notesTextBox's KeyDown; observationsTextBox has the same handler.
    ''' </summary>
    Private Sub NotesTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles notesTextBox.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Return Then
            e.Handled = True
        End If
    End Sub

    Private Sub ObservationsTextBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles observationsTextBox.KeyDown
        If e.KeyCode = System.Windows.Forms.Keys.Return Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Reacts to a grid cell button and puts the lookup's result into the row's code column.
    ''' </summary>
    Private Sub ItemsGrid_ButtonClick(ByVal ao_int_Linha As Integer, ByVal ao_int_Coluna As Integer, _
                                      ByRef ao_bol_Cancelar As Boolean) Handles itemsGrid.ButtonClick
        ' Negative row indexes are ignored, so only real data rows open a lookup.
        If ao_int_Linha >= 0 Then
            Dim lu_obj_ItemTexto As NORRARA.Visual.ItemText
            ' Only column 1 has a lookup; button clicks in other columns do nothing.
            Select Case ao_int_Coluna
                Case 1
                    lu_obj_ItemTexto = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    ' The lookup fills the ItemText object, and its Text goes into column 0, not
                    ' column 1 where the button was. That column 0 change is what ItemsGrid_Change
                    ' reacts to.
                    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), lu_obj_ItemTexto, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                        Me.itemsGrid.TextMatrix(ao_int_Linha, 0) = lu_obj_ItemTexto.Text
                    Else
                        ' Setting the ByRef flag reports a cancelled lookup back to the grid.
                        ao_bol_Cancelar = True
                    End If
                    lu_obj_ItemTexto = Nothing
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Keeps derived cells of a grid row in step with its inputs: column 0 refreshes the item
    ''' details, and columns 6 and 7 recompute the total in column 7.
    ''' </summary>
    Private Sub ItemsGrid_Change(ByVal ao_int_Linha As Integer, ByVal ao_int_Coluna As Integer, _
                                 ByVal ao_bol_ButtonClick As Boolean) Handles itemsGrid.Change
        Dim lu_obj_ConsultaConta As NORRARA.Dados.Recordset = Nothing
        If ao_int_Linha >= 0 Then
            Dim codigo As String
            codigo = Me.itemsGrid.TextMatrix(ao_int_Linha, 0)
            Select Case ao_int_Coluna
                ' A new item code reloads columns 2 and 4 and clears column 3, or clears all three
                ' when nothing matches.
                Case 0
                    ' Quotes in the code are doubled before it goes between the prefix and suffix
                    ' resource strings.
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276171485) & Replace(codigo, "'", "''") & StringResources.GetCachedString(1276645316), lu_obj_ConsultaConta, String.Empty, True, String.Empty, False) > 0 Then
                        Me.itemsGrid.SetValue(ao_int_Linha, 2, lu_obj_ConsultaConta.Value(StringResources.GetCachedString(1276650351)))
                        Me.itemsGrid.SetValue(ao_int_Linha, 3, String.Empty)
                        Me.itemsGrid.SetValue(ao_int_Linha, 4, lu_obj_ConsultaConta.Value(StringResources.GetCachedString(1276843879)))
                    Else
                        Me.itemsGrid.SetValue(ao_int_Linha, 2, String.Empty)
                        Me.itemsGrid.SetValue(ao_int_Linha, 3, String.Empty)
                        Me.itemsGrid.SetValue(ao_int_Linha, 4, String.Empty)
                    End If
                    ' Column 6 is cleared whatever the result, so a new item always starts without
                    ' the value entered for the old one.
                    lu_obj_ConsultaConta = Nothing
                    Me.itemsGrid.SetValue(ao_int_Linha, 6, String.Empty)
                ' Column 7 is recomputed when either column 6 or column 7 itself changes, so a
                ' hand edit of the total is replaced.
                Case 6, 7
                    ' A column 6 value that is not positive puts a fixed resource string in column
                    ' 7 instead of a number.
                    If NORRARA.Numeros.ValEx(Me.itemsGrid.TextMatrix(ao_int_Linha, 6), CType(0, NORRARA.Numeros.TiposNumerosValEx)) <= 0 Then
                        Me.itemsGrid.SetValue(ao_int_Linha, 7, StringResources.GetCachedString(1277001954))
                    Else
                        ' Otherwise column 7 is column 6 times column 5, formatted by
                        ' FormatTwoDecimals; for example 3 in column 6 and 4 in column 5 sends
                        ' "12" to be formatted.
                        Me.itemsGrid.SetValue(ao_int_Linha, 7, ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(Me.itemsGrid.TextMatrix(ao_int_Linha, 6), CType(0, NORRARA.Numeros.TiposNumerosValEx)) *
                                                                                                   NORRARA.Numeros.ValEx(Me.itemsGrid.TextMatrix(ao_int_Linha, 5), CType(0, NORRARA.Numeros.TiposNumerosValEx))), String.Empty))
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Opens ProductForm from the grid menu and passes it the item code in column 0 of the clicked
    ''' row.
    ''' </summary>
    Private Sub ItemsGrid_MenuClick(ByVal ao_int_Linha As Integer, ByVal ao_int_Coluna As Integer, ByVal ao_str_NovoTexto As String) Handles itemsGrid.MenuClick
        ' The menu text is trimmed and lower-cased before it is compared with the same resource
        ' string used when the menu was added in Initialize.
        If LCase(Trim(ao_str_NovoTexto)) = StringResources.GetCachedString(1276646325) Then
            If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.None, DialogResult.None) Then
                ' The form opens even for a click outside any cell, but the code is passed only
                ' when both row and column are zero or more.
                If (ao_int_Linha >= 0 And ao_int_Coluna >= 0) Then AppHost.AppSession.ProductForm.PhoneBox.Text = Me.itemsGrid.TextMatrix(ao_int_Linha, 0)
            End If
        End If
    End Sub

End Class
