' Edits one header record, keyed by the numbers in accountCodeBox and seriesBox, along with a grid
' of item rows. It reloads both whenever either key changes and writes them back on save. Typing
' in seriesBox refreshes the address boxes and then calls accountCodeBox_TextChanged, which runs
' LoadRecord, so a change to either key reloads the header fields and the grid unless lockButton
' is checked. Loads, grid edits and numberBox edits all call Lancamento_Total, which stores the
' items total and the balance (numberBox minus items) in the labels' Tag properties; OnSaveClicked
' reads those Tags to validate, so it recomputes them first. Saving writes the header, then calls
' LancamentoItens_Apaga to clear item-related rows and obtain a number that every
' BillingCalculator.RegisterScoreEvent call receives, then writes each grid row. Initialize must
' run first (Form_Load calls it) to build the type choices and grid columns, configure the key
' boxes and assign a starting account code.
Partial Public NotInheritable Class EntryForm

    ''' <summary>
    ''' Public so callers can read it. OnSaveClicked is the only place here that assigns it, from
    ''' the header TBGravaRegistro result, and it keeps its default False until a save is attempted.
    ''' </summary>
    Public _saved As Boolean
    ''' <summary>
    ''' Nothing in this class assigns it. Its negation is passed as two arguments of the header
    ''' TBGravaRegistro call, so its value at save time decides both of those arguments.
    ''' </summary>
    Public _isNew As Boolean

    ''' <summary>
    ''' Guards Initialize so the setup runs once unless btForceRedefine is True. It is set to True
    ''' only as the last step of Initialize, after OnNewClicked has run.
    ''' </summary>
    Private SubFormInicializado As Boolean

    Public Sub New()

        ' Esta chamada é exigida pelo designer.
        InitializeComponent()

        ' Adicione qualquer inicialização depois da chamada InitializeComponent().

    End Sub

    ''' <summary>
    ''' Doubles every single quote so a value can be concatenated inside a quoted SQL literal; for
    ''' example, it's becomes it''s. Grid text columns go through it, while numeric keys are passed
    ''' through Val instead.
    ''' </summary>
    Private Shared Function TextoSql(ByVal Valor As String) As String

        Return Replace(Valor, "'", "''")

    End Function

    ''' <summary>
    ''' Val reads only the leading number of the selected item's text, so the branches depend on the
    ''' number each item's text starts with. Text that does not start with 1 or 2 gives another
    ''' value and falls to the Else branch.
    ''' </summary>
    Private Sub typeCombo_SelectedIndexChanged(ByVal Sender As Object, ByVal e As EventArgs) Handles typeCombo.SelectedIndexChanged

        ' Only type 1 shows the due date picker and its label, starting it at today. OnSaveClicked
        ' likewise posts the balance and the per-row amounts only for type 1, dated by this
        ' picker.
        If Val(typeCombo.Text) = 1 Then
            dueDatePicker.Visible = True
            dueDatePicker.Value = Today
            taxLabel.Visible = True
        ElseIf Val(typeCombo.Text) = 2 Then
            ' Type 2 and every other type hide the picker and set it to the same fixed date. The
            ' header save writes dueDatePicker.Value whether or not it is visible, so a hidden
            ' picker never carries a stale date into the record.
            dueDatePicker.Visible = False
            taxLabel.Visible = False
            dueDatePicker.Value = #1/1/1753#
        Else
            dueDatePicker.Visible = False
            taxLabel.Visible = False
            dueDatePicker.Value = #1/1/1753#
        End If

    End Sub

    ''' <summary>
    ''' Keeps paymentDatePicker in step with the checkbox: checked means enabled and set to today,
    ''' cleared means disabled and set to the fixed date. LoadRecord calls this handler directly and
    ''' assigns the stored payment date afterwards, because this handler overwrites the value.
    ''' </summary>
    Private Sub dateCheck_CheckedChanged(ByVal Sender As Object, ByVal e As EventArgs) Handles dateCheck.CheckedChanged

        paymentDatePicker.Enabled = dateCheck.Checked

        If dateCheck.Checked = False Then
            paymentDatePicker.Value = #1/1/1753#
        Else
            paymentDatePicker.Value = Today
        End If

    End Sub

    Private Sub helpButton_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles helpButton.Click

        FormStateHelpers.AppendLookupValue(notesBox, False, True)

    End Sub

    Private Sub itemLookupButton_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles itemLookupButton.Click

        ' If the dialog writes into itemNameBox, that box's TextChanged handler refreshes codeBox
        ' from the database.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643678), itemNameBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

    End Sub

    Private Sub customerLookupButton_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles customerLookupButton.Click

        ' Any change the dialog makes to customerCodeBox runs customerCodeBox_TextChanged, which
        ' reloads customerNameBox.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), customerCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

    End Sub

    ''' <summary>
    ''' Stores the selected tab when the form closes; Initialize restores it through
    ''' RestoreSelectedTab.
    ''' </summary>
    Private Sub Form_QueryClose(ByVal Sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing

        FormStateHelpers.SaveSelectedTab(tabs)

    End Sub

    ''' <summary>
    ''' Delete uses the same permission check arguments as save, but with DialogMode.Delete. The
    ''' form is disabled while the database calls run, so the keys cannot be edited mid-delete.
    ''' </summary>
    Private Sub BT_Apagar_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles deleteButton.Click

        If AccessControl.CheckAccess(StringResources.GetCachedString(1276647086), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then

            Enabled = False

            Dim Apagou As Boolean

            ' The header delete uses the same account-and-series key expression as load and save.
            ' Only when it returns True are the item-related rows for that pair cleared through
            ' LancamentoItens_Apaga, passing series first and account second, and the totals
            ' recomputed.
            If AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276703658), StringResources.GetCachedString(1276823411) & Val(accountCodeBox.Text) & StringResources.GetCachedString(1276533729) & Val(seriesBox.Text), True, True, False, StringResources.GetCachedString(1276533751) & Val(accountCodeBox.Text) & StringResources.GetCachedString(1276533541) & Val(seriesBox.Text) & StringResources.GetCachedString(1276645316), String.Empty, String.Empty) Then

                LancamentoItens_Apaga(CInt(Val(seriesBox.Text)), CInt(Val(accountCodeBox.Text)))
                Lancamento_Total()

                Apagou = True
            Else
                Apagou = False
            End If

            Enabled = True

            ' A successful delete shows Flag1, the same flag LoadRecord shows when no header
            ' matches the keys. On failure the flag becomes Disable if it is currently gray,
            ' otherwise Flag0.
            statusFlag.Signal(If(Apagou, NORRARA.Visual.InfoFlag.Flags.Flag1, If(statusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Disable, NORRARA.Visual.InfoFlag.Flags.Flag0)))

        End If

    End Sub

    ''' <summary>
    ''' Save runs in a fixed order: permission; type-change permission; required fields; account,
    ''' series, item-name and customer checks; totals and balance; per-row checks; then the header
    ''' write, item clearing, postings and per-row writes. Every validation failure shows a message,
    ''' focuses the offending control and exits before anything is written.
    ''' </summary>
    Public Sub OnSaveClicked(ByVal Sender As Object, ByVal e As EventArgs) Handles saveButton.Click

        If AccessControl.CheckAccess(StringResources.GetCachedString(1276647086), StringResources.GetCachedString(1276644140), DialogMode.Save, True, String.Empty, False) Then

            ' The type already stored for these keys is compared with the combo's type, and a
            ' blank stored value counts as 0 through Val. When they match, OrElse skips the second
            ' check; when they differ, the DialogMode.Override permission is also required. For
            ' example, stored 1 with combo 2 needs the override, while stored 1 with combo 1 does
            ' not.
            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276824784), StringResources.GetCachedString(1276533563), StringResources.GetCachedString(1276823411) & Val(accountCodeBox.Text) & StringResources.GetCachedString(1276533729) & Val(seriesBox.Text), False)) = Val(typeCombo.Text) OrElse AccessControl.CheckAccess(StringResources.GetCachedString(1276647086), StringResources.GetCachedString(1276644140), DialogMode.Override, True, String.Empty, False) Then

                Dim Campos() As String = {StringResources.GetCachedString(1276823421), StringResources.GetCachedString(1276504282)}
                Dim Q As Integer
                Dim Mensagem As String
                Dim Forma As Double
                Dim Lancamento As Integer

                ' accountCodeBox and numberBox must be filled; they pair by position with the two
                ' names in Campos, so both arrays must keep the same order.
                If FormStateHelpers.ValidateRequiredFields(Campos, New NORRARA.Visual.TextBox() {accountCodeBox, numberBox}, True) Then

                    ' A zero or non-numeric account code passes the filled check but is rejected
                    ' here, because Val returns 0 or less for it.
                    If Val(accountCodeBox.Text) <= 0 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276823372), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(accountCodeBox, True, True)
                        Exit Sub
                    End If

                    ' The series number must satisfy TBRegistroExiste against its own table; a
                    ' blank series is checked as 0.
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276706590), StringResources.GetCachedString(1276644309) & Val(seriesBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276515034), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(seriesBox, True, True)
                        Exit Sub
                    End If

                    ' itemNameBox is optional: a blank or zero value skips the check, and any
                    ' other number must exist.
                    If Val(itemNameBox.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276698272), StringResources.GetCachedString(1276644309) & Val(itemNameBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276504502), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(itemNameBox, True, True)
                        Exit Sub
                    End If

                    ' The customer is checked when a customer code is given or when the grid has
                    ' rows. With rows present, a blank customer code is still checked, as 0. Or
                    ' evaluates both sides, which is harmless here.
                    If (Val(customerCodeBox.Text) <> 0 Or itemsGrid.Rows > 0) AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(customerCodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276940464), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(customerCodeBox, True, True)
                        Exit Sub
                    End If

                    ' Refreshes the Tags read below from the current grid and numberBox, rather
                    ' than relying on values left by an earlier call.
                    Lancamento_Total()

                    ' A negative balance means the items total exceeds numberBox and blocks the
                    ' save. For example, numberBox 100 with rows of 60 and 50 gives -10. The
                    ' message quotes both amounts to two decimals.
                    If NORRARA.Numeros.ValEx(balanceValueLabel.Tag) < 0 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276533517) & ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(itemsTotalLabel.Tag)), String.Empty) & StringResources.GetCachedString(1276504524) & ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(numberBox.Text)), String.Empty) & StringResources.GetCachedString(1276873227), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(numberBox, True, True)
                        Exit Sub
                    End If

                    ' Columns 0 and 1 together form each row's key in every query below. The whole
                    ' per-row block and the writes run only when HasDuplicate returns False;
                    ' otherwise the method ends without writing.
                    If Not itemsGrid.HasDuplicate(New Integer() {0, 1}, StringResources.GetCachedString(1276533624), Nothing) Then

                        ' Collects warnings that do not block the save; they are shown once, just
                        ' before writing.
                        Mensagem = String.Empty

                        For Q = 0 To itemsGrid.Rows - 1

                            ' Each row's key pair must match a record for the current customer.
                            ' Column 0 is compared trimmed and upper-cased, and both text columns
                            ' go through TextoSql. The first row without a match stops the save
                            ' and selects column 1 of that row; messages number rows from 1.
                            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276710652), StringResources.GetCachedString(1277026663) & TextoSql(Trim(itemsGrid.TextMatrix(Q, 1))) & StringResources.GetCachedString(1277094009) & TextoSql(UCase(Trim(itemsGrid.TextMatrix(Q, 0)))) & StringResources.GetCachedString(1276645067) & Val(customerCodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then

                                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276532917) & (Q + 1) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)

                                If tabs.TabPages.Contains(itemsTab) Then
                                    ' The fixed index 2 is used only when itemsTab is still
                                    ' present, because Initialize can hide it with OcultaTab.
                                    tabs.SelectedIndex = 2
                                End If

                                itemsGrid.Row = Q
                                itemsGrid.Col = 1

                                NORRARA.Visual.Forms.Foco(itemsGrid, True, True)
                                Exit Sub

                            End If

                            ' Forma is the row's reference value from LancamentoItens_FormaPadrao.
                            ' It is computed before any write, so for a stored type-1 header it
                            ' includes the amount saved for that row by the previous save. A zero
                            ' or negative value blocks the save with column 3 selected. A column 3
                            ' amount above it only adds a warning: for example, Forma 40 with
                            ' column 3 at 55 warns but still saves.
                            Forma = LancamentoItens_FormaPadrao(Trim(itemsGrid.TextMatrix(Q, 1)), UCase(Trim(itemsGrid.TextMatrix(Q, 0))))

                            If Forma <= 0 Then

                                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276532973) & (Q + 1) & StringResources.GetCachedString(1276507806), MsgBoxStyle.Exclamation, String.Empty)

                                If tabs.TabPages.Contains(itemsTab) Then
                                    tabs.SelectedIndex = 2
                                End If

                                itemsGrid.Row = Q
                                itemsGrid.Col = 3

                                NORRARA.Visual.Forms.Foco(itemsGrid, True, True)
                                Exit Sub

                            End If

                            If Forma < NORRARA.Numeros.ValEx(itemsGrid.TextMatrix(Q, 3)) Then
                                Mensagem = Mensagem & StringResources.GetCachedString(1276532952) & (Q + 1) & StringResources.GetCachedString(1276507690)
                            End If

                        Next

                        ' When rows exist, any nonzero balance adds a warning; it can only be
                        ' positive here, because a negative balance already returned above. The
                        ' separator string is inserted only when Mensagem already holds text.
                        If itemsGrid.Rows > 0 Then
                            If NORRARA.Numeros.ValEx(balanceValueLabel.Tag) <> 0 Then
                                Mensagem = Mensagem & If(Mensagem = String.Empty, String.Empty, StringResources.GetCachedString(1276644135)) & StringResources.GetCachedString(1276532752)
                            End If
                        End If

                        If Trim(Mensagem) <> String.Empty Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276641434) & Mensagem, MsgBoxStyle.Information, String.Empty)
                        End If

                        ' The form stays disabled for the whole write sequence and is re-enabled
                        ' either at the end or when the header write fails.
                        Enabled = False

                        ' The 15 field names and 15 values pair by position, so adding a field
                        ' means adding to both arrays at the same index. Checkbox states go
                        ' through CStr, and dates go as CStr of the picker values, including the
                        ' fixed date when a picker is hidden or disabled.
                        _saved = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276703658),
                            New String() {StringResources.GetCachedString(1276868179), StringResources.GetCachedString(1276508083), StringResources.GetCachedString(1276870083), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276868564), StringResources.GetCachedString(1276651479), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276869222), StringResources.GetCachedString(1276866017), StringResources.GetCachedString(1276866033), StringResources.GetCachedString(1276867695), StringResources.GetCachedString(1276867617), StringResources.GetCachedString(1276824784), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276685264)},
                            New String() {CStr(Val(itemNameBox.Text)), CStr(dueDatePicker.Value), CStr(Val(seriesBox.Text)), CStr(Val(accountCodeBox.Text)), CStr(issueDatePicker.Value), ReportHelper.FormatTwoDecimals(numberBox.Text, String.Empty), phoneBox.Text, descriptionBox.Text, CStr(dateCheck.Checked), CStr(paymentDatePicker.Value), CStr(showDetailsCheck.Checked), CStr(hideBalanceCheck.Checked), CStr(Val(typeCombo.Text)), notesBox.Text, CStr(Val(customerCodeBox.Text))},
                            StringResources.GetCachedString(1276823411) & Val(accountCodeBox.Text) & StringResources.GetCachedString(1276533729) & Val(seriesBox.Text),
                            Not _isNew, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), Not _isNew, False, False, String.Empty, String.Empty)

                        ' When the header write fails, nothing else is touched: item rows,
                        ' postings and the grid's stored rows stay as they were.
                        If Not _saved Then
                            Enabled = True
                            Exit Sub
                        End If

                        ' Runs only after the header write succeeds. It clears the item-related
                        ' rows for this series-and-account pair and returns a number read before
                        ' clearing; every RegisterScoreEvent call below receives that number.
                        Lancamento = LancamentoItens_Apaga(CInt(Val(seriesBox.Text)), CInt(Val(accountCodeBox.Text)))

                        ' Only type 1 with a positive balance posts the balance, as one
                        ' EntryKind.Statement entry dated by the due date. It uses phoneBox text,
                        ' or a fixed string when that box is blank. A failed posting only shows a
                        ' message.
                        If Val(typeCombo.Text) = 1 Then
                            If NORRARA.Numeros.ValEx(balanceValueLabel.Tag) > 0 Then
                                If Not BillingCalculator.RegisterScoreEvent(If(Trim(phoneBox.Text) = String.Empty, StringResources.GetCachedString(1276533158), phoneBox.Text), CDbl(NORRARA.Numeros.ValEx(balanceValueLabel.Tag)), StringResources.GetCachedString(1276533127) & phoneBox.Text, False, EntryKind.Statement, String.Empty, CStr(Val(accountCodeBox.Text)), 0, 0, CInt(Val(seriesBox.Text)), dueDatePicker.Value, True, 0, 0, CInt(Val(accountCodeBox.Text)), CStr(Val(seriesBox.Text)), 0, String.Empty, CInt(Val(itemNameBox.Text)), True, Lancamento, accountCodeBox.Text, ChoiceMode.None) Then
                                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276507938), MsgBoxStyle.Exclamation, String.Empty)
                                End If
                            End If
                        End If

                        ' The wait cursor covers the per-row loop only and is reset before the
                        ' final totals.
                        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)

                        For Q = 0 To itemsGrid.Rows - 1

                            ' Type 2 posts nothing; the item row itself is still written back
                            ' below. Failed postings only show a message. The loop continues,
                            ' and the header is already saved.
                            If Val(typeCombo.Text) <> 2 AndAlso Not BillingCalculator.RegisterScoreEvent(StringResources.GetCachedString(1276507920), 0, String.Empty, False, EntryKind.Item, UCase(Trim(itemsGrid.TextMatrix(Q, 0))), Trim(itemsGrid.TextMatrix(Q, 1)), CInt(Val(customerCodeBox.Text)), 0, CInt(Val(seriesBox.Text)), issueDatePicker.Value, True, 0, 0, CInt(Val(accountCodeBox.Text)), CStr(Val(seriesBox.Text)), 0, String.Empty, CInt(Val(itemNameBox.Text)), True, Lancamento, accountCodeBox.Text, ChoiceMode.None) Then
                                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276533226) & (Q + 1) & StringResources.GetCachedString(1276507271), MsgBoxStyle.Exclamation, String.Empty)
                            End If

                            ' Type 1 also posts each row's column 3 amount, rounded through
                            ' FormatTwoDecimals and dated by the due date, whereas the posting
                            ' above uses a zero amount and the issue date. So type 1 makes two
                            ' postings per row, type 2 none, and any other type one.
                            If Val(typeCombo.Text) = 1 AndAlso Not BillingCalculator.RegisterScoreEvent(StringResources.GetCachedString(1276527927), NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(itemsGrid.TextMatrix(Q, 3))), String.Empty)), String.Empty, False, EntryKind.Item, UCase(Trim(itemsGrid.TextMatrix(Q, 0))), Trim(itemsGrid.TextMatrix(Q, 1)), CInt(Val(customerCodeBox.Text)), 0, CInt(Val(seriesBox.Text)), dueDatePicker.Value, True, 0, 0, CInt(Val(accountCodeBox.Text)), CStr(Val(seriesBox.Text)), 0, String.Empty, CInt(Val(itemNameBox.Text)), True, Lancamento, accountCodeBox.Text, ChoiceMode.None) Then
                                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276533043) & (Q + 1) & StringResources.GetCachedString(1276507271), MsgBoxStyle.Exclamation, String.Empty)
                            End If

                            ' Every row is then written, keyed by account, series, both text
                            ' columns and customer, with column 3 stored as the two-decimal
                            ' rounded number. This write's result is not checked, so a failed row
                            ' produces no message.
                            AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276702937),
                                New String() {StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276870083), StringResources.GetCachedString(1276867844), StringResources.GetCachedString(1276846295), StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276867912)},
                                New Object() {Val(accountCodeBox.Text), Val(seriesBox.Text), Trim(itemsGrid.TextMatrix(Q, 1)), UCase(Trim(itemsGrid.TextMatrix(Q, 0))), Val(customerCodeBox.Text), NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(itemsGrid.TextMatrix(Q, 3))), String.Empty))},
                                StringResources.GetCachedString(1276823411) & Val(accountCodeBox.Text) & StringResources.GetCachedString(1276533729) & Val(seriesBox.Text) & StringResources.GetCachedString(1276533102) & TextoSql(Trim(itemsGrid.TextMatrix(Q, 1))) & StringResources.GetCachedString(1277094009) & TextoSql(UCase(Trim(itemsGrid.TextMatrix(Q, 0)))) & StringResources.GetCachedString(1276645067) & Val(customerCodeBox.Text),
                                False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False, String.Empty, String.Empty)

                        Next

                        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)

                        Lancamento_Total()

                        Enabled = True

                        ' _saved is True on this path, so the flag becomes Flag0, the same flag
                        ' LoadRecord shows for an existing header.
                        statusFlag.Signal(If(_saved, NORRARA.Visual.InfoFlag.Flags.Flag0, If(statusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Disable, NORRARA.Visual.InfoFlag.Flags.Flag1)))

                    End If

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' All four navigation buttons go through LancamentoBusca, each with a different movement
    ''' value.
    ''' </summary>
    Private Sub BT_Primeiro_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles firstButton.Click

        LancamentoBusca(NORRARA.Dados.TiposMov.MovInicio)

    End Sub

    Private Sub BT_Anterior_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles previousButton.Click

        LancamentoBusca(NORRARA.Dados.TiposMov.MovAnterior)

    End Sub

    Private Sub Sprox_Proximo_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles nextButton.Click

        LancamentoBusca(NORRARA.Dados.TiposMov.MovProximo)

    End Sub

    Private Sub BT_Ultimo_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles lastButton.Click

        LancamentoBusca(NORRARA.Dados.TiposMov.MovFim)

    End Sub

    ''' <summary>
    ''' TBMovimenta receives the current key expression, plus two field names and two boxes in
    ''' matching order (seriesBox, then accountCodeBox). Any value it writes into those boxes fires
    ''' their TextChanged handlers, which reload the form.
    ''' </summary>
    Private Sub LancamentoBusca(ByVal Mov As NORRARA.Dados.TiposMov)

        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276703658), StringResources.GetCachedString(1276823411) & Val(accountCodeBox.Text) & StringResources.GetCachedString(1276533729) & Val(seriesBox.Text), New String() {StringResources.GetCachedString(1276870083), StringResources.GetCachedString(1276647699)}, New NORRARA.Visual.TextBox() {seriesBox, accountCodeBox}, Mov, String.Empty, False, String.Empty)

    End Sub

    Public Sub OnNewClicked(ByVal Sender As Object, ByVal e As EventArgs) Handles newButton.Click

        ' The new code from TBNovoCodigo is scoped by the current series. Assigning it fires
        ' accountCodeBox_TextChanged and so LoadRecord, which resets the fields when no header
        ' matches, before the flag is set to Disable.
        accountCodeBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276703658), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276533058) & Val(seriesBox.Text), False, True, False, String.Empty, String.Empty)

        NORRARA.Visual.Forms.Foco(accountCodeBox, True, True)
        statusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Disable)

    End Sub

    Private Sub seriesLookupButton_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles seriesLookupButton.Click

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643783), seriesBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

    End Sub

    Private Sub accountLookupButton_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles accountLookupButton.Click

        ' The array order maps results to seriesBox and accountCodeBox at positions 0 and 2;
        ' position 1 is Nothing, so no box receives that value.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276647086), New NORRARA.Visual.TextBox() {seriesBox, Nothing, accountCodeBox}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

    End Sub

    ''' <summary>
    ''' Registers the window with MainForm under its current Text, then runs the one-time setup.
    ''' </summary>
    Private Sub Form_Load(ByVal Sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        helpButton.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1277127616), 0)

        My.Forms.MainForm.UpdateWindowList(Text, Me.Name, False)

        Initialize(False)

    End Sub

    ''' <summary>
    ''' Calls UpdateWindowList with the same arguments as Form_Load, then disposes the form.
    ''' </summary>
    Private Sub Form_Unload(ByVal Sender As Object, ByVal e As FormClosedEventArgs) Handles MyBase.FormClosed

        My.Forms.MainForm.UpdateWindowList(Text, Me.Name, False)

        MyBase.Dispose()

    End Sub

    ''' <summary>
    ''' Order matters here. The type list and grid columns are set up before the boxes, seriesBox
    ''' gets its starting value before Configura, and OnNewClicked runs last, so the fresh account
    ''' code triggers LoadRecord once everything exists. Passing True repeats the whole block,
    ''' including clearing and refilling the type items.
    ''' </summary>
    Public Sub Initialize(Optional ByVal btForceRedefine As Boolean = False)

        If btForceRedefine OrElse SubFormInicializado = False Then

            statusFlag.Start(New Control() {seriesBox, accountCodeBox})

            printButton.PermiteImprimir(True)
            printPreviewButton.PermiteImprimir(True)

            ' When the feature check returns False the items tab is hidden, which is why the save
            ' code checks TabPages.Contains before selecting index 2.
            If Not AppSession.Session.FeatureFlags.IsEnabled(True, True) Then
                NORRARA.Visual.Forms.OcultaTab(tabs, itemsTab)
            End If

            typeCombo.Items.Clear()
            typeCombo.Items.Add(StringResources.GetCachedString(1276824889))
            typeCombo.Items.Add(StringResources.GetCachedString(1276507222))
            typeCombo.Items.Add(StringResources.GetCachedString(1276533071))
            typeCombo.SelectedIndex = 0

            ' Runs the type handler with the first item selected, so the due date picker and label
            ' start in the state matching that item's leading number.
            typeCombo_SelectedIndexChanged(typeCombo, New EventArgs)

            ' Code in this class treats columns 0 and 1 as the row's text key and column 2 as the
            ' button column handled by LancamentoItens_Grava. Column 3 is the amount summed by
            ' Lancamento_Total, and lookup results are written into columns 4 and 5.
            With itemsGrid

                .AllowMenus = True
                .AddMenu(StringResources.GetCachedString(1276532436), StringResources.GetCachedString(1276643702), String.Empty)
                .AddMenuSep()
                .AddMenu(StringResources.GetCachedString(1276536491), StringResources.GetCachedString(1276507615), String.Empty)
                .SetCol(StringResources.GetCachedString(1276916672), StringResources.GetCachedString(1276844944), NORRARA.Visual.TiposDados.tdCaracter, False, 0, True, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276823479), New String("@"c, 20) & StringResources.GetCachedString(1276641638), NORRARA.Visual.TiposDados.tdCaracter, False, 0, True, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276507442), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), NORRARA.Visual.TiposDados.tdCurrency, False, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276849884), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), NORRARA.Visual.TiposDados.tdCurrency, True, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276921529), StringResources.GetCachedString(1276643175), NORRARA.Visual.TiposDados.tdData, True, 0, False, Nothing, False)

                .AllowInsertRemoveRows = True

            End With

            ' Seeds seriesBox from BillingCalculator.GetPendingCount. Setting the text fires
            ' seriesBox_TextChanged, which fills the address boxes and calls LoadRecord.
            seriesBox.Text = CStr(BillingCalculator.GetPendingCount(False, 0))

            accountCodeBox.Configura(NORRARA.Visual.TiposDados.tdNumerico, accountLookupButton, Nothing, 0, False)
            seriesBox.Configura(NORRARA.Visual.TiposDados.tdNumerico, seriesLookupButton, newSeriesLink, 0, False)
            numberBox.Configura(NORRARA.Visual.TiposDados.tdCurrency, Nothing, Nothing, 0, False)
            itemNameBox.Configura(NORRARA.Visual.TiposDados.tdNumerico, itemLookupButton, newItemLink, 0, False)
            customerCodeBox.Configura(NORRARA.Visual.TiposDados.tdNumerico, customerLookupButton, newCustomerLink, 0, False)

            ' Restores the tab stored by Form_QueryClose.
            FormStateHelpers.RestoreSelectedTab(tabs)

            ' Assigns a fresh account code for the current series and loads it;
            ' SubFormInicializado is set only after this step.
            OnNewClicked(Nothing, Nothing)
            SubFormInicializado = True

        End If

    End Sub

    ''' <summary>
    ''' Handles newSeriesLink. It copies seriesBox into the search box of My.Forms.ControlHandle
    ''' only when the show-or-activate helper returns True.
    ''' </summary>
    Public Sub OnNewItemLinkClicked(ByVal Sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles newSeriesLink.LinkClicked

        If FormStateHelpers.ShowOrActivateForm(My.Forms.ControlHandle, False, False, True, True, StringResources.GetCachedString(1276643783), DialogMode.None, DialogResult.None) Then
            My.Forms.ControlHandle.TB_CodigoPesq.Text = seriesBox.Text
        End If

    End Sub

    ''' <summary>
    ''' Handles newItemLink. It copies itemNameBox into the code box of CategoryLookupForm only when
    ''' that form was shown or activated.
    ''' </summary>
    Public Sub OnNewCustomerLinkClicked(ByVal Sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles newItemLink.LinkClicked

        If FormStateHelpers.ShowOrActivateForm(My.Forms.CategoryLookupForm, False, False, True, True, StringResources.GetCachedString(1276643678), DialogMode.None, DialogResult.None) Then
            My.Forms.CategoryLookupForm.CodeTextBox.Text = itemNameBox.Text
        End If

    End Sub

    ''' <summary>
    ''' Handles newCustomerLink. It copies customerCodeBox into the search box of RecordEditorForm5
    ''' only when that form was shown or activated.
    ''' </summary>
    Public Sub OnNewSeriesLinkClicked(ByVal Sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles newCustomerLink.LinkClicked

        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.None, DialogResult.None) Then
            My.Forms.RecordEditorForm5.TB_CodigoPesq.Text = customerCodeBox.Text
        End If

    End Sub

    ''' <summary>
    ''' Re-reads codeBox on every text change, including assignments from LoadRecord; a blank or
    ''' non-numeric box is queried as 0.
    ''' </summary>
    Private Sub itemNameBox_TextChanged(ByVal Sender As Object, ByVal e As EventArgs) Handles itemNameBox.TextChanged

        codeBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698272), StringResources.GetCachedString(1276644309) & Val(itemNameBox.Text), False)

    End Sub

    ''' <summary>
    ''' Every change to the account code, whether typed or assigned by code, reloads the form
    ''' through LoadRecord.
    ''' </summary>
    Private Sub accountCodeBox_TextChanged(ByVal Sender As Object, ByVal e As EventArgs) Handles accountCodeBox.TextChanged

        LoadRecord()

    End Sub

    ''' <summary>
    ''' Fills the header controls for the current account-and-series pair, or resets them to
    ''' defaults when no header matches, then reloads the grid and totals in both cases. While
    ''' lockButton is checked nothing happens, so key changes leave the shown values untouched. The
    ''' form and statusFlag are disabled for the duration of the load.
    ''' </summary>
    Public Sub LoadRecord()

        Dim RS As NORRARA.Dados.Recordset = Nothing

        If Not lockButton.Checked Then

            Enabled = False
            statusFlag.Disabled = True

            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276536544) & Val(accountCodeBox.Text) & StringResources.GetCachedString(1276533729) & Val(seriesBox.Text), RS, String.Empty, True, String.Empty, False) > 0 Then

                ' The stored type number is used directly as the combo index; for example, stored
                ' 1 selects the second item. The handler is then called directly, and because it
                ' resets the due date picker, the stored due date is assigned last.
                typeCombo.SelectedIndex = CInt(Val(RS.Value(StringResources.GetCachedString(1276824784))))
                typeCombo_SelectedIndexChanged(typeCombo, New EventArgs)

                issueDatePicker.Value = RS.ValueDate(StringResources.GetCachedString(1276868564))

                numberBox.Text = ReportHelper.FormatTwoDecimals(CStr(RS.Value(StringResources.GetCachedString(1276651479))), String.Empty)
                phoneBox.Text = CStr(RS.Value(StringResources.GetCachedString(1276650351)))
                descriptionBox.Text = CStr(RS.Value(StringResources.GetCachedString(1276869222)))
                ' Assigning itemNameBox and customerCodeBox fires their TextChanged handlers,
                ' which refresh codeBox and customerNameBox.
                itemNameBox.Text = CStr(RS.Value(StringResources.GetCachedString(1276868179)))
                customerCodeBox.Text = CStr(RS.Value(StringResources.GetCachedString(1276685264)))

                dateCheck.Checked = Val(RS.Value(StringResources.GetCachedString(1276866017))) <> 0
                ' The checkbox handler resets the payment date, so the stored value is assigned
                ' only after it runs.
                dateCheck_CheckedChanged(dateCheck, New EventArgs)

                paymentDatePicker.Value = RS.ValueDate(StringResources.GetCachedString(1276866033))

                showDetailsCheck.Checked = Val(RS.Value(StringResources.GetCachedString(1276867695))) <> 0
                hideBalanceCheck.Checked = Val(RS.Value(StringResources.GetCachedString(1276867617))) <> 0

                notesBox.Text = CStr(RS.Value(StringResources.GetCachedString(1276644303)))

                ' Loaded last because the type handler above overwrites the due date picker.
                dueDatePicker.Value = RS.ValueDate(StringResources.GetCachedString(1276508083))

                statusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Flag0)

            Else

                ' The defaults match a blank record: first type, today's dates, unchecked boxes
                ' and empty text.
                typeCombo.SelectedIndex = 0
                typeCombo_SelectedIndexChanged(typeCombo, New EventArgs)

                issueDatePicker.Value = Today

                numberBox.Text = String.Empty
                phoneBox.Text = String.Empty
                descriptionBox.Text = String.Empty
                itemNameBox.Text = String.Empty
                customerCodeBox.Text = String.Empty

                dateCheck.Checked = False
                dateCheck_CheckedChanged(dateCheck, New EventArgs)

                paymentDatePicker.Value = Today

                showDetailsCheck.Checked = False
                hideBalanceCheck.Checked = False

                notesBox.Text = String.Empty

                dueDatePicker.Value = Today

                ' Flag1 marks a key pair with no header row, the counterpart of Flag0 in the
                ' branch above.
                statusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Flag1)

            End If

            RS = Nothing

            ' The grid is reloaded from the item query for the same keys whether or not a header
            ' was found. The database object used for AddSql is passed back to SetDatabase
            ' afterwards.
            Dim Base As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            itemsGrid.AddSql(Base, StringResources.GetCachedString(1276536534) & Val(seriesBox.Text) & StringResources.GetCachedString(1276865253) & Val(accountCodeBox.Text) & StringResources.GetCachedString(1276865232), False, True, False)
            AppSession.SetDatabase(Base)

            ' Selects the first row when the grid has any rows; an empty grid keeps its current
            ' Row.
            If itemsGrid.Rows > 0 Then
                itemsGrid.Row = 0
            End If

            Lancamento_Total()

            Enabled = True
            statusFlag.Disabled = False

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds stateBox and cityBox from the series record, then forces a reload, because the
    ''' header key includes the series. When no series record matches, both boxes are cleared.
    ''' </summary>
    Private Sub seriesBox_TextChanged(ByVal Sender As Object, ByVal e As EventArgs) Handles seriesBox.TextChanged

        Dim rs As NORRARA.Dados.Recordset = Nothing

        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276536825) & Val(seriesBox.Text), rs, String.Empty, True, String.Empty, False) > 0 Then

            ' When the second field is blank, a fixed resource string is shown in its place, and
            ' the whole text is closed with the same suffix string used in cityBox.
            stateBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276650351)) & StringResources.GetCachedString(1276535990) & If(Trim(CStr(rs.Value(StringResources.GetCachedString(1276868245)))) = String.Empty, StringResources.GetCachedString(1276653428), rs.Value(StringResources.GetCachedString(1276868245))) & StringResources.GetCachedString(1276644207))
            ' Each of the two optional parts appears only when its field is non-blank, with its
            ' own prefix and the shared suffix. The separator string between them is always added.
            cityBox.Text = CStr(If(Trim(CStr(rs.Value(StringResources.GetCachedString(1276535943)))) = String.Empty, String.Empty, StringResources.GetCachedString(1276535957) & rs.Value(StringResources.GetCachedString(1276535943)) & StringResources.GetCachedString(1276644207)) & StringResources.GetCachedString(1276679545) & If(Trim(CStr(rs.Value(StringResources.GetCachedString(1276868315)))) = String.Empty, String.Empty, StringResources.GetCachedString(1276536032) & rs.Value(StringResources.GetCachedString(1276868315)) & StringResources.GetCachedString(1276644207)))

        Else

            stateBox.Text = String.Empty
            cityBox.Text = String.Empty

        End If

        ' Called directly because accountCodeBox's text has not changed, so its own TextChanged
        ' event would not fire.
        accountCodeBox_TextChanged(accountCodeBox, New EventArgs)

        rs = Nothing

    End Sub

    ''' <summary>
    ''' Refuses to print when no header exists for the keys. ShowPrintOptions returns -1 on cancel.
    ''' Otherwise, 3 builds a text report, 2 builds one BuildReport page with False, and 1 sends two
    ''' BuildReport results, False then True, to a single page in ImpMV mode.
    ''' </summary>
    Private Sub BT_VisImpress_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles printPreviewButton.Click

        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276703658), StringResources.GetCachedString(1276823411) & Val(accountCodeBox.Text) & StringResources.GetCachedString(1276533729) & Val(seriesBox.Text), True, StringResources.GetCachedString(1276682617)) = False Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276536045), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        Dim Op() As String = {StringResources.GetCachedString(1276536024), StringResources.GetCachedString(1276535819), StringResources.GetCachedString(1276535925)}
        Dim Painel As ReportBuilder2
        Dim Saida As Integer

        Saida = ReportHelper.ShowPrintOptions(Op, Nothing, Me.Name, 0, 0, String.Empty, False)

        If Saida <> -1 Then

            Painel = New ReportBuilder2

            Select Case Saida
                Case 3

                    ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.ImpNewPage)

                    My.Forms.PrintPreviewForm.AddPage(Painel.BuildTextReport(CInt(Val(seriesBox.Text)), CInt(Val(accountCodeBox.Text)), NORRARA.Visual.ModosImpressao.ImpNewPage), String.Empty, True, False)

                    Painel = Nothing

                    ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.ImpNewPage, True, False, False, String.Empty, False)

                Case 2

                    ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.ImpNewPage)

                    My.Forms.PrintPreviewForm.AddPage(Painel.BuildReport(CInt(Val(seriesBox.Text)), CInt(Val(accountCodeBox.Text)), False, NORRARA.Visual.ModosImpressao.ImpNewPage), String.Empty, True, False)

                    Painel = Nothing

                    ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.ImpNewPage, True, False, False, String.Empty, False)

                Case 1

                    ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.ImpMV)

                    My.Forms.PrintPreviewForm.AddPage(Painel.BuildReport(CInt(Val(seriesBox.Text)), CInt(Val(accountCodeBox.Text)), False, NORRARA.Visual.ModosImpressao.ImpMV), Painel.BuildReport(CInt(Val(seriesBox.Text)), CInt(Val(accountCodeBox.Text)), True, NORRARA.Visual.ModosImpressao.ImpMV), True, False)

                    Painel = Nothing

                    ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.ImpMV, True, False, False, String.Empty, False)

            End Select

            Painel = Nothing

        End If

    End Sub

    Private Sub BT_Imprimir_Click(ByVal Sender As Object, ByVal e As EventArgs) Handles printButton.Click

        ' Switches AppSession.OutputMode to PDF just for the preview routine, then sets it to
        ' Visualizar, not to whatever value it held before.
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.PDF

        BT_VisImpress_Click(printPreviewButton, New EventArgs)

        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Visualizar

    End Sub

    ''' <summary>
    ''' Sums column 3 of every row with ValEx. It shows and stores the two-decimal total in
    ''' itemsTotalLabel, and stores numberBox minus the total as the balance. Tags hold the bare
    ''' formatted numbers while Text adds a caption, so other code reads the Tags. Example:
    ''' numberBox 100 with rows 30 and 50.5 gives a total of 80.5 and a balance of 19.5; an empty
    ''' grid makes the balance equal numberBox.
    ''' </summary>
    Private Sub Lancamento_Total()

        Dim Total As Double

        For Q As Short = 0 To itemsGrid.Rows - 1

            Total += NORRARA.Numeros.ValEx(itemsGrid.TextMatrix(Q, 3))

        Next

        itemsTotalLabel.Text = StringResources.GetCachedString(1276504660) & ReportHelper.FormatTwoDecimals(CStr(Total), String.Empty)
        itemsTotalLabel.Tag = ReportHelper.FormatTwoDecimals(CStr(Total), String.Empty)

        balanceValueLabel.Text = StringResources.GetCachedString(1276506348) & ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(numberBox.Text) - Total), String.Empty)
        balanceValueLabel.Tag = ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(numberBox.Text) - Total), String.Empty)

    End Sub

    Private Sub customerCodeBox_TextChanged(ByVal Sender As Object, ByVal e As EventArgs) Handles customerCodeBox.TextChanged

        customerNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(customerCodeBox.Text), False)

    End Sub

    ''' <summary>
    ''' Every change to the amount re-derives the balance.
    ''' </summary>
    Private Sub numberBox_TextChanged(ByVal Sender As Object, ByVal e As EventArgs) Handles numberBox.TextChanged

        Lancamento_Total()

    End Sub

    ''' <summary>
    ''' Clears the item rows for the series-and-account pair; Divisao is the series and Numero the
    ''' account, in that parameter order. It then reads a number from a second table using a filter
    ''' with a literal 6, before deleting rows under that same filter, so the read must stay ahead
    ''' of that delete. A third delete uses a filter with a literal 2. The number read is returned
    ''' and becomes the posting reference in OnSaveClicked.
    ''' </summary>
    Private Function LancamentoItens_Apaga(ByRef Divisao As Integer, ByRef Numero As Integer) As Integer

        AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276702937), StringResources.GetCachedString(1276823411) & Numero & StringResources.GetCachedString(1276533729) & Divisao, False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
        LancamentoItens_Apaga = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1277015593) & 6 & StringResources.GetCachedString(1276506367) & Numero & StringResources.GetCachedString(1276536228) & Divisao, False)))
        AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1277015593) & 6 & StringResources.GetCachedString(1276506367) & Numero & StringResources.GetCachedString(1276536228) & Divisao, False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)

        AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1276536251) & Numero & StringResources.GetCachedString(1276533729) & Divisao & StringResources.GetCachedString(1276536291) & 2, False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)

    End Function

    ''' <summary>
    ''' Only column 2 reacts to the grid's button click. The lookup is filtered by customer only
    ''' when a positive customer code is set, and it fills three ItemText objects in array order. A
    ''' dialog result of False sets Cancela to True.
    ''' </summary>
    Private Sub LancamentoItens_Grava(ByVal Row As Integer, ByVal Col As Integer, ByRef Cancela As Boolean) Handles itemsGrid.ButtonClick

        Dim Mensagens As NORRARA.Visual.ItemText
        Dim MensagensDesc As NORRARA.Visual.ItemText
        Dim Valor As NORRARA.Visual.ItemText

        If Row >= 0 Then

            Select Case Col

                Case 2

                    Mensagens = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    MensagensDesc = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    Valor = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643702), New NORRARA.Visual.ItemText() {Mensagens, MensagensDesc, Valor}, If(Val(customerCodeBox.Text) <= 0, String.Empty, StringResources.GetCachedString(1276536315) & Val(customerCodeBox.Text)), String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                        itemsGrid.TextMatrix(Row, 1) = MensagensDesc.Text
                        itemsGrid.TextMatrix(Row, 0) = Mensagens.Text
                        ' Setting the customer fires customerCodeBox_TextChanged, which refreshes
                        ' customerNameBox.
                        customerCodeBox.Text = Valor.Text
                    Else
                        Cancela = True
                    End If

                    Mensagens = Nothing
                    MensagensDesc = Nothing
                    Valor = Nothing

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Row and Col both -1 is treated as a whole-grid change and only recomputes totals. Editing
    ''' column 0 or 1 looks the row up for the current customer and fills columns 4, 5 and 3, or
    ''' blanks all three when nothing matches. Editing column 3 only recomputes totals.
    ''' </summary>
    Private Sub LancamentoItens_Mudou(ByVal Row As Integer, ByVal Col As Integer, ByVal Value As Boolean) Handles itemsGrid.Change

        Dim rs As NORRARA.Dados.Recordset = Nothing

        If Row = -1 And Col = -1 Then

            'checa se o grid esta vazio
            Lancamento_Total()

        End If

        If Row >= 0 Then

            Select Case Col

                Case 0, 1

                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276536284) & TextoSql(UCase(Trim(itemsGrid.TextMatrix(Row, 0)))) & StringResources.GetCachedString(1276881382) & TextoSql(Trim(itemsGrid.TextMatrix(Row, 1))) & StringResources.GetCachedString(1276645067) & Val(customerCodeBox.Text), rs, String.Empty, True, String.Empty, False) > 0 Then

                        itemsGrid.TextMatrix(Row, 4) = CStr(NORRARA.Numeros.ValEx(rs.Value(StringResources.GetCachedString(1276651479))))
                        itemsGrid.TextMatrix(Row, 5) = CStr(NORRARA.Formatacao.DataExtenso(rs.Value(StringResources.GetCachedString(1276867942)), NORRARA.Formatacao.FormatoDatas.Extenso))
                        ' Column 3 gets the same reference value that the save compares against,
                        ' so a freshly looked-up row with a positive value passes that check
                        ' without the above-reference warning.
                        itemsGrid.TextMatrix(Row, 3) = CStr(LancamentoItens_FormaPadrao(Trim(itemsGrid.TextMatrix(Row, 1)), UCase(Trim(itemsGrid.TextMatrix(Row, 0)))))

                    Else
                        itemsGrid.TextMatrix(Row, 4) = String.Empty
                        itemsGrid.TextMatrix(Row, 5) = String.Empty
                        itemsGrid.TextMatrix(Row, 3) = String.Empty

                    End If

                    rs = Nothing

                    Lancamento_Total()

                Case 3

                    Lancamento_Total()

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Menu items are matched by their lower-cased, trimmed caption. The first opens RecordForm6,
    ''' seeds it with the clicked row's key and the customer when a cell was clicked, and runs its
    ''' search. The second copies the items total into numberBox.
    ''' </summary>
    Private Sub LancamentoItens_SqlEditRow(ByVal Row As Integer, ByVal Col As Integer, ByVal Item As String) Handles itemsGrid.MenuClick

        Dim Ctrl As String = LCase(Trim(Item))

        Select Case Ctrl
            Case StringResources.GetCachedString(1276643702)

                If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm6, False, False, True, True, StringResources.GetCachedString(1276643702), DialogMode.None, DialogResult.None) Then

                    If Row >= 0 And Col >= 0 Then
                        My.Forms.RecordForm6.GetNotesTextBox.Text = itemsGrid.TextMatrix(Row, 0)
                        My.Forms.RecordForm6.GetSearchTextBox.Text = customerCodeBox.Text
                        My.Forms.RecordForm6.GetDescriptionTextBox.Text = itemsGrid.TextMatrix(Row, 1)

                        'Executa pesquisa
                        My.Forms.RecordForm6.VerificaBase()
                    End If

                End If

            Case StringResources.GetCachedString(1276507615)

                Lancamento_Valores_Calculo()

        End Select

    End Sub

    ''' <summary>
    ''' Reads itemsTotalLabel.Tag, so Lancamento_Total must have run first, as AddRow2 ensures.
    ''' Setting numberBox fires its TextChanged handler, which brings the balance to zero; for
    ''' example, items totalling 80.5 make numberBox 80.50.
    ''' </summary>
    Private Sub Lancamento_Valores_Calculo()

        numberBox.Text = ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(itemsTotalLabel.Tag)), String.Empty)

    End Sub

    ''' <summary>
    ''' Public entry point for appending a row. The second argument goes to column 0, the first to
    ''' column 1 and FormaPagamento to column 3; totals are then recomputed and numberBox is set to
    ''' the new total.
    ''' </summary>
    Public Sub AddRow2(ByVal Valores As String, ByVal Lancamento As String, ByVal FormaPagamento As Double)

        ' Adiciona uma nova linha 
        Dim Incremento = CType(itemsGrid.AddRow(), Int16)

        itemsGrid.TextMatrix(Incremento, 0) = Lancamento
        itemsGrid.TextMatrix(Incremento, 1) = Valores
        itemsGrid.TextMatrix(Incremento, 3) = CStr(FormaPagamento)

        ' Atualiza o valor total 
        Lancamento_Total()
        Lancamento_Valores_Calculo()

    End Sub

    ''' <summary>
    ''' Returns BillingCalculator.LookupNumericValue for the trimmed code, the upper-cased entry and
    ''' the customer. Only when the stored header type is 1 does it add the amount already saved for
    ''' that row, or 0 when no row is stored. For other types, or for a key pair without a header,
    ''' the added part is 0, because an unassigned Double function result starts at 0. Example: a
    ''' lookup of 40 and a stored 15 give 55 for type 1, and 40 otherwise.
    ''' </summary>
    Private Function LancamentoItens_FormaPadrao(ByVal Codigo As String, ByVal Lancamento As String) As Double

        Dim rs As NORRARA.Dados.Recordset = Nothing

        ' Uses the type stored in the database for these keys, not the combo's current selection.
        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276824784), StringResources.GetCachedString(1276703658), StringResources.GetCachedString(1276823411) & Val(accountCodeBox.Text) & StringResources.GetCachedString(1276533729) & Val(seriesBox.Text), False)) = 1 Then
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276536166) & Val(accountCodeBox.Text) & StringResources.GetCachedString(1276533729) & Val(seriesBox.Text) & StringResources.GetCachedString(1276533102) & TextoSql(Trim(Codigo)) & StringResources.GetCachedString(1277094009) & TextoSql(UCase(Trim(Lancamento))) & StringResources.GetCachedString(1276645067) & Val(customerCodeBox.Text), rs, String.Empty, True, String.Empty, False) > 0 Then
                LancamentoItens_FormaPadrao = CDbl(NORRARA.Numeros.ValEx(rs.Value(StringResources.GetCachedString(1276867912))))
            Else
                LancamentoItens_FormaPadrao = 0
            End If
        End If

        rs = Nothing

        LancamentoItens_FormaPadrao = BillingCalculator.LookupNumericValue(Trim(Codigo), UCase(Trim(Lancamento)), CInt(Val(customerCodeBox.Text)), False) + LancamentoItens_FormaPadrao

    End Function

End Class
