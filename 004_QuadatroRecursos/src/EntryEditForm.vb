' Edits one entry record, shown by Id, with two looked-up codes, a recurring flag, start and end
' date and time, min and max values, notes, and a grid of item rows stored in a second table.
' Changing the Id box drives loading: OnIdTextChanged reads the record and refills every field and
' the grid, unless LockButton is checked. Saving validates the fields, runs two informational
' queries, writes the main record and then rewrites all item rows. Deleting removes the main
' record first and the item rows only after that succeeds. StatusFlag shows gray for a new Id,
' green for a loaded or saved record and red for a missing or deleted one.
Partial Public NotInheritable Class EntryEditForm

    ''' <summary>
    ''' Set by Initialize after its first full setup, so repeated Initialize calls do nothing unless
    ''' reload is True.
    ''' </summary>
    Private initialized As Boolean

    Private Sub OnRecurringCheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RecurringCheck.CheckedChanged
        ' Shows or hides the end-date, end-time and max-value controls together. Turning
        ' recurrence on seeds the end with the current date and time. Turning it off resets
        ' EndDate to a fixed date, EndTime to a fixed string, and clears MaxValue, so a
        ' non-recurring entry saves those fixed end values and a max of zero. The exception is a
        ' later StartDate change, because OnStartDateTextChanged copies the start date into
        ' EndDate.
        If Me.RecurringCheck.Checked Then
            Me.StartDateCaption.Visible = True
            Me.EndDate.Visible = True
            Me.EndDate.Value = Today
            Me.EndTime.Visible = True
            Me.EndTime.SetTime(Microsoft.VisualBasic.DateAndTime.TimeOfDay)
            Me.StartTimeLabel.Visible = True
            Me.EndTimeCaption.Visible = True
            Me.MaxValue.Visible = True
        Else
            Me.StartDateCaption.Visible = False
            Me.EndDate.Visible = False
            Me.EndDate.Value = #1/1/1753#
            Me.EndTime.Visible = False
            Me.EndTime.SetTime(StringResources.GetCachedString(1276940329))
            Me.StartTimeLabel.Visible = False
            Me.EndTimeCaption.Visible = False
            Me.MaxValue.Visible = False
            Me.MaxValue.Text = String.Empty
        End If
    End Sub

    Private Sub OnSecondCodeLookupClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SecondCodeLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), Me.SecondCode, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub OnDeleteClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        ' The record must pass the access check for the delete mode before anything is touched.
        ' The form is disabled while both deletes run.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646043), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            Me.Enabled = False
            ' Removes the main record for the numeric Id. Val turns non-numeric text into 0, so
            ' "abc" targets Id 0.
            Dim deleted As Boolean = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276758590), StringResources.GetCachedString(1276823411) & Val(Me.Id.Text), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            ' The item rows of this Id are deleted only when the main record went away, so a
            ' failed delete leaves both tables as they were.
            If deleted Then
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276758185), StringResources.GetCachedString(1276823411) & Val(Me.Id.Text), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            End If
            Me.Enabled = True
            ' Red marks a deleted record. On failure the flag stays gray for an unsaved new Id and
            ' otherwise turns green.
            Me.StatusFlag.Signal(If(deleted, NORRARA.Visual.InfoFlag.Flags.Red, If(Me.StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Gray, NORRARA.Visual.InfoFlag.Flags.Green)))
        End If
    End Sub

    Private Sub OnSaveClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Dim row As Integer
        Dim record As NORRARA.Dados.Recordset = Nothing
        ' Nothing is validated or written unless the access check for the save mode passes.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646043), StringResources.GetCachedString(1276644140), DialogMode.Save, True, String.Empty, False) Then
            Dim saved As Boolean
            If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276823421)}, New NORRARA.Visual.TextBox() {Me.Id}, True) Then
                ' Rejects a zero or negative Id. Val("0") and Val("-3") fail here, and so does
                ' non-numeric text, because Val returns 0 for it.
                If Val(Me.Id.Text) <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276823372), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(Me.Id, True, True)
                    Exit Sub
                End If
                ' Code and SecondCode must each name an existing row in their own lookup tables.
                ' Empty text becomes Val 0, so the check then asks whether row 0 exists.
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276759792), StringResources.GetCachedString(1276644309) & Val(Me.Code.Text), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275747884), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(Me.Code, True, True)
                    Exit Sub
                End If
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(Me.SecondCode.Text), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276941237), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(Me.SecondCode, True, True)
                    Exit Sub
                End If
                ' The date, time and value range checks run only for recurring entries. Otherwise
                ' the end fields hold the fixed values set by OnRecurringCheckedChanged.
                If Me.RecurringCheck.Checked Then
                    If Me.EndDate.Value < Me.StartDate.Value Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275747871), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(Me.EndDate, True, True)
                        Exit Sub
                    End If
                    ' A same-day range is checked on time. Start 10:00 with end 09:30 on one date
                    ' is rejected, while end 10:00 passes because equality is allowed.
                    If Me.EndDate.Value = Me.StartDate.Value And Me.EndTime.Value < Me.StartTime.Value Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275748257), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(Me.EndDate, True, True)
                        Exit Sub
                    End If
                    ' Both values are parsed the same way before comparing. Min 50 with max 40 is
                    ' rejected and focus moves to MaxValue.
                    If Val(NORRARA.Numeros.ValEx(Me.MaxValue.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)) < Val(NORRARA.Numeros.ValEx(Me.MinValue.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275748316), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(Me.MaxValue, True, True)
                        Exit Sub
                    End If
                End If

                ' Runs a query built from the end date, max value, Id and Code. If it returns
                ' rows, a message is assembled from fields of the first result. The field values
                ' pass through a late-bound formatting member looked up by name. This message only
                ' informs and does not stop the save.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275748193) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDate.Value), True) & StringResources.GetCachedString(1275731255) & NORRARA.Numeros.ValExStr(Me.MaxValue.Text, True) & StringResources.GetCachedString(1276119873) & Val(Me.Id.Text) & StringResources.GetCachedString(1275731296) & Val(Me.Code.Text), record, String.Empty, True, String.Empty, False) > 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275747509) & Val(record.Value(StringResources.GetCachedString(1276647699))) & StringResources.GetCachedString(1275747567) &
                        Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {record.Value(StringResources.GetCachedString(1275730627))}, Nothing, Nothing, Nothing) &
                        StringResources.GetCachedString(1275747332) &
                        Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Formatacao), StringResources.GetCachedString(1276830220), New Object() {record.Value(StringResources.GetCachedString(1276824596)), NORRARA.Formatacao.FormatoDatas.DataHora}, Nothing, Nothing, Nothing) &
                        StringResources.GetCachedString(1276644587) & StringResources.GetCachedString(1276644135) & StringResources.GetCachedString(1276644135) & StringResources.GetCachedString(1275730475), MsgBoxStyle.Information, String.Empty)
                Else
                    ' When the first query finds nothing, a second query with the same inputs and
                    ' a different text is tried, with the same kind of informational message.
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275747426) & AppSession.GetDatabase().CDataDB(CStr(Me.EndDate.Value), True) & StringResources.GetCachedString(1275730525) & NORRARA.Numeros.ValExStr(Me.MaxValue.Text, True) & StringResources.GetCachedString(1276119873) & Val(Me.Id.Text) & StringResources.GetCachedString(1275731296) & Val(Me.Code.Text), record, String.Empty, True, String.Empty, False) > 0 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275747509) & Val(record.Value(StringResources.GetCachedString(1276647699))) & StringResources.GetCachedString(1275747766) &
                            Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {record.Value(StringResources.GetCachedString(1275730627))}, Nothing, Nothing, Nothing) &
                            StringResources.GetCachedString(1275747332) &
                            Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Formatacao), StringResources.GetCachedString(1276830220), New Object() {record.Value(StringResources.GetCachedString(1276824596)), NORRARA.Formatacao.FormatoDatas.DataHora}, Nothing, Nothing, Nothing) &
                            StringResources.GetCachedString(1276644587) & StringResources.GetCachedString(1276644135) & StringResources.GetCachedString(1276644135) & StringResources.GetCachedString(1275730475), MsgBoxStyle.Information, String.Empty)
                    End If
                End If

                ' Column 0 of the grid is the only key checked for duplicates. If duplicates are
                ' found, the save silently ends here.
                If Not Me.ItemGrid.HasDuplicate(New Integer(0) {}, StringResources.GetCachedString(1275747788), Nothing) Then
                    For row = 0 To Me.ItemGrid.Rows - 1
                        ' Every row's column 0 must exist in the item table. The first failing row
                        ' is reported with a 1-based number, and the grid cursor is placed on it.
                        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(Me.ItemGrid.TextMatrix(row, 0)), True, StringResources.GetCachedString(1276682617)) Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275747637) & (row + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                            Me.ItemGrid.Row = row
                            Me.ItemGrid.Col = 0
                            NORRARA.Visual.Forms.Foco(Me.ItemGrid, True, True)
                            Exit Sub
                        End If
                    Next
                    Me.Enabled = False
                    ' A gray flag means the Id was issued as new. If another record took that Id
                    ' in the meantime, a fresh Id is fetched. LockButton is held checked around
                    ' OnNewClick so the Id change does not trigger OnIdTextChanged, which would
                    ' overwrite the entered fields with the other record's data.
                    If Me.StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276758590), StringResources.GetCachedString(1276823411) & Val(Me.Id.Text), True, StringResources.GetCachedString(1276682617)) Then
                        Me.LockButton.Checked = True
                        OnNewClick(Me.NewButton, New System.EventArgs())
                        Me.LockButton.Checked = False
                    End If
                    ' Writes eleven field names paired by position with eleven values. Their order
                    ' must stay matched. Start and end times are stored as decimal numbers via
                    ' ConvHoraDecimal, which OnIdTextChanged reverses with ConvDecimalHora on
                    ' load.
                    saved = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276758590),
                        New String() {StringResources.GetCachedString(1276824784), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276685353), StringResources.GetCachedString(1276682548), StringResources.GetCachedString(1275729982), StringResources.GetCachedString(1275730627), StringResources.GetCachedString(1276824581), StringResources.GetCachedString(1276824596), StringResources.GetCachedString(1276824679), StringResources.GetCachedString(1276824694), StringResources.GetCachedString(1276644303)},
                        New String() {CStr(Me.RecurringCheck.Checked),
                                      CStr(Val(Me.Id.Text)),
                                      CStr(Val(Me.Code.Text)),
                                      CStr(Val(Me.SecondCode.Text)),
                                      CStr(NORRARA.Numeros.ValEx(Me.MinValue.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)),
                                      CStr(NORRARA.Numeros.ValEx(Me.MaxValue.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)),
                                      CStr(Me.StartDate.Value),
                                      CStr(Me.EndDate.Value),
                                      CStr(NORRARA.DataHora.ConvHoraDecimal(Me.StartTime.GetTime(), True, True, String.Empty)),
                                      CStr(NORRARA.DataHora.ConvHoraDecimal(Me.EndTime.GetTime(), True, True, String.Empty)),
                                      Me.NotesBox.Text},
                        StringResources.GetCachedString(1276823411) & Val(Me.Id.Text), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                    If saved Then
                        ' The item rows are replaced rather than merged. All rows for the Id are
                        ' deleted, then one row per grid line is written with the Id, column 0 and
                        ' column 3. A grid emptied by the user therefore leaves no item rows.
                        AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276758185), StringResources.GetCachedString(1276823411) & Val(Me.Id.Text), False, False, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                        For row = 0 To Me.ItemGrid.Rows - 1
                            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276758185),
                                New String() {StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1275747687)},
                                New Double() {Val(Me.Id.Text), Val(Me.ItemGrid.TextMatrix(row, 0)), Val(Me.ItemGrid.TextMatrix(row, 3))},
                                StringResources.GetCachedString(1275747697) & Val(Me.Id.Text) & StringResources.GetCachedString(1277052218) & Val(Me.ItemGrid.TextMatrix(row, 0)),
                                False, False, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False, String.Empty, String.Empty)
                        Next
                    End If
                    Me.Enabled = True
                    ' Green after a successful write. On failure the flag stays gray for an
                    ' unsaved new Id and otherwise turns red.
                    Me.StatusFlag.Signal(If(saved, NORRARA.Visual.InfoFlag.Flags.Green, If(Me.StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Gray, NORRARA.Visual.InfoFlag.Flags.Red)))
                    ' Released only on paths that reach this point. The validation exits leave it
                    ' as it was.
                    record = Nothing
                End If
            End If
        End If
    End Sub

    Private Sub OnFirstClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        Call MoveRecord(NORRARA.Dados.TiposMov.Primeiro)
    End Sub

    Private Sub OnPreviousClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        Call MoveRecord(NORRARA.Dados.TiposMov.Anterior)
    End Sub

    Private Sub OnNextClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click
        Call MoveRecord(NORRARA.Dados.TiposMov.Proximo)
    End Sub

    Private Sub OnLastClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles LastButton.Click
        Call MoveRecord(NORRARA.Dados.TiposMov.Ultimo)
    End Sub

    ''' <summary>
    ''' Every navigation button funnels here. The move is relative to the current Id value, and the
    ''' Id box is handed over along with the direction.
    ''' </summary>
    Private Sub MoveRecord(ByVal direction As NORRARA.Dados.TiposMov)
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276758590), StringResources.GetCachedString(1276823411) & Val(Me.Id.Text), StringResources.GetCachedString(1276647699),
                        Me.Id, direction, String.Empty, False, String.Empty)
    End Sub

    ''' <summary>
    ''' Public because Initialize and the save path call it as well. Setting Id.Text triggers
    ''' OnIdTextChanged first, which clears the fields and signals red for an unused Id. The gray
    ''' signal afterwards overrides that, marking the entry as new.
    ''' </summary>
    Public Sub OnNewClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton.Click
        Me.Id.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276758590), StringResources.GetCachedString(1276647699), String.Empty, False, True, False, String.Empty, String.Empty)
        NORRARA.Visual.Forms.Foco(Me.Id, True, True)
        Me.StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Gray)
    End Sub

    Private Sub OnCodeLookupClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646052), Me.Code, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub OnIdLookupClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles IdLookupButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646043), Me.Id, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub OnStartDateTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles StartDate.TextChanged
        ' Keeps EndDate equal to StartDate whenever the start changes. That is why loading sets
        ' EndDate after StartDate, and why the end must be edited after the start.
        Me.EndDate.Value = Me.StartDate.Value
    End Sub

    Private Sub EntryEditForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        ' Registers the form in the main window's list on load and again on close.
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        Me.Initialize(False)
    End Sub

    Private Sub EntryEditForm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    Public Sub Initialize(Optional ByVal reload As Boolean = False)
        ' With reload False this runs once per form instance. Passing True repeats the grid column
        ' and menu setup on the same controls.
        If reload OrElse Not Me.initialized Then
            Me.StatusFlag.Start(New System.Windows.Forms.Control() {Me.Id})
            Me.ItemGrid.AllowMenus = True
            Me.ItemGrid.AddMenu(StringResources.GetCachedString(1276630431), StringResources.GetCachedString(1276646232), String.Empty)
            ' The first column is numeric and the second holds text. In the handlers, column 0 is
            ' where the chosen item number goes, and column 2 receives its description.
            Me.ItemGrid.SetCol(StringResources.GetCachedString(1276685264), String.Empty, NORRARA.Visual.TiposDados.Numeros, False, 0, True, Nothing, False)
            Me.ItemGrid.SetCol(StringResources.GetCachedString(1276183330), String.Empty, NORRARA.Visual.TiposDados.Caracteres, False, 0, False, Nothing, False)
            Me.ItemGrid.SetCol(StringResources.GetCachedString(1275747648), String.Empty, NORRARA.Visual.TiposDados.Numeros, False, 0, False, Nothing, False)
            Me.ItemGrid.AllowInsertRemoveRows = True
            ' Called directly so the end-field visibility matches the checkbox's initial state.
            ' CheckedChanged has not fired at this point.
            OnRecurringCheckedChanged(Me.RecurringCheck, New System.EventArgs)

            Me.Id.Configura(NORRARA.Visual.TiposDados.Numeros, Me.IdLookupButton, Nothing, 0, False)
            Me.Code.Configura(NORRARA.Visual.TiposDados.Numeros, Me.CodeLookupButton, Me.CodeLookupLink, 0, False)
            Me.SecondCode.Configura(NORRARA.Visual.TiposDados.Numeros, Me.SecondCodeLookupButton, Me.SecondCodeLookupLink, 0, False)
            Me.MaxValue.Configura(NORRARA.Visual.TiposDados.Moeda, Nothing, Nothing, 0, False)
            Me.MinValue.Configura(NORRARA.Visual.TiposDados.Moeda, Nothing, Nothing, 0, False)
            ' Clears the three value labels until OnCodeTextChanged fills them from the selected
            ' Code.
            SetValueLabels(String.Empty)
            ' Must come last. It sets a new Id, which runs OnIdTextChanged against fields and grid
            ' columns that are already configured.
            OnNewClick(Nothing, Nothing)
            Me.initialized = True
        End If
    End Sub

    Public Sub OnCodeLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CodeLookupLink.LinkClicked
        ' Opens or activates the Code's own editor and then points it at the current Code value.
        ' If the form could not be shown, the Id is not set.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm3, False, False, True, True, StringResources.GetCachedString(1276646052), DialogMode.None, System.Windows.Forms.DialogResult.None) Then
            My.Forms.RecordEditorForm3.Id.Text = Me.Code.Text
        End If
    End Sub

    Public Sub OnSecondCodeLinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles SecondCodeLookupLink.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.None, System.Windows.Forms.DialogResult.None) Then
            My.Forms.CustomerForm2.Id.Text = Me.SecondCode.Text
        End If
    End Sub

    Private Sub OnMaxValueTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MaxValue.TextChanged
        ' A difference is shown only when both values are nonzero. Otherwise a fixed text is
        ' shown. Min 10 and max 25 display "15", and min 0 shows the fixed text.
        If NORRARA.Numeros.ValEx(Me.MinValue.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao) = 0 OrElse NORRARA.Numeros.ValEx(Me.MaxValue.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao) = 0 Then
            Me.Difference.Text = StringResources.GetCachedString(1276641573)
        Else
            Me.Difference.Text = CStr(NORRARA.Numeros.ValEx(Me.MaxValue.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao) - NORRARA.Numeros.ValEx(Me.MinValue.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao))
        End If
    End Sub

    Private Sub OnMinValueTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MinValue.TextChanged
        ' Reuses the max handler so an edit to either value refreshes the difference.
        Call Me.OnMaxValueTextChanged(Me.MaxValue, New System.EventArgs)
    End Sub

    Private Sub OnIdTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Id.TextChanged
        Dim record As NORRARA.Dados.Recordset = Nothing
        ' LockButton checked suppresses the whole reload. The save path relies on this when it
        ' swaps in a fresh Id.
        If Not Me.LockButton.Checked Then
            Me.StatusFlag.Disabled = True
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275747665) & Val(Me.Id.Text), record, String.Empty, True, String.Empty, False) > 0 Then
                Me.Code.Text = CStr(record.Value(StringResources.GetCachedString(1276685353)))
                Me.SecondCode.Text = CStr(record.Value(StringResources.GetCachedString(1276682548)))
                ' Setting Checked raises CheckedChanged only when the value actually changes. The
                ' explicit call below guarantees the end controls are reset either way. That reset
                ' clears MaxValue and the end fields, so they must be loaded after it, as the
                ' following lines do.
                Me.RecurringCheck.Checked = (Val(record.Value(StringResources.GetCachedString(1276824784))) <> 0)
                Me.OnRecurringCheckedChanged(Me.RecurringCheck, New System.EventArgs)
                Me.StartDate.Value = record.ValueDate(StringResources.GetCachedString(1276824581))
                ' The stored decimal time passes through a late-bound numeric member looked up by
                ' name, is converted to Double and then back to a time of day.
                Me.StartTime.SetTime(NORRARA.DataHora.ConvDecimalHora(CDbl(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {record.Value(StringResources.GetCachedString(1276824679))}, Nothing, Nothing, Nothing)), True, String.Empty, False))
                Me.EndDate.Value = record.ValueDate(StringResources.GetCachedString(1276824596))
                Me.EndTime.SetTime(NORRARA.DataHora.ConvDecimalHora(CDbl(Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {record.Value(StringResources.GetCachedString(1276824694))}, Nothing, Nothing, Nothing)), True, String.Empty, False))
                Me.MinValue.Text = CStr(record.Value(StringResources.GetCachedString(1275729982)))
                Me.MaxValue.Text = CStr(record.Value(StringResources.GetCachedString(1275730627)))
                Me.NotesBox.Text = CStr(record.Value(StringResources.GetCachedString(1276644303)))
                Me.StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Green)
            Else
                Me.Code.Text = String.Empty
                Me.SecondCode.Text = String.Empty
                Me.RecurringCheck.Checked = False
                Me.OnRecurringCheckedChanged(Me.RecurringCheck, New System.EventArgs)
                Me.StartDate.Value = Today
                Me.StartTime.SetTime(Microsoft.VisualBasic.DateAndTime.TimeOfDay)
                Me.EndDate.Value = #1/1/1753#
                Me.EndTime.SetTime(StringResources.GetCachedString(1276940329))
                Me.MinValue.Text = String.Empty
                Me.MaxValue.Text = String.Empty
                Me.NotesBox.Text = String.Empty
                Me.StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Red)
            End If
            Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            ' Reloads the grid rows for this Id using the session database object, then passes
            ' that same object back to AppSession.
            Me.ItemGrid.AddSql(database, StringResources.GetCachedString(1275746952) & Val(Me.Id.Text) & StringResources.GetCachedString(1275746882), False, True, False)
            AppSession.SetDatabase(database)
            record = Nothing
            Me.StatusFlag.Disabled = False
        End If
    End Sub

    Private Sub OnCodeTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Code.TextChanged
        Me.CodeDescription.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276759792),
                                                StringResources.GetCachedString(1276644309) & Val(Me.Code.Text), False)
        ' A second field of the Code's row selects one of two captions for all three value labels.
        ' A value of exactly 1 picks the first caption, and any other value, including a missing
        ' row read as 0, picks the second.
        Call SetValueLabels(If(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276846917), StringResources.GetCachedString(1276759792),
                                                StringResources.GetCachedString(1276644309) & Val(Me.Code.Text), False)) = 1,
                                                StringResources.GetCachedString(1276963889), StringResources.GetCachedString(1276964059)))
        ' The end date and end time captions are set to fixed texts on every Code change, whatever
        ' Code was chosen.
        Me.EndDateCaption.Text = StringResources.GetCachedString(1275744734)
        Me.EndTimeCaption.Text = StringResources.GetCachedString(1275744706)
    End Sub

    Private Sub SetValueLabels(ByVal text As String)
        ' Puts the same caption on all three value labels.
        Me.RecurrenceValueLabel.Text = text
        Me.EndDateValueLabel.Text = text
        Me.StartDateValueLabel.Text = text
    End Sub

    Private Sub OnSecondCodeTextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SecondCode.TextChanged
        ' Refreshes the description beside SecondCode from its lookup table on every keystroke.
        Me.SecondCodeDescription.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512),
                                                StringResources.GetCachedString(1276644309) & Val(Me.SecondCode.Text), False)
    End Sub

    Private Sub OnItemGridButtonClick(ByVal row As Integer, ByVal col As Integer, ByRef cancel As Boolean) Handles ItemGrid.ButtonClick
        ' Negative rows are ignored. Only the button in column 1 opens the item lookup.
        If row >= 0 Then
            Dim item As NORRARA.Visual.ItemText
            Select Case col
                Case 1
                    item = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), item, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                        ' The chosen item goes into column 0, the column OnItemGridChange reads to
                        ' fill the description.
                        Me.ItemGrid.TextMatrix(row, 0) = item.Text
                    Else
                        ' Tells the grid the button action was abandoned when the lookup dialog
                        ' returns False.
                        cancel = True
                    End If
                    item = Nothing
            End Select
        End If
    End Sub

    Private Sub OnItemGridChange(ByVal row As Integer, ByVal col As Integer, ByVal changed As Boolean) Handles ItemGrid.Change
        If row >= 0 Then
            Select Case col
                Case 0
                    ' An edit in column 0 looks up that item's description and writes it into
                    ' column 2 of the same row.
                    Me.ItemGrid.TextMatrix(row, 2) = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(Me.ItemGrid.TextMatrix(row, 0)), False)
            End Select
        End If
    End Sub

    Private Sub OnItemGridMenuClick(ByVal row As Integer, ByVal col As Integer, ByVal menuKey As String) Handles ItemGrid.MenuClick
        ' The menu key is trimmed and lowercased before matching, so keys differing only in case
        ' or surrounding spaces match too.
        Select Case LCase(Trim(menuKey))
            Case StringResources.GetCachedString(1276646232)
                ' Opens the item editor. When a cell is selected, the editor's Id is set to that
                ' row's column 0 value.
                If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.None, System.Windows.Forms.DialogResult.None) AndAlso (row >= 0 And col >= 0) Then
                    My.Forms.RecordEditorForm5.Id.Text = Me.ItemGrid.TextMatrix(row, 0)
                End If
        End Select
    End Sub

End Class
