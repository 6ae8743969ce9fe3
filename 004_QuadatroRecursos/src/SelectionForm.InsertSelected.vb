' Copies the marked lines of a record, chosen in a selection dialog, into the SearchForm4 entry
' form, and carries this form's header fields along with them. InsertSelected runs only when the
' results grid has rows and an access check passes. It may save the current record first, then
' builds a query from the reference number, a mode-dependent status filter and an optional kind
' filter, and lets the user mark rows. Each marked row goes to AddOrUpdateEntry; rows are then
' grouped, totals recalculated, grid column 33 summed and the target form shown. OnAddClick only
' saves the record.
Imports NORRARA

Partial Public NotInheritable Class SelectionForm
    Inherits Form

    ''' <summary>
    ''' code, when non-blank, becomes the target form's search key and, with checkKind set, selects
    ''' a kind filter for the query. The method returns with nothing copied if the grid is empty,
    ''' access is denied, a required save is not confirmed, the limit check fails, the query yields
    ''' nothing or the dialog is cancelled.
    ''' </summary>
    Private Sub InsertSelected(ByVal code As String, ByVal checkKind As Boolean)
        If Me.GetResultsGrid.Rows > 0 Then
            If AccessControl.CheckAccess(StringResources.GetCachedString(1276646610), StringResources.GetCachedString(1276644140), DialogMode.Normal, True, String.Empty, False) Then
                ' A save is attempted only when a record exists for the reference number, flag 8
                ' is clear and the edit-mode access check passes. IsNewRecord is true only around
                ' the SaveRecord call. If the edit check fails, the method continues without
                ' saving.
                If AppSession.GetDatabase.TBRegistroExiste(StringResources.GetCachedString(1276936124), StringResources.GetCachedString(1276823411) & Val(Me.GetReferenceTextBox.Text), True, StringResources.GetCachedString(1276682617)) AndAlso Not (AppSession.Session.Logger.IsFlagSet(8)) Then
                    If AccessControl.CheckAccess(StringResources.GetCachedString(1276647189), StringResources.GetCachedString(1276644140), DialogMode.Edit, False, String.Empty, False) Then
                        Me.IsNewRecord = True
                        SaveRecord(False, False, True, False)
                        Me.IsNewRecord = False
                        If Not Me.IsConfirmed Then Exit Sub
                    End If
                End If
                ' Val turns non-numeric reference text into 0, and that 0 is what the limit check
                ' receives.
                If Not AccountingRules.IsWithinLimit(Val(GetReferenceTextBox.Text)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1276140541), MsgBoxStyle.Exclamation, String.Empty)
                    Exit Sub
                End If
                Dim selection As NORRARA.Visual.Telas.frmSelecionar
                Dim selector As NORRARA.Visual.Telas.frmSelecionar
                Dim statusFilter As String = String.Empty
                Dim statusMessage As String = String.Empty
                ' Billing mode wins over ERP mode. In neither mode, both strings stay empty, so
                ' the query gets no status clause and the empty-result message gets no suffix.
                If (AppSession.Session.FeatureFlags.IsBillingMode()) Then
                    statusFilter = StringResources.GetCachedString(1276139689)
                    statusMessage = StringResources.GetCachedString(1276139598)
                ElseIf (AppSession.Session.FeatureFlags.IsErpMode()) Then
                    statusFilter = StringResources.GetCachedString(1276139980)
                    statusMessage = StringResources.GetCachedString(1276139841)
                Else
                    statusFilter = String.Empty
                    statusMessage = String.Empty
                End If
                Dim orderPrefix As String
                Dim kindFilter As String
                Dim kind As OutputKind = OutputKind.None
                kindFilter = String.Empty
                ' Single quotes in code are doubled so an apostrophe stays inside the quoted
                ' literal; for example, O'Neil becomes O''Neil. Products and Mixed share one
                ' filter and Services has another. None, or any other value, adds no filter.
                If checkKind AndAlso Not String.IsNullOrWhiteSpace(code) Then
                    kind = Val(AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1277111819), StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276648071) & code.Replace("'", "''") & StringResources.GetCachedString(1276645316), False))
                    Select Case (kind)
                        Case OutputKind.Products, OutputKind.Mixed
                            kindFilter = StringResources.GetCachedString(1276143257)
                        Case OutputKind.Services
                            kindFilter = StringResources.GetCachedString(1276143307)
                    End Select
                End If
                ' The dialog stays hidden while PassarSQL runs the query, so it can be discarded
                ' without ever appearing. On False, the status message is appended to the warning
                ' only if it is non-blank.
                selector = New NORRARA.Visual.Telas.frmSelecionar
                selector.Hide()
                If Not (selector.PassarSQL(AppSession.GetDatabase, StringResources.GetCachedString(1276143153) & Val(Me.GetReferenceTextBox.Text) & StringResources.GetCachedString(1276142603) & statusFilter & kindFilter & StringResources.GetCachedString(1276142994), False)) Then
                    Geral.MsgBox(StringResources.GetCachedString(1276142893) & If(String.IsNullOrWhiteSpace(statusMessage), String.Empty, StringResources.GetCachedString(1276644990) & statusMessage), MsgBoxStyle.Exclamation, String.Empty)
                    selector.Dispose()
                    selector = Nothing
                    Exit Sub
                End If
                selector.ConfiguraForm(StringResources.GetCachedString(1276142962), StringResources.GetCachedString(1276142243) & statusMessage, False, True)
                ' All rows are marked first, so confirming without changes copies every returned
                ' row. With flag 8 set, the dialog is never shown and Ok is forced to True.
                selector.cmdMarcarTodos_Click(Nothing, Nothing)
                If (AppSession.Session.Logger.IsFlagSet(8)) Then
                    selector.Ok = True
                Else
                    CType(selector, System.Windows.Forms.Form).ShowDialog()
                    If Not selector.Ok Then
                        selector.Dispose()
                        selector = Nothing
                        Exit Sub
                    End If
                End If
                ' No exit path follows this point, so the form is re-enabled and the cursor
                ' restored at the end of the method.
                Me.Enabled = False
                Visual.Forms.Cursor(Cursors.WaitCursor)
                selection = selector
                ' The target form is initialized and its next code loaded before any field is
                ' copied into it. The search key is written only when the trimmed code is
                ' non-blank.
                My.Forms.SearchForm4.Initialize(False)
                If Trim(code) <> String.Empty Then My.Forms.SearchForm4.SearchKeyTextBox.Text = code
                My.Forms.SearchForm4.LoadNextCode(True)

                Dim linkedCode As Integer
                ' If the lookup by complement number yields zero or less, including an empty
                ' result that Val reads as 0, the complement number itself is used. For example,
                ' complement 57 with no matching row gives 57.
                linkedCode = Val(AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1277119521), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(GetComplementTextBox.Text), False))
                If (linkedCode <= 0) Then linkedCode = Val(GetComplementTextBox.Text)
                My.Forms.SearchForm4.NotesTextBox.Text = CStr(linkedCode)

                My.Forms.SearchForm4.FilterComboBox.SelectedIndex = Me.GetFilterComboBox.SelectedIndex
                My.Forms.SearchForm4.VisualTextBox3.Text = Me.GetDescriptionTextBox.Text
                My.Forms.SearchForm4.DatePicker.Value = Today

                Dim appendTitle As Boolean
                Dim lookupKey As String = StringResources.GetCachedString(1276646599)
                FormStateHelpers.ShowLookupDialog(lookupKey, New NORRARA.Visual.TextBox() {My.Forms.SearchForm4.CodeLookupTextBox, My.Forms.SearchForm4.AmountTextBox}, String.Empty, StringResources.GetCachedString(1276142123), AddressSearchForm.FieldSlot.None, String.Empty)

                appendTitle = True
                ' appendTitle defaults to True. The user is asked only when the setting equals 1,
                ' and the question defaults to its second button.
                If Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1276142159))) = 1 Then
                    appendTitle = Geral.MsgBox_Pergunta(StringResources.GetCachedString(1276142509), MsgBoxStyle.DefaultButton2, String.Empty)
                End If
                ' The name, wrapped in prefix and suffix strings, is included only when the
                ' trimmed name is non-blank. SeventeenthTextBox text follows only if appendTitle
                ' is True.
                My.Forms.SearchForm4.NameTextBox.Text = If(Trim(Me.GetNameTextBox.Text) = String.Empty, String.Empty, StringResources.GetCachedString(1276142564) & Trim(Me.GetNameTextBox.Text) & StringResources.GetCachedString(1276978245)) & If(appendTitle, SeventeenthTextBox.Text, String.Empty)
                ' From a quantity of 0.001 upward, the quantity is appended with three decimals
                ' between two resource strings, and the combined text is trimmed.
                If (Numeros.ValEx(GetQuantityTextBox.Text) >= CStr(0.001)) Then
                    My.Forms.SearchForm4.NameTextBox.Text = Trim(My.Forms.SearchForm4.NameTextBox.Text & StringResources.GetCachedString(1276142578) & Formatacao.Formata_Numeros(GetQuantityTextBox.Text, 3) & StringResources.GetCachedString(1276142531))
                End If
                My.Forms.SearchForm4.ComboPeriod.SelectedIndex = Me.GetEditionCombo.SelectedIndex
                My.Forms.SearchForm4.SearchTextBox.Text = Me.SecondEditedTextBox.Text
                My.Forms.SearchForm4.VisualTextBox1.Text = Me.GetDistrictTextBox.Text
                My.Forms.SearchForm4.IbgeCodeTextBox.Text = Me.GetIbgeCodeTextBox.Text
                My.Forms.SearchForm4.VisualTextBox13.Text = Me.GetStateTextBox.Text
                My.Forms.SearchForm4.VisualTextBox12.Text = Me.ThirdEditedTextBox.Text
                My.Forms.SearchForm4.AdditionalTextBox.Text = Me.GetAdditionalTextBox.Text

                ' The notice number is copied only when its numeric value is positive.
                If Val(GetNoticeTextBox.Text) > 0 Then
                    My.Forms.SearchForm4.TextBoxCode.Text = Me.GetNoticeTextBox.Text
                End If

                ' Alternate text fills VisualTextBox8. Only when it is blank does
                ' TwelfthEditedTextBox fill a different box, VisualTextBox9.
                If Trim(GetAlternateTextBox.Text) <> String.Empty Then
                    My.Forms.SearchForm4.VisualTextBox8.Text = Me.GetAlternateTextBox.Text
                Else
                    My.Forms.SearchForm4.VisualTextBox9.Text = TwelfthEditedTextBox.Text
                End If

                ' This setting and the next count as on only when their value equals 1.
                ' skipZeroValues is handed to AddOrUpdateEntry for each row.
                Dim skipZeroValues As Boolean
                'Não jogar itens com valor zero
                skipZeroValues = Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1277107152))) = 1
                Dim prefixOrderNumber As Boolean
                'Volta nomenclatura da OS
                prefixOrderNumber = Val(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1277107893))) = 1

                Dim row As Integer
                ' Columns 1 to 3 are passed raw, and 4, 5, 7 and 11 through ValEx. Columns 8 to 10
                ' are trimmed, and 12 and 13 go through Val. The row key joins the reference
                ' number to column 12 with a resource separator.
                For row = 0 To selection.TotalLinhas - 1
                    If selection.LinhaMarcada(row) Then
                        Dim description As String = Trim(selection.DadosSelecao(row, 10))

                        If prefixOrderNumber Then
                            orderPrefix = String.Empty
                            ' A prefix is built only when the name is non-blank and column 13 is
                            ' positive.
                            If Trim(GetNameTextBox.Text) <> String.Empty AndAlso Val(selection.DadosSelecao(row, 13)) > 0 Then
                                orderPrefix = StringResources.GetCachedString(1276142564) & Trim(GetNameTextBox.Text) & StringResources.GetCachedString(1276841046) & Val(selection.DadosSelecao(row, 13))
                            End If
                            ' The prefix is kept only if prefix plus description plus one space
                            ' fits in 40 characters; the space is counted even for an empty
                            ' description. For example, a 12-character prefix and a 27-character
                            ' description total 40 and pass, while a 28-character description
                            ' fails and stays unprefixed.
                            If orderPrefix <> String.Empty AndAlso Len(description & orderPrefix) + 1 <= 40 Then description = orderPrefix & (If(description = String.Empty, String.Empty, " ")) & description
                        End If

                        My.Forms.SearchForm4.AddOrUpdateEntry(selection.DadosSelecao(row, 1), selection.DadosSelecao(row, 2), selection.DadosSelecao(row, 3), Numeros.ValEx(selection.DadosSelecao(row, 4)), Numeros.ValEx(selection.DadosSelecao(row, 5)), Numeros.ValEx(selection.DadosSelecao(row, 7)), Val(GetReferenceTextBox.Text) & StringResources.GetCachedString(1276649005) & Val(selection.DadosSelecao(row, 12)), Trim(selection.DadosSelecao(row, 9)), description, Numeros.ValEx(selection.DadosSelecao(row, 11)), Trim(selection.DadosSelecao(row, 8)), skipZeroValues, False)
                    End If
                Next
                Dim groupRows As Boolean
                ' Rows are grouped unless setting four is enabled. Totals are recalculated after
                ' grouping, so they reflect the grouped rows.
                groupRows = Not (AccountingRules.IsSettingFourEnabled())
                My.Forms.SearchForm4.NormalizeRowGroups(groupRows)
                My.Forms.SearchForm4.RecalculateTotals(False)

                ' The price table is reset to the first entry. Contact and website values are
                ' copied only when their numeric value is positive.
                My.Forms.SearchForm4.PriceTableComboBox.SelectedIndex = 0 'Tabela de preço
                If Numeros.ValEx(GetContactTextBox.Text) > 0 Then My.Forms.SearchForm4.VisualTextBox4.Text = GetContactTextBox.Text
                If Numeros.ValEx(GetWebsiteTextBox.Text) > 0 Then My.Forms.SearchForm4.VisualTextBox5.Text = GetWebsiteTextBox.Text

                'somando serviços da ordem base
                If Me.GetResultsGrid.Rows > 0 Then
                    My.Forms.SearchForm4.ServiceTypeTextBox.Text = String.Empty
                    Dim total As Double = 0
                    Dim issAtDestination As Boolean = False
                    Dim gridRow As Integer
                    For gridRow = 0 To Me.GetResultsGrid.Rows - 1
                        ' Column 33 is summed over every row of the grid, not only the marked
                        ' ones. Fractional parts are kept as they are added.
                        total += Val(Me.GetResultsGrid.TextMatrix(gridRow, 33))
                        ' The cell text is lowercased before the test, so it can match only if the
                        ' resource string is itself lowercase. One matching row is enough to mark
                        ' the whole order.
                        If Me.GetResultsGrid.TextMatrix(gridRow, 31).ToLower.Contains(StringResources.GetCachedString(1276142537)) Then
                            'verificando se tem iss paga no destino
                            issAtDestination = True
                        End If
                    Next
                    ' The Double total is assigned through implicit conversion to text.
                    My.Forms.SearchForm4.VisualTextBox6.Text = total
                    If issAtDestination Then
                        My.Forms.SearchForm4.ServiceTypeTextBox.Text = StringResources.GetCachedString(1276142549) 'servico com ISS pago no destino.
                    Else
                        My.Forms.SearchForm4.ServiceTypeTextBox.Text = StringResources.GetCachedString(1276142374) 'servico normal
                    End If
                End If

                ' The target form is brought to front and focused only when ShowOrActivateForm
                ' returns True. The selector is disposed either way.
                If FormStateHelpers.ShowOrActivateForm(My.Forms.SearchForm4, False, False, True, True, String.Empty, DialogMode.Normal, DialogResult.None) Then
                    My.Forms.SearchForm4.BringToFront()
                    Visual.Forms.Foco(My.Forms.SearchForm4.ValueTextBox, True, True)
                End If
                selection = Nothing
                selector.Dispose()
                selector = Nothing
                Visual.Forms.Cursor()
                Me.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same SaveRecord arguments as the pre-save in InsertSelected, but without the access
    ''' checks or the IsNewRecord toggle.
    ''' </summary>
    Private Sub OnAddClick(ByVal sender As Object, ByVal e As EventArgs)
        SaveRecord(False, False, True, False)
    End Sub
End Class
