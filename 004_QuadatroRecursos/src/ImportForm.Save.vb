' Saves a header record and its item grid to the database, and handles the form's navigation,
' new-code, lookup, load and close events. On save, the handler checks access and validates the
' header fields and then every grid row against database lookups, stopping at the first failure
' and focusing that field or cell. It then writes the header keyed by the numeric code in
' FilterBox, deletes that code's item rows, rewrites one per grid row, applies item status changes
' and reloads. FilterBox is the shared key for every handler here, and most of them end by calling
' LoadRecord to refresh the form from it.
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Visual.Forms
Imports StringResources

Partial Public NotInheritable Class ImportForm
    Inherits Form

#Region " SUB QUE GRAVA REGISTRO NO BD "
    ''' <summary>
    ''' Grava Registro
    ''' </summary>
    Private Sub Save(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click

        ' If the access check fails, the handler exits before any state or control is touched.
        If Not AccessControl.CheckAccess(GetCachedString(1276646547), GetCachedString(1276644140), 1, True, String.Empty, False) Then Exit Sub

        ' Reset here so the flag is True only after a save has fully completed.
        _isConfirmed = False

        ' The whole save runs only when FilterBox passes the required-field check; otherwise the
        ' handler ends with nothing written.
        If FormStateHelpers.ValidateRequiredFields(New String() {GetCachedString(1276823421)}, New NORRARA.Visual.TextBox() {FilterBox}, True) Then

            ' Val reads the leading number, so "abc" gives 0 and "-3" gives -3, and both are
            ' rejected, while "12x" gives 12 and passes.
            If Val(FilterBox.Text) <= 0 Then
                Geral.MsgBox(GetCachedString(1276823372), MsgBoxStyle.Exclamation, String.Empty)
                Foco(FilterBox, True, True)
                Exit Sub
            End If

            If ItemGrid.Rows <= 0 Then
                Geral.MsgBox(GetCachedString(1276119846), MsgBoxStyle.Exclamation, String.Empty)
                Foco(ItemGrid, True, True)
                Exit Sub
            End If

            ' A duplicate in the grid ends the save silently here, with no message or focus change
            ' from this handler.
            If ItemGrid.HasDuplicate(New Integer(0) {}, String.Empty, Nothing) Then Exit Sub


            ' Runs only when FilterText is neither blank nor equal to the cached value. Single
            ' quotes are doubled so the text fits inside a quoted literal, e.g. O'Neil becomes
            ' O''Neil. The user's answer to the prompt decides whether the save continues.
            If Trim(FilterText.Text) <> "" And Trim(FilterText.Text) <> GetCachedString(1276648305) Then
                If AppSession.GetDatabase().TBRegistroExiste(GetCachedString(1276924898),
                                                             GetCachedString(1276119913) & Replace(FilterText.Text, "'", "''") &
                                                             GetCachedString(1276645067) & Val(SearchBox.Text) &
                                                             GetCachedString(1276119873) & Val(FilterBox.Text), True, GetCachedString(1276682617)) Then
                    If Not Geral.MsgBox_Pergunta(GetCachedString(1276119893), MsgBoxStyle.OkOnly, String.Empty) Then Exit Sub
                End If
            End If


            ' StartDate may not precede BaseDate. Because of the ElseIf, DatePicker is compared
            ' with BaseDate only when StartDate passes and ActiveCheck is checked.
            If StartDate.Value < BaseDate.Value Then
                Geral.MsgBox(GetCachedString(1276119248), MsgBoxStyle.Exclamation, String.Empty)
                Foco(StartDate, True, True)
                Exit Sub

            ElseIf ActiveCheck.Checked Then
                If DatePicker.Value < BaseDate.Value Then
                    Geral.MsgBox(GetCachedString(1276119064), MsgBoxStyle.Exclamation, String.Empty)
                    Foco(DatePicker, True, True)
                    Exit Sub
                End If
            End If


            ' The numeric code in SearchBox must match an existing record, or the save stops with
            ' focus on SearchBox.
            If AppSession.GetDatabase().TBRegistroExiste(GetCachedString(1276671940), GetCachedString(1276644309) & Val(SearchBox.Text), True, GetCachedString(1276682617)) = False Then
                Geral.MsgBox(GetCachedString(1277159134), MsgBoxStyle.Exclamation, String.Empty)
                Foco(SearchBox, True, True)
                Exit Sub
            End If


            ' Any messages come from the validator; this handler only moves focus and stops.
            If Not AccountingRules.ValidateRecordStatus(CInt(Val(FilterCodeText.Text)), False, True, TriState.UseDefault, GetCachedString(1276825204)) Then
                Foco(FilterCodeText, True, True)
                Exit Sub
            End If

            ' NameText is optional: a blank or non-numeric entry gives Val 0 and skips the
            ' existence check.
            If Val(NameText.Text) <> 0 Then
                If AppSession.GetDatabase().TBRegistroExiste(GetCachedString(1276698553), GetCachedString(1276644309) & Val(NameText.Text), True, GetCachedString(1276682617)) = False Then
                    Geral.MsgBox(GetCachedString(1277112829), MsgBoxStyle.Exclamation, String.Empty)
                    Foco(NameText, True, True)
                    Exit Sub
                End If
            End If

            If Not AccountingRules.ValidateRecordWithKind(CInt(Val(LookupText.Text)), False, True, TriState.UseDefault, GetCachedString(1277115851), 0, 4) Then
                Foco(LookupText, True, True)
                Exit Sub
            End If

            ' Rows are checked in order and the first failing row stops the save. Messages use the
            ' 1-based row number, so ix 0 is shown as row 1, and the grid cursor is moved to the
            ' offending cell before focusing it.
            For ix As Integer = 0 To ItemGrid.Rows - 1
                If AppSession.GetDatabase().TBRegistroExiste(GetCachedString(1276685106), GetCachedString(1276648071) & Replace(ItemGrid.TextMatrix(ix, 0), "'", "''") & GetCachedString(1276645316), True, GetCachedString(1276682617)) = False Then
                    Geral.MsgBox(GetCachedString(1277117290) & (ix + 1) & GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                    ItemGrid.Row = ix
                    ItemGrid.Col = 0
                    Foco(ItemGrid, True, True)
                    Exit Sub
                End If

                ' A value of 1 in the field read for this item code rejects the row.
                If Val(AppSession.GetDatabase().TBLerCampoTabela(GetCachedString(1276950367), GetCachedString(1276685106), GetCachedString(1276648071) & Replace(ItemGrid.TextMatrix(ix, 0), "'", "''") & GetCachedString(1276645316), False)) = 1 Then
                    Geral.MsgBox(GetCachedString(1277116578) & (ix + 1) & GetCachedString(1276119474), MsgBoxStyle.Exclamation, String.Empty)
                    ItemGrid.Row = ix
                    ItemGrid.Col = 0
                    Foco(ItemGrid, True, True)
                    Exit Sub
                End If

                ' Checks the pairing of the SearchBox code with this row's item code; a field
                ' value of 1 rejects the row.
                If Val(AppSession.GetDatabase().TBLerCampoTabela(GetCachedString(1276950367), GetCachedString(1276645091), GetCachedString(1277005198) & Val(SearchBox.Text) & GetCachedString(1276857679) & Replace(ItemGrid.TextMatrix(ix, 0), "'", "''") & GetCachedString(1276645316), False)) = 1 Then
                    Geral.MsgBox(GetCachedString(1277116578) & (ix + 1) & GetCachedString(1277116656), MsgBoxStyle.Exclamation, String.Empty)
                    ItemGrid.Row = ix
                    ItemGrid.Col = 0
                    Foco(ItemGrid, True, True)
                    Exit Sub
                End If

                ' Column 5 must hold a positive number in every row.
                If Numeros.ValEx(ItemGrid.TextMatrix(ix, 5), 0) <= 0 Then
                    Geral.MsgBox(GetCachedString(1277120103) & (ix + 1) & GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                    ItemGrid.Row = ix
                    ItemGrid.Col = 5
                    Foco(ItemGrid, True, True)
                    Exit Sub
                End If

                ' Column 6 must be positive only when ActiveCheck is checked, matching the extra
                ' date rule above.
                If ActiveCheck.Checked AndAlso Numeros.ValEx(ItemGrid.TextMatrix(ix, 6), 0) <= 0 Then
                    Geral.MsgBox(GetCachedString(1277120077) & (ix + 1) & GetCachedString(1276119445), MsgBoxStyle.Exclamation, String.Empty)
                    ItemGrid.Row = ix
                    ItemGrid.Col = 6
                    Foco(ItemGrid, True, True)
                    Exit Sub
                End If

                ' Column 12 is optional; when filled it must match an existing record, and the
                ' first tab is selected so the cell is visible.
                If ItemGrid.TextMatrix(ix, 12) <> "" AndAlso AppSession.GetDatabase().TBRegistroExiste(GetCachedString(1276692697), GetCachedString(1276648071) & Replace(ItemGrid.TextMatrix(ix, 12), "'", "''") & GetCachedString(1276645316), True, GetCachedString(1276682617)) = False Then
                    Geral.MsgBox(GetCachedString(1276119502) & (ix + 1) & GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                    ItemGrid.Row = ix
                    ItemGrid.Col = 12
                    Foco(ItemGrid, True, True)
                    MainTabs.SelectedIndex = 0
                    Exit Sub
                End If
            Next

            ' The form stays disabled during the writes. It is re-enabled at the header-write
            ' failure exit and after a successful save.
            Enabled = False

            ' When StatusFlag is gray and a header with this code already exists, a fresh code is
            ' generated first, so the save goes to the new code. KeepFieldsCheck is checked only
            ' for the duration of that call, which also reloads the form and signals 2.
            If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(GetCachedString(1276924898), GetCachedString(1276823411) & Val(FilterBox.Text), True, GetCachedString(1276682617)) Then
                CType(KeepFieldsCheck, CheckBox).Checked = True
                GenerateNewCode(NewButton, New EventArgs())
                CType(KeepFieldsCheck, CheckBox).Checked = False
            End If

            ' The names and values are matched by position, with 21 entries in each array. The
            ' sixth pair holds the FilterBox code under the same field name that navigation and
            ' new-code generation use as the key.
            Dim fieldNames() As String = {GetCachedString(1276119310), GetCachedString(1276119324), GetCachedString(1276848566), GetCachedString(1276852153), GetCachedString(1276848371), GetCachedString(1276647699), GetCachedString(1276644303), GetCachedString(1276893796), GetCachedString(1276822729), GetCachedString(1276824631), GetCachedString(1276685264), GetCachedString(1276682548), GetCachedString(1276685597), GetCachedString(1276698553), GetCachedString(1276852110), GetCachedString(1277124150), GetCachedString(1276119412), GetCachedString(1276119368), GetCachedString(1276119388), GetCachedString(1277124201), GetCachedString(1276852194)}
            ' Numeric inputs go through ValEx or Val before conversion, so non-numeric text is
            ' stored as a number rather than as raw text.
            Dim fieldValues() As String = {CStr(DatePicker.Value),
                                           CStr(ActiveCheck.Checked),
                                           CStr(CInt(Val(CountText.Text))),
                                           ReportHelper.FormatTwoDecimals(CStr(Numeros.ValEx(DocumentText.Text, 0)), String.Empty),
                                           FilterText.Text,
                                           CStr(Val(FilterBox.Text)),
                                           ReferenceText.Text,
                                           ReportHelper.FormatTwoDecimals(PhoneText.Text, String.Empty),
                                           CStr(BaseDate.Value),
                                           CStr(StartDate.Value),
                                           CStr(Val(SearchBox.Text)),
                                           CStr(Val(FilterCodeText.Text)),
                                           CStr(Val(LookupText.Text)),
                                           CStr(Val(NameText.Text)),
                                           ReportHelper.FormatTwoDecimals(CStr(Numeros.ValEx(RegistryText.Text, 0)), String.Empty),
                                           ReportHelper.FormatTwoDecimals(CStr(Numeros.ValEx(StateText.Text, 0)), String.Empty),
                                           ReportHelper.FormatTwoDecimals(CStr(Numeros.ValEx(CityText.Text, 0)), String.Empty),
                                           ReportHelper.FormatTwoDecimals(CStr(Numeros.ValEx(ZipText.Text, 0)), String.Empty),
                                           ReportHelper.FormatTwoDecimals(CStr(Numeros.ValEx(StreetText.Text, 0)), String.Empty),
                                           ReportHelper.FormatTwoDecimals(CStr(Numeros.ValEx(EmailText.Text, 0)), String.Empty),
                                           ReportHelper.FormatTwoDecimals(CStr(Numeros.ValEx(OwnerText.Text, 0)), String.Empty)}

            ' The same key condition selects the header row to write here, the item rows to
            ' delete, and the prefix of each item row's condition.
            Dim whereClause As String = GetCachedString(1276823411) & Val(FilterBox.Text)

            ' The argument passed is the result of comparing _blockInsert with False, so it is
            ' False whenever _blockInsert is True. If the header write fails, the form is
            ' re-enabled and no item rows are touched.
            If AppSession.GetDatabase().TBGravaRegistro(GetCachedString(1276924898), fieldNames, fieldValues, whereClause, _blockInsert = False, True, GetCachedString(1276648086), GetCachedString(1276648177), True, False, False, String.Empty, String.Empty) = False Then
                Enabled = True
                Exit Sub
            End If

            ' Deleting every item row for this code before rewriting makes the grid the complete
            ' stored set, so rows removed from the grid disappear from the database.
            Call AppSession.GetDatabase().TBApagaRegistro(GetCachedString(1276120001), GetCachedString(1276823411) & Val(FilterBox.Text), False, True, True, GetCachedString(1276647978), String.Empty, String.Empty)

            For ix As Integer = 0 To ItemGrid.Rows - 1
                ' Each row is written under the header code plus its own item code. Column 9
                ' becomes a flag: "3" stores 1, and any other value, such as "2", stores 0.
                AppSession.GetDatabase().TBGravaRegistro(GetCachedString(1276120001), New String() {GetCachedString(1276842564), GetCachedString(1276684478), GetCachedString(1276647699),
                                                                                                   GetCachedString(1276650351), GetCachedString(1276843879), GetCachedString(1276848496), GetCachedString(1276847112), GetCachedString(1276849739),
                                                                                                   GetCachedString(1276848453), GetCachedString(1276648922), GetCachedString(1276122800)},
                                                         New Object() {ItemGrid.TextMatrix(ix, 12), ItemGrid.TextMatrix(ix, 0), Val(FilterBox.Text), ItemGrid.TextMatrix(ix, 2), ItemGrid.TextMatrix(ix, 4), ReportHelper.FormatQuantityCell(ItemGrid.TextMatrix(ix, 6), String.Empty, False),
                                                                       ReportHelper.FormatUnitCell(ItemGrid.TextMatrix(ix, 5), String.Empty, False), ReportHelper.FormatTwoDecimals(ItemGrid.TextMatrix(ix, 7), String.Empty), ReportHelper.FormatFourDecimals(ItemGrid.TextMatrix(ix, 8), String.Empty), ItemGrid.TextMatrix(ix, 3), If(Val(ItemGrid.TextMatrix(ix, 9)) = 3, 1, 0)},
                                                         GetCachedString(1276823411) & Val(FilterBox.Text) & GetCachedString(1276857679) & Replace(ItemGrid.TextMatrix(ix, 0), "'", "''") & GetCachedString(1276645316), False, True, GetCachedString(1276648086), GetCachedString(1276648177), False, False, False, String.Empty, String.Empty)
            Next

            ' Runs only after all item rows are written for this code.
            AccountingRules.ApplyItemStatusChanges(CInt(Val(FilterBox.Text)), 0)

            _isConfirmed = True

            Enabled = True

            ' _isConfirmed was just set to True, so the signal sent here is 0.
            StatusFlag.Signal(If(_isConfirmed, 0, If(StatusFlag.IsGray, 2, 1)))

            ' Reloads the form from the saved code, which may be the new one generated above.
            LoadRecord()

            Foco(Me, True, True)

        End If

    End Sub
#End Region

#Region " SUBS DE MOVIMENTAÇÃO "

    ''' <summary>
    ''' Each of the four navigation buttons passes its own fixed movement code, 0 to 3, to the
    ''' shared routine.
    ''' </summary>
    Private Sub RunMovement0(ByVal sender As Object, ByVal e As EventArgs) Handles FirstButton.Click
        RunMovement(0)
    End Sub
    Private Sub RunMovement1(ByVal sender As Object, ByVal e As EventArgs) Handles PreviousButton.Click
        RunMovement(1)
    End Sub
    Private Sub RunMovement2(ByVal sender As Object, ByVal e As EventArgs) Handles NextButton.Click
        RunMovement(2)
    End Sub
    Private Sub RunMovement3(ByVal sender As Object, ByVal e As EventArgs) Handles LastButton.Click
        RunMovement(3)
    End Sub
    Private Sub RunMovement(ByVal movement As TiposMov)

        ' The current FilterBox code anchors the movement.
        Dim by As String = GetCachedString(1276823411) & Val(FilterBox.Text)

        ' FilterBox is passed to the movement call, and LoadRecord then refreshes the form from
        ' whatever code FilterBox holds afterwards.
        Call AppSession.GetDatabase().TBMovimenta(GetCachedString(1276924898), by, GetCachedString(1276647699), FilterBox, movement, String.Empty, False, String.Empty)

        LoadRecord()

    End Sub

#End Region

#Region " NOVA CHAVE "

    ''' <summary>
    ''' Obtém uma nova chave para o registro corrente
    ''' </summary>
    Public Sub GenerateNewCode(ByVal sender As Object, ByVal e As EventArgs) Handles NewButton.Click

        ' Also called from Save, with KeepFieldsCheck temporarily checked, when a gray-status
        ' record's code already exists.
        FilterBox.Text = AppSession.GetDatabase().TBNovoCodigo(GetCachedString(1276924898), GetCachedString(1276647699), String.Empty, False, True, False, String.Empty, String.Empty)
        Call Foco(FilterBox, True, True)

        LoadRecord()

        ' Signal 2 is the same value Save would send for a gray status if a save were not
        ' confirmed.
        StatusFlag.Signal(2)

    End Sub

