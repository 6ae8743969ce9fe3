' Validates the record form in a fixed order and, only when every check passes, writes the main
' record, rewrites its item rows, clears linked rows and registers billing entries again. Each
' failed check shows a message, moves focus (and sometimes the tab or grid cell) to the offending
' control and leaves, so only the first problem found is reported. Saved is reset on entry and
' becomes True only through a successful main write. The form is disabled during the database
' writes and re-enabled afterwards. Records are keyed by description text, notes text and the
' numeric value of the search box, with single quotes doubled before they go into filter strings.
Imports NORRARA
Imports NORRARA.Visual

Partial Public NotInheritable Class RecordForm6
    Inherits Form

    ' grava o registro
    Public Sub SaveClick(sender As Object, e As EventArgs)
        ' Reset first so that every early Exit Sub below leaves Saved False; only the main write
        ' near the end can set it True.
        Saved = False
        ' Access is checked in edit mode before any validation, so a denied user gets no field
        ' messages and nothing is written.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643702), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
            ' verifica campos
            If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276823421)}, New NORRARA.Visual.TextBox() {Me.DescriptionTextBox}, True) Then
                ' Val reads only the leading number of the text, so "12abc" gives 12 and a blank
                ' or non-numeric box gives 0; CInt then rounds, e.g. "7.6" becomes 8. A result of
                ' 0 is treated further down as "no code" and skips its existence check.
                Dim intCodigo As Integer = CInt(Val(Me.CodeTextBox.Text))
                ' verifica datas antes de gravar
                If Me.Visible = True Then
                    ' The date order is enforced only while the form is shown. Equal start and end
                    ' dates pass, because only a strictly later start is rejected.
                    If Me.StartDatePicker.Value > Me.EndDatePicker.Value Then
                        Geral.MsgBox(StringResources.GetCachedString(1276526342), MsgBoxStyle.Exclamation, String.Empty)
                        Forms.Foco(Me.EndDatePicker, True, True)
                        Exit Sub
                    End If
                End If
                ' The notes text must match an existing record. Single quotes are doubled so that
                ' a text such as A'B does not close the quoted literal inside the filter string.
                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276648071) & Replace(Me.NotesTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) = False Then
                    Geral.MsgBox(StringResources.GetCachedString(1277113911), MsgBoxStyle.Exclamation, String.Empty)
                    Forms.Foco(Me.NotesTextBox, True, True)
                    Exit Sub
                End If
                ' The search box is checked by its numeric value. Unlike the optional references
                ' below, a value of 0 is not skipped here and must also match a record.
                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Val(Me.SearchTextBox.Text)), True, StringResources.GetCachedString(1276682617)) = False Then
                    Geral.MsgBox(StringResources.GetCachedString(1276532311), MsgBoxStyle.Exclamation, String.Empty)
                    Forms.Foco(Me.SearchTextBox, True, True)
                    Exit Sub
                End If
                ' A second required-field pass covers the email box and the second code box. It
                ' runs only after the lookups above have passed, so a blank value here is reported
                ' after those errors.
                If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276515016), StringResources.GetCachedString(1276819918)}, New System.Windows.Forms.TextBox() {Me.EmailTextBox, Me.CodeTextBox2}, True) Then
                    ' A zero or non-numeric value means "no reference" and skips the lookup; any
                    ' other value must exist in its table.
                    If Val(Me.ContactEmailTextBox.Text) <> 0 Then
                        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276660816), StringResources.GetCachedString(1276644309) & CStr(Val(Me.ContactEmailTextBox.Text)), True, StringResources.GetCachedString(1276682617)) = False Then
                            Geral.MsgBox(StringResources.GetCachedString(1276532666), MsgBoxStyle.Exclamation, String.Empty)
                            Forms.Foco(Me.ContactEmailTextBox, True, True)
                            Exit Sub
                        End If
                    End If
                    ' Same optional-reference rule as the previous block, applied to the numeric
                    ' value of the contact name box.
                    If Val(Me.ContactNameTextBox.Text) <> 0 Then
                        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276676040), StringResources.GetCachedString(1276644309) & CStr(Val(Me.ContactNameTextBox.Text)), True, StringResources.GetCachedString(1276682617)) = False Then
                            Geral.MsgBox(StringResources.GetCachedString(1276825162), MsgBoxStyle.Exclamation, String.Empty)
                            Forms.Foco(Me.ContactNameTextBox, True, True)
                            Exit Sub
                        End If
                    End If
                    ' The code read at the start follows the same rule: 0 skips the check, and any
                    ' non-zero value must match a record.
                    If intCodigo <> 0 Then
                        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276698272), StringResources.GetCachedString(1276644309) & CStr(intCodigo), True, StringResources.GetCachedString(1276682617)) = False Then
                            Geral.MsgBox(StringResources.GetCachedString(1276504502), MsgBoxStyle.Exclamation, String.Empty)
                            Forms.Foco(Me.CodeTextBox, True, True)
                            Exit Sub
                        End If
                    End If
                    ' The extra checks run only when the balance box holds a positive number; 0, a
                    ' negative number or text skips the whole block.
                    If Val(Me.BalanceTextBox.Text) > 0 Then
                        ' CInt uses banker's rounding, so a balance of "12.5" becomes 12 and
                        ' "13.5" becomes 14.
                        Dim intHoras As Integer = CInt(Val(Me.BalanceTextBox.Text))
                        Dim blnSomaHoras As Boolean = False
                        Dim blnValida As Boolean = True
                        Dim triEstado As TriState = TriState.UseDefault
                        ' The three flags are set up before the call. When it returns False, this
                        ' handler shows no message of its own: it only switches the tab control to
                        ' index 4 and focuses the balance box.
                        If AccountingRules.ValidateRecordStatusByTable(intHoras, blnSomaHoras, blnValida, triEstado, StringResources.GetCachedString(1276532632)) = False Then
                            Me.TabControl.SelectedIndex = 4
                            Forms.Foco(Me.BalanceTextBox, True, True)
                            Exit Sub
                        Else
                            ' Type 1 requires a limit greater than zero. VB's And does not
                            ' short-circuit, so the limit text is parsed even when the type is not
                            ' 1.
                            If Val(Me.TypeTextBox.Text) = 1 And Numeros.ValEx(Me.LimitTextBox.Text, Numeros.TiposNumerosValEx.Padrao) <= 0 Then
                                Geral.MsgBox(StringResources.GetCachedString(1276532677), MsgBoxStyle.Exclamation, String.Empty)
                                Me.TabControl.SelectedIndex = 4
                                Forms.Foco(Me.LimitTextBox, True, True)
                                Exit Sub
                            End If
                            ' For type 1 the expiry date may not come before the start date; equal
                            ' dates pass.
                            If Val(Me.TypeTextBox.Text) = 1 And Me.ExpiryDatePicker.Value < Me.StartDatePicker.Value Then
                                Geral.MsgBox(StringResources.GetCachedString(1276532579), MsgBoxStyle.Exclamation, String.Empty)
                                Me.TabControl.SelectedIndex = 4
                                Forms.Foco(Me.ExpiryDatePicker, True, True)
                                Exit Sub
                            End If
                        End If
                    End If
                    ' The contact-notes value must be strictly smaller than the email value, both
                    ' parsed by ValEx in default mode. For example, 9 against 10 passes, while 10
                    ' against 10 is rejected.
                    If Numeros.ValEx(Me.ContactNotesTextBox.Text, Numeros.TiposNumerosValEx.Padrao) >= Numeros.ValEx(Me.EmailTextBox.Text, Numeros.TiposNumerosValEx.Padrao) Then
                        Geral.MsgBox(StringResources.GetCachedString(1276524792), MsgBoxStyle.Exclamation, String.Empty)
                        Forms.Foco(Me.ContactNotesTextBox, True, True)
                        Exit Sub
                    End If
                    'duplicação
                    If Me.ItemsGrid.HasDuplicate(New Integer() {0, 1}, StringResources.GetCachedString(1276524546), Nothing) = False Then
                        ' primeiro verifica se existe alguma data errada para mostrar o erro de data agora e não outro
                        Dim intL As Integer
                        ' History rows are checked top to bottom and the first bad cell stops the
                        ' save. Messages show intL + 1, so grid row 0 is reported as row 1.
                        For intL = 0 To Me.HistoryGrid.Rows - 1
                            ' Column 0 must parse as a date. The registration loop near the end
                            ' relies on this when it calls CDate on the same cell.
                            If IsDate(Me.HistoryGrid.TextMatrix(intL, 0)) = False Then
                                Geral.MsgBox(StringResources.GetCachedString(1276531843) & CStr(intL + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                                Me.HistoryGrid.Row = intL
                                Me.HistoryGrid.Col = 0
                                Forms.Foco(Me.HistoryGrid, True, True)
                                Exit Sub
                            End If
                            ' In VB, And binds tighter than Or. A row therefore fails if its
                            ' amount is negative, or if its amount is zero while column 1 lacks
                            ' the marker text (case-insensitive) and column 6 is not blank. For
                            ' example, amount 0 with column 6 blank passes, and amount -5 always
                            ' fails.
                            If Numeros.ValEx(ReportHelper.FormatTwoDecimals(Me.HistoryGrid.TextMatrix(intL, 2), String.Empty), Numeros.TiposNumerosValEx.Padrao) = 0 And InStr(1, Me.HistoryGrid.TextMatrix(intL, 1), StringResources.GetCachedString(1276524951), CompareMethod.Text) <= 0 And Me.HistoryGrid.TextMatrix(intL, 6) <> "" Or Numeros.ValEx(ReportHelper.FormatTwoDecimals(Me.HistoryGrid.TextMatrix(intL, 2), String.Empty), Numeros.TiposNumerosValEx.Padrao) < 0 Then
                                Geral.MsgBox(StringResources.GetCachedString(1276531943) & CStr(intL + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                                Me.HistoryGrid.Row = intL
                                Me.HistoryGrid.Col = 2
                                Forms.Foco(Me.HistoryGrid, True, True)
                                Exit Sub
                            End If
                            ' Column 3 is an optional reference. Because And does not
                            ' short-circuit, the lookup is made even for rows whose value is 0,
                            ' but only a non-zero value with no matching record fails the row.
                            If Not Val(Me.HistoryGrid.TextMatrix(intL, 3)) = 0 And Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276706590), StringResources.GetCachedString(1276644309) & CStr(Val(Me.HistoryGrid.TextMatrix(intL, 3))), True, StringResources.GetCachedString(1276682617)) Then
                                Geral.MsgBox(StringResources.GetCachedString(1276531925) & CStr(intL + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                                Me.HistoryGrid.Row = intL
                                Me.HistoryGrid.Col = 3
                                Forms.Foco(Me.HistoryGrid, True, True)
                                Exit Sub
                            End If
                        Next
                        ' A grid with more than six item rows is refused with a message. The row
                        ' checks and every write below sit in the Else branch, so nothing is saved
                        ' in that case.
                        If Me.ItemsGrid.Rows > 6 Then
                            Geral.MsgBox(StringResources.GetCachedString(1276531712), MsgBoxStyle.Exclamation, String.Empty)
                            ' Index 1 is selected only when the contact tab page is still in the
                            ' tab control.
                            If Me.TabControl.TabPages.Contains(Me.ContactTabPage) = True Then
                                Me.TabControl.SelectedIndex = 1
                                Forms.Foco(Me.ItemsGrid, True, True)
                                Exit Sub
                            End If
                        Else
                            ' verifica se há datas inválidas no grid
                            For intL = 0 To Me.ItemsGrid.Rows - 1
                                ' Each item row needs a date in column 3. On failure, the tab
                                ' switch and focus happen first, and then the grid cell is
                                ' selected.
                                If IsDate(Me.ItemsGrid.TextMatrix(intL, 3)) = False Then
                                    Geral.MsgBox(StringResources.GetCachedString(1276528339) & CStr(intL + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                                    If Me.TabControl.TabPages.Contains(Me.ContactTabPage) = True Then
                                        Me.TabControl.SelectedIndex = 1
                                        Forms.Foco(Me.ItemsGrid, True, True)
                                    End If
                                    Me.ItemsGrid.Row = intL
                                    Me.ItemsGrid.Col = 3
                                    Exit Sub
                                End If
                                ' verifica se a duração está preenchida
                                If Numeros.ValEx(ReportHelper.FormatTwoDecimals(Me.ItemsGrid.TextMatrix(intL, 4), String.Empty), Numeros.TiposNumerosValEx.Padrao) <= 0 Then
                                    ' Reached when column 4, after two-decimal formatting, parses
                                    ' to 0 or less.
                                    Geral.MsgBox(StringResources.GetCachedString(1276528185) & CStr(intL + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                                    If Me.TabControl.TabPages.Contains(Me.ContactTabPage) = True Then
                                        Me.TabControl.SelectedIndex = 1
                                        Forms.Foco(Me.ItemsGrid, True, True)
                                    End If
                                    Me.ItemsGrid.Row = intL
                                    Me.ItemsGrid.Col = 4
                                    Exit Sub
                                End If
                                ' Rows that reach this point already have a valid date and a
                                ' positive column 4. In practice, this test rejects any row whose
                                ' column 1 number is 0 or less.
                                If (Val(ReportHelper.FormatTwoDecimals(Me.ItemsGrid.TextMatrix(intL, 1), String.Empty)) <= 0) And (Numeros.ValEx(ReportHelper.FormatTwoDecimals(Me.ItemsGrid.TextMatrix(intL, 4), String.Empty), Numeros.TiposNumerosValEx.Padrao) Or IsDate(Me.ItemsGrid.TextMatrix(intL, 3))) Then
                                    Geral.MsgBox(StringResources.GetCachedString(1276528228) & CStr(intL + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                                    If Me.TabControl.TabPages.Contains(Me.ContactTabPage) = True Then
                                        Me.TabControl.SelectedIndex = 1
                                        Forms.Foco(Me.ItemsGrid, True, True)
                                    End If
                                    Me.ItemsGrid.Row = intL
                                    Me.ItemsGrid.Col = 1
                                    Exit Sub
                                End If
                                ' A named step (column 0 not blank after trimming) also needs a
                                ' positive column 1 value. It shows the same message as the
                                ' previous check.
                                If Val(ReportHelper.FormatTwoDecimals(Me.ItemsGrid.TextMatrix(intL, 1), String.Empty)) <= 0 And Trim(ReportHelper.FormatTwoDecimals(Me.ItemsGrid.TextMatrix(intL, 0), String.Empty)) <> "" Then
                                    Geral.MsgBox(StringResources.GetCachedString(1276528228) & CStr(intL + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                                    If Me.TabControl.TabPages.Contains(Me.ContactTabPage) = True Then
                                        Me.TabControl.SelectedIndex = 1
                                        Forms.Foco(Me.ItemsGrid, True, True)
                                    End If
                                    Me.ItemsGrid.Row = intL
                                    Me.ItemsGrid.Col = 1
                                    Exit Sub
                                End If
                            Next intL
                            ' desabilita form para impedir que usuário aperte enter nos campos e execute coisas indesejadas enquanto grava
                            Me.Enabled = False
                            ' Main write. The 18 field names and the 18 values are matched by
                            ' position, so adding or moving a field means editing both arrays at
                            ' the same index. Numeric boxes are stored as their Val or ValEx
                            ' results, so free text is stored as a number, while dates and check
                            ' boxes go through CStr. The filter uses the same description, notes
                            ' and search key as the rest of the handler.
                            Me.Saved = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276710652), New String() {StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276878762), StringResources.GetCachedString(1277162003), StringResources.GetCachedString(1277162090), StringResources.GetCachedString(1276122800), StringResources.GetCachedString(1276531794), StringResources.GetCachedString(1276868179), StringResources.GetCachedString(1276821836), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276846295), StringResources.GetCachedString(1276822729), StringResources.GetCachedString(1276867942), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276870051), StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276651479), StringResources.GetCachedString(1276848453)}, New String() {CStr(Val(Me.BalanceTextBox.Text)), ReportHelper.FormatTwoDecimals(CStr(Numeros.ValEx(Me.LimitTextBox.Text, Numeros.TiposNumerosValEx.Padrao)), String.Empty), CStr(Val(Me.TypeTextBox.Text)), CStr(Me.ExpiryDatePicker.Value), CStr(Me.ActiveCheckBox.Checked), CStr(Me.NewsletterCheckBox.Checked), CStr(intCodigo), CStr(Val(Me.ContactNameTextBox.Text)), Me.DescriptionTextBox.Text, Me.NotesTextBox.Text, CStr(Me.StartDatePicker.Value), CStr(Me.EndDatePicker.Value), Me.CodeTextBox2.Text, Me.ReferenceTextBox.Text, CStr(Val(Me.ContactEmailTextBox.Text)), CStr(Val(Me.SearchTextBox.Text)), CStr(Numeros.ValEx(ReportHelper.FormatTwoDecimals(Me.EmailTextBox.Text, String.Empty), Numeros.TiposNumerosValEx.Padrao)), CStr(Numeros.ValEx(ReportHelper.FormatTwoDecimals(Me.ContactNotesTextBox.Text, String.Empty), Numeros.TiposNumerosValEx.Padrao))}, StringResources.GetCachedString(1277026663) & Replace(Me.DescriptionTextBox.Text, "'", "''") & StringResources.GetCachedString(1277094009) & Replace(Me.NotesTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645067) & CStr(Val(Me.SearchTextBox.Text)), Not IsProcessing, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), Not IsProcessing, False, False, String.Empty, String.Empty)
                            ' On failure the form is re-enabled and the handler leaves before any
                            ' item or linked rows are touched, so those stay as they were.
                            If Saved = False Then
                                Me.Enabled = True
                                Exit Sub
                            End If
                            ' apaga os itens no banco e grava novamente
                            AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276710138), StringResources.GetCachedString(1277026663) & Replace(Me.DescriptionTextBox.Text, "'", "''") & StringResources.GetCachedString(1277157150) & CStr(Val(Me.SearchTextBox.Text)) & StringResources.GetCachedString(1277079172) & Replace(Me.NotesTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)

                            ' All item rows under this key were deleted just above, so each grid
                            ' row is inserted fresh. A row removed from the grid therefore no
                            ' longer exists in the database after the save.
                            Dim strEtapaNome As String
                            For intL = 0 To Me.ItemsGrid.Rows - 1
                                ' caso o usuário não insira o nome da etapa, usa o texto do campo
                                strEtapaNome = UCase(Trim(If(Trim(Me.ItemsGrid.TextMatrix(intL, 0)) = "", Me.NotesTextBox.Text, Trim(Me.ItemsGrid.TextMatrix(intL, 0)))))
                                ' Values are passed as Object, so numbers stay numeric, and the
                                ' column 3 date is formatted year-month-day. The step name is
                                ' trimmed and uppercased, e.g. " phase a " becomes "PHASE A". The
                                ' per-row filter adds the column 1 number and that name, with
                                ' quotes doubled, to the record key.
                                AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276710138), New String() {StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276846295), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1277128133), StringResources.GetCachedString(1277128186), StringResources.GetCachedString(1277127972), StringResources.GetCachedString(1276528048)}, New Object() {Val(Me.SearchTextBox.Text), Me.NotesTextBox.Text, Me.DescriptionTextBox.Text, Val(Me.ItemsGrid.TextMatrix(intL, 1)), strEtapaNome, Formatacao.Formata_Data(Me.ItemsGrid.TextMatrix(intL, 3), Formatacao.FormatoDatas.AnoMesDia, False), Numeros.ValEx(ReportHelper.FormatTwoDecimals(Me.ItemsGrid.TextMatrix(intL, 4), String.Empty), Numeros.TiposNumerosValEx.Padrao)}, StringResources.GetCachedString(1277026663) & Replace(Me.DescriptionTextBox.Text, "'", "''") & StringResources.GetCachedString(1277155666) & Replace(Me.NotesTextBox.Text, "'", "''") & StringResources.GetCachedString(1277157150) & CStr(Val(Me.SearchTextBox.Text)) & StringResources.GetCachedString(1276532131) & CStr(Val(Me.ItemsGrid.TextMatrix(intL, 1))) & StringResources.GetCachedString(1277127945) & Replace(strEtapaNome, "'", "''") & StringResources.GetCachedString(1276645316), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, True, False, String.Empty, String.Empty)
                            Next intL

                            ' The link value is read before the deletes below, using the same
                            ' notes, search and description key with the literal 2. If nothing is
                            ' found, Val yields 0.
                            Dim intVinculo As Integer = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1277015593) & CStr(2) & StringResources.GetCachedString(1277127831) & Replace(Me.NotesTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645067) & CStr(Val(Me.SearchTextBox.Text)) & StringResources.GetCachedString(1276506367) & Replace(Me.DescriptionTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)))
                            ' Linked rows matched with 2 here, and with 17 on the next line, are
                            ' deleted for this key before any new entries are registered below.
                            Call AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1277015593) & CStr(2) & StringResources.GetCachedString(1276528118) & Replace(Me.NotesTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645067) & CStr(Val(Me.SearchTextBox.Text)) & StringResources.GetCachedString(1276506367) & Replace(Me.DescriptionTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                            Call AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1276532291) & CStr(17) & StringResources.GetCachedString(1277127831) & Replace(Me.NotesTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645067) & CStr(Val(Me.SearchTextBox.Text)) & StringResources.GetCachedString(1276506367) & Replace(Me.DescriptionTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                            ' The delivery entry is registered only when the balance is positive,
                            ' the limit is positive and the type is 1. It is dated with the expiry
                            ' date and passes -1 where the history rows pass the link value read
                            ' above.
                            If Val(Me.BalanceTextBox.Text) > 0 And Numeros.ValEx(Me.LimitTextBox.Text, Numeros.TiposNumerosValEx.Padrao) > 0 And Val(Me.TypeTextBox.Text) = 1 Then
                                Call BillingCalculator.RegisterEntry(StringResources.GetCachedString(1276532149), Numeros.ValEx(ReportHelper.FormatTwoDecimals(Me.LimitTextBox.Text, String.Empty), Numeros.TiposNumerosValEx.Padrao), String.Empty, True, EntryKind.Delivery, Me.NotesTextBox.Text, Me.DescriptionTextBox.Text, CInt(Val(Me.SearchTextBox.Text)), 0, -1, Me.ExpiryDatePicker.Value, True, 0, 0, 0, String.Empty, 0, String.Empty, intCodigo, True, -1, String.Empty, ChoiceMode.None)
                            End If
                            ' And binds tighter than Or, so a history row is registered when
                            ' column 6 is blank, or when column 1 contains neither marker text.
                            ' Each registered row passes its grid index and the link value read
                            ' above.
                            For intL = 0 To Me.HistoryGrid.Rows - 1
                                If InStr(1, Me.HistoryGrid.TextMatrix(intL, 1), StringResources.GetCachedString(1276507920), CompareMethod.Text) <= 0 And InStr(1, Me.HistoryGrid.TextMatrix(intL, 1), StringResources.GetCachedString(1276527927), CompareMethod.Text) <= 0 Or Me.HistoryGrid.TextMatrix(intL, 6) = "" Then
                                    Call BillingCalculator.RegisterEntry(Me.HistoryGrid.TextMatrix(intL, 1), Numeros.ValEx(ReportHelper.FormatTwoDecimals(Me.HistoryGrid.TextMatrix(intL, 2), String.Empty), Numeros.TiposNumerosValEx.Padrao), String.Empty, False, EntryKind.Phase, Me.NotesTextBox.Text, Me.DescriptionTextBox.Text, CInt(Val(Me.SearchTextBox.Text)), 0, CInt(Val(Me.HistoryGrid.TextMatrix(intL, 3))), CDate(Me.HistoryGrid.TextMatrix(intL, 0)), True, CInt(Val(Me.ContactNameTextBox.Text)), intL, 0, String.Empty, 0, String.Empty, intCodigo, True, intVinculo, Trim(Me.HistoryGrid.TextMatrix(intL, 6)), ChoiceMode.None)
                                End If
                            Next intL
                            ' The form inputs are reset only after every write has been issued.
                            Call Me.ResetInputs(False)

                            ' Execution reaches this point only when Saved is True, because a
                            ' failed main write exits above. The status signal that follows
                            ' therefore selects the OK flag, and its other branches apply only if
                            ' Saved were False.
                            Me.Enabled = True
                            ' mudar imagem do sinalizador do status
                            Me.StatusFlag.Signal(If(Me.Saved = True, InfoFlag.Flags.Status_OK, If(Me.StatusFlag.IsGray = True, InfoFlag.Flags.Status_UnableToUpdate, InfoFlag.Flags.Status_NotCoherent)))

                        End If
                    End If
                End If
            End If
        End If
    End Sub
End Class
