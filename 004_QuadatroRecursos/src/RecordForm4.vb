Option Explicit On

Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Formatacao
Imports NORRARA.Numeros
Imports NORRARA.Visual
Imports NORRARA.Visual.ModosImpressao
Imports Flags = NORRARA.Visual.InfoFlag.Flags
Imports Tipos = NORRARA.Visual.TiposDados

''' <summary>
''' Edits one record identified by the number typed in NumberTextBox. LoadRecord fills the header
''' fields, the status box, CostsGrid, MaterialsGrid and a tree of linked numbers. SaveButton_Click
''' checks both grids and then replaces their stored rows, while DeleteButton_Click removes the
''' stored detail rows. StatusFlag shows whether the displayed content matches storage. While
''' LoadRecord fills controls, isLoading and StatusFlag.Disabled stop summary refreshes and flag
''' changes.
''' </summary>
Public NotInheritable Class RecordForm4
    ''' <summary>
    ''' True only while LoadRecord is filling the grids. While it is set, UpdateSummary returns at
    ''' once, so Change events raised during the fill do not rebuild the summary once per row.
    ''' LoadRecord clears it before making its own UpdateSummary calls.
    ''' </summary>
    Private isLoading As Boolean

    ''' <summary>
    ''' Printing reuses the preview path. The output mode is session-wide state, not a parameter, so
    ''' it has to be switched to Impressora before the call. It is then put back to Tela so that a
    ''' later click on PreviewButton goes to the screen again.
    ''' </summary>
    Private Sub PrintButton_Click(sender As Object, e As EventArgs) Handles PrintButton.Click
        AppSession.OutputMode = TiposSaida.Impressora
        PreviewButton_Click(PreviewButton, New EventArgs)
        AppSession.OutputMode = TiposSaida.Tela
    End Sub

    ''' <summary>
    ''' Both this handler and PrintButton_Click end up here. The two existence checks must pass
    ''' before the option dialog is shown, and output is produced only when the dialog returns 1.
    ''' </summary>
    Private Sub PreviewButton_Click(sender As Object, e As EventArgs) Handles PreviewButton.Click
        Dim options As Object
        Dim builder As ReportBuilder2
        Dim choice As Integer
        Dim option0, option1, option2, option3 As Boolean

        ' The key is the untrimmed NumberTextBox.Text placed between two cached fragments. If the
        ' 1276685106 lookup finds no match, the user is warned and nothing is printed. The same
        ' check and key layout recur in DeleteButton_Click, SaveButton_Click and MoveRecord.
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & NumberTextBox.Text & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276631641), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If
        ' A second lookup (1276751985) with a different key prefix must also find rows for the
        ' same number. DeleteButton_Click removes exactly those rows, so a record cleared there
        ' cannot be printed.
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276751985), StringResources.GetCachedString(1276645115) & NumberTextBox.Text & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276635675), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub
        End If

        ' The four option labels go into an array typed As Object. ShowPrintOptions receives this
        ' same array instance, so whatever it stores in each slot is what the Val reads below see.
        options = New String() {StringResources.GetCachedString(1276636064), StringResources.GetCachedString(1276636036), StringResources.GetCachedString(1276636142), StringResources.GetCachedString(1276636102)}
        ' A return of -1 means the dialog was dismissed. Every other value continues into the
        ' block below.
        choice = ReportHelper.ShowPrintOptions(New String() {StringResources.GetCachedString(1276635943)}, options, Name, 0, 0, String.Empty, False)
        If choice <> -1 Then
            ' A slot counts as on only when Val of its content is exactly 1. Text that does not
            ' begin with a number gives 0 and reads as off.
            option0 = Val(options(0)) = 1
            option1 = Val(options(1)) = 1
            option2 = Val(options(2)) = 1
            option3 = Val(options(3)) = 1
            builder = New ReportBuilder2
            ' Only choice 1 produces output. Any other choice besides -1 skips straight to
            ' bringing the form back to front.
            If choice = 1 Then
                ' The steps run in this order: prepare the preview window, add the built HTML as a
                ' page, then complete it with FinishPrintOutput in the same Imprimir mode. Keep
                ' the order so the page goes into a prepared preview.
                ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.Imprimir)
                ' BuildReportHtml receives option1 before option0, so the first two dialog options
                ' reach it in swapped positions. Keep that mapping when changing the option list.
                My.Forms.PrintPreviewForm.AddPage(builder.BuildReportHtml(NumberTextBox.Text, option1, option0, option2, option3), String.Empty, True, False)
                builder = Nothing
                ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Imprimir, True, False, False, String.Empty, False)
            End If
            builder = Nothing
            ' After the dialog and any preview, the form is brought back to front and given focus.
            BringToFront()
            Forms.Foco(Me, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Stores the active tab of MainTabControl. Initialize restores it through RestoreSelectedTab,
    ''' so the form reopens on the same tab.
    ''' </summary>
    Private Sub Form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        FormStateHelpers.SaveSelectedTab(MainTabControl)
    End Sub

    ''' <summary>
    ''' Deletion needs an access check passed in Delete mode, then the same two existence checks as
    ''' printing. Only the rows under 1276751985 and 1276752371 keyed by the number are removed. The
    ''' entry checked under 1276685106 is left in place.
    ''' </summary>
    Private Sub DeleteButton_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click
        Dim deleted As Boolean

        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646371), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & NumberTextBox.Text & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                ' This check warns with a different message than PreviewButton_Click uses for the
                ' same condition. The second check reuses the same message as there.
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276632609), MsgBoxStyle.Exclamation, String.Empty)
            ElseIf Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276751985), StringResources.GetCachedString(1276645115) & NumberTextBox.Text & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276635675), MsgBoxStyle.Exclamation, String.Empty)
            Else
                ' The form is disabled while the two removals run, so the user cannot edit or
                ' start other actions between them. It is re-enabled after both.
                Me.Enabled = False
                deleted = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276751985),
                                                                   StringResources.GetCachedString(1276645115) & NumberTextBox.Text & StringResources.GetCachedString(1276645316),
                                                                   True,
                                                                   True,
                                                                   True,
                                                                   StringResources.GetCachedString(1276635922) & NumberTextBox.Text & StringResources.GetCachedString(1276120056),
                                                                   String.Empty,
                                                                   String.Empty)
                ' The second removal runs only when the first reported success, so deleted ends
                ' True only when both succeed. If the first fails, the 1276752371 rows are left
                ' untouched.
                If deleted Then deleted = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276752371),
                                                                                   StringResources.GetCachedString(1276645115) & NumberTextBox.Text & StringResources.GetCachedString(1276645316),
                                                                                   False,
                                                                                   True,
                                                                                   True,
                                                                                   StringResources.GetCachedString(1276647978),
                                                                                   String.Empty,
                                                                                   String.Empty)
                Me.Enabled = True
            End If
            ' A full deletion shows Inexistente. In every other case, including a failed existence
            ' check where deleted kept its default False, the flag becomes NaoAtualizado if
            ' StatusFlag.IsGray is True and Atualizado otherwise. This line runs on every path
            ' past the access check.
            StatusFlag.Signal(If(deleted, Flags.Inexistente, If(StatusFlag.IsGray, Flags.NaoAtualizado, Flags.Atualizado)))
        End If
    End Sub

    ''' <summary>
    ''' The checks run in a fixed order: access, existence of the number, its numbering state, the
    ''' 1276842031 field, a non-empty CostsGrid, duplicates, then per-row checks on both grids. Each
    ''' failure warns, moves focus to the offending control and exits. Only after all pass are the
    ''' notes written and the detail rows replaced.
    ''' </summary>
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646371), StringResources.GetCachedString(1276644140), DialogMode.Save, True, String.Empty, False) Then
            Dim row As Integer

            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & NumberTextBox.Text & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276632609), MsgBoxStyle.Exclamation, String.Empty)
                Forms.Foco(NumberTextBox, True, True)
                Exit Sub
            End If

            Dim number As Integer
            Dim message As String
            Dim canEdit, found As Boolean
            ' Val turns the stored field into a number. An empty or non-numeric value therefore
            ' reads as 0 and follows the same rule as an explicit 0.
            Dim numbering As Integer = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665),
                                                                                        StringResources.GetCachedString(1276685106),
                                                                                        StringResources.GetCachedString(1276648071) & NumberTextBox.Text & StringResources.GetCachedString(1276645316),
                                                                                        False)))
            canEdit = False
            ' The edited record is accepted as follows: 0 only when
            ' AccountingRules.IsFourthFlagEnabled returns True, 1 always, any other value never.
            ' Example: a stored 2 gives canEdit False and the warning below.
            If numbering = 0 Then
                canEdit = AccountingRules.IsFourthFlagEnabled()
            Else
                canEdit = numbering = 1
            End If
            If Not canEdit Then
                ' The middle fragment is added only when IsFourthFlagEnabled is True. The warning
                ' text thus follows the same condition that decided canEdit for the value 0.
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276636031) & If(AccountingRules.IsFourthFlagEnabled(), StringResources.GetCachedString(1276635992), String.Empty) & StringResources.GetCachedString(1276635316),
                                  MsgBoxStyle.Exclamation, String.Empty)
                Forms.Foco(NumberTextBox, True, True)
                Exit Sub
            End If
            ' A value of exactly 1 in this field blocks saving. LoadRecord reads a field of the
            ' same name into its deleted flag and shows the red status for it.
            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276842031),
                                                             StringResources.GetCachedString(1276685106),
                                                             StringResources.GetCachedString(1276648071) & NumberTextBox.Text & StringResources.GetCachedString(1276645316),
                                                             False)) = 1 Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276635280), MsgBoxStyle.Exclamation, String.Empty)
                Forms.Foco(NumberTextBox, True, True)
                Exit Sub
            End If
            ' CostsGrid must hold at least one row. MaterialsGrid may be empty, in which case its
            ' check loop and its write loop do nothing.
            If CostsGrid.Rows <= 0 Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276635328), MsgBoxStyle.Exclamation, String.Empty)
                Forms.Foco(CostsGrid, True, True)
                Exit Sub
            End If
            ' For CostsGrid a duplicate is judged on column 0 alone; for MaterialsGrid it is
            ' judged on the pair of columns 0 and 1. Because of AndAlso, MaterialsGrid is checked
            ' only when CostsGrid has no duplicates. If either reports one, the handler ends with
            ' the form still enabled, since the disable below has not run yet.
            If Not CostsGrid.HasDuplicate(New Integer() {0}, StringResources.GetCachedString(1276635178), Nothing) AndAlso
               Not MaterialsGrid.HasDuplicate(New Integer() {0, 1}, StringResources.GetCachedString(1276635242), Nothing) Then
                ' The form stays disabled through the check loops and the writes. Every early exit
                ' below re-enables it first, and any new exit path must do the same or the form
                ' stays unusable.
                Me.Enabled = False
                For row = 0 To CostsGrid.Rows - 1
                    ' Both sides are trimmed and lower-cased, so " 12 " in the grid matches "12"
                    ' in NumberTextBox. A cost row may not name the record being edited.
                    If LCase(Trim(CostsGrid.TextMatrix(row, 0))) = LCase(Trim(NumberTextBox.Text)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276635570), MsgBoxStyle.Exclamation, String.Empty)
                        CostsGrid.Row = row
                        CostsGrid.Col = 0
                        Me.Enabled = True
                        Forms.Foco(CostsGrid, True, True)
                        Exit Sub
                    End If
                    ' Each referenced number must exist under the same lookup as the edited
                    ' record. The message shows row + 1, so the first grid row is reported as 1.
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106),
                                                                     StringResources.GetCachedString(1276648071) & Trim(CostsGrid.TextMatrix(row, 0)) & StringResources.GetCachedString(1276645316),
                                                                     True,
                                                                     StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276635634) & (row + 1) & StringResources.GetCachedString(1276641638),
                                          MsgBoxStyle.Exclamation, String.Empty)
                        CostsGrid.Row = row
                        CostsGrid.Col = 0
                        Me.Enabled = True
                        Forms.Foco(CostsGrid, True, True)
                        Exit Sub
                    End If
                    ' number is reused here as a scratch value. Unlike the edited record, a
                    ' referenced number in state 0 is refused whatever IsFourthFlagEnabled
                    ' returns. States 0 and 2 are refused, and every other value, such as 1 or 3,
                    ' passes. The state's label comes from StatusCatalog.
                    number = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665),
                                                                                StringResources.GetCachedString(1276685106),
                                                                                StringResources.GetCachedString(1276648071) & Trim(CostsGrid.TextMatrix(row, 0)) & StringResources.GetCachedString(1276645316),
                                                                                False)))
                    If number = 0 Or number = 2 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276635612) & (row + 1) & StringResources.GetCachedString(1276635398) &
                                          StatusCatalog.StatusLabel(CType(number, StatusCode)) & StringResources.GetCachedString(1276635409),
                                          MsgBoxStyle.Exclamation, String.Empty)
                        CostsGrid.Row = row
                        CostsGrid.Col = 0
                        Me.Enabled = True
                        Forms.Foco(CostsGrid, True, True)
                        Exit Sub
                    End If
                    ' TryResolveOwner fills message by reference, so message is cleared before
                    ' each call. A True result means the pair of numbers is refused, and message
                    ' then holds the detail appended to the warning.
                    message = String.Empty
                    If AppHelpers.TryResolveOwner(NumberTextBox.Text,
                                                  Trim(CostsGrid.TextMatrix(row, 0)),
                                                  message) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276635423) & (row + 1) & StringResources.GetCachedString(1276388065) & message,
                                          MsgBoxStyle.Exclamation, String.Empty)
                        CostsGrid.Row = row
                        CostsGrid.Col = 0
                        Me.Enabled = True
                        Forms.Foco(CostsGrid, True, True)
                        Exit Sub
                    End If
                Next
                ' In MaterialsGrid, column 1 holds the referenced number and column 0 must name a
                ' number already listed in CostsGrid. The checks mirror the CostsGrid loop with
                ' two extra rules: the two columns of a row may not be equal, and column 0 must be
                ' found in CostsGrid column 0.
                For row = 0 To MaterialsGrid.Rows - 1
                    If LCase(Trim(MaterialsGrid.TextMatrix(row, 1))) = LCase(Trim(NumberTextBox.Text)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276638901), MsgBoxStyle.Exclamation, String.Empty)
                        MaterialsGrid.Row = row
                        MaterialsGrid.Col = 1
                        Me.Enabled = True
                        Forms.Foco(MaterialsGrid, True, True)
                        Exit Sub
                    End If
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106),
                                                                     StringResources.GetCachedString(1276648071) & Trim(MaterialsGrid.TextMatrix(row, 1)) & StringResources.GetCachedString(1276645316),
                                                                     True,
                                                                     StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276638913) & (row + 1) & StringResources.GetCachedString(1276641638),
                                          MsgBoxStyle.Exclamation, String.Empty)
                        MaterialsGrid.Row = row
                        MaterialsGrid.Col = 1
                        Me.Enabled = True
                        Forms.Foco(MaterialsGrid, True, True)
                        Exit Sub
                    End If
                    ' A row whose two numbers are equal after trimming and lower-casing is
                    ' refused.
                    If LCase(Trim(MaterialsGrid.TextMatrix(row, 1))) = LCase(Trim(MaterialsGrid.TextMatrix(row, 0))) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276638783), MsgBoxStyle.Exclamation, String.Empty)
                        MaterialsGrid.Row = row
                        MaterialsGrid.Col = 1
                        Me.Enabled = True
                        Forms.Foco(MaterialsGrid, True, True)
                        Exit Sub
                    End If
                    found = False
                    ' number doubles as the index of a linear scan over CostsGrid, one pass per
                    ' material row. Its value is overwritten right after by the state read, so the
                    ' reuse does not carry into that check.
                    For number = 0 To CostsGrid.Rows - 1
                        If LCase(Trim(CostsGrid.TextMatrix(number, 0))) = LCase(Trim(MaterialsGrid.TextMatrix(row, 0))) Then
                            found = True
                            Exit For
                        End If
                    Next
                    ' On this failure the cursor goes to column 0, the cell that did not match.
                    ' The other material checks point at column 1.
                    If Not found Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276638792) & (row + 1) & StringResources.GetCachedString(1276641638),
                                          MsgBoxStyle.Exclamation, String.Empty)
                        MaterialsGrid.Row = row
                        MaterialsGrid.Col = 0
                        Me.Enabled = True
                        Forms.Foco(MaterialsGrid, True, True)
                        Exit Sub
                    End If
                    ' State check for the referenced number in column 1, refusing 0 and 2 as for
                    ' cost rows.
                    number = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665),
                                                                                StringResources.GetCachedString(1276685106),
                                                                                StringResources.GetCachedString(1276648071) & Trim(MaterialsGrid.TextMatrix(row, 1)) & StringResources.GetCachedString(1276645316),
                                                                                False)))
                    If number = 0 Or number = 2 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276635612) & (row + 1) & StringResources.GetCachedString(1276635398) &
                                          StatusCatalog.StatusLabel(CType(number, StatusCode)) & StringResources.GetCachedString(1276635409),
                                          MsgBoxStyle.Exclamation, String.Empty)
                        MaterialsGrid.Row = row
                        MaterialsGrid.Col = 1
                        Me.Enabled = True
                        Forms.Foco(MaterialsGrid, True, True)
                        Exit Sub
                    End If
                    message = String.Empty
                    If AppHelpers.TryResolveOwner(NumberTextBox.Text,
                                                  Trim(MaterialsGrid.TextMatrix(row, 1)),
                                                  message) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276639210) & (row + 1) & StringResources.GetCachedString(1276388065) & message,
                                          MsgBoxStyle.Exclamation, String.Empty)
                        MaterialsGrid.Row = row
                        MaterialsGrid.Col = 1
                        Me.Enabled = True
                        Forms.Foco(MaterialsGrid, True, True)
                        Exit Sub
                    End If
                Next
                ' This composed text includes the description read back from storage. It is passed
                ' twice to TBGravaRegistro below.
                message = StringResources.GetCachedString(1276638988) & NumberTextBox.Text & StringResources.GetCachedString(1276641789) &
                          AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351),
                                                                    StringResources.GetCachedString(1276685106),
                                                                    StringResources.GetCachedString(1276648071) & NumberTextBox.Text & StringResources.GetCachedString(1276645316),
                                                                    False) & StringResources.GetCachedString(1276120056)
                ' Only the notes field is written to the edited record. If this write fails, the
                ' form is re-enabled and the handler stops before any detail rows are removed, so
                ' the stored detail rows stay as they were.
                If Not AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276685106),
                                                                New String() {StringResources.GetCachedString(1276886354)},
                                                                New String() {NotesTextBox.Text},
                                                                StringResources.GetCachedString(1276648071) & NumberTextBox.Text & StringResources.GetCachedString(1276645316),
                                                                True,
                                                                True,
                                                                message,
                                                                message,
                                                                True,
                                                                False,
                                                                False,
                                                                String.Empty,
                                                                String.Empty) Then
                    Me.Enabled = True
                    Exit Sub
                End If
                ' All stored detail rows for the number are removed from both places before the
                ' loops below write every grid row again. The stored set thus ends up matching the
                ' grids, and rows the user removed from a grid disappear from storage.
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276751985),
                                                         StringResources.GetCachedString(1276645115) & NumberTextBox.Text & StringResources.GetCachedString(1276645316),
                                                         False,
                                                         True,
                                                         True,
                                                         StringResources.GetCachedString(1276647978),
                                                         String.Empty,
                                                         String.Empty)
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276752371),
                                                         StringResources.GetCachedString(1276645115) & NumberTextBox.Text & StringResources.GetCachedString(1276645316),
                                                         False,
                                                         True,
                                                         True,
                                                         StringResources.GetCachedString(1276647978),
                                                         String.Empty,
                                                         String.Empty)
                ' Each cost row is written with these values: its 1-based position (row index 0 is
                ' stored as 1), the trimmed number from column 0, the edited number, the column 7
                ' quantity normalised through ValEx and FormatUnitCell, and 1 or 0 from the check
                ' state of column 10. Its key joins the edited number with the row's own number.
                For row = 0 To CostsGrid.Rows - 1
                    AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276751985),
                                                             New String() {StringResources.GetCachedString(1276989734),
                                                                           StringResources.GetCachedString(1276843739),
                                                                           StringResources.GetCachedString(1276684478),
                                                                           StringResources.GetCachedString(1276847112),
                                                                           StringResources.GetCachedString(1276639102)},
                                                             New Object() {row + 1,
                                                                           Trim(CostsGrid.TextMatrix(row, 0)),
                                                                           NumberTextBox.Text,
                                                                           ReportHelper.FormatUnitCell(CStr(ValEx(CostsGrid.TextMatrix(row, 7), TiposNumerosValEx.Padrao)), String.Empty, False),
                                                                           If(CostsGrid.CellChecked(row, 10), 1, 0)},
                                                             StringResources.GetCachedString(1276645115) & NumberTextBox.Text & StringResources.GetCachedString(1276639051) & Trim(CostsGrid.TextMatrix(row, 0)) & StringResources.GetCachedString(1276645316),
                                                             False,
                                                             True,
                                                             StringResources.GetCachedString(1276648086),
                                                             StringResources.GetCachedString(1276648177),
                                                             False,
                                                             False,
                                                             False,
                                                             String.Empty,
                                                             String.Empty)
                Next
                ' Each material row stores both of its numbers, the edited number and the column 6
                ' quantity, normalised the same way. Its key joins the edited number with both row
                ' numbers, the same pair the duplicate check used.
                For row = 0 To MaterialsGrid.Rows - 1
                    AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276752371),
                                                             New String() {StringResources.GetCachedString(1276843739),
                                                                           StringResources.GetCachedString(1276885271),
                                                                           StringResources.GetCachedString(1276684478),
                                                                           StringResources.GetCachedString(1276847112)},
                                                             New String() {Trim(MaterialsGrid.TextMatrix(row, 0)),
                                                                           Trim(MaterialsGrid.TextMatrix(row, 1)),
                                                                           NumberTextBox.Text,
                                                                           ReportHelper.FormatUnitCell(CStr(ValEx(MaterialsGrid.TextMatrix(row, 6), TiposNumerosValEx.Padrao)), String.Empty, False)},
                                                             StringResources.GetCachedString(1276645115) & NumberTextBox.Text &
                                                             StringResources.GetCachedString(1276638370) & Trim(MaterialsGrid.TextMatrix(row, 0)) &
                                                             StringResources.GetCachedString(1276638394) & Trim(MaterialsGrid.TextMatrix(row, 1)) & StringResources.GetCachedString(1276645316),
                                                             False,
                                                             True,
                                                             StringResources.GetCachedString(1276648086),
                                                             StringResources.GetCachedString(1276648177),
                                                             False,
                                                             False,
                                                             False,
                                                             String.Empty,
                                                             String.Empty)
                Next
                ' After the writes, the flag is set to Atualizado and LoadRecord reloads from
                ' storage. The grids then show the stored values and recomputed derived columns,
                ' not what was typed.
                Me.Enabled = True
                StatusFlag.Signal(Flags.Atualizado)
                NumberTextBox_TextChanged(Nothing, Nothing)
                LoadRecord()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The four navigation buttons differ only in the TiposMov value they pass to MoveRecord.
    ''' </summary>
    Private Sub FirstButton_Click(sender As Object, e As EventArgs) Handles FirstButton.Click
        MoveRecord(TiposMov.Inicio)
    End Sub

    Private Sub PreviousButton_Click(sender As Object, e As EventArgs) Handles PreviousButton.Click
        MoveRecord(TiposMov.Anterior)
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        MoveRecord(TiposMov.Proximo)
    End Sub

    Private Sub LastButton_Click(sender As Object, e As EventArgs) Handles LastButton.Click
        MoveRecord(TiposMov.Fim)
    End Sub

    ''' <summary>
    ''' TBMovimenta starts from the current number under 1276685106. NumberTextBox is passed as the
    ''' target for the first listed field, and the second field goes into a throwaway ItemText.
    ''' </summary>
    Private Sub MoveRecord(direction As TiposMov)
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276685106),
                                             StringResources.GetCachedString(1276648071) & NumberTextBox.Text & StringResources.GetCachedString(1276645316),
                                             New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276688193)},
                                             New Object() {NumberTextBox, New ItemText(String.Empty, String.Empty, String.Empty)},
                                             direction,
                                             StringResources.GetCachedString(1276631244),
                                             True,
                                             StringResources.GetCachedString(1276638352))
    End Sub

    ''' <summary>
    ''' Clearing the number and signalling NaoAtualizado leaves the form without a loaded record.
    ''' Initialize also calls this to finish its setup.
    ''' </summary>
    Private Sub NewButton_Click(sender As Object, e As EventArgs) Handles NewButton.Click
        NumberTextBox.Text = String.Empty
        Forms.Foco(NumberTextBox, True, True)
        StatusFlag.Signal(Flags.NaoAtualizado)
    End Sub

    ''' <summary>
    ''' The lookup writes the chosen number into NumberTextBox. Its filter adds the middle fragment
    ''' only when IsFourthFlagEnabled is True, the same condition SaveButton_Click applies to
    ''' records in state 0.
    ''' </summary>
    Private Sub QuickSearchButton_Click(sender As Object, e As EventArgs) Handles QuickSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325),
                                          NumberTextBox,
                                          StringResources.GetCachedString(1276638225) & If(AccountingRules.IsFourthFlagEnabled(), StringResources.GetCachedString(1276638327), String.Empty) & StringResources.GetCachedString(1276638332),
                                          String.Empty,
                                          AddressSearchForm.FieldSlot.None,
                                          String.Empty)
    End Sub

    ''' <summary>
    ''' Initialize runs with reload False. Its Static guard makes this call a no-op when the
    ''' instance is already set up, as happens when CostsGrid_MenuClick prepares a new form before
    ''' opening it.
    ''' </summary>
    Private Sub Form_Load(sender As Object, e As EventArgs) Handles Me.Load
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        My.Forms.MainForm.UpdateWindowMenu(Text, Name, False)
        Initialize(False)
    End Sub

    ''' <summary>
    ''' UpdateWindowMenu gets the same arguments as in Form_Load, and then the form is disposed.
    ''' </summary>
    Private Sub Form_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.UpdateWindowMenu(Text, Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' The Static initialized flag belongs to each instance, because this is an instance method, so
    ''' each form sets itself up once. Passing reload True forces the whole setup again, which also
    ''' resets the number through NewButton_Click.
    ''' </summary>
    Public Sub Initialize(Optional reload As Boolean = False)
        Static initialized As Boolean

        If reload OrElse Not initialized Then
            ' StatusFlag is started on NumberTextBox before any control is filled.
            StatusFlag.Start(New Control() {NumberTextBox})
            PrintButton.PermiteImprimir(True)
            PreviewButton.PermiteImprimir(True)
            ' The tree is detached from the image list while its images are cleared and re-added,
            ' then attached again. The keys added here are the image keys that LoadRecord and
            ' LoadChildNodes give to nodes, so any key used there must be added here.
            StructureTreeView.ImageList = Nothing
            TreeImageList.Images.Clear()
            TreeImageList.ImageSize = New Size(16, 16)
            TreeImageList.Images.Add(StringResources.GetCachedString(1276648123), ResourceLoader.LoadImage(StringResources.GetCachedString(1276648123), 0))
            TreeImageList.Images.Add(StringResources.GetCachedString(1276673106), ResourceLoader.LoadImage(StringResources.GetCachedString(1276673106), 0))
            TreeImageList.Images.Add(StringResources.GetCachedString(1276646325), ResourceLoader.LoadImage(StringResources.GetCachedString(1276646325), 0))
            TreeImageList.Images.Add(StringResources.GetCachedString(1276628083), ResourceLoader.LoadImage(StringResources.GetCachedString(1276628083), 0))
            StructureTreeView.ImageList = TreeImageList
            ' The SetCol calls define the CostsGrid columns in order. Other methods read and write
            ' its cells by fixed numeric index, so changing the order or number of columns here
            ' means updating those indexes too.
            With CostsGrid
                .AllowMenus = True
                .AddMenu(StringResources.GetCachedString(1277080472), StringResources.GetCachedString(1276646325), String.Empty)
                .AddMenu(StringResources.GetCachedString(1276638282), StringResources.GetCachedString(1276638642), String.Empty)
                .SetCol(StringResources.GetCachedString(1276843739), StringResources.GetCachedString(1276834912), Tipos.Numero, False, 0, True, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276819533), String.Empty, Tipos.TextBox, True, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276844944), Tipos.TextBox, True, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276849865), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedQuantityText(False, True), Tipos.TextBoxAuto, True, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276638595), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedQuantityText(False, True), Tipos.TextBoxAuto, True, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276638619), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedQuantityText(False, True), Tipos.TextBoxAuto, True, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(False, True), Tipos.TextBoxAuto, False, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276638697), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedQuantityText(False, True), Tipos.TextBoxAuto, True, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276672639), String.Empty, Tipos.TextBox, True, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276639102), String.Empty, Tipos.EscondidoNum, False, 0, False, Nothing, False)
                .AllowInsertRemoveRows = True
            End With
            ' MaterialsGrid gets only the first menu entry, which MaterialsGrid_MenuClick handles.
            With MaterialsGrid
                .AllowMenus = True
                .AddMenu(StringResources.GetCachedString(1277080472), StringResources.GetCachedString(1276646325), String.Empty)
                .SetCol(StringResources.GetCachedString(1276843739), StringResources.GetCachedString(1276834912), Tipos.Numero, False, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276885271), StringResources.GetCachedString(1276834912), Tipos.Numero, False, 0, True, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276819533), String.Empty, Tipos.TextBox, True, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276844944), Tipos.TextBox, True, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276849865), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedQuantityText(False, True), Tipos.TextBoxAuto, True, 0, False, Nothing, False)
                .SetCol(StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1277018343) & ReportHelper.BuildPaddedUnitText(False, True), Tipos.TextBoxAuto, False, 0, False, Nothing, False)
                .AllowInsertRemoveRows = True
            End With
            ' BuildOrderedItems fills items and methods by reference, and the list is shown joined
            ' by a cached separator. UpdateSummary builds the same list to choose which CostsGrid
            ' columns to read.
            Dim items As String() = Nothing
            Dim methods As PriceRecalculator.CalcMethod() = Nothing
            Dim count As Integer = 0
            AppHelpers.BuildOrderedItems(items, methods, count, False)
            CalcOrderTextBox.Text = Join(items, StringResources.GetCachedString(1276647805))
            NumberTextBox_TextChanged(NumberTextBox, New EventArgs)
            ' Restores the tab stored by Form_FormClosing.
            FormStateHelpers.RestoreSelectedTab(MainTabControl)
            ' NumberTextBox is set up as a numeric field linked to QuickSearchButton and
            ' NumberLinkLabel. AtivaTimer(500) arms the TextChangedTimer event that LoadRecord
            ' handles.
            With NumberTextBox
                .Configura(Tipos.Numero,
                           QuickSearchButton,
                           NumberLinkLabel,
                           0,
                           False)
                .AtivaTimer(500)
            End With
            NewButton_Click(Nothing, Nothing)
            ' Set last, so a setup that throws part-way is attempted again on the next call.
            initialized = True
        End If
    End Sub

    ''' <summary>
    ''' Column 1 is the button column of CostsGrid. A confirmed lookup writes the chosen number into
    ''' column 0, and a dismissed one sets cancel to True for the grid. Clicks with a row below 0
    ''' are ignored.
    ''' </summary>
    Private Sub CostsGrid_ButtonClick(row As Integer, col As Integer, ByRef cancel As Boolean) Handles CostsGrid.ButtonClick
        If row >= 0 Then
            Dim item As NORRARA.Visual.ItemText

            Select Case col
                Case 1
                    item = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), item, StringResources.GetCachedString(1276638659), String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                        CostsGrid.TextMatrix(row, 0) = item.Text
                    Else
                        cancel = True
                    End If
                    item = Nothing
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Menu names are compared trimmed and lower-cased against cached strings. The first entry
    ''' opens ProductForm and, when a cell is selected, passes it the row's column 0 number. The
    ''' second entry opens a new instance of this form for that number.
    ''' </summary>
    Private Sub CostsGrid_MenuClick(row As Integer, col As Integer, menuName As String) Handles CostsGrid.MenuClick
        Select Case LCase(Trim(menuName))
            Case StringResources.GetCachedString(1276646325)
                If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, DialogResult.None) AndAlso (row >= 0 And col >= 0) Then
                    My.Forms.ProductForm.PhoneBox.Text = CostsGrid.TextMatrix(row, 0)
                End If
            Case StringResources.GetCachedString(1276638642)
                ' The new form is initialised before OpenFormByName so its grids and controls are
                ' ready. Its number is set only if opening succeeded and a cell was selected;
                ' otherwise the reference is dropped.
                Dim newForm As New RecordForm4

                newForm.Initialize(False)
                If FormStateHelpers.OpenFormByName(Me.GetType.FullName, False, True, True, newForm, True, True) Then
                    If row >= 0 And col >= 0 Then newForm.NumberTextBox.Text = CostsGrid.TextMatrix(row, 0)
                Else
                    newForm = Nothing
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Passes the current number to ProductForm only when ShowOrActivateForm reports success.
    ''' </summary>
    Public Sub NumberLinkLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles NumberLinkLabel.LinkClicked
        If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, DialogResult.None) Then My.Forms.ProductForm.PhoneBox.Text = NumberTextBox.Text
    End Sub

    Private Sub NumberTextBox_TextChanged(sender As Object, e As EventArgs) Handles NumberTextBox.TextChanged
    End Sub

    ''' <summary>
    ''' Runs on NumberTextBox's TextChangedTimer event and after a save. It first refreshes the
    ''' description, notes and status box from the edited record. Then, unless LockButton is
    ''' checked, it reloads both grids, the structure tree and the summary.
    ''' </summary>
    Private Sub LoadRecord() Handles NumberTextBox.TextChangedTimer
        Static busy As Boolean = False
        Dim rs As Recordset
        Dim row As Integer
        Dim exists As Boolean
        Dim db As BaseDadosX
        Dim deleted As Boolean
        Dim numbering As Double

        If Not busy Then
            rs = Nothing
            Me.Enabled = False
            deleted = False
            ' StatusFlag is disabled during the load so the code's own changes to controls do not
            ' alter it. Every exit path below re-enables it.
            StatusFlag.Disabled = True
            ' A positive return means a row was found. The key is the untrimmed NumberTextBox.Text
            ' placed between two cached fragments.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276638524) & NumberTextBox.Text & StringResources.GetCachedString(1276645316),
                                                     rs, String.Empty, True, String.Empty, False) > 0 Then
                deleted = Val(rs.Value(StringResources.GetCachedString(1276842031))) = 1
                DescriptionTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276650351)))
                NotesTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276886354)))
                exists = True
            Else
                DescriptionTextBox.Text = String.Empty
                NotesTextBox.Text = String.Empty
                exists = False
            End If
            ' A 1276842031 field of 1 gives red whatever the numbering. Otherwise numbering 0
            ' shows light yellow when IsFourthFlagEnabled is True and red when not, and numbering
            ' 1 shows the normal control colour when IsActiveRecord is True and yellow when not.
            ' Any other numbering, or a number with no row, is red.
            If exists Then
                If deleted Then
                    StatusTextBox.Text = StringResources.GetCachedString(1276637866)
                    StatusTextBox.BackColor = Color.Red
                Else
                    numbering = Val(rs.Value(StringResources.GetCachedString(1276843665)))
                    If numbering = 0 Then
                        If AccountingRules.IsFourthFlagEnabled() Then
                            StatusTextBox.Text = StringResources.GetCachedString(1276637845)
                            StatusTextBox.BackColor = Color.LightYellow
                        Else
                            StatusTextBox.Text = StringResources.GetCachedString(1276637915)
                            StatusTextBox.BackColor = Color.Red
                        End If
                    ElseIf numbering = 1 Then
                        If AccountingRules.IsActiveRecord(NumberTextBox.Text) Then
                            StatusTextBox.Text = StringResources.GetCachedString(1276637707)
                            StatusTextBox.BackColor = SystemColors.Control
                        Else
                            StatusTextBox.Text = StringResources.GetCachedString(1276637809)
                            StatusTextBox.BackColor = Color.Yellow
                        End If
                    Else
                        StatusTextBox.Text = StringResources.GetCachedString(1276637915)
                        StatusTextBox.BackColor = Color.Red
                    End If
                End If
            Else
                StatusTextBox.Text = StringResources.GetCachedString(1276638113)
                StatusTextBox.BackColor = Color.Red
            End If
            ' With LockButton checked, only the header and status are refreshed. The grids, tree
            ' and summary keep what they held, and no flag is signalled.
            If LockButton.Checked Then
                StatusFlag.Disabled = False
                Me.Enabled = True
                Exit Sub
            End If
            ' When no row exists, the tree has just been cleared, both grids are emptied, the flag
            ' shows Inexistente and the tree tab is hidden.
            StructureTreeView.Nodes.Clear()
            If Not exists Then
                Me.Enabled = True
                CostsGrid.ClearRows()
                MaterialsGrid.ClearRows()
                StatusFlag.Signal(Flags.Inexistente)
                UpdateSummary()
                Forms.OcultaTab(MainTabControl, TreeTabPage)
                StatusFlag.Disabled = False
                Exit Sub
            End If
            ' isLoading is raised before the grids are filled, so UpdateSummary skips any Change
            ' events the fill raises.
            isLoading = True
            Forms.Cursor(Cursors.WaitCursor, Nothing)
            ' The database object is taken from the session, handed to AddSql and stored back with
            ' SetDatabase, so the session holds whatever db refers to after the call. The same
            ' pattern repeats for MaterialsGrid.
            db = AppSession.GetDatabase()
            CostsGrid.AddSql(db, StringResources.GetCachedString(1276638085) & NumberTextBox.Text & StringResources.GetCachedString(1276637433), False, True, False)
            AppSession.SetDatabase(db)
            CostsGrid.AutoRedraw = True
            ' Each loaded row then gets its derived columns 8 and 9 and its cell colours from
            ' UpdateCostRow.
            For row = 0 To CostsGrid.Rows - 1
                UpdateCostRow(row)
            Next
            CostsGrid.AutoRedraw = True
            db = AppSession.GetDatabase()
            MaterialsGrid.AddSql(db, StringResources.GetCachedString(1276637405) & NumberTextBox.Text & StringResources.GetCachedString(1276637481), False, True, False)
            AppSession.SetDatabase(db)
            ' The root node has a fixed key so it can be looked up again below. Its caption is the
            ' number passed through ImpEsp with 13 and Esquerda, a separator and the description.
            ' Its Tag holds the number for StructureTreeView_DoubleClick.
            StructureTreeView.Nodes.Add(StringResources.GetCachedString(1276637467),
                                        Formatacao.ImpEsp(NumberTextBox.Text, 13, Formatacao.IEsp.Esquerda, 2) & StringResources.GetCachedString(1276644595) & DescriptionTextBox.Text,
                                        StringResources.GetCachedString(1276648123),
                                        StringResources.GetCachedString(1276648123)).Tag = NumberTextBox.Text
            ' Child numbers are added recursively under the root.
            LoadChildNodes(NumberTextBox.Text, StructureTreeView.Nodes(StringResources.GetCachedString(1276637467)))
            ' The tree tab, hidden when a number has no row, is shown again through ExibeTab with
            ' 3.
            Forms.ExibeTab(MainTabControl, TreeTabPage, 3)
            StructureTreeView.SelectedNode = StructureTreeView.Nodes(StringResources.GetCachedString(1276637467))
            ' isLoading is cleared before UpdateSummary so that the call does its work.
            isLoading = False
            UpdateSummary()
            ' Atualizado is signalled only when CostsGrid received rows. An existing record with
            ' no cost rows shows Inexistente.
            If CostsGrid.Rows > 0 Then
                CostsGrid.Row = 0
                StatusFlag.Signal(Flags.Atualizado)
            Else
                StatusFlag.Signal(Flags.Inexistente)
            End If
            If MaterialsGrid.Rows > 0 Then MaterialsGrid.Row = 0
            UpdateSummary()
            Forms.Cursor(Nothing, Nothing)
            Me.Enabled = True
            StatusFlag.Disabled = False
            busy = False
        End If
    End Sub

    ''' <summary>
    ''' Builds the summary text from the BuildOrderedItems list, two category sections and a list
    ''' read from storage. It returns at once while isLoading is set. It reads CostsGrid cells and
    ''' NumberTextBox, so it is called after grid changes and after each load.
    ''' </summary>
    Private Sub UpdateSummary()
        If isLoading Then Exit Sub
        Dim summary As String
        Dim row As Integer
        Dim columns As List(Of Short)
        Dim rs As Recordset
        Dim index As Integer
        Dim items As String() = Nothing
        Dim total As Double
        Dim count As Integer
        Dim value As Double
        Dim column As Integer
        Dim count1 As Integer
        Dim amount1, sum1, weighted1 As Double
        Dim count2 As Integer
        Dim sum2, weighted2 As Double
        Dim method As PriceRecalculator.CalcMethod
        Dim flag As Boolean
        Dim amount2 As Double
        Dim methods As PriceRecalculator.CalcMethod() = Nothing

        count = 0
        AppHelpers.BuildOrderedItems(items, methods, count, False)
        summary = StringResources.GetCachedString(1276637542) & Join(items, StringResources.GetCachedString(1276647805)) & StringResources.GetCachedString(1276641000)
        summary += StringResources.GetCachedString(1276640800)
        summary += StringResources.GetCachedString(1276641183)
        count1 = 0
        amount1 = 0
        ' SumByCategory returns the sum and fills count1 and amount1 by reference, so they are
        ' zeroed first. ComputeWeightedTotal takes method and flag by reference, which is why both
        ' are reset before each of the two calls.
        sum1 = AppHelpers.SumByCategory(NumberTextBox.Text, PriceRecalculator.CalcMethod.Standard, count1, amount1, String.Empty)
        method = PriceRecalculator.CalcMethod.Standard
        flag = False
        weighted1 = AppHelpers.ComputeWeightedTotal(NumberTextBox.Text, 1, method, flag)
        summary = summary & StringResources.GetCachedString(1276640310) & ReportHelper.FormatTwoDecimals(CStr(sum1), String.Empty) &
                  StringResources.GetCachedString(1276640688) & ReportHelper.FormatUnitCell(CStr(amount1), String.Empty, False) &
                  StringResources.GetCachedString(1276640640) & CStr(count1) &
                  StringResources.GetCachedString(1276640663) & ReportHelper.FormatTwoDecimals(CStr(weighted1), String.Empty) &
                  StringResources.GetCachedString(1276640688) & ReportHelper.FormatUnitCell(CStr(AppHelpers.SumRecordValues(NumberTextBox.Text, 1)), String.Empty, False) &
                  StringResources.GetCachedString(1276640763)
        count2 = 0
        amount2 = 0
        ' The second section repeats the computation for AverageCost3 with its own counters.
        sum2 = AppHelpers.SumByCategory(NumberTextBox.Text, PriceRecalculator.CalcMethod.AverageCost3, count2, amount2, String.Empty)
        method = PriceRecalculator.CalcMethod.AverageCost3
        flag = False
        weighted2 = AppHelpers.ComputeWeightedTotal(NumberTextBox.Text, 1, method, flag)
        summary = summary & StringResources.GetCachedString(1276640710) & ReportHelper.FormatTwoDecimals(CStr(sum2), String.Empty) &
                  StringResources.GetCachedString(1276640621) & CStr(count2) &
                  StringResources.GetCachedString(1276640663) & ReportHelper.FormatTwoDecimals(CStr(weighted2), String.Empty) &
                  StringResources.GetCachedString(1276644135)
        ' Each ordered item picks a CostsGrid column: one cached item name maps to 5, another to
        ' 6, and every other item to 4. columns thus lists the candidate columns in the configured
        ' order.
        columns = New List(Of Short)
        For index = 0 To items.Length - 1
            Select Case items(index)
                Case StringResources.GetCachedString(1276640578)
                    columns.Add(5)
                Case StringResources.GetCachedString(1276896020)
                    columns.Add(6)
                Case Else
                    columns.Add(4)
            End Select
        Next
        ' For each cost row, value is the first strictly positive cell among those columns, or 0
        ' if there is none, and it is multiplied by the quantity in column 7. Example: with
        ' columns {5, 4}, column 5 holding 0, column 4 holding 3.5 and column 7 holding 2, the row
        ' adds 7 to total.
        total = 0
        For row = 0 To CostsGrid.Rows - 1
            value = 0
            For Each column In columns
                If ValEx(CostsGrid.TextMatrix(row, column), TiposNumerosValEx.Padrao) > 0 Then
                    value = ValEx(CostsGrid.TextMatrix(row, column), TiposNumerosValEx.Padrao)
                    Exit For
                End If
            Next
            total += ValEx(CostsGrid.TextMatrix(row, 7), TiposNumerosValEx.Padrao) * value
        Next
        summary += StringResources.GetCachedString(1276644135)
        rs = Nothing
        ' When the query returns rows, a heading is added, then one line per row with a fixed
        ' prefix and the 1276978317 value.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276640603) & NumberTextBox.Text & StringResources.GetCachedString(1276639971),
                                                 rs,
                                                 String.Empty,
                                                 True,
                                                 String.Empty,
                                                 False) > 0 Then
            summary += StringResources.GetCachedString(1276639992)
            While Not rs.EOF
                summary = summary & StringResources.GetCachedString(1276639762) & rs.ValueStr(StringResources.GetCachedString(1276978317))
                rs.MoveNext()
            End While
        End If
        rs = Nothing
        SummaryTextBox.Text = summary
        ' The caret is moved to the start so the box shows the top of the text.
        If Len(summary) > 0 Then
            SummaryTextBox.SelectionStart = 0
            SummaryTextBox.SelectionLength = 0
        End If
    End Sub

    ''' <summary>
    ''' Column 2 is the button column of MaterialsGrid. A confirmed lookup writes the chosen number
    ''' into column 1, the referenced-number column, and a dismissed one cancels.
    ''' </summary>
    Private Sub MaterialsGrid_ButtonClick(row As Integer, col As Integer, ByRef cancel As Boolean) Handles MaterialsGrid.ButtonClick
        If row >= 0 Then
            Dim item As NORRARA.Visual.ItemText

            Select Case col
                Case 2
                    item = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), item, StringResources.GetCachedString(1276638659), String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
                        MaterialsGrid.TextMatrix(row, 1) = item.Text
                    Else
                        cancel = True
                    End If
                    item = Nothing
            End Select
        End If
    End Sub

    ''' <summary>
    ''' The summary is refreshed on every change, before any column-specific work. A change in
    ''' column 0 looks up the typed number. On a match, columns 2 to 6 are filled from the stored
    ''' fields, column 7 gets a cached default and UpdateCostRow recomputes the derived columns;
    ''' with no match, columns 2 to 8 are cleared.
    ''' </summary>
    Private Sub CostsGrid_Change(row As Integer, col As Integer, changed As Boolean) Handles CostsGrid.Change
        Dim rs As Recordset = Nothing

        If row >= 0 Then
            UpdateSummary()
            Select Case col
                Case 0
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276639774) & CostsGrid.TextMatrix(row, 0) & StringResources.GetCachedString(1276645316),
                                                             rs, String.Empty, True, String.Empty, False) > 0 Then
                        CostsGrid.TextMatrix(row, 5) = CStr(rs.Value(StringResources.GetCachedString(1277140707)))
                        CostsGrid.TextMatrix(row, 6) = CStr(rs.Value(StringResources.GetCachedString(1277140728)))
                        CostsGrid.TextMatrix(row, 4) = CStr(rs.Value(StringResources.GetCachedString(1277095414)))
                        CostsGrid.TextMatrix(row, 2) = CStr(rs.Value(StringResources.GetCachedString(1276650351)))
                        CostsGrid.TextMatrix(row, 3) = CStr(rs.Value(StringResources.GetCachedString(1276843879)))
                        CostsGrid.TextMatrix(row, 7) = StringResources.GetCachedString(1276651315)
                        UpdateCostRow(row)
                    Else
                        CostsGrid.TextMatrix(row, 2) = String.Empty
                        CostsGrid.TextMatrix(row, 3) = String.Empty
                        CostsGrid.TextMatrix(row, 4) = String.Empty
                        CostsGrid.TextMatrix(row, 5) = String.Empty
                        CostsGrid.TextMatrix(row, 6) = String.Empty
                        CostsGrid.TextMatrix(row, 7) = String.Empty
                        CostsGrid.TextMatrix(row, 8) = String.Empty
                    End If
                    rs = Nothing
            End Select
        End If
    End Sub

    ''' <summary>
    ''' MaterialsGrid column 1 follows the same pattern. A match fills columns 3 to 5 and sets
    ''' column 6 to the same cached default used for CostsGrid column 7; no match clears columns 3
    ''' to 6.
    ''' </summary>
    Private Sub MaterialsGrid_Change(row As Integer, col As Integer, changed As Boolean) Handles MaterialsGrid.Change
        Dim rs As Recordset = Nothing

        If row >= 0 Then
            UpdateSummary()
            Select Case col
                Case 1
                    If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276640135) & MaterialsGrid.TextMatrix(row, 1) & StringResources.GetCachedString(1276645316),
                                                             rs, String.Empty, True, String.Empty, False) > 0 Then
                        MaterialsGrid.TextMatrix(row, 5) = CStr(rs.Value(StringResources.GetCachedString(1277095414)))
                        MaterialsGrid.TextMatrix(row, 3) = CStr(rs.Value(StringResources.GetCachedString(1276650351)))
                        MaterialsGrid.TextMatrix(row, 4) = CStr(rs.Value(StringResources.GetCachedString(1276843879)))
                        MaterialsGrid.TextMatrix(row, 6) = StringResources.GetCachedString(1276651315)
                    Else
                        MaterialsGrid.TextMatrix(row, 3) = String.Empty
                        MaterialsGrid.TextMatrix(row, 4) = String.Empty
                        MaterialsGrid.TextMatrix(row, 5) = String.Empty
                        MaterialsGrid.TextMatrix(row, 6) = String.Empty
                    End If
                    rs = Nothing
            End Select
        End If
    End Sub

    ''' <summary>
    ''' This grid has a single menu entry. It opens ProductForm with the row's column 1 number when
    ''' a cell is selected.
    ''' </summary>
    Private Sub MaterialsGrid_MenuClick(row As Integer, col As Integer, menuName As String) Handles MaterialsGrid.MenuClick
        If LCase(Trim(menuName)) = StringResources.GetCachedString(1276646325) Then
            If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, DialogResult.None) AndAlso (row >= 0 And col >= 0) Then My.Forms.ProductForm.PhoneBox.Text = MaterialsGrid.TextMatrix(row, 1)
        End If
    End Sub

    ''' <summary>
    ''' Adds one node per row returned for parentNumber and recurses on each child's number, so the
    ''' tree's depth follows the stored structure. Numbering 1 gets the root's image key and every
    ''' other value gets the 1276628083 key. The caption gains a cached suffix when the 1276845635
    ''' field equals 1.
    ''' </summary>
    Private Sub LoadChildNodes(parentNumber As String, ByRef parentNode As TreeNode)
        Dim rs As Dados.Recordset = Nothing
        Dim imageKey As String
        Dim node As TreeNode
        Dim numbering As Double
        Dim caption As String

        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276640211) & parentNumber & StringResources.GetCachedString(1276639381),
                                                 rs, String.Empty, True, String.Empty, False) > 0 Then
            While Not rs.EOF
                numbering = Val(rs.Value(StringResources.GetCachedString(1276843665)))

                If numbering = 1 Then
                    imageKey = StringResources.GetCachedString(1276648123)
                ElseIf numbering = 0 OrElse numbering = 2 Then
                    imageKey = StringResources.GetCachedString(1276628083)
                Else
                    imageKey = StringResources.GetCachedString(1276628083)
                End If
                caption = Formatacao.ImpEsp(CStr(rs.Value(StringResources.GetCachedString(1276843739))), 13, Formatacao.IEsp.Esquerda, 2) & StringResources.GetCachedString(1276644595) &
                          rs.Value(StringResources.GetCachedString(1276650351)) & StringResources.GetCachedString(1276644595) &
                          If(rs.ValueInteger(StringResources.GetCachedString(1276845635)) = 1, StringResources.GetCachedString(1276845644), String.Empty)
                If parentNode Is Nothing Then
                    node = StructureTreeView.Nodes.Add(String.Empty, caption, imageKey, imageKey).Tag = rs.Value(StringResources.GetCachedString(1276843739))
                Else
                    ' The parent is expanded, and the child's Tag gets the child's number, which
                    ' StructureTreeView_DoubleClick passes to ProductForm.
                    parentNode.Expand()
                    node = parentNode.Nodes.Add(String.Empty, caption, imageKey, imageKey)
                    node.Tag = rs.Value(StringResources.GetCachedString(1276843739))
                End If
                ' Each child is expanded and filled by the recursive call before the recordset
                ' moves to the next row.
                node.Expand()
                LoadChildNodes(CStr(rs.Value(StringResources.GetCachedString(1276843739))), node)
                rs.MoveNext()
            End While
        End If
        rs = Nothing
    End Sub

    ''' <summary>
    ''' Recomputes one CostsGrid row. ComputeWeightedTotal receives the row's number and the column
    ''' 7 quantity, writes its result to column 8 and updates method and mixed by reference. method
    ''' starts as Standard, so Standard is the case used when the call leaves it unchanged.
    ''' </summary>
    Private Sub UpdateCostRow(row As Integer)
        Dim registered As Boolean
        Dim col, grayCol, yellowCol As Integer
        Dim method As PriceRecalculator.CalcMethod = PriceRecalculator.CalcMethod.Standard
        Dim mixed As Boolean = False

        CostsGrid.TextMatrix(row, 8) = CStr(AppHelpers.ComputeWeightedTotal(CostsGrid.TextMatrix(row, 0), ValEx(CostsGrid.TextMatrix(row, 7), TiposNumerosValEx.Padrao), method, mixed))
        ' The colours of columns 2 to 6 and the text of column 9 are reset first. A row recomputed
        ' after a change therefore keeps no highlights from its previous method.
        For col = 2 To 6 : CostsGrid.CellBackColor(row, col) = SystemColors.Window : Next
        CostsGrid.TextMatrix(row, 9) = String.Empty
        ' registered is True only when the number exists under 1276646325 and the 1277022822 field
        ' there reads 0 through Val. It chooses between the two label variants below.
        registered = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646325),
                                                               StringResources.GetCachedString(1276688218) & CostsGrid.TextMatrix(row, 0) & StringResources.GetCachedString(1276645316),
                                                               True,
                                                               StringResources.GetCachedString(1276682617)) AndAlso
                     Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277022822),
                                                                   StringResources.GetCachedString(1276646325),
                                                                   StringResources.GetCachedString(1276688218) & CostsGrid.TextMatrix(row, 0) & StringResources.GetCachedString(1276645316),
                                                                   False)) = 0
        ' The method sets the label and highlight. Excluded greys columns 2 to 6; AverageCost,
        ' AverageCost2 and AverageCost3 mark column 4, 5 or 6 lime; Standard only sets the label.
        ' Any other method leaves column 9 empty.
        Select Case method
            Case PriceRecalculator.CalcMethod.Standard
                CostsGrid.TextMatrix(row, 9) = If(registered, StringResources.GetCachedString(1276843576), StringResources.GetCachedString(1276843739))
            Case PriceRecalculator.CalcMethod.Excluded
                CostsGrid.TextMatrix(row, 9) = If(registered, StringResources.GetCachedString(1276639444), StringResources.GetCachedString(1276639431))
                For grayCol = 2 To 6
                    CostsGrid.CellBackColor(row, grayCol) = Color.LightGray
                Next
            Case PriceRecalculator.CalcMethod.AverageCost
                CostsGrid.CellBackColor(row, 4) = Color.Lime
                CostsGrid.TextMatrix(row, 9) = If(registered, StringResources.GetCachedString(1276843576), StringResources.GetCachedString(1276843739))
            Case PriceRecalculator.CalcMethod.AverageCost2
                CostsGrid.CellBackColor(row, 5) = Color.Lime
                CostsGrid.TextMatrix(row, 9) = If(registered, StringResources.GetCachedString(1276843576), StringResources.GetCachedString(1276843739))
            Case PriceRecalculator.CalcMethod.AverageCost3
                CostsGrid.CellBackColor(row, 6) = Color.Lime
                CostsGrid.TextMatrix(row, 9) = If(registered, StringResources.GetCachedString(1276843576), StringResources.GetCachedString(1276843739))
        End Select
        ' mixed appends a suffix to the label and, outside Excluded, also paints columns 4 to 6
        ' yellow, overriding the lime cell. Example: AverageCost2 with mixed True ends with column
        ' 5 yellow and the second suffix on the label.
        If mixed Then
            If method = PriceRecalculator.CalcMethod.Excluded Then
                CostsGrid.TextMatrix(row, 9) &= StringResources.GetCachedString(1276639269)
            Else
                CostsGrid.TextMatrix(row, 9) &= StringResources.GetCachedString(1276639254)
                For yellowCol = 4 To 6
                    CostsGrid.CellBackColor(row, yellowCol) = Color.Yellow
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens ProductForm for the number stored in the selected node's Tag, as set by LoadRecord and
    ''' LoadChildNodes.
    ''' </summary>
    Private Sub StructureTreeView_DoubleClick(sender As Object, e As EventArgs) Handles StructureTreeView.DoubleClick
        If StructureTreeView.Nodes.Count > 0 AndAlso StructureTreeView.SelectedNode IsNot Nothing Then
            If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, DialogResult.None) Then My.Forms.ProductForm.PhoneBox.Text = CStr(StructureTreeView.SelectedNode.Tag)
        End If
    End Sub

End Class