#End Region

#Region " SUBS DE PESQUISA "

    ''' <summary>
    ''' These two lookups only fill their text boxes; the form is not reloaded.
    ''' </summary>
    Private Sub LookupByCode(ByVal sender As Object, ByVal e As EventArgs) Handles FilterLookupButton.Click
        FormStateHelpers.ShowLookupDialog(GetCachedString(1276645522), FilterCodeText, String.Empty, String.Empty, 0, String.Empty)
    End Sub

    Private Sub LookupSecondary(ByVal sender As Object, ByVal e As EventArgs) Handles TagLookupButton.Click
        FormStateHelpers.ShowLookupDialog(GetCachedString(1276646232), SearchBox, String.Empty, String.Empty, 0, String.Empty)
    End Sub

    ''' <summary>
    ''' The form is reloaded only when the dialog returns True, so a cancelled lookup leaves the
    ''' form as it was.
    ''' </summary>
    Private Sub LookupAndRefresh(ByVal sender As Object, ByVal e As EventArgs) Handles SearchButton.Click

        Dim by As Boolean

        by = FormStateHelpers.ShowLookupDialog(GetCachedString(1276646547), FilterBox, String.Empty, String.Empty, 0, String.Empty)
        If by Then
            LoadRecord()
        End If
    End Sub

#End Region

#Region " SUBS AO ABRIR/FECHAR A TELA "

    ''' <summary>
    ''' Sets the form icon and the confirm-button image, registers the form with the main window's
    ''' form list, and initializes with False.
    ''' </summary>
    Private Sub FormLoad(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Me.Icon = ResourceLoader.LoadIcon(GetCachedString(1276819725), 0)
        Me.ConfirmButton.Image = ResourceLoader.LoadImage(GetCachedString(1277127616), 0)
        AppHost.AppSession.MainWindow().RefreshFormList(Me.Text, Me.Name, False)

        Call Initialize(False)

    End Sub

    ''' <summary>
    ''' The main window's form list is refreshed again on close before the form is disposed.
    ''' </summary>
    Private Sub HandleFormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed

        Call AppHost.AppSession.MainWindow().RefreshFormList(Me.Text, Me.Name, False)
        MyBase.Dispose()

    End Sub

#End Region

End Class
