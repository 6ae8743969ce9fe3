' Maintains one numbered record of a reference code, product, partner, unit price, quantity, date,
' notes and an optional secondary code. Typing or navigating to a code in Code reloads every other
' field from the database, and the other boxes' TextChanged handlers fill their description
' labels. Save runs an ordered chain of checks, writes the row, then updates linked accounting and
' billing entries. Delete removes the row and those linked entries. LockButton and
' StatusFlag.Disabled are the shared switches that keep these handlers from re-running one another
' while the code fills fields.
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Geral
Imports NORRARA.Numeros

Public NotInheritable Class RecordForm7

    ''' <summary>
    ''' Runs on Load. Initialize runs before the secondary controls are toggled, so the first record
    ''' has already been loaded into the fields when SecondaryCode is cleared in the
    ''' disabled-feature branch.
    ''' </summary>
    Private Sub Ini(
    ByVal sender As System.Object,
    ByVal e As System.EventArgs) _
    Handles Me.Load

        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)

        '¦ ============================================================
        '¦ Registra o form no gerenciador de telas ativas.
        '¦ ============================================================
        My.Forms.MainForm.RegisterWindow(Text, Me.Name, False)

        '¦ ============================================================
        '¦ Prepara o formulário para receber informações
        '¦ ============================================================
        Initialize(False)

        ' The same feature test gates the secondary-code checks in SaveButton_Click, so the
        ' visible controls and the validation stay in step.
        If CBool(AccountingRules.IsFeatureEnabled2()) Then
            SecondaryLink.Visible = True
            SecondaryCode.Visible = True
            SecondarySearchButton.Visible = True
            SecondaryName.Visible = True
        Else
            SecondaryLink.Visible = False
            SecondaryCode.Visible = False
            ' Later loads in Code_TextChanged fill SecondaryCode again from the record or from
            ' AccountingRules.GetDefaultCode. The box is emptied here only for the state right
            ' after Load.
            SecondaryCode.Text = String.Empty
            SecondarySearchButton.Visible = False
            SecondaryName.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' On FormClosed it calls the window manager with the form's text and name, then disposes the
    ''' base form. The form instance is therefore not reusable after closing.
    ''' </summary>
    Private Sub Fim(
    ByVal sender As Object,
    ByVal e As System.Windows.Forms.FormClosedEventArgs) _
    Handles Me.FormClosed

        '¦ ============================================================
        '¦ Desregistra o form, libera e fecha
        '¦ ============================================================
        My.Forms.MainForm.RegisterWindow(Text, Me.Name, False)

        MyBase.Dispose()

    End Sub

#Region "Prepara o formulário para receber informações"

    ''' <summary>
    ''' Stays False until one full pass of Initialize finishes. If set-up throws before the end, the
    ''' flag stays False and the next call retries.
    ''' </summary>
    Private Escopo As Boolean ' Identifica se é a primeira vez que executa a rotina Initialize

    ''' <summary>
    ''' Set-up runs once per form instance unless ForcaInicios is True. Load passes False, so
    ''' repeated calls are harmless.
    ''' </summary>
    Public Sub Initialize(Optional ByVal ForcaInicios As Boolean = False)

        '¦ ============================================================
        '¦ Verifica se já executou a rotina Initialize
        '¦ ============================================================
        If ForcaInicios OrElse Escopo = False Then

            ' Binds the status indicator to Code before anything writes to Code, so the Signal
            ' calls made by the first load have a target.
            StatusFlag.Start(Code)

            '¦ ==[ Prepara os objetos ]=================================================
            Code.Configura(Visual.TiposDados.Inteiro, CodeSearchButton, Nothing, 0, False)
            ' Each Configura call pairs a box with its data type, search button and link label.
            ' Code has no link, and the price and quantity boxes have neither a button nor a link.
            ReferenceCode.Configura(Visual.TiposDados.Alfanumerico, ReferenceSearchButton, ReferenceLink, 0, False)
            ProductCode.Configura(Visual.TiposDados.Inteiro, ProductSearchButton, ProductLink, 0, False)
            PartnerCode.Configura(Visual.TiposDados.Inteiro, PartnerSearchButton, PartnerLink, 0, False)
            UnitPrice.Configura(Visual.TiposDados.Valor, Nothing, Nothing, 0, False)
            Quantity.Configura(Visual.TiposDados.Valor, Nothing, Nothing, 0, False)
            SecondaryCode.Configura(Visual.TiposDados.Inteiro, SecondarySearchButton, SecondaryLink, 0, False)

            ' Called directly with no sender. Assigning the new code fires Code_TextChanged, which
            ' fills the other boxes with defaults for an unsaved record.
            NewButton_Click(Nothing, Nothing)

            ' Set only after the first record is prepared, so a failure in the steps above leaves
            ' set-up pending.
            Escopo = True
        End If

    End Sub

#End Region

    ''' <summary>
    ''' All five search buttons share this pattern: each opens the lookup dialog with its own
    ''' resource title and passes the target box that the lookup is tied to.
    ''' </summary>
    Private Sub ProductSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProductSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), ProductCode, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub PartnerSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PartnerSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), PartnerCode, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub ReferenceSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ReferenceSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), ReferenceCode, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub CodeSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276647262), Code, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub SecondarySearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SecondarySearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646155), SecondaryCode, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Asks AccessControl for delete permission first; without it nothing happens. The linked
    ''' entries are removed only when the main row was deleted.
    ''' </summary>
    Private Sub DeleteButton_Click(sender As Object, e As EventArgs) Handles DeleteButton.Click
        Dim ResultadoExclusao As Boolean

        If AccessControl.CheckAccess(StringResources.GetCachedString(1276647262), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            ' The form is disabled around the database calls to block further clicks while they
            ' run.
            Enabled = False
            ' The key is built with Val(Code.Text), so the filter always carries a number. For
            ' example, "12abc" gives 12 and an empty box gives 0.
            If AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276703948), StringResources.GetCachedString(1276823411) & Val(Code.Text), True, True, False, StringResources.GetCachedString(1276647978), "") Then
                ' Removes the linked accounting record keyed by the code, using the constant 13 as
                ' its suffix, the same key shape the save path uses with a different middle part.
                AccountingRules.DeleteRecordByKey(StringResources.GetCachedString(1277095479) & Val(Code.Text) & StringResources.GetCachedString(1277095432) & 13, False)
                ' The same second-table delete appears in the save path, keyed by the code and the
                ' constant 16.
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1276170634) & Val(Code.Text) & StringResources.GetCachedString(1276170652) & 16, False, True, True, StringResources.GetCachedString(1276647978), "")
                ResultadoExclusao = True
            Else
                ResultadoExclusao = False
            End If
            Enabled = True
            ' After a successful delete the flag shows MissingData, because the code no longer has
            ' a stored row. After a failure it shows None if the flag was gray, otherwise
            ' Committed.
            StatusFlag.Signal(If(ResultadoExclusao = True, Visual.InfoFlag.Flags.MissingData, If(StatusFlag.IsGray, Visual.InfoFlag.Flags.None, Visual.InfoFlag.Flags.Committed)))
        End If
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order, and the first failure shows a message, focuses the offending
    ''' box and exits before anything is written. Only after every check passes does the form write
    ''' the row and refresh the linked entries.
    ''' </summary>
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Dim ResultadoGravacao As Boolean
        Dim ValorDigitadoEx As Double

        If AccessControl.CheckAccess(StringResources.GetCachedString(1276647262), StringResources.GetCachedString(1276644140), DialogMode.Save, True, String.Empty, False) Then

            '* Insere os nomes dos objetos que serão verificados
            If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1277095847), StringResources.GetCachedString(1277095862), StringResources.GetCachedString(1276170697)}, New NORRARA.Visual.TextBox() {Code, UnitPrice, Quantity}, True) Then

                ' Code is read with Val, while price and quantity use ValEx. Zero and negative
                ' values are rejected for all three, for example a code of "0" or a quantity of
                ' "-1".
                If Val(Code.Text) <= 0 Then
                    Geral.MsgBox(StringResources.GetCachedString(1276823372), MsgBoxStyle.Exclamation, String.Empty) : Visual.Forms.Foco(Code, True, True) : Exit Sub
                End If

                If ValEx(UnitPrice.Text) <= 0 Then
                    Geral.MsgBox(StringResources.GetCachedString(1277095813), MsgBoxStyle.Exclamation, String.Empty) : Visual.Forms.Foco(UnitPrice, True, True) : Exit Sub
                End If

                If ValEx(Quantity.Text) <= 0 Then
                    Geral.MsgBox(StringResources.GetCachedString(1276170528), MsgBoxStyle.Exclamation, String.Empty) : Visual.Forms.Foco(Quantity, True, True) : Exit Sub
                End If

                ' Single quotes in the reference are doubled before being spliced into the filter,
                ' so A'B becomes A''B. All later reference lookups repeat this escaping.
                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & ReferenceCode.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) = False Then
                    Geral.MsgBox(StringResources.GetCachedString(1277095914), MsgBoxStyle.Exclamation, String.Empty) : Visual.Forms.Foco(ReferenceCode, True, True) : Exit Sub
                End If

                ' The reference row must exist, and this field of it must not read as 1.
                If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276950367), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & ReferenceCode.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)) = 1 Then
                    Geral.MsgBox(StringResources.GetCachedString(1277095883), MsgBoxStyle.Exclamation, String.Empty) : Visual.Forms.Foco(ReferenceCode, True, True) : Exit Sub
                End If

                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(PartnerCode.Text), True, StringResources.GetCachedString(1276682617)) = False Then
                    Geral.MsgBox(StringResources.GetCachedString(1276940464), MsgBoxStyle.Exclamation, String.Empty) : Visual.Forms.Foco(PartnerCode, True, True) : Exit Sub
                End If

                ' No message box is raised here on failure; the form only moves focus to
                ' ProductCode.
                If Not AccountingRules.ValidateRecordStatus(CInt(Val(ProductCode.Text)), True, True, TriState.UseDefault, StringResources.GetCachedString(1276825204)) Then
                    Visual.Forms.Foco(ProductCode, True, True) : Exit Sub
                End If

                ' Another field of the same reference row is read as a number. The values 0 and 2
                ' block the save, while any other value, such as 1, lets it continue.
                ValorDigitadoEx = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & ReferenceCode.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False))
                If ValorDigitadoEx = 0 OrElse ValorDigitadoEx = 2 Then
                    Geral.MsgBox(StringResources.GetCachedString(1277095703), MsgBoxStyle.Exclamation, String.Empty) : Visual.Forms.Foco(ReferenceCode, True, True) : Exit Sub
                End If

                ' When the feature is on, the secondary code must be positive, must exist in its
                ' table, and its flag field must not read as 1.
                If CBool(AccountingRules.IsFeatureEnabled2()) Then
                    If Val(SecondaryCode.Text) <= 0 Then
                        Geral.MsgBox(StringResources.GetCachedString(1276170501), MsgBoxStyle.Exclamation, String.Empty) : Visual.Forms.Foco(SecondaryCode, True, True) : Exit Sub
                    End If

                    If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1277005263) & Val(SecondaryCode.Text), True, StringResources.GetCachedString(1276682617)) = False Then
                        Geral.MsgBox(StringResources.GetCachedString(1277016820), MsgBoxStyle.Exclamation, String.Empty) : Visual.Forms.Foco(SecondaryCode, True, True) : Exit Sub
                    End If

                    If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277016626), StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1277005263) & Val(SecondaryCode.Text), False)) = 1 Then
                        Geral.MsgBox(StringResources.GetCachedString(1277016636), MsgBoxStyle.Exclamation, String.Empty) : Visual.Forms.Foco(SecondaryCode, True, True) : Exit Sub
                    End If
                End If

                ' Disabled for the rest of the save and re-enabled on both exit paths below.
                Enabled = False

                ' When the flag is gray and a row with this code already exists, a fresh code is
                ' taken so the save cannot overwrite that row. LockButton is checked first so the
                ' Code_TextChanged reload is skipped and the typed values stay in the boxes. For
                ' example, if the flag is gray and code 15 is taken, Code becomes the next free
                ' code and the save goes there. With And, both sides are evaluated, so the
                ' existence query always runs.
                If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276703948), StringResources.GetCachedString(1276823411) & Val(Code.Text), True, StringResources.GetCachedString(1276682617)) = True Then
                    LockButton.Checked = True
                    NewButton_Click(NewButton, New EventArgs)
                    LockButton.Checked = False
                End If

                ' Field names and values are parallel arrays, and the element count and order must
                ' match one-for-one. Numeric fields are stored through Val, price through
                ' FormatUnitCell, and quantity through FormatTwoDecimals. The row is keyed by
                ' Code, which may have just been replaced above.
                ResultadoGravacao = AppSession.GetDatabase().TBGravaRegistro(
                    StringResources.GetCachedString(1276703948),
                    New String() {StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276682548), StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276173985), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1277095145)},
                    New String() {CStr(Val(SecondaryCode.Text)), ReferenceCode.Text, CStr(Val(ProductCode.Text)), CStr(Val(PartnerCode.Text)), ReportHelper.FormatUnitCell(CStr(ValEx(UnitPrice.Text)), String.Empty, True), CStr(RecordDate.Value), Notes.Text, CStr(Val(Code.Text)), ReportHelper.FormatTwoDecimals(CStr(ValEx(Quantity.Text)), String.Empty)},
                    StringResources.GetCachedString(1276823411) & Val(Code.Text), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False,
                    "", "")

                '¦ Caso ocorra algum problema sai fora
                If ResultadoGravacao = False Then
                    ' On failure the form is re-enabled and no linked entries are touched.
                    Enabled = True
                    Exit Sub
                Else
                    ' After a successful write, any earlier linked accounting record for this code
                    ' is removed before ValidateAndSaveRecord below creates the current one.
                    AccountingRules.DeleteRecordByKey(StringResources.GetCachedString(1277095479) & Val(Code.Text) & StringResources.GetCachedString(1277095157) & 13, True)
                End If

                ' Registers the record as a Budget entry with the formatted unit price, reference,
                ' code, partner, date and secondary code. A failure only shows a message, and the
                ' remaining steps still run.
                If Not AccountingRules.ValidateAndSaveRecord(StringResources.GetCachedString(1276174006), CDbl(ReportHelper.FormatUnitCell(CStr(ValEx(UnitPrice.Text)), String.Empty, True)), ReferenceCode.Text, String.Empty, String.Empty, False, RecordKind.Budget, String.Empty, Val(Code.Text), CInt(Val(PartnerCode.Text)), RecordDate.Value, True, True, False, CInt(Val(SecondaryCode.Text)), 0) Then
                    Geral.MsgBox(StringResources.GetCachedString(1276173969), MsgBoxStyle.Exclamation, String.Empty)
                End If

                ' Clears the second-table rows for this code before RegisterEntry adds the new
                ' entry, so a re-save replaces rather than duplicates them.
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1276170634) & Val(Code.Text) & StringResources.GetCachedString(1276170652) & 16, False, True, True, StringResources.GetCachedString(1276647978), "")

                ' The amount comes from Total.Text, which CalculaValorParcial keeps equal to
                ' quantity times unit price.
                BillingCalculator.RegisterEntry(StringResources.GetCachedString(1276173884), ValEx(Total.Text), String.Empty, True, EntryKind.BudgetImport, String.Empty, CStr(Val(Code.Text)), CInt(Val(PartnerCode.Text)), CInt(Val(ProductCode.Text)), -1, RecordDate.Value, True, 0, 0, 0, String.Empty, 0, String.Empty, -1, True, -1, String.Empty, ChoiceMode.None)

                Enabled = True

                ' Execution reaches this line only when the write succeeded, because a failed
                ' write exits above. The flag therefore ends as Committed.
                StatusFlag.Signal(If(ResultadoGravacao = True, Visual.InfoFlag.Flags.Committed, If(StatusFlag.IsGray, Visual.InfoFlag.Flags.None, Visual.InfoFlag.Flags.MissingData)))

            End If
        End If
    End Sub

    Private Sub FirstButton_Click(sender As Object, e As EventArgs) Handles FirstButton.Click
        Movimentar(TiposMov.Primeiro)
    End Sub

    Private Sub PreviousButton_Click(sender As Object, e As EventArgs) Handles PreviousButton.Click
        Movimentar(TiposMov.Anterior)
    End Sub

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click
        Movimentar(TiposMov.Proximo)
    End Sub

    Private Sub LastButton_Click(sender As Object, e As EventArgs) Handles LastButton.Click
        Movimentar(TiposMov.Ultimo)
    End Sub

    ''' <summary>
    ''' The current code is the starting position. The code found is written back into Code, and
    ''' that write fires Code_TextChanged, which loads the record.
    ''' </summary>
    Private Sub Movimentar(Movimento As NORRARA.Dados.TiposMov)
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276703948), StringResources.GetCachedString(1276823411) & Val(Code.Text), New String() {StringResources.GetCachedString(1276647699)}, New NORRARA.Visual.TextBox() {Code}, Movimento, String.Empty, False, String.Empty)
    End Sub

    ''' <summary>
    ''' The new code is assigned first, which fires Code_TextChanged. That handler resets the fields
    ''' unless LockButton is checked, and SaveButton_Click relies on the locked case.
    ''' </summary>
    Private Sub NewButton_Click(sender As Object, e As EventArgs) Handles NewButton.Click
        Code.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276703948), StringResources.GetCachedString(1276647699), String.Empty, False, True, False, String.Empty)
        Visual.Forms.Foco(Code, True, True)
        ' Runs after Code_TextChanged has already signalled, so a fresh code ends with the flag at
        ' None rather than MissingData.
        StatusFlag.Signal(Visual.InfoFlag.Flags.None)
    End Sub

    Private Sub SecondaryCode_TextChanged(sender As Object, e As EventArgs) Handles SecondaryCode.TextChanged
        ' Refreshes the secondary name on every change, including the programmatic ones made
        ' during loads and defaults.
        SecondaryName.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276644309) & Val(SecondaryCode.Text), False)
    End Sub

    ''' <summary>
    ''' Skipped entirely while LockButton is checked. StatusFlag is disabled while the fields are
    ''' assigned, because each assignment fires that box's own handler.
    ''' </summary>
    Private Sub Code_TextChanged(sender As Object, e As EventArgs) Handles Code.TextChanged
        If LockButton.Checked = False Then
            StatusFlag.Disabled = True
            Dim Rs As Dados.Recordset = Nothing
            ' A positive row count means a stored record exists for the code, and its columns are
            ' copied into the boxes.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276173843) & Val(Code.Text), Rs, "", True, String.Empty, False) > 0 Then
                ' ReferenceCode must be set before Quantity. Its handler overwrites Quantity from
                ' the reference table, and the stored quantity assigned two lines later then
                ' replaces that value.
                ReferenceCode.Text = CStr(Rs.Value(StringResources.GetCachedString(1276684478)))
                ProductCode.Text = CStr(Rs.Value(StringResources.GetCachedString(1276682548)))
                PartnerCode.Text = CStr(Rs.Value(StringResources.GetCachedString(1276685264)))
                UnitPrice.Text = ReportHelper.FormatUnitCell(CStr(Rs.Value(StringResources.GetCachedString(1276847112))), String.Empty, True)
                Quantity.Text = ReportHelper.FormatUnitCell(CStr(Rs.Value(StringResources.GetCachedString(1277095145))), String.Empty, True)
                RecordDate.Value = Rs.ValueDate(StringResources.GetCachedString(1276173985))
                SecondaryCode.Text = CStr(Rs.Value(StringResources.GetCachedString(1276694838)))
                Notes.Text = CStr(Rs.Value(StringResources.GetCachedString(1276644303)))
                StatusFlag.Signal(Visual.InfoFlag.Flags.Committed)
            Else
                ReferenceCode.Text = ""
                ' For a code with no row, the product defaults to the last value recorded by the
                ' session logger, and the secondary code defaults from AccountingRules.
                ProductCode.Text = AppSession.Session.Logger.GetLastValue(StringResources.GetCachedString(1276682548))
                PartnerCode.Text = ""
                UnitPrice.Text = ""
                Quantity.Text = ""
                SecondaryCode.Text = CStr(AccountingRules.GetDefaultCode())
                ' Reference is cleared before Quantity here too, so the quantity ends empty
                ' whatever the reference handler wrote.
                RecordDate.Value = Today
                Notes.Text = ""
                StatusFlag.Signal(Visual.InfoFlag.Flags.MissingData)
            End If

            ' Recomputed once here, after all fields are set, so the total matches the loaded or
            ' defaulted price and quantity.
            CalculaValorParcial()
            '¦ Libera a tela
            Rs = Nothing
            StatusFlag.Disabled = False
        End If
    End Sub

    ''' <summary>
    ''' Any change to the reference, typed or loaded, reloads its name, unit symbol and default
    ''' quantity. A quantity typed earlier is replaced by the reference's value.
    ''' </summary>
    Private Sub ReferenceCode_TextChanged(sender As Object, e As EventArgs) Handles ReferenceCode.TextChanged
        ReferenceName.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & ReferenceCode.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)
        UnitSymbol.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & ReferenceCode.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)
        Quantity.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843849), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & ReferenceCode.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)
    End Sub

    Private Sub PartnerCode_TextChanged(sender As Object, e As EventArgs) Handles PartnerCode.TextChanged
        ' Looks the partner up with the numeric value of the box, so text that is not numeric
        ' reads as partner 0.
        PartnerName.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(PartnerCode.Text), False)
    End Sub

    Private Sub ProductCode_TextChanged(sender As Object, e As EventArgs) Handles ProductCode.TextChanged
        ProductDescription.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(ProductCode.Text), False)
    End Sub

