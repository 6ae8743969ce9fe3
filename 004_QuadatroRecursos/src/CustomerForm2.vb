' Maintains one record keyed by the number in CodeTextBox. Any change to that code runs
' CodeTextBox_TextChanged, which fills every field from the database or clears them all when no
' row matches. SaveButton_Click runs blocking checks in order, collects non-blocking warnings,
' then writes the parallel columns and values arrays through TBGravaRegistro. The address does not
' go through those arrays: it lives in _address and is loaded, saved and deleted through the
' address service, keyed by the same code. StatusFlag tracks the state: Cinza for a code just
' generated by NewButton_Click, Verde when a row is loaded or saved, and Vermelho when the code
' has no row or its row was deleted.
Partial Public Class CustomerForm2
    ''' <summary>
    ''' Holds the address shown in AddressTextBox. CodeTextBox_TextChanged fills it from the address
    ''' service, or with LimpaEndereco when the code has no row. OnAddressLinkClicked edits it.
    ''' SaveButton_Click stores it only after the main row has been written.
    ''' </summary>
    Private _address As NORRARA.Enderecos.DadosEndereco

    ''' <summary>
    ''' Set only at the end of Initialize, so later calls without force do nothing and do not
    ''' discard what is on screen.
    ''' </summary>
    Private _initialized As Boolean

    ''' <summary>
    ''' The inactive date label and picker are visible only while the box is checked.
    ''' CodeTextBox_TextChanged also calls this handler directly after loading a row, so the
    ''' visibility matches even when Checked kept its old value and no event fired.
    ''' </summary>
    Private Sub InactiveCheckBox_CheckedChanged(sender As Object, e As EventArgs) Handles InactiveCheckBox.CheckedChanged
        If Me.InactiveCheckBox.Checked Then
            Me.InactiveDateLabel.Visible = True
            Me.InactiveDatePicker.Visible = True
        Else
            Me.InactiveDateLabel.Visible = False
            Me.InactiveDatePicker.Visible = False
            ' Unchecking resets the picker to the same #1/1/1753# value that
            ' CodeTextBox_TextChanged uses for a cleared date. A later save therefore writes that
            ' value and not a date picked earlier.
            Me.InactiveDatePicker.Value = #1/1/1753#
        End If
    End Sub

    Private Sub SectorSearchButton_Click(sender As Object, e As EventArgs) Handles SectorSearchButton.Click
        ' The lookup dialog gets SectorCodeTextBox as its target, and any code written there
        ' refreshes SectorNameTextBox through SectorCodeTextBox_TextChanged.
        Dim lookupName As String = StringResources.GetCachedString(1276645617)

        FormStateHelpers.ShowLookupDialog(lookupName, Me.SectorCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Padrao, String.Empty)
    End Sub

    Private Sub CalculateRateButton_Click(sender As Object, e As EventArgs) Handles CalculateRateButton.Click
        ' After Digitar returns True, the rate is salary divided by Val(divisor), passed through
        ' FormatTwoDecimals. For example, a salary of 2200 with a divisor of 22 gives 100.
        ' LoadSalaryButton_Click also runs this handler after it fetches a salary.
        Dim divisor As String = StringResources.GetCachedString(1275796650)

        If NORRARA.Visual.Forms.Digitar(StringResources.GetCachedString(1275796656), StringResources.GetCachedString(1275796636), divisor, 9, NORRARA.Visual.TiposDados.inteiro, False, String.Empty) Then
            ' Val returns 0 for blank or non-numeric text, so this branch clears the rate both for
            ' a zero divisor and for unusable input, and the division below is never made by zero.
            If Val(divisor) = 0 Then
                Me.RateTextBox.Text = String.Empty
            Else
                Me.RateTextBox.Text = ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(Me.SalaryTextBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao) / Val(divisor)), String.Empty)
            End If
        End If
    End Sub

    Private Sub DeleteButton_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click
        ' The access check runs in Excluir mode. When it fails, nothing below runs and StatusFlag
        ' keeps its state.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276645522), StringResources.GetCachedString(1276644140), DialogMode.Excluir, True, String.Empty, False) Then
            ' Val(...) <> 0 short-circuits, so a blank or zero code skips the lookup. A nonzero
            ' code that still has a matching row in this other table blocks the delete with a
            ' message.
            If Val(Me.CodeTextBox.Text) <> 0 AndAlso AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276644517), StringResources.GetCachedString(1276682519) & CStr(Val(Me.CodeTextBox.Text)), True, StringResources.GetCachedString(1276682617)) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275796522), MsgBoxStyle.Exclamation, String.Empty)
                Exit Sub
            End If

            ' Keeps the form disabled while the database deletes run. The matching Enabled = True
            ' comes after the deletes, whatever their result.
            Me.Enabled = False

            Dim deleted As Boolean
            deleted = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & CStr(Val(Me.CodeTextBox.Text)), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)

            If deleted Then
                ' The second delete runs only when the feature flag is on, and its result is
                ' ignored. The flag colour below depends only on the main delete.
                If AppSession.Session.FeatureFlags.IsEnabled() Then
                    AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276759260), StringResources.GetCachedString(1275784690) & CStr(Val(Me.CodeTextBox.Text)), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                End If

                ' The address is removed only after the main row was deleted, using the same
                ' integer code, so a failed delete leaves the address in place.
                AppSession.Session.FieldValues.GetEnderecoService().DeleteEndereco(EnderecoService.TipoEntidade.Cliente, CInt(Val(Me.CodeTextBox.Text)), EnderecoService.TipoRegistro.Principal)
            End If

            Me.Enabled = True
            ' A successful delete turns the flag Vermelho. On failure, a record still marked Cinza
            ' (new and unsaved) stays Cinza, and any other record goes back to Verde.
            Me.StatusFlag.Signal(If(deleted, NORRARA.Visual.InfoFlag.Flags.Vermelho, If(Me.StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Cinza, NORRARA.Visual.InfoFlag.Flags.Verde)))
        End If
    End Sub

    Private Sub LoadSalaryButton_Click(sender As Object, e As EventArgs) Handles LoadSalaryButton.Click
        ' Reads the column that CodeTextBox_TextChanged loads into SalaryTextBox, taking it from
        ' the table matched by JobCodeTextBox's code. It then runs the rate calculation, which
        ' prompts for the divisor.
        Me.SalaryTextBox.Text = ReportHelper.FormatTwoDecimals(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276836443), StringResources.GetCachedString(1276789296), StringResources.GetCachedString(1276644309) & CStr(Val(Me.JobCodeTextBox.Text)), False), String.Empty)

        Me.CalculateRateButton_Click(Me.CalculateRateButton, New EventArgs())
    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        ' Collects the non-blocking warnings: age gap, duplicate CPF and duplicate name. They are
        ' shown together in one box before the write, and the save continues after it.
        Dim warning As String = String.Empty

        If AccessControl.CheckAccess(StringResources.GetCachedString(1276645522), StringResources.GetCachedString(1276644140), DialogMode.Gravar, True, String.Empty, False) Then
            Dim requiredFields As String() = New String() {StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276954986)}

            ' Code and name must be filled. Every check after this one that fails shows a message,
            ' moves focus to the offending field and exits without writing.
            If FormStateHelpers.ValidateRequiredFields(requiredFields, New TextBox() {Me.CodeTextBox, Me.NameTextBox}, True) Then
                ' Val turns "abc" into 0 and "-5" into -5, so both are rejected here, along with a
                ' blank code.
                If Val(Me.CodeTextBox.Text) <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276819932), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(Me.CodeTextBox, True, True)
                    Exit Sub
                End If

                ' A job code is optional (0 skips the check), but a nonzero one must match an
                ' existing row in the job table.
                If Val(Me.JobCodeTextBox.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276789296), StringResources.GetCachedString(1276644309) & CStr(Val(Me.JobCodeTextBox.Text)), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275796547), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(Me.JobCodeTextBox, True, True)
                    Exit Sub
                End If

                ' Same rule as for the job code, applied to the sector table.
                If Val(Me.SectorCodeTextBox.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276652809), StringResources.GetCachedString(1276644309) & CStr(Val(Me.SectorCodeTextBox.Text)), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275749213), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(Me.SectorCodeTextBox, True, True)
                    Exit Sub
                End If

                ' Only the digits of the CPF are validated, so punctuation typed in the box does
                ' not affect the result. An empty box skips the check.
                If Me.CpfTextBox.Text <> String.Empty AndAlso Not NORRARA.Validacoes.Verifica_CPF(NORRARA.Formatacao.So_Numeros(Me.CpfTextBox.Text, False)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276954968), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(Me.CpfTextBox, True, True)
                    Exit Sub
                End If

                ' The condition is built from the current code and the trimmed Document6 text,
                ' with single quotes doubled so a quote typed in the box stays inside the string
                ' literal. If any row matches, the save is blocked.
                If Trim(Me.Document6TextBox.Text) <> String.Empty AndAlso AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276171891) & CStr(Val(Me.CodeTextBox.Text)) & StringResources.GetCachedString(1275796912) & Replace(Trim(Me.Document6TextBox.Text), "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275796868), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(Me.Document6TextBox, True, True)
                    Exit Sub
                End If

                ' DateDiff with DateInterval.Year counts calendar-year boundaries, not full years.
                ' A birth in December and a start in January ten years later gives 10, so no
                ' warning, although just over nine years have passed. This check only adds a
                ' warning and never blocks the save.
                If DateDiff(DateInterval.Year, Me.BirthDatePicker.Value, Me.StartDatePicker.Value) < 10 Then warning = StringResources.GetCachedString(1275796944)

                If Not NORRARA.Validacoes.Verifica_Email(Me.EmailTextBox.Text, String.Empty) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276171006), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(Me.EmailTextBox, True, True)
                    Exit Sub
                End If

                ' The percent is parsed, formatted with FormatTwoDecimalsMasked and parsed again,
                ' so the range test applies to the same formatted value that goes into the values
                ' array. The accepted range is 0 up to but not including 100: 99.99 passes, while
                ' 100 and -0.01 are rejected.
                If NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.ValEx(Me.PercentTextBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), String.Empty), NORRARA.Numeros.TiposNumerosValEx.Padrao) >= 100 Or NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.ValEx(Me.PercentTextBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), String.Empty), NORRARA.Numeros.TiposNumerosValEx.Padrao) < 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276517196), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(Me.PercentTextBox, True, True)
                    Exit Sub
                End If

                ' Both checks are called with False, so they return their text instead of showing
                ' their own boxes. CheckDuplicateName adds its own leading separator, so its text
                ' can follow the CPF warning.
                warning = warning & Me.CheckDuplicateCpf(False)
                warning = warning & Me.CheckDuplicateName(False)

                If warning <> String.Empty Then NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276170761) & warning, MsgBoxStyle.Information, String.Empty)
                Me.Enabled = False

                ' A Cinza flag with a code that already exists means the generated code now
                ' belongs to a stored row. A fresh code is drawn before writing, and LockButton is
                ' checked during that call so CodeTextBox_TextChanged skips its reload and the
                ' typed fields survive.
                If Me.StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & CStr(Val(Me.CodeTextBox.Text)), True, StringResources.GetCachedString(1276682617)) Then
                    Me.LockButton.Checked = True
                    Me.NewButton_Click(Me.NewButton, New EventArgs())
                    Me.LockButton.Checked = False
                End If

                ' columns and values are matched by position: values(i) is written to columns(i),
                ' and both arrays hold 32 entries. Adding or moving a field means changing both
                ' arrays at the same index.
                Dim columns As String() = New String() {StringResources.GetCachedString(1275796142), StringResources.GetCachedString(1275796155), StringResources.GetCachedString(1276905660), StringResources.GetCachedString(1275796113), StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276837341), StringResources.GetCachedString(1276837128), StringResources.GetCachedString(1275796197), StringResources.GetCachedString(1275796214), StringResources.GetCachedString(1276679521), StringResources.GetCachedString(1276679533), StringResources.GetCachedString(1276681375), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276836372), StringResources.GetCachedString(1276861684), StringResources.GetCachedString(1276836443), StringResources.GetCachedString(1276836763), StringResources.GetCachedString(1276837247), StringResources.GetCachedString(1275796160), StringResources.GetCachedString(1276837311), StringResources.GetCachedString(1276837348), StringResources.GetCachedString(1275796182), StringResources.GetCachedString(1276836943), StringResources.GetCachedString(1276836396), StringResources.GetCachedString(1276836563), StringResources.GetCachedString(1276836586), StringResources.GetCachedString(1275727958), StringResources.GetCachedString(1277124808), StringResources.GetCachedString(1275796010), StringResources.GetCachedString(1275796026), StringResources.GetCachedString(1275795973)}

                ' Codes and the count pass through Val, so blank boxes are stored as "0". The
                ' factor is rounded to two decimals. Booleans and dates are turned into text with
                ' CStr, and the percent uses the same formatting that the range check tested.
                Dim values As String() = New String() {Trim(Me.Document6TextBox.Text) _
                                                     , CStr(Math.Round(NORRARA.Numeros.ValEx(Me.FactorTextBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao), 2)) _
                                                     , CStr(Me.InactiveCheckBox.Checked) _
                                                     , CStr(Me.InactiveDatePicker.Value) _
                                                     , CStr(Val(Me.CodeTextBox.Text)) _
                                                     , Me.NameTextBox.Text _
                                                     , Me.CpfTextBox.Text _
                                                     , Me.Document1TextBox.Text _
                                                     , Me.IssuerTextBox.Text _
                                                     , CStr(Me.IssueDatePicker.Value) _
                                                     , Me.Phone1TextBox.Text _
                                                     , Me.Phone2TextBox.Text _
                                                     , Me.EmailTextBox.Text _
                                                     , Me.NotesTextBox.Text _
                                                     , CStr(Val(Me.JobCodeTextBox.Text)) _
                                                     , CStr(Val(Me.SectorCodeTextBox.Text)) _
                                                     , ReportHelper.FormatTwoDecimals(Me.SalaryTextBox.Text, String.Empty) _
                                                     , ReportHelper.FormatTwoDecimals(Me.RateTextBox.Text, String.Empty) _
                                                     , Me.Document5TextBox.Text _
                                                     , Me.Document4TextBox.Text _
                                                     , Me.Info1TextBox.Text _
                                                     , Me.Info2TextBox.Text _
                                                     , CStr(Me.StartDatePicker.Value) _
                                                     , CStr(Me.BirthDatePicker.Value) _
                                                     , CStr(Val(Me.CountTextBox.Text)) _
                                                     , Me.Document2TextBox.Text _
                                                     , Me.Document3TextBox.Text _
                                                     , CStr(Me.OptionCheckBox.Checked) _
                                                     , ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.ValEx(Me.PercentTextBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), String.Empty) _
                                                     , Trim(Me.Notes2TextBox.Text) _
                                                     , Trim(Me.Notes4TextBox.Text) _
                                                     , Trim(Me.Notes3TextBox.Text)}

                ' The key condition selects the row by the current code. The call returns whether
                ' the write succeeded, and that result drives both the address save and the flag
                ' colour.
                Dim saved As Boolean = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276790512), columns, values, StringResources.GetCachedString(1276644309) & CStr(Val(Me.CodeTextBox.Text)), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)

                If saved Then
                    ' The address is written only when the main row was saved, under the same
                    ' integer code. It uses _address exactly as it was loaded or edited in the
                    ' address dialog.
                    AppSession.Session.FieldValues.GetEnderecoService().SaveEndereco(EnderecoService.TipoEntidade.Cliente, CInt(Val(Me.CodeTextBox.Text)), Me._address, EnderecoService.TipoRegistro.Principal)
                End If

                Me.Enabled = True
                ' A successful save turns the flag Verde. On failure, a new record stays Cinza so
                ' a retry keeps treating it as new, and an existing one turns Vermelho.
                Me.StatusFlag.Signal(If(saved, NORRARA.Visual.InfoFlag.Flags.Verde, If(Me.StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Cinza, NORRARA.Visual.InfoFlag.Flags.Vermelho)))
            End If
        End If
    End Sub

    Private Sub PrintButton_Click(sender As Object, e As EventArgs) Handles PrintButton.Click
        ' Switches the shared output mode to the printer only for the length of the preview call,
        ' then sets it back to screen. Any other code that reads AppSession.OutputMode in the
        ' meantime sees printer mode.
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Impressora

        Me.PreviewButton_Click(Me.PreviewButton, New EventArgs())

        AppSession.OutputMode = NORRARA.Visual.TiposSaida.Tela
    End Sub

    Private Sub FirstButton_Click(sender As Object, e As EventArgs) Handles FirstButton.Click
        Me.MoveRecord(NORRARA.Dados.TiposMov.Primeiro)
    End Sub

    Private Sub PreviousButton_Click(sender As Object, e As EventArgs) Handles PreviousButton.Click
        Me.MoveRecord(NORRARA.Dados.TiposMov.Anterior)
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Me.MoveRecord(NORRARA.Dados.TiposMov.Proximo)
    End Sub

    Private Sub LastButton_Click(sender As Object, e As EventArgs) Handles LastButton.Click
        Me.MoveRecord(NORRARA.Dados.TiposMov.Ultimo)
    End Sub

    ''' <summary>
    ''' Every navigation button funnels here with its direction. TBMovimenta receives the table, the
    ''' current code's condition, the code column and CodeTextBox, so any code it writes into that
    ''' box reloads the form through CodeTextBox_TextChanged.
    ''' </summary>
    Private Sub MoveRecord(direction As NORRARA.Dados.TiposMov)
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & CStr(Val(Me.CodeTextBox.Text)), StringResources.GetCachedString(1276644844), Me.CodeTextBox, direction, String.Empty, False, String.Empty)
    End Sub

    Private Sub NewButton_Click(sender As Object, e As EventArgs) Handles NewButton.Click
        ' Assigning the new code raises CodeTextBox_TextChanged, unless LockButton is checked. For
        ' a code with no row, that handler clears the fields and signals Vermelho.
        Me.CodeTextBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644844), String.Empty, False, True, False, String.Empty, String.Empty)

        NORRARA.Visual.Forms.Foco(Me.CodeTextBox, True, True)

        ' The Cinza signal comes after the reload and overrides its colour. SaveButton_Click and
        ' DeleteButton_Click read IsGray to tell a new, unsaved record apart.
        Me.StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Cinza)
    End Sub

    Private Sub JobSearchButton_Click(sender As Object, e As EventArgs) Handles JobSearchButton.Click
        ' Same lookup pattern as the sector search, but with the job lookup key. Its target is
        ' JobCodeTextBox, whose TextChanged handler refreshes JobNameTextBox.
        Dim lookupName As String = StringResources.GetCachedString(1276645505)

        FormStateHelpers.ShowLookupDialog(lookupName, Me.JobCodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Padrao, String.Empty)
    End Sub

    Private Sub CodeSearchButton_Click(sender As Object, e As EventArgs) Handles CodeSearchButton.Click
        ' Any code that this lookup writes into CodeTextBox loads that record through
        ' CodeTextBox_TextChanged.
        Dim lookupName As String = StringResources.GetCachedString(1276645522)

        FormStateHelpers.ShowLookupDialog(lookupName, Me.CodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Padrao, String.Empty)
    End Sub

    Private Sub PreviewButton_Click(sender As Object, e As EventArgs) Handles PreviewButton.Click
        ' Reports are built only for a code that has a stored row. Otherwise a message is shown
        ' and nothing else happens.
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & CStr(Val(Me.CodeTextBox.Text)), True, StringResources.GetCachedString(1276682617)) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276941237), MsgBoxStyle.Exclamation, String.Empty)
        Else
            Dim options As String() = New String() {StringResources.GetCachedString(1275795994), StringResources.GetCachedString(1275796038)}
            Dim report As ReportBuilder2
            Dim choice As Integer

            ' A return of -1 means the option dialog was cancelled, so nothing is built and the
            ' form is not brought to the front.
            choice = ReportHelper.ShowPrintOptions(options, Nothing, Me.Name, 0, 0, String.Empty, False)

            If choice <> -1 Then
                report = New ReportBuilder2

                Select Case choice
                    ' Option 1 previews on screen with two pages from BuildOrderReport, differing
                    ' only in the second argument. Option 2 sends a single page built with the
                    ' third argument True to dot-matrix output.
                    Case 1
                        ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.ImpTela)

                        My.Forms.PrintPreviewForm.AddPage(report.BuildOrderReport(CInt(Val(Me.CodeTextBox.Text)), False, False), report.BuildOrderReport(CInt(Val(Me.CodeTextBox.Text)), True, False), True, False)

                        report = Nothing
                        ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.ImpTela, True, False, False, String.Empty, False)
                    Case 2
                        ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.ImpMatricial)

                        My.Forms.PrintPreviewForm.AddPage(report.BuildOrderReport(CInt(Val(Me.CodeTextBox.Text)), False, True), String.Empty, True, False)

                        report = Nothing
                        ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.ImpMatricial, True, False, False, String.Empty, False)
                End Select
                report = Nothing

                ' Runs for every choice except -1, including values that match no Case, and
                ' returns focus to this form after the preview.
                Me.BringToFront()
                NORRARA.Visual.Forms.Foco(Me, True, True)
            End If
        End If
    End Sub

    Private Sub Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' LoadSalaryButton and CalculateRateButton get the same image key.
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        Me.LoadSalaryButton.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276824873), 0)
        Me.CalculateRateButton.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276824873), 0)
        ' Registers this form in the main window list. FormClosed makes the same call with the
        ' same arguments.
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)

        ' Passing False means a form that was already set up keeps its current record when Load
        ' runs.
        Me.Initialize(False)
    End Sub

    Private Sub Form_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)

        ' Disposes the form once it has closed and the window list has been updated.
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Sets up StatusFlag on CodeTextBox, the print permissions and the input types of the text
    ''' boxes. Job and sector codes are also tied to their search buttons and link labels. It ends
    ''' with a fresh code, so a forced call discards whatever record is on screen.
    ''' </summary>
    Public Sub Initialize(Optional ByVal force As Boolean = False)
        If force OrElse Not Me._initialized Then
            Me.StatusFlag.Start(New Control() {Me.CodeTextBox})
            Me.PrintButton.PermiteImprimir(True)
            Me.PreviewButton.PermiteImprimir(True)

            Me.CodeTextBox.Configura(NORRARA.Visual.TiposDados.inteiro, Me.CodeSearchButton, Nothing, 0, False)
            Me.CpfTextBox.Configura(NORRARA.Visual.TiposDados.inteiro, Nothing, Nothing, 0, False)
            Me.Document1TextBox.Configura(NORRARA.Visual.TiposDados.alfanumerico, Nothing, Nothing, 0, False)
            Me.Document2TextBox.Configura(NORRARA.Visual.TiposDados.alfanumerico, Nothing, Nothing, 0, False)
            Me.Document4TextBox.Configura(NORRARA.Visual.TiposDados.alfanumerico, Nothing, Nothing, 0, False)
            Me.Document5TextBox.Configura(NORRARA.Visual.TiposDados.alfanumerico, Nothing, Nothing, 0, False)
            Me.Document3TextBox.Configura(NORRARA.Visual.TiposDados.alfanumerico, Nothing, Nothing, 0, False)
            Me.Document6TextBox.Configura(NORRARA.Visual.TiposDados.alfanumerico, Nothing, Nothing, 0, False)
            Me.JobCodeTextBox.Configura(NORRARA.Visual.TiposDados.inteiro, Me.JobSearchButton, Me.JobLinkLabel, 0, False)
            Me.SectorCodeTextBox.Configura(NORRARA.Visual.TiposDados.inteiro, Me.SectorSearchButton, Me.SectorLinkLabel, 0, False)
            Me.RateTextBox.Configura(NORRARA.Visual.TiposDados.numerico, Nothing, Nothing, 0, False)
            Me.SalaryTextBox.Configura(NORRARA.Visual.TiposDados.numerico, Nothing, Nothing, 0, False)
            Me.FactorTextBox.Configura(NORRARA.Visual.TiposDados.numerico, Nothing, Nothing, 0, False)
            Me.CountTextBox.Configura(NORRARA.Visual.TiposDados.inteiro, Nothing, Nothing, 0, False)
            Me.PercentTextBox.Configura(NORRARA.Visual.TiposDados.numerico, Nothing, Nothing, 0, False)

            ' OptionCheckBox is shown under the same feature flag that gates the extra table
            ' delete in DeleteButton_Click.
            Me.OptionCheckBox.Visible = AppSession.Session.FeatureFlags.IsEnabled()

            ' When IsRestricted(3) is true, the percent box becomes read-only and gets the control
            ' colour, but its loaded value is still saved.
            If AppSession.Session.Logger.IsRestricted(3) Then
                Me.PercentTextBox.ReadOnly = True
                Me.PercentTextBox.BackColor = System.Drawing.SystemColors.Control
            End If

            ' NewButton_Click does not use its arguments, so Nothing is passed for both. This
            ' generates the first code and leaves the flag Cinza.
            Me.NewButton_Click(Nothing, Nothing)
            ' Set after NewButton_Click, so the first call fully completes before later calls are
            ' skipped.
            Me._initialized = True
        End If
    End Sub

    Public Sub OnLookupLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles SectorLinkLabel.LinkClicked
        ' Opens or activates the sector maintenance form. Only when that call returns True is the
        ' current sector code copied into its code box.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm2, False, False, True, True, StringResources.GetCachedString(1276645617), DialogMode.Nenhum, DialogResult.None) Then
            My.Forms.RecordMaintenanceForm2.GetCodeTextBox.Text = Me.SectorCodeTextBox.Text
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds every field from the row for the current code. It runs on each change to
    ''' CodeTextBox, including typing, navigation, lookups and NewButton_Click, and skips the reload
    ''' while LockButton is checked.
    ''' </summary>
    Private Sub CodeTextBox_TextChanged(sender As Object, e As EventArgs) Handles CodeTextBox.TextChanged
        Dim rs As NORRARA.Dados.Recordset = Nothing

        If Not Me.LockButton.Checked Then
            ' StatusFlag is switched off while the fields are filled and switched back on at the
            ' end. The colour is then set explicitly by the Signal call in each branch.
            Me.StatusFlag.Disabled = True

            ' A result above zero means a row was returned. Zero or fewer rows takes the clearing
            ' branch.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275796397) & CStr(Val(Me.CodeTextBox.Text)), rs, String.Empty, True, String.Empty, False) > 0 Then
                Me.BirthDatePicker.Value = rs.ValueDate(StringResources.GetCachedString(1276836943))
                Me.StartDatePicker.Value = rs.ValueDate(StringResources.GetCachedString(1275796182))
                Me.InactiveDatePicker.Value = rs.ValueDate(StringResources.GetCachedString(1275796113))
                Me.NameTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276645214)))
                Me.InactiveCheckBox.Checked = Val(rs.Value(StringResources.GetCachedString(1276905660))) <> 0
                Me.CpfTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276837341)))
                Me.Document1TextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276837128)))
                Me.IssuerTextBox.Text = rs.ValueStr(StringResources.GetCachedString(1275796380))
                Me.IssueDatePicker.Value = rs.ValueDate(StringResources.GetCachedString(1275796457))
                Me.Phone1TextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276679521)))
                Me.Phone2TextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276679533)))
                Me.EmailTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276681375)))

                ' The address comes from the address service rather than the recordset, using the
                ' same integer code that the save and delete paths use.
                Me._address = AppSession.Session.FieldValues.GetEnderecoService().LoadEndereco(EnderecoService.TipoEntidade.Cliente, CInt(Val(Me.CodeTextBox.Text)), EnderecoService.TipoRegistro.Principal)
                Me.AddressTextBox.Text = NORRARA.Enderecos.MontaEnderecoTelas(Me._address, String.Empty, String.Empty, False)

                Me.Document6TextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1275796142)))
                Me.Notes2TextBox.Text = rs.ValueStr(StringResources.GetCachedString(1275796475))
                Me.Notes4TextBox.Text = rs.ValueStr(StringResources.GetCachedString(1275796427))
                Me.Notes3TextBox.Text = rs.ValueStr(StringResources.GetCachedString(1275796442))
                Me.NotesTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276644303)))
                Me.JobCodeTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276836372)))
                Me.SectorCodeTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276861684)))
                Me.SalaryTextBox.Text = ReportHelper.FormatTwoDecimals(CStr(rs.Value(StringResources.GetCachedString(1276836443))), String.Empty)
                Me.RateTextBox.Text = ReportHelper.FormatTwoDecimals(CStr(rs.Value(StringResources.GetCachedString(1276836763))), String.Empty)
                Me.Info1TextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276837311)))
                Me.Info2TextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276837348)))
                Me.Document5TextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276837247)))
                Me.Document4TextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276836542)))
                Me.Document2TextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276836563)))
                Me.Document3TextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276836586)))
                Me.CountTextBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276836396)))
                ' The stored percent is parsed and formatted with FormatTwoDecimalsMasked, the
                ' same formatting that SaveButton_Click checks and writes.
                Me.PercentTextBox.Text = ReportHelper.FormatTwoDecimalsMasked(CStr(NORRARA.Numeros.ValEx(rs.Value(StringResources.GetCachedString(1277124808)))), String.Empty)
                ' The factor is shown with two decimals, which matches the Math.Round(..., 2)
                ' applied when saving.
                Me.FactorTextBox.Text = NORRARA.Formatacao.Formata_Numeros(rs.ValueDouble(StringResources.GetCachedString(1275796155), 9), 2, False, String.Empty)
                Me.OptionCheckBox.Checked = Val(rs.Value(StringResources.GetCachedString(1275727958))) <> 0
                Me.StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Verde)
            Else
                Me.BirthDatePicker.Value = Today
                Me.StartDatePicker.Value = Today
                ' The inactive and issue dates are reset to the same #1/1/1753# value that
                ' InactiveCheckBox_CheckedChanged uses, while the birth and start dates default to
                ' today.
                Me.InactiveDatePicker.Value = #1/1/1753#
                Me.InactiveCheckBox.Checked = False
                Me.NameTextBox.Text = String.Empty
                Me.CpfTextBox.Text = String.Empty
                Me.Document1TextBox.Text = String.Empty
                Me.IssuerTextBox.Text = String.Empty
                Me.IssueDatePicker.Value = #1/1/1753#
                Me.Phone1TextBox.Text = String.Empty
                Me.Phone2TextBox.Text = String.Empty
                Me.EmailTextBox.Text = String.Empty
                Me.Document6TextBox.Text = String.Empty
                Me.Notes2TextBox.Text = String.Empty
                Me.Notes4TextBox.Text = String.Empty
                Me.Notes3TextBox.Text = String.Empty
                ' Replaces _address with an empty address, so a save after this writes an empty
                ' address for the new code instead of the previous record's.
                Me._address = NORRARA.Enderecos.LimpaEndereco()
                Me.AddressTextBox.Text = NORRARA.Enderecos.MontaEnderecoTelas(Me._address, String.Empty, String.Empty, False)
                Me.NotesTextBox.Text = String.Empty
                Me.JobCodeTextBox.Text = String.Empty
                Me.SectorCodeTextBox.Text = String.Empty
                Me.SalaryTextBox.Text = String.Empty
                Me.RateTextBox.Text = String.Empty
                Me.Info1TextBox.Text = String.Empty
                Me.Info2TextBox.Text = String.Empty
                Me.Document5TextBox.Text = String.Empty
                Me.Document4TextBox.Text = String.Empty
                Me.Document2TextBox.Text = String.Empty
                Me.Document3TextBox.Text = String.Empty
                Me.CountTextBox.Text = String.Empty
                Me.PercentTextBox.Text = String.Empty
                ' The factor box gets a default from resources instead of an empty string.
                Me.FactorTextBox.Text = StringResources.GetCachedString(1276381996)
                Me.OptionCheckBox.Checked = False
                Me.StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Vermelho)
            End If

            ' Called directly because setting Checked to its current value raises no event. When
            ' the loaded box is unchecked, this also replaces the inactive date loaded above with
            ' the #1/1/1753# value.
            Me.InactiveCheckBox_CheckedChanged(Me.InactiveCheckBox, New EventArgs())

            rs = Nothing
            Me.StatusFlag.Disabled = False
        End If
    End Sub

    Public Sub OnAddressLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles AddressLinkLabel.LinkClicked
        ' The dialog is filled from _address, shown modally, and its values are copied back only
        ' when Confirmado is true. Cancelling leaves _address as it was.
        My.Forms.ClientRecord.Initialize(False)
        My.Forms.ClientRecord.CarregaEndereco(Me._address.Rua, Me._address.Numero, Me._address.Complemento, Me._address.Bairro, Me._address.Cidade, Me._address.CEP, Me._address.UF, Me._address.Pais, Me._address.Obs, Me._address.CodigoIBGE, StringResources.GetCachedString(1276939663))
        My.Forms.ClientRecord.ShowDialog(Me)

        If My.Forms.ClientRecord.Confirmado Then
            Me._address.Rua = My.Forms.ClientRecord.Rua
            Me._address.Numero = My.Forms.ClientRecord.Numero
            Me._address.Complemento = My.Forms.ClientRecord.Complemento
            Me._address.Bairro = My.Forms.ClientRecord.Bairro
            Me._address.Cidade = My.Forms.ClientRecord.Cidade
            Me._address.CEP = My.Forms.ClientRecord.CEP
            Me._address.UF = My.Forms.ClientRecord.UF
            Me._address.Pais = My.Forms.ClientRecord.Pais
            Me._address.Obs = My.Forms.ClientRecord.Obs
            ' The display text is rebuilt before CodigoIBGE is copied. The code is still kept in
            ' _address and saved with it.
            Me.AddressTextBox.Text = NORRARA.Enderecos.MontaEnderecoTelas(Me._address, String.Empty, String.Empty, False)
            Me._address.CodigoIBGE = My.Forms.ClientRecord.CodigoIBGE
        End If

        ' Assigning Nothing to a My.Forms default instance disposes it, so the next address edit
        ' starts from a new dialog.
        My.Forms.ClientRecord = Nothing
    End Sub

    Public Sub OnJobLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles JobLinkLabel.LinkClicked
        ' Same pattern as the sector link: the job form's code box gets the current job code only
        ' when the open call returns True.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm12, False, False, True, True, StringResources.GetCachedString(1276645505), DialogMode.Nenhum, DialogResult.None) Then
            My.Forms.RecordEditForm12.CodeBox.Text = Me.JobCodeTextBox.Text
        End If
    End Sub

    Public Sub OnEmailLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles EmailLinkLabel.LinkClicked
        ' The command runs only for an address that Verifica_Email accepts. The address is
        ' appended to a prefix taken from resources.
        If NORRARA.Validacoes.Verifica_Email(Me.EmailTextBox.Text, String.Empty) Then
            NORRARA.Geral.ExecutarCMD(StringResources.GetCachedString(1276957884) & Me.EmailTextBox.Text, String.Empty, False, True)
        End If
    End Sub

    Private Sub JobCodeTextBox_TextChanged(sender As Object, e As EventArgs) Handles JobCodeTextBox.TextChanged
        ' Runs on every change to the job code and shows whatever TBLerCampoTabela returns for
        ' that code. Blank text becomes code 0 through Val.
        Me.JobNameTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276789296), StringResources.GetCachedString(1276644309) & CStr(Val(Me.JobCodeTextBox.Text)), False)
    End Sub

    Private Sub SectorCodeTextBox_TextChanged(sender As Object, e As EventArgs) Handles SectorCodeTextBox.TextChanged
        ' Same as the job name refresh, but reads the sector table.
        Me.SectorNameTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276652809), StringResources.GetCachedString(1276644309) & CStr(Val(Me.SectorCodeTextBox.Text)), False)
    End Sub

    ''' <summary>
    ''' Lists other rows whose CPF matches the text in the box. The condition is built from the CPF,
    ''' with quotes doubled, and the current code. Each matching row adds a separator, its code, a
    ''' separator and its name, and the function returns the heading plus that list, or an empty
    ''' string when the CPF is blank or nothing matches. showMessage is only read.
    ''' </summary>
    Private Function CheckDuplicateCpf(ByRef showMessage As Boolean) As String
        Dim rs As NORRARA.Dados.Recordset = Nothing, found As String, message As String

        found = String.Empty

        If Trim(Me.CpfTextBox.Text) = String.Empty Then
            CheckDuplicateCpf = String.Empty
        Else
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275796267) & Replace(Me.CpfTextBox.Text, "'", "''") & StringResources.GetCachedString(1276171222) & CStr(Val(Me.CodeTextBox.Text)), rs, String.Empty, True, String.Empty, False) > 0 Then
                Do While Not rs.EOF
                    found = found & StringResources.GetCachedString(1276171051) & rs.Value(StringResources.GetCachedString(1276644844)) & StringResources.GetCachedString(1276645201) & rs.Value(StringResources.GetCachedString(1276645214))

                    rs.MoveNext()
                Loop
            End If

            message = StringResources.GetCachedString(1275796322) & found

            If found <> String.Empty Then
                If showMessage Then NORRARA.Geral.MsgBox(message, MsgBoxStyle.Exclamation, String.Empty)
                CheckDuplicateCpf = message
            Else
                CheckDuplicateCpf = String.Empty
            End If
        End If
    End Function

    ''' <summary>
    ''' Works like CheckDuplicateCpf but matches on the name. Its result also starts with a
    ''' separator from resources, so it reads correctly after a CPF warning in the combined message.
    ''' </summary>
    Private Function CheckDuplicateName(ByRef showMessage As Boolean) As String
        Dim rs As NORRARA.Dados.Recordset = Nothing, found As String, message As String

        found = String.Empty

        If Trim(Me.NameTextBox.Text) = String.Empty Then
            CheckDuplicateName = String.Empty
        Else
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275795621) & Replace(Me.NameTextBox.Text, "'", "''") & StringResources.GetCachedString(1276171222) & CStr(Val(Me.CodeTextBox.Text)), rs, String.Empty, True, String.Empty, False) > 0 Then
                Do While Not rs.EOF
                    found = found & StringResources.GetCachedString(1276171051) & rs.Value(StringResources.GetCachedString(1276644844)) & StringResources.GetCachedString(1276645201) & rs.Value(StringResources.GetCachedString(1276645214))

                    rs.MoveNext()
                Loop
            End If

            message = StringResources.GetCachedString(1275795613) & found

            If found <> String.Empty Then
                If showMessage Then NORRARA.Geral.MsgBox(message, MsgBoxStyle.Exclamation, String.Empty)
                CheckDuplicateName = StringResources.GetCachedString(1276644990) & message
            Else
                CheckDuplicateName = String.Empty
            End If
        End If
    End Function

    Private Sub AddressTextBox_KeyDown(sender As Object, e As KeyEventArgs) Handles AddressTextBox.KeyDown
        ' F4 in the address box opens the same address dialog as the address link. Passing Nothing
        ' is fine because OnAddressLinkClicked does not read its arguments.
        If (e.KeyCode = Keys.F4) Then
            Me.OnAddressLinkClicked(Nothing, Nothing)
        End If
    End Sub
End Class
