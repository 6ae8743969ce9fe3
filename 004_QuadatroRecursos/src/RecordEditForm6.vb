' Edits one header record keyed by the integer in ItemCodeTextBox, together with a grid of detail
' rows. It loads, validates, saves, deletes, navigates and prints that record through the database
' object from AppSession.GetDatabase. Changing ItemCodeTextBox is the central path: its
' TextChanged handler reloads the header fields and the grid, and the new-code, navigation and
' save steps all end by changing that box or by calling the handler directly. LockButton.Checked
' suppresses that reload, which the save path uses while it swaps in a fresh code. StatusFlag
' carries the record state: gray for a new code, green for a loaded or saved record, and red when
' no record is found or it was deleted. Initialize must run before use; Form_Load calls it, and
' primeiraVez keeps later calls from repeating the setup unless they are forced.
Partial Public Class RecordEditForm6
    ''' <summary>
    ''' Becomes True at the end of the first full Initialize run. From then on, Initialize skips all
    ''' setup unless it is called with force set to True.
    ''' </summary>
    Private primeiraVez As Boolean

    Private Sub Form_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Stores the active tab of MainTabs so that Initialize can bring it back through
        ' RestoreSelectedTab the next time the form is set up.
        FormStateHelpers.SaveSelectedTab(Me.MainTabs)
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        ' Nothing happens unless AccessControl grants delete rights. Once it does, the form is
        ' disabled for the whole delete so that no edits or clicks can arrive halfway through it.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646071), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            Me.Enabled = False
            Dim deleted As Boolean
            ' The header row is removed first. Only when that call reports success are the detail
            ' rows and the related records removed, so a failed header delete leaves the details
            ' untouched.
            If AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276756080), StringResources.GetCachedString(1276823411) & Val(Me.ItemCodeTextBox.Text), True, True, False, StringResources.GetCachedString(1275746481) & Val(Me.ItemCodeTextBox.Text) & StringResources.GetCachedString(1276120056), String.Empty, String.Empty) Then
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1275746536), StringResources.GetCachedString(1276823411) & Val(Me.ItemCodeTextBox.Text), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                ' Removes the linked records that the save path regenerates through
                ' ValidateAndSaveRecord. The key is built from cached text pieces, the constant 7
                ' and the current item code.
                AccountingRules.DeleteRecordByKey(StringResources.GetCachedString(1277015593) & 7 & StringResources.GetCachedString(1277015612) & Val(Me.ItemCodeTextBox.Text) & StringResources.GetCachedString(1277015578), False)
                deleted = True
            Else
                deleted = False
            End If
            Me.Enabled = True
            ' After a successful delete the flag turns red, because no record exists for this code
            ' any more. On failure, the flag goes back to gray for a code that was never saved, or
            ' otherwise to green.
            Me.StatusFlag.Signal(If(deleted, NORRARA.Visual.InfoFlag.Flags.Red, If(Me.StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Gray, NORRARA.Visual.InfoFlag.Flags.Green)))
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        ' Saving needs edit rights. Every later check shows its message, moves focus to the
        ' offending control and exits before anything is written, so the database is only touched
        ' after all checks pass.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646071), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
            Dim i As Integer
            Dim saved As Boolean = False
            Dim productCode As String
            Dim hasActive As Boolean
            ' ItemCodeTextBox must be filled before the numeric checks below run.
            If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276823421)}, New NORRARA.Visual.TextBox() {Me.ItemCodeTextBox}, True) Then
                ' Val turns blank or non-numeric text into 0, so an empty code is rejected here
                ' just like a negative one.
                If Val(Me.ItemCodeTextBox.Text) <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276823372), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(Me.ItemCodeTextBox, True, True)
                    Exit Sub
                End If
                ' A record with no detail rows cannot be saved.
                If Me.ItemGrid.Rows <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275746503), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(Me.ItemGrid, True, True)
                    Exit Sub
                End If
                ' Looks for duplicates across grid columns 0 and 6 together. The same code in
                ' column 0 is therefore allowed when column 6 differs, and HasDuplicate is left to
                ' report any duplicate it finds.
                If Not Me.ItemGrid.HasDuplicate(New Integer() {0, 6}, StringResources.GetCachedString(1275746318), Nothing) Then
                    ' The code in HourCodeTextBox must match an existing row in its lookup table.
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276759792), StringResources.GetCachedString(1276644309) & Val(Me.HourCodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275731733), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(Me.HourCodeTextBox, True, True)
                        Exit Sub
                    End If
                    ' This rejects the save whenever StartDatePicker holds an earlier date than
                    ' EndDatePicker.
                    If Me.StartDatePicker.Value < Me.EndDatePicker.Value Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276825559), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(Me.StartDatePicker, True, True)
                        Exit Sub
                    End If
                    ' Applies only when both dates are equal; the times are then compared the same
                    ' way as the dates above. Because this uses And rather than AndAlso, both
                    ' comparisons are always evaluated.
                    If Me.StartDatePicker.Value = Me.EndDatePicker.Value And Me.StartTimePicker.Value < Me.EndTimePicker.Value Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276825367), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(Me.StartDatePicker, True, True)
                        Exit Sub
                    End If
                    ' ValidateRecordStatus is left to report its own problem. This method only
                    ' moves focus and stops.
                    If Not AccountingRules.ValidateRecordStatus(CInt(Val(Me.ParentCodeTextBox.Text)), False, True, TriState.UseDefault, StringResources.GetCachedString(1276825204)) Then
                        NORRARA.Visual.Forms.Foco(Me.ParentCodeTextBox, True, True)
                        Exit Sub
                    End If
                    ' The checks on QuantityTextBox run only when the feature is on and at least
                    ' one grid row holds an active record. Otherwise the box may be hidden and
                    ' empty, as Form_Load leaves it.
                    If CBool(AccountingRules.IsFeatureEnabled2()) Then
                        hasActive = False
                        ' The loop stops at the first active row, since a single one is enough to
                        ' require the checks below.
                        For i = 0 To Me.ItemGrid.Rows - 1
                            If AccountingRules.IsActiveRecord(Me.ItemGrid.TextMatrix(i, 0)) Then
                                hasActive = True
                                Exit For
                            End If
                        Next
                        If hasActive Then
                            If Val(Me.QuantityTextBox.Text) <= 0 Then
                                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275731951), MsgBoxStyle.Exclamation, String.Empty)
                                NORRARA.Visual.Forms.Foco(Me.QuantityTextBox, True, True)
                                Exit Sub
                            End If
                            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1277005263) & Val(Me.QuantityTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277016820), MsgBoxStyle.Exclamation, String.Empty)
                                NORRARA.Visual.Forms.Foco(Me.QuantityTextBox, True, True)
                                Exit Sub
                            End If
                            ' A value of 1 in the looked-up field of the selected code blocks the
                            ' save.
                            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277016626), StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1277005263) & Val(Me.QuantityTextBox.Text), False)) = 1 Then
                                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277016636), MsgBoxStyle.Exclamation, String.Empty)
                                NORRARA.Visual.Forms.Foco(Me.QuantityTextBox, True, True)
                                Exit Sub
                            End If
                        End If
                    End If
                    ' Each detail row is checked in order, and the first failure stops the save.
                    ' Row numbers in the messages are 1-based, so grid row 0 is reported as 1. The
                    ' failing cell is selected before focus moves to the grid.
                    For i = 0 To Me.ItemGrid.Rows - 1
                        productCode = Trim(Me.ItemGrid.TextMatrix(i, 0))
                        ' Trim and EscapeSql keep surrounding spaces and embedded quotes from
                        ' changing the lookup key.
                        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & EscapeSql(productCode) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277117290) & (i + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                            Me.ItemGrid.Row = i
                            Me.ItemGrid.Col = 0
                            NORRARA.Visual.Forms.Foco(Me.ItemGrid, True, True)
                            Exit Sub
                        End If
                        ' Rows whose product has 1 in the read field are refused, in the same way
                        ' as the code check above.
                        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276950367), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & EscapeSql(productCode) & StringResources.GetCachedString(1276645316), False)) = 1 Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277116578) & (i + 1) & StringResources.GetCachedString(1276119474), MsgBoxStyle.Exclamation, String.Empty)
                            Me.ItemGrid.Row = i
                            Me.ItemGrid.Col = 0
                            NORRARA.Visual.Forms.Foco(Me.ItemGrid, True, True)
                            Exit Sub
                        End If
                        ' ValEx parses the quantity cell in column 4. A value of zero, a negative
                        ' value or unparsable text fails, and focus goes to that column.
                        If NORRARA.Numeros.ValEx(Me.ItemGrid.TextMatrix(i, 4), NORRARA.Numeros.TiposNumerosValEx.Padrao) <= 0 Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277120103) & (i + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                            Me.ItemGrid.Row = i
                            Me.ItemGrid.Col = 4
                            NORRARA.Visual.Forms.Foco(Me.ItemGrid, True, True)
                            Exit Sub
                        End If
                        ' The stock check gets the row's quantity, the unit from column 3, the
                        ' start date and the QuantityTextBox code. It is expected to show its own
                        ' message, because only the row selection happens here.
                        If Not AccountingRules.CheckStockAvailable(productCode, NORRARA.Numeros.ValEx(Me.ItemGrid.TextMatrix(i, 4), NORRARA.Numeros.TiposNumerosValEx.Padrao), Me.ItemGrid.TextMatrix(i, 3), Me.StartDatePicker.Value, CInt(Val(Me.QuantityTextBox.Text))) Then
                            Me.ItemGrid.Row = i
                            Me.ItemGrid.Col = 0
                            NORRARA.Visual.Forms.Foco(Me.ItemGrid, True, True)
                            Exit Sub
                        End If
                    Next
                    ' The form stays disabled from the first write until the reload at the end. It
                    ' is enabled again only on this path or on the failed-header path below.
                    Me.Enabled = False
                    ' A gray flag means the user is on a new code. If another record has taken
                    ' that code in the meantime, a fresh code is fetched. LockButton is checked
                    ' during the swap so that ItemCodeTextBox_TextChanged does not reload and wipe
                    ' the values still to be saved.
                    If Me.StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276756080), StringResources.GetCachedString(1276823411) & Val(Me.ItemCodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                        Me.LockButton.Checked = True
                        NewButton_Click(Me.NewButton, New System.EventArgs())
                        Me.LockButton.Checked = False
                    End If
                    ' The header field values are positional and must stay aligned with the
                    ' field-name array above. The dates are saved as text and the times as decimal
                    ' hours through ConvHoraDecimal, which ItemCodeTextBox_TextChanged reverses
                    ' with ConvDecimalHora.
                    saved = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276756080), _
                        New String() {StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276847301), StringResources.GetCachedString(1276824581), StringResources.GetCachedString(1276824679), StringResources.GetCachedString(1276824596), StringResources.GetCachedString(1276824694), StringResources.GetCachedString(1276682548), StringResources.GetCachedString(1276685353), StringResources.GetCachedString(1275746427)}, _
                        New String() {CStr(Val(Me.QuantityTextBox.Text)), _
                                      CStr(Val(Me.ItemCodeTextBox.Text)), _
                                      Me.NotesTextBox.Text, _
                                      CStr(NORRARA.Numeros.ValEx(Me.TimeTextBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), _
                                      CStr(Me.EndDatePicker.Value), _
                                      CStr(NORRARA.DataHora.ConvHoraDecimal(Me.EndTimePicker.GetTime(), False, True, String.Empty)), _
                                      CStr(Me.StartDatePicker.Value), _
                                      CStr(NORRARA.DataHora.ConvHoraDecimal(Me.StartTimePicker.GetTime(), False, True, String.Empty)), _
                                      CStr(Val(Me.ParentCodeTextBox.Text)), _
                                      CStr(Val(Me.HourCodeTextBox.Text)), _
                                      CStr(Me.FlagCheckBox.Checked)}, _
                        StringResources.GetCachedString(1276823411) & Val(Me.ItemCodeTextBox.Text), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                    ' If the header write fails, the form is enabled again and nothing else is
                    ' changed. No detail or linked rows have been touched at this point.
                    If Not saved Then
                        Me.Enabled = True
                        Exit Sub
                    End If
                    ' Detail rows are replaced instead of updated. All existing rows for this code
                    ' are deleted, and then every grid row is written again, so rows that were
                    ' removed from the grid also disappear from the database.
                    AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1275746536), StringResources.GetCachedString(1276823411) & Val(Me.ItemCodeTextBox.Text), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                    For i = 0 To Me.ItemGrid.Rows - 1
                        ' The key for each detail row combines the item code, the column 0 code
                        ' and the trimmed column 6 text. This is the same pair that HasDuplicate
                        ' checked, so two grid rows never share a key. The quantity is reformatted
                        ' through FormatUnitCell before it is stored.
                        AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1275746536), _
                            New String() {StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276847129)}, _
                            New Object() {Me.ItemGrid.TextMatrix(i, 0), Val(Me.ItemCodeTextBox.Text), Me.ItemGrid.TextMatrix(i, 2), Me.ItemGrid.TextMatrix(i, 3), ReportHelper.FormatUnitCell(Me.ItemGrid.TextMatrix(i, 4), String.Empty, False), Trim(Me.ItemGrid.TextMatrix(i, 6))}, _
                            StringResources.GetCachedString(1276823411) & Val(Me.ItemCodeTextBox.Text) & StringResources.GetCachedString(1276857679) & EscapeSql(Me.ItemGrid.TextMatrix(i, 0)) & StringResources.GetCachedString(1277097977) & EscapeSql(Trim(Me.ItemGrid.TextMatrix(i, 6))) & StringResources.GetCachedString(1276645316), _
                            False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False, String.Empty, String.Empty)
                    Next
                    ' The linked records are cleared with the same key used in DeleteButton_Click
                    ' and then rebuilt one per grid row below. The order matters, because
                    ' rebuilding first would leave stale entries beside the new ones.
                    AccountingRules.DeleteRecordByKey(StringResources.GetCachedString(1277015593) & 7 & StringResources.GetCachedString(1277015612) & Val(Me.ItemCodeTextBox.Text) & StringResources.GetCachedString(1277015578), True)
                    For i = 0 To Me.ItemGrid.Rows - 1
                        ' Each row is passed with its quantity, code, unit, item code, start date
                        ' and the QuantityTextBox code, as RecordKind.Production.
                        AccountingRules.ValidateAndSaveRecord(StringResources.GetCachedString(1275746380), NORRARA.Numeros.ValEx(Me.ItemGrid.TextMatrix(i, 4), NORRARA.Numeros.TiposNumerosValEx.Padrao), Me.ItemGrid.TextMatrix(i, 0), Me.ItemGrid.TextMatrix(i, 3), String.Empty, False, RecordKind.Production, String.Empty, Val(Me.ItemCodeTextBox.Text), 0, Me.StartDatePicker.Value, True, True, False, CInt(Val(Me.QuantityTextBox.Text)), 0)
                    Next
                    Me.Enabled = True
                    ' saved is always True here, because the failed case exited above, so the flag
                    ' ends green.
                    Me.StatusFlag.Signal(If(saved, NORRARA.Visual.InfoFlag.Flags.Green, If(Me.StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Gray, NORRARA.Visual.InfoFlag.Flags.Red)))
                    ' Reloads the header and grid from the database so the form shows what was
                    ' actually stored.
                    ItemCodeTextBox_TextChanged(Me.ItemCodeTextBox, New System.EventArgs())
                End If
            End If
        End If
    End Sub

    Private Sub FirstButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        MoveRecord(NORRARA.Dados.TiposMov.Primeiro)
    End Sub

    Private Sub PreviousButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        MoveRecord(NORRARA.Dados.TiposMov.Anterior)
    End Sub

    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click
        MoveRecord(NORRARA.Dados.TiposMov.Proximo)
    End Sub

    Private Sub LastButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LastButton.Click
        MoveRecord(NORRARA.Dados.TiposMov.Ultimo)
    End Sub

    ''' <summary>
    ''' All four navigation buttons share this method. TBMovimenta receives the current code as its
    ''' starting point and ItemCodeTextBox as the target. When the box changes, its TextChanged
    ''' handler loads the record that was reached.
    ''' </summary>
    Private Sub MoveRecord(ByVal direction As NORRARA.Dados.TiposMov)
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276756080), StringResources.GetCachedString(1276823411) & Val(Me.ItemCodeTextBox.Text), StringResources.GetCachedString(1276647699), Me.ItemCodeTextBox, direction, String.Empty, False, String.Empty)
    End Sub

    Private Sub NewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton.Click
        ' Setting the new code fires ItemCodeTextBox_TextChanged, unless LockButton is checked.
        ' For an unused code that handler resets the fields and signals red, and the gray signal
        ' below then overrides it.
        Me.ItemCodeTextBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276756080), StringResources.GetCachedString(1276647699), String.Empty, False, True, False, String.Empty, String.Empty)
        NORRARA.Visual.Forms.Foco(Me.ItemCodeTextBox, True, True)
        Me.StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Gray)
        ' Refreshes the name and time fields that depend on HourCodeTextBox for the new record.
        HourCodeTextBox_TextChanged(Me.HourCodeTextBox, New System.EventArgs())
    End Sub

    Private Sub NameSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameSearchButton.Click
        ' Each search button fills a different text box than its name suggests. This one writes to
        ' ParentCodeTextBox, the next to ItemCodeTextBox and the third to HourCodeTextBox,
        ' matching the pairs set up with Configura in Initialize. Filling a box fires its
        ' TextChanged handler.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), Me.ParentCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub HourSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HourSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646071), Me.ItemCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub ParentSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ParentSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646052), Me.HourCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        ' Registers the form in the main window menu, and Form_FormClosed makes the same call
        ' again when the form closes.
        My.Forms.MainForm.UpdateWindowMenu(Me.Text, Me.Name, False)
        Initialize(False)
        ' The QuantityTextBox group is shown only when the feature is on. When it is hidden, the
        ' box is also cleared, so the save path writes Val of an empty string, which is 0.
        If CBool(AccountingRules.IsFeatureEnabled2()) Then
            Me.QuantityLink.Visible = True
            Me.QuantityTextBox.Visible = True
            Me.ItemSearchButton.Visible = True
            Me.ItemNameTextBox.Visible = True
        Else
            Me.QuantityLink.Visible = False
            Me.QuantityTextBox.Visible = False
            Me.QuantityTextBox.Text = String.Empty
            Me.ItemSearchButton.Visible = False
            Me.ItemNameTextBox.Visible = False
        End If
    End Sub

    Private Sub ItemSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemSearchButton.Click
        ' Fills QuantityTextBox from a lookup, which in turn refreshes ItemNameTextBox through
        ' QuantityTextBox_TextChanged.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646155), Me.QuantityTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub QuantityTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles QuantityTextBox.TextChanged
        ' Shows the name stored for the code in QuantityTextBox. It runs on every change,
        ' including loads and resets.
        Me.ItemNameTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276644309) & Val(Me.QuantityTextBox.Text), False)
    End Sub

    Public Sub PickItemLookup(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles QuantityLink.LinkClicked
        ' Opens or activates RecordEditForm7 in view mode and passes the current code to it. The
        ' code is only passed when the form was shown successfully.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm7, False, False, True, True, StringResources.GetCachedString(1276646155), DialogMode.View, System.Windows.Forms.DialogResult.None) Then
            My.Forms.RecordEditForm7.CodeTextBox.Text = Me.QuantityTextBox.Text
        End If
    End Sub

    Private Sub Form_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.UpdateWindowMenu(Me.Text, Me.Name, False)
        ' Disposes the form once it has closed.
        MyBase.Dispose()
    End Sub

    Public Sub Initialize(Optional ByVal force As Boolean = False)
        ' The whole setup runs once per form instance unless force is True. Calling it again with
        ' force also rebuilds the grid menus and columns.
        If force OrElse Not primeiraVez Then
            Me.StatusFlag.Start(New System.Windows.Forms.Control() {Me.ItemCodeTextBox})
            Me.PrintButton.PermiteImprimir(True)
            Me.PrintPreviewButton.PermiteImprimir(True)
            Me.ItemGrid.AllowMenus = True
            Me.ItemGrid.AddMenu(StringResources.GetCachedString(1277080472), StringResources.GetCachedString(1276646325), String.Empty)
            ' Grid columns are declared in order, and the rest of the form uses them by index.
            ' Column 0 holds the product code in upper case, and column 4 is numeric and parsed as
            ' the quantity. Columns 2 and 3 are filled from the product lookup, and column 6 holds
            ' the reference, also in upper case.
            Me.ItemGrid.SetCol(StringResources.GetCachedString(1276847158), StringResources.GetCachedString(1276834912), NORRARA.Visual.TiposDados.Alfanumerico_Caixa_Alta, False, 0, True, Nothing, False)
            Me.ItemGrid.SetCol(StringResources.GetCachedString(1277130340), String.Empty, NORRARA.Visual.TiposDados.Alfanumerico, True, 0, False, Nothing, False)
            Me.ItemGrid.SetCol(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276844944), NORRARA.Visual.TiposDados.Alfanumerico, True, 0, False, Nothing, False)
            Me.ItemGrid.SetCol(StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(False, True), NORRARA.Visual.TiposDados.Numerico, False, 0, False, Nothing, False)
            ' Adds the column that ItemGrid_Change and AddGridItem fill with the StatusCatalog
            ' label.
            Me.ItemGrid.SetCol(StringResources.GetCachedString(1276644508), New String("@"c, 20) & StringResources.GetCachedString(1276641638), NORRARA.Visual.TiposDados.Alfanumerico, True, 0, False, Nothing, False)
            Me.ItemGrid.SetCol(StringResources.GetCachedString(1277018355), New String("@"c, 50) & StringResources.GetCachedString(1276641638), NORRARA.Visual.TiposDados.Alfanumerico_Caixa_Alta, False, 0, True, Nothing, False)
            Me.ItemGrid.AllowInsertRemoveRows = True
            ' Loads the record for whatever code the box already holds, before the new code below
            ' replaces it.
            ItemCodeTextBox_TextChanged(Me.ItemCodeTextBox, New System.EventArgs())
            FormStateHelpers.RestoreSelectedTab(Me.MainTabs)
            ' Each code box is tied to its search button, and where one exists to its link label.
            ' The setup also fixes the box to integer or numeric input.
            Me.ItemCodeTextBox.Configura(NORRARA.Visual.TiposDados.Inteiro, Me.HourSearchButton, Nothing, 0, False)
            Me.TimeTextBox.Configura(NORRARA.Visual.TiposDados.Numerico, Nothing, Nothing, 0, False)
            Me.HourCodeTextBox.Configura(NORRARA.Visual.TiposDados.Inteiro, Me.ParentSearchButton, Me.ParentLink, 0, False)
            Me.ParentCodeTextBox.Configura(NORRARA.Visual.TiposDados.Inteiro, Me.NameSearchButton, Me.NameLink, 0, False)
            Me.QuantityTextBox.Configura(NORRARA.Visual.TiposDados.Inteiro, Me.ItemSearchButton, Me.QuantityLink, 0, False)
            ' The form always opens on a fresh, unused code with a gray flag.
            NewButton_Click(Nothing, Nothing)
            primeiraVez = True
        End If
    End Sub

    ''' <summary>
    ''' Opens RecordEditorForm3 on the code in HourCodeTextBox. The method names differ from the
    ''' boxes they actually read.
    ''' </summary>
    Public Sub PickHourCodeLookup(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ParentLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm3, False, False, True, True, StringResources.GetCachedString(1276646052), DialogMode.View, System.Windows.Forms.DialogResult.None) Then
            My.Forms.RecordEditorForm3.CodeTextBox.Text = Me.HourCodeTextBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Opens CustomerForm2 in view mode on the code in ParentCodeTextBox.
    ''' </summary>
    Public Sub PickParentCodeLookup(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles NameLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.View, System.Windows.Forms.DialogResult.None) Then
            My.Forms.CustomerForm2.CodeTextBox.Text = Me.ParentCodeTextBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the whole form from the record whose code is in ItemCodeTextBox. While LockButton
    ''' is checked it does nothing, which lets the save path change the code without losing what is
    ''' on screen.
    ''' </summary>
    Private Sub ItemCodeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemCodeTextBox.TextChanged
        Dim rs As NORRARA.Dados.Recordset = Nothing
        If Not Me.LockButton.Checked Then
            Me.Enabled = False
            ' StatusFlag is disabled while the fields are rewritten, so that programmatic changes
            ' do not register as user edits. It is enabled again at the end.
            Me.StatusFlag.Disabled = True
            ' TBExecutaSql returns a row count and fills rs. A count above zero loads the stored
            ' values, and anything else resets the fields to defaults for a new record.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275746743) & Val(Me.ItemCodeTextBox.Text), rs, String.Empty, True, String.Empty, False) > 0 Then
                Me.NotesTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276644303)))
                Me.HourCodeTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276685353)))
                Me.ParentCodeTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276682548)))
                Me.TimeTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276847301)))
                Me.EndDatePicker.Value = rs.ValueDate(StringResources.GetCachedString(1276824581))
                Me.StartDatePicker.Value = rs.ValueDate(StringResources.GetCachedString(1276824596))
                ' The times are stored as decimal hours and turned back into clock text for the
                ' pickers.
                Me.EndTimePicker.SetTime(NORRARA.DataHora.ConvDecimalHora(CDbl(rs.Value(StringResources.GetCachedString(1276824679))), True, String.Empty, False))
                Me.StartTimePicker.SetTime(NORRARA.DataHora.ConvDecimalHora(CDbl(rs.Value(StringResources.GetCachedString(1276824694))), True, String.Empty, False))
                ' Any non-zero stored value checks the box.
                Me.FlagCheckBox.Checked = Not (Val(rs.Value(StringResources.GetCachedString(1275746427))) = 0)
                ' Setting this box fires QuantityTextBox_TextChanged, which refreshes
                ' ItemNameTextBox.
                Me.QuantityTextBox.Text = rs.ValueStr(StringResources.GetCachedString(1276694838))
                Me.StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Green)
            Else
                Me.TimeTextBox.Text = String.Empty
                Me.ParentCodeTextBox.Text = String.Empty
                Me.HourCodeTextBox.Text = String.Empty
                ' For a missing record, both dates default to today and both times to the current
                ' time. The start and end values are therefore equal and pass the date checks in
                ' SaveButton_Click.
                Me.EndDatePicker.Value = Today
                Me.StartDatePicker.Value = Today
                Me.EndTimePicker.SetTime(CStr(TimeOfDay))
                Me.StartTimePicker.SetTime(CStr(TimeOfDay))
                ' A new record starts with the default code from AccountingRules, not an empty
                ' box.
                Me.QuantityTextBox.Text = CStr(AccountingRules.GetDefaultCode())
                Me.NotesTextBox.Text = String.Empty
                Me.FlagCheckBox.Checked = False
                Me.StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Red)
            End If
            Dim db As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            ' Reloads the grid rows for this code with a query. The database instance is then
            ' handed back through AppSession.SetDatabase.
            Me.ItemGrid.AddSql(db, StringResources.GetCachedString(1275746785) & Val(Me.ItemCodeTextBox.Text) & StringResources.GetCachedString(1275749937), False, True, False)
            AppSession.SetDatabase(db)
            ' The first row is selected only when the grid has any rows, since row 0 does not
            ' exist in an empty grid.
            If Me.ItemGrid.Rows > 0 Then
                Me.ItemGrid.Row = 0
            End If
            rs = Nothing
            Me.Enabled = True
            Me.StatusFlag.Disabled = False
        End If
    End Sub

    Private Sub HourCodeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles HourCodeTextBox.TextChanged
        ' Shows the name for the hour code. It also overwrites TimeTextBox with the value from
        ' LoadLatestDate, so changing this code replaces any time typed earlier.
        Me.ParentNameTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276759792), StringResources.GetCachedString(1276644309) & Val(Me.HourCodeTextBox.Text), False)
        Me.TimeTextBox.Text = CStr(AppHelpers.LoadLatestDate(CInt(Val(Me.HourCodeTextBox.Text)), Nothing, Nothing))
    End Sub

    Private Sub ParentCodeTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ParentCodeTextBox.TextChanged
        ' Shows the name stored for the code in ParentCodeTextBox.
        Me.NameTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(Me.ParentCodeTextBox.Text), False)
    End Sub

    Private Sub PrintPreviewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintPreviewButton.Click
        ' Only records that have been saved can be printed.
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276756080), StringResources.GetCachedString(1276823411) & Val(Me.ItemCodeTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275750009), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If
        Dim options() As String = New String() {StringResources.GetCachedString(1275750313), StringResources.GetCachedString(1275750383)}
        Dim report As ReportBuilder2
        Dim choice As Integer
        ' A return of -1 means the user cancelled. A choice of 1 builds a graphic page and 2
        ' builds a text page; any other value only brings the form back to the front.
        choice = ReportHelper.ShowPrintOptions(options, Nothing, Me.Name, 0, 0, String.Empty, False)
        If choice <> -1 Then
            report = New ReportBuilder2()
            Select Case choice
                Case 1
                    ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.Grafico)
                    ' In graphic mode the receipt is built twice, once with the second flag False
                    ' and once with it True, and both results go to the same preview page.
                    My.Forms.PrintPreviewForm.AddPage(report.BuildReceipt(CInt(Val(Me.ItemCodeTextBox.Text)), False, False), report.BuildReceipt(CInt(Val(Me.ItemCodeTextBox.Text)), True, False), True, False)
                    report = Nothing
                    ' Each mode finishes its output with the same mode it was opened with.
                    ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Grafico, True, False, False, String.Empty, False)
                Case 2
                    ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.Texto)
                    My.Forms.PrintPreviewForm.AddPage(report.BuildReceipt(CInt(Val(Me.ItemCodeTextBox.Text)), False, True), String.Empty, True, False)
                    report = Nothing
                    ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Texto, True, False, False, String.Empty, False)
            End Select
            report = Nothing
            Me.BringToFront()
            NORRARA.Visual.Forms.Foco(Me, True, True)
        End If
    End Sub

    Private Sub PrintButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintButton.Click
        ' Printing reuses the preview path with output switched to the printer. The mode is then
        ' set to screen again whatever it was before the call.
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Impressora
        PrintPreviewButton_Click(Me.PrintPreviewButton, New System.EventArgs())
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Tela
    End Sub

    Private Sub ItemGrid_ButtonClick(ByVal row As Integer, ByVal col As Integer, ByRef cancel As Boolean) Handles ItemGrid.ButtonClick
        ' Negative row values are ignored.
        If row >= 0 Then
            Dim selected As NORRARA.Visual.ItemText
            Dim code As NORRARA.Visual.ItemText
            Select Case col
                ' The column 1 button runs a product lookup and writes the chosen code into column
                ' 0. Cancelling the dialog sets cancel so the grid ignores the click.
                Case 1
                    selected = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), selected, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                        Me.ItemGrid.TextMatrix(row, 0) = selected.Text
                    Else
                        cancel = True
                    End If
                    selected = Nothing
                ' The column 7 button runs a lookup filtered by the row's column 0 code. The
                ' selected value comes back through the seventh slot of the ItemText array and is
                ' written to column 6.
                Case 7
                    selected = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    code = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    ' EscapeSql keeps a quote in the product code from breaking the filter text.
                    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646400), New NORRARA.Visual.ItemText() {code, Nothing, Nothing, Nothing, Nothing, Nothing, selected}, StringResources.GetCachedString(1277022170) & EscapeSql(Me.ItemGrid.TextMatrix(row, 0)) & StringResources.GetCachedString(1276645316), String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                        Me.ItemGrid.TextMatrix(row, 6) = selected.Text
                    Else
                        cancel = True
                    End If
                    selected = Nothing
                    code = Nothing
            End Select
        End If
    End Sub

    Private Sub ItemGrid_Change(ByVal row As Integer, ByVal col As Integer, ByVal changed As Boolean) Handles ItemGrid.Change
        Dim rs As NORRARA.Dados.Recordset = Nothing
        If row >= 0 Then
            Dim productCode As String = Me.ItemGrid.TextMatrix(row, 0)
            Select Case col
                ' Only a change to column 0 is handled. Columns 2, 3 and 5 are refilled from the
                ' product lookup, or cleared when no product matches.
                Case 0
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275750188) & EscapeSql(productCode) & StringResources.GetCachedString(1276645316), rs, String.Empty, True, String.Empty, False) > 0 Then
                        Me.ItemGrid.TextMatrix(row, 2) = CStr(rs.Value(StringResources.GetCachedString(1276650351)))
                        Me.ItemGrid.TextMatrix(row, 3) = CStr(rs.Value(StringResources.GetCachedString(1276843879)))
                        ' The stored status value is read as a Short, cast to StatusCode, and
                        ' shown through its label.
                        Me.ItemGrid.TextMatrix(row, 5) = StatusCatalog.StatusLabel(CType(CShort(Val(rs.Value(StringResources.GetCachedString(1276843665)))), StatusCode))
                    Else
                        Me.ItemGrid.TextMatrix(row, 2) = String.Empty
                        Me.ItemGrid.TextMatrix(row, 3) = String.Empty
                        Me.ItemGrid.TextMatrix(row, 5) = String.Empty
                    End If
                    ' Column 6 is always cleared, because a reference chosen for the previous code
                    ' no longer matches the new one.
                    Me.ItemGrid.TextMatrix(row, 6) = String.Empty
                    rs = Nothing
            End Select
        End If
    End Sub

    Private Sub ItemGrid_MenuClick(ByVal row As Integer, ByVal col As Integer, ByVal menuKey As String) Handles ItemGrid.MenuClick
        ' The menu key is compared after trimming and converting to lower case.
        If LCase(Trim(menuKey)) = StringResources.GetCachedString(1276646325) Then
            ' ProductForm receives the row's code only when a cell was actually under the click.
            If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.View, System.Windows.Forms.DialogResult.None) AndAlso (row >= 0 And col >= 0) Then
                My.Forms.ProductForm.PhoneBox.Text = Me.ItemGrid.TextMatrix(row, 0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds an item to the grid, or merges it into an existing row with the same code in column 0.
    ''' A match adds the new quantity to the existing one: 2 plus 3 gives 5, formatted by
    ''' FormatUnitCell. Without a match a new row is added with the given quantity. Description,
    ''' unit, reference and status are overwritten in either case.
    ''' </summary>
    Public Sub AddGridItem(ByVal code As String, ByVal description As String, ByVal unit As String, ByVal quantity As Double, ByVal reference As String)
        Dim found As Boolean = False
        Dim row As Integer
        For row = 0 To Me.ItemGrid.Rows - 1
            ' The match is exact text, so codes that differ in spacing or case create separate
            ' rows.
            If Me.ItemGrid.TextMatrix(row, 0) = code Then
                found = True
                Exit For
            End If
        Next
        If Not found Then
            row = Me.ItemGrid.AddRow()
        End If
        Me.ItemGrid.TextMatrix(row, 0) = code
        Me.ItemGrid.TextMatrix(row, 2) = description
        Me.ItemGrid.TextMatrix(row, 3) = unit
        If found Then
            Me.ItemGrid.TextMatrix(row, 4) = ReportHelper.FormatUnitCell(CStr(NORRARA.Numeros.ValEx(Me.ItemGrid.TextMatrix(row, 4), NORRARA.Numeros.TiposNumerosValEx.Padrao) + NORRARA.Numeros.ValEx(CStr(quantity), NORRARA.Numeros.TiposNumerosValEx.Padrao)), String.Empty, False)
        Else
            Me.ItemGrid.TextMatrix(row, 4) = ReportHelper.FormatUnitCell(CStr(quantity), String.Empty, False)
        End If
        Me.ItemGrid.TextMatrix(row, 6) = reference
        ' The status label is read fresh from the product table for this code on every call.
        Me.ItemGrid.TextMatrix(row, 5) = StatusCatalog.StatusLabel(CType(CShort(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & EscapeSql(code) & StringResources.GetCachedString(1276645316), False))), StatusCode))
    End Sub

    ''' <summary>
    ''' Doubles each single quote so that a value can sit inside a quoted SQL literal; for example,
    ''' a'b becomes a''b.
    ''' </summary>
    Private Shared Function EscapeSql(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

End Class