#Region "Link para pesquisas avulsas"

    ''' <summary>
    ''' Opens or activates the related form. Only when that call returns True does the current code
    ''' get pushed into that form's box.
    ''' </summary>
    Public Sub SecondaryLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles SecondaryLink.LinkClicked

        Dim Temp As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm7, False, False, True, True, StringResources.GetCachedString(1276646155), DialogMode.None, DialogResult.None)
        If Temp Then My.Forms.RecordEditForm7.Code.Text = SecondaryCode.Text

    End Sub

    Public Sub ReferenceLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles ReferenceLink.LinkClicked

        ' Here the current reference code is written into ProductForm.PhoneBox.
        Dim Temp As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.None, DialogResult.None)
        If Temp Then My.Forms.ProductForm.PhoneBox.Text = ReferenceCode.Text

    End Sub

    Public Sub PartnerLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles PartnerLink.LinkClicked

        ' The partner and product links follow the same pattern, passing PartnerCode and
        ' ProductCode to the Code box of their target form.
        Dim Temp As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.None, DialogResult.None)
        If Temp Then My.Forms.RecordEditorForm5.Code.Text = PartnerCode.Text

    End Sub

    Public Sub ProductLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles ProductLink.LinkClicked

        Dim Temp As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.None, DialogResult.None)
        If Temp Then My.Forms.CustomerForm2.Code.Text = ProductCode.Text

    End Sub

#End Region

#Region " Verificação de campos de preço "

    ''' <summary>
    ''' Quantity and price changes both recompute the total, including changes made by loads and by
    ''' the reference handler.
    ''' </summary>
    Private Sub Quantity_TextChanged(sender As Object, e As EventArgs) Handles Quantity.TextChanged
        CalculaValorParcial()
    End Sub

    Private Sub UnitPrice_TextChanged(sender As Object, e As EventArgs) Handles UnitPrice.TextChanged
        CalculaValorParcial()
    End Sub

    ''' <summary>
    ''' Total is quantity times unit price, each read with ValEx, then formatted by
    ''' FormatTwoDecimals. For example, a quantity of 3 and a price of 2.5 give 7.5 before
    ''' formatting.
    ''' </summary>
    Private Sub CalculaValorParcial()
        Total.Text = ReportHelper.FormatTwoDecimals(CStr(ValEx(Quantity.Text) * ValEx(UnitPrice.Text)), String.Empty)
    End Sub

#End Region

End Class
