' The partial RecordEditForm3 links the form's check boxes to the date pickers and sub-options
' they show or hide. It starts or stops the timers on the product-code and record-number boxes
' according to the confirmed state. It also builds a popup menu for the action button from
' database lookups keyed by record number and product code, from access checks, and from changes
' to _lastOpenedDate and _amount. The chosen entry's returned text is trimmed, lower-cased and
' dispatched to a field rewrite, GenerateReport, cxf or PrintSummary. Unchecked pickers are hidden
' and reset to 1/1/1753, the value the menu's date-change test treats as no date.
Partial Public NotInheritable Class RecordEditForm3
    Inherits System.Windows.Forms.Form

#Region " Variáveis "

    '    /// <summary>
    '    /// <para>Informa se a compra/venda foi efetuada.</para>
    '    /// </summary>

    '    /// <summary>
    '    /// <para>Armazena a data de vencimento desta aplicação.</para>
    '    /// </summary>

    '    /// <summary>
    '    /// <para>Armazena um valor em reais de repasse.</para>
    '    /// </summary>

#End Region

#Region " Propriedades "

    ' IsConfirmed: the Public field of RecordEditForm3.vb (a second copy as a function over _isBusy stood here).

#End Region

#Region " Métodos "

    ''' <summary>
    ''' Stores the flag in _isBusy, then switches both boxes' timers together: a true flag stops
    ''' them, a false flag restarts them with the argument 500, so both boxes always leave this call
    ''' in the same timer state.
    ''' </summary>
    Public Sub SetConfirmed(ByVal confirmed As Boolean)

        ' Armazena o status desta compra/venda.
        _isBusy = confirmed

        If _isBusy = True Then

            GetProductCodeBox().DesativaTimer()
            GetRecordNumberBox().DesativaTimer()

        Else
            GetProductCodeBox().AtivaTimer(500)
            GetRecordNumberBox().AtivaTimer(500)

        End If

    End Sub

    ''' <summary>
    ''' Runs three database gates in a fixed order; the first that fails shows its own exclamation
    ''' message and returns, so the preview is opened only when all three pass.
    ''' </summary>
    Private Sub PrintSummary()

        ' The filter joins the record number from ValExStr with the product code, whose single
        ' quotes are doubled so an apostrophe stays literal inside the quoted condition; for
        ' example O'B is sent as O''B.
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276708845),
            StringResources.GetCachedString(1276823411) & NORRARA.Numeros.ValExStr(GetRecordNumberBox().Text, True) &
            StringResources.GetCachedString(1276871736) & GetProductCodeBox().Text.Replace("'", "''") &
            StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then

            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276521383), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub

        End If

        ' The read value goes through Val, so anything but exactly 1 stops here; empty or
        ' non-numeric text becomes 0 and also stops.
        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276169302), StringResources.GetCachedString(1276730715),
            StringResources.GetCachedString(1276648071) & GetProductCodeBox().Text.Replace("'", "''") &
            StringResources.GetCachedString(1276645316), False)) <> 1 Then

            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276521362), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub

        End If

        ' InStr with CompareMethod.Text ignores case; a result of zero or less means the cached
        ' fragment is not in the field read for this record, including when that field is empty.
        If InStr(1, AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276708845),
            StringResources.GetCachedString(1276823411) & NORRARA.Numeros.ValExStr(GetRecordNumberBox().Text, True) &
            StringResources.GetCachedString(1276871736) & GetProductCodeBox().Text.Replace("'", "''") &
            StringResources.GetCachedString(1276645316), False), StringResources.GetCachedString(1276522436), CompareMethod.Text) <= 0 Then

            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276521267), MsgBoxStyle.Exclamation, String.Empty)
            Exit Sub

        End If

        ' The preview is prepared in Visualizar mode before the page is added, and
        ' FinishPrintOutput below closes it in the same mode, so these three steps must stay in
        ' this order.
        ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.Visualizar)

        Dim builder As New ReportBuilder2
        Dim preview As PrintPreviewForm = AppHost.AppSession.PrintPreviewForm()
        ' BuildSummary receives the product code as raw text but the record number as a number
        ' parsed by ValEx.
        Dim pageText As String = builder.BuildSummary(GetProductCodeBox().Text, NORRARA.Numeros.ValEx(GetRecordNumberBox().Text))
        Dim pageTitle As String = String.Empty
        Dim newPage As Boolean = True

        ' Adds the summary as a single page with an empty title, starting on a new page.
        preview.AddPage(pageText, pageTitle, newPage, False)

        builder = Nothing

        ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Visualizar, True, False, False, String.Empty, False)

    End Sub

#End Region

#Region " Eventos "

    ''' <summary>
    ''' Checking shows the header date picker preset to today; unchecking hides it and resets it to
    ''' 1/1/1753.
    ''' </summary>
    Private Sub OnPrintHeaderCheckChanged(ByVal sender As Object, ByVal e As EventArgs)

        If GetPrintHeaderCheck().Checked = True Then

            GetHeaderDatePicker().Visible = True
            GetHeaderDatePicker().Value = Today

        Else

            GetHeaderDatePicker().Visible = False
            GetHeaderDatePicker().Value = #1/1/1753#

        End If

    End Sub

    ''' <summary>
    ''' Unchecking also clears and hides the all-items check, so a hidden option cannot stay
    ''' selected; checking only shows it again and leaves it unchecked.
    ''' </summary>
    Private Sub OnOptionsCheckChanged(ByVal sender As Object, ByVal e As EventArgs)

        If GetOptionsCheck().Checked = False Then

            GetAllItemsCheck().Checked = False
            CType(GetAllItemsCheck(), Control).Visible = False

        Else

            CType(GetAllItemsCheck(), Control).Visible = True

        End If

    End Sub

    ''' <summary>
    ''' Checking shows the start date and time boxes, filled with today and the current time of day
    ''' as text; unchecking hides them, resets the date to 1/1/1753 and the time to a fixed cached
    ''' value.
    ''' </summary>
    Private Sub OnConfirmCheckChanged(ByVal sender As Object, ByVal e As EventArgs)

        If GetConfirmCheck().Checked = True Then

            GetStartDatePicker2().Visible = True
            CType(GetStartTimeBox(), Control).Visible = True
            GetStartDatePicker2().Value = Today
            GetStartTimeBox().SetTime(CStr(TimeOfDay))

        Else

            GetStartDatePicker2().Visible = False
            CType(GetStartTimeBox(), Control).Visible = False
            GetStartDatePicker2().Value = #1/1/1753#
            GetStartTimeBox().SetTime(StringResources.GetCachedString(1276940329))

        End If

    End Sub

    ''' <summary>
    ''' Unchecking hides the export picker and also hides and unchecks the print-header check that
    ''' only appears with export.
    ''' </summary>
    Private Sub OnExportCheckChanged(ByVal sender As Object, ByVal e As EventArgs)

        If GetExportCheck().Checked = True Then

            GetExportDatePicker().Visible = True
            GetExportDatePicker().Value = Today
            CType(GetPrintHeaderCheck(), Control).Visible = True

        Else

            GetExportDatePicker().Visible = False
            GetExportDatePicker().Value = #1/1/1753#
            CType(GetPrintHeaderCheck(), Control).Visible = False
            GetPrintHeaderCheck().Checked = False

        End If

    End Sub

    ''' <summary>
    ''' The issue check is shown only while the due check is on; unchecking clears it and then calls
    ''' OnIssueCheckChanged directly.
    ''' </summary>
    Private Sub OnDueCheckChanged(ByVal sender As Object, ByVal e As EventArgs)

        If GetDueCheck().Checked = True Then

            GetDueDatePicker().Visible = True
            GetDueDatePicker().Value = Today
            CType(GetIssueCheck(), Control).Visible = True

        Else

            GetDueDatePicker().Visible = False
            GetDueDatePicker().Value = #1/1/1753#
            CType(GetIssueCheck(), Control).Visible = False
            GetIssueCheck().Checked = False

            ' Called directly because setting Checked to False raises no CheckedChanged when it
            ' was already False; this ensures the issue date picker is hidden and reset either
            ' way.
            OnIssueCheckChanged(GetIssueCheck(), New EventArgs)

        End If

    End Sub

    ''' <summary>
    ''' Same cascade as the due check: unchecking clears the totals check and calls its handler
    ''' directly, so the period due picker is always hidden and reset as well.
    ''' </summary>
    Private Sub OnPrintDetailsCheckChanged(ByVal sender As Object, ByVal e As EventArgs)

        If GetPrintDetailsCheck().Checked = True Then

            GetPeriodEndPicker().Visible = True
            GetPeriodEndPicker().Value = Today
            CType(GetPrintTotalsCheck(), Control).Visible = True

        Else

            GetPeriodEndPicker().Visible = False
            GetPeriodEndPicker().Value = #1/1/1753#
            CType(GetPrintTotalsCheck(), Control).Visible = False
            GetPrintTotalsCheck().Checked = False

            OnPrintTotalsCheckChanged(GetPrintTotalsCheck(), New EventArgs)

        End If

    End Sub

    Private Sub OnIssueCheckChanged(ByVal sender As Object, ByVal e As EventArgs)

        If GetIssueCheck().Checked = True Then

            GetIssueDatePicker().Visible = True
            GetIssueDatePicker().Value = Today

        Else

            GetIssueDatePicker().Visible = False
            GetIssueDatePicker().Value = #1/1/1753#

        End If

    End Sub

    Private Sub OnPrintTotalsCheckChanged(ByVal sender As Object, ByVal e As EventArgs)

        If GetPrintTotalsCheck().Checked = True Then

            GetPeriodDuePicker().Visible = True
            GetPeriodDuePicker().Value = Today

        Else

            GetPeriodDuePicker().Visible = False
            GetPeriodDuePicker().Value = #1/1/1753#

        End If

    End Sub

    ''' <summary>
    ''' Entries are added only when the supplier box holds a positive number, both Edit and View
    ''' access pass, and the record lookup succeeds. Otherwise the popup is still shown, with just
    ''' its title.
    ''' </summary>
    Private Sub OnActionButtonClick(ByVal sender As Object, ByVal e As EventArgs)

        Dim menu As New NORRARA.Visual.PopUpMenu
        menu.Title = StringResources.GetCachedString(1276518704)

        ' Declara as variáveis.
        Dim selectedOption As String
        Dim storedCode As String
        Dim amountChanged As Boolean
        Dim dateText As String
        Dim amountText As String
        ' Computed once up front with the same record-number and product-code filter form as
        ' PrintSummary; it gates the entire entry-building block below.
        Dim recordExists As Boolean = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276871718),
            StringResources.GetCachedString(1276823411) & NORRARA.Numeros.ValExStr(GetRecordNumberBox().Text, True) &
            StringResources.GetCachedString(1276871736) & GetProductCodeBox().Text.Replace("'", "''") &
            StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617))

        If Val(GetSupplierNameBox().Text) > 0 AndAlso
           AccessControl.CheckAccess(StringResources.GetCachedString(1276643613), StringResources.GetCachedString(1276644140), DialogMode.Edit, False, String.Empty, False) AndAlso
           AccessControl.CheckAccess(StringResources.GetCachedString(1276643613), StringResources.GetCachedString(1276644140), DialogMode.View, False, String.Empty, False) Then

            If recordExists Then

                ' Upper-cased and trimmed so it can be compared with the product code box
                ' regardless of case or spaces.
                storedCode = UCase(Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844),
                    StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276518666), False)))

                ' Plain And evaluates both comparisons. This branch covers a non-empty stored code
                ' that differs from the box; the ElseIf covers an equal code.
                If storedCode <> String.Empty And storedCode <> UCase(Trim(GetProductCodeBox().Text)) Then

                    ' In VB, Not binds looser than =, and And binds tighter than Or, so this
                    ' reads: first read = 0 Or (stored value = 1 And Not (third read = 1)).
                    If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276872131), StringResources.GetCachedString(1276708845),
                       StringResources.GetCachedString(1276870961) & GetProductCodeBox().Text.Replace("'", "''") &
                       StringResources.GetCachedString(1276870915) & NORRARA.Numeros.ValExStr(GetRecordNumberBox().Text, True), False)) = 0 Or
                       Val(AppSession.Session.FieldValues.GetStoredValue(StringResources.GetCachedString(1276652795), StringResources.GetCachedString(1276518763))) = 1 And
                       Not Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276872145), StringResources.GetCachedString(1276702072),
                       StringResources.GetCachedString(1276872088) & CStr(Val(GetOperationNumberBox().Text)) &
                       StringResources.GetCachedString(1276872175) & GetBranchNameBox().Text.Replace("'", "''") &
                       StringResources.GetCachedString(1276645316), False)) = 1 Then

                        ' The same field name is read from two different sources and must be zero
                        ' in both before the four entries are added.
                        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276824784), StringResources.GetCachedString(1276735917),
                           StringResources.GetCachedString(1276870961) & GetProductCodeBox().Text.Replace("'", "''") &
                           StringResources.GetCachedString(1276870915) & NORRARA.Numeros.ValExStr(GetRecordNumberBox().Text, True), False)) = 0 Then

                            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276824784), StringResources.GetCachedString(1276737858),
                               StringResources.GetCachedString(1276870961) & GetProductCodeBox().Text.Replace("'", "''") &
                               StringResources.GetCachedString(1276870915) & NORRARA.Numeros.ValExStr(GetRecordNumberBox().Text, True), False)) = 0 Then

                                ' Each entry's second argument is the key that the Select Case
                                ' below compares with the menu's returned text.
                                menu.AddMenu(StringResources.GetCachedString(1276518744), StringResources.GetCachedString(1276522135), False, False, True, True, Nothing)
                                menu.AddMenu(StringResources.GetCachedString(1276522224), StringResources.GetCachedString(1276521994), False, False, True, True, Nothing)
                                menu.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276522099), False, False, True, True, Nothing)
                                menu.AddMenu(StringResources.GetCachedString(1276522048), StringResources.GetCachedString(1276522386), False, False, True, True, Nothing)

                            End If

                        End If

                    End If

                ElseIf storedCode = UCase(Trim(GetProductCodeBox().Text)) AndAlso
                    InStr(1, AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276871718),
                    StringResources.GetCachedString(1276823411) & NORRARA.Numeros.ValExStr(GetRecordNumberBox().Text, True) &
                    StringResources.GetCachedString(1276871736) & GetProductCodeBox().Text.Replace("'", "''") &
                    StringResources.GetCachedString(1276645316), False), StringResources.GetCachedString(1276522436), CompareMethod.Text) > 0 Then

                    ' Reached when the stored code equals the box (ignoring case) and the cached
                    ' fragment appears in the record's field; an empty stored code with an empty
                    ' box also lands here.
                    menu.AddMenu(StringResources.GetCachedString(1276522462), StringResources.GetCachedString(1276522259), False, False, True, True, Nothing)

                End If

                ' Independent of the branch above: when the feature-flag call returns True, more
                ' entries can be added even if the code branch added none.
                If AppSession.Session.FeatureFlags.myc(True, True) = True Then

                    If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276824784), StringResources.GetCachedString(1276735917),
                       StringResources.GetCachedString(1276870961) & GetProductCodeBox().Text.Replace("'", "''") &
                       StringResources.GetCachedString(1276870915) & NORRARA.Numeros.ValExStr(GetRecordNumberBox().Text, True), False)) = 0 Then

                        menu.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276522359), False, False, True, True, Nothing)

                        ' These two entries are mutually exclusive. A positive operation number
                        ' with a non-empty branch name gives the first; otherwise the second is
                        ' added only if the second zero-check passes.
                        If Val(GetOperationNumberBox().Text) > 0 AndAlso Trim(GetBranchNameBox().Text) <> String.Empty Then

                            menu.AddMenu(StringResources.GetCachedString(1276522308), StringResources.GetCachedString(1276521656), False, False, True, True, Nothing)

                        ElseIf Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276824784), StringResources.GetCachedString(1276737858),
                               StringResources.GetCachedString(1276870961) & GetProductCodeBox().Text.Replace("'", "''") &
                               StringResources.GetCachedString(1276870915) & NORRARA.Numeros.ValExStr(GetRecordNumberBox().Text, True), False)) = 0 Then

                            menu.AddMenu(StringResources.GetCachedString(1276521621), StringResources.GetCachedString(1276521681), False, False, True, True, Nothing)

                        End If

                    End If

                End If

                ' Se a data foi alterada ou se o repasse foi alterado.
                Dim dateChanged As Boolean = _lastOpenedDate <> GetEndDatePicker().Value AndAlso _lastOpenedDate > #1/1/1753#
                ' Amounts count as changed only after rounding both to 2 decimals, so _amount
                ' 10.004 against box text 10.00 is unchanged. _amount must also be positive, just
                ' as the date test above ignores a stored date at or before 1/1/1753.
                amountChanged = Math.Round(_amount, 2) <> Math.Round(NORRARA.Numeros.ValEx(GetSubgroupNameBox().Text), 2) AndAlso _amount > 0

                If dateChanged Or amountChanged Then

                    ' Added once, before the date and amount entries, when either has changed; its
                    ' key is empty.
                    menu.AddMenu(StringResources.GetCachedString(1276641573), String.Empty, False, False, True, True, Nothing)

                End If

                If dateChanged Then

                    ' The label shows the stored date formatted by CDataBrasil, so the user sees
                    ' the previously stored value being offered.
                    menu.AddMenu(StringResources.GetCachedString(1276521513) & NORRARA.Formatacao.CDataBrasil(_lastOpenedDate, False, StringResources.GetCachedString(1276649005)),
                        StringResources.GetCachedString(1276521484), False, False, True, True, Nothing)

                End If

                If amountChanged Then

                    menu.AddMenu(StringResources.GetCachedString(1276521574) & ReportHelper.FormatTwoDecimals(CStr(_amount), String.Empty),
                        StringResources.GetCachedString(1276521592), False, False, True, True, Nothing)

                End If

            End If

        End If

        Dim anchorControl As Control = GetActionButton()
        ' ShowPopupMenu returns the chosen entry's text, which is then trimmed and lower-cased
        ' before matching.
        Dim selectedText As String = menu.ShowPopupMenu(anchorControl)
        SetActionButton(CType(anchorControl, Button))

        selectedOption = LCase(Trim(selectedText))

        Select Case selectedOption

            Case StringResources.GetCachedString(1276521484)

                ' The current stored date is the default text; the new date is kept only if
                ' Digitar returns True and the text parses as a date, otherwise nothing changes.
                dateText = CStr(_lastOpenedDate)

                If NORRARA.Visual.Forms.Digitar(StringResources.GetCachedString(1276521548), StringResources.GetCachedString(1276521914), dateText, 10,
                   NORRARA.Visual.TiposDados.Data, False, String.Empty) AndAlso IsDate(dateText) Then

                    _lastOpenedDate = CDate(dateText)

                    ' Writes the single date field back to the row found by the product-code and
                    ' record-number filter, using parallel one-element name and value arrays.
                    AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276708845),
                        New String() {StringResources.GetCachedString(1276896312)},
                        New DateTime() {_lastOpenedDate},
                        StringResources.GetCachedString(1276870961) & GetProductCodeBox().Text.Replace("'", "''") &
                        StringResources.GetCachedString(1276870915) & NORRARA.Numeros.ValExStr(GetRecordNumberBox().Text, True),
                        False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177),
                        True, False, False, String.Empty, String.Empty)

                End If

            Case StringResources.GetCachedString(1276521592)

                ' Same pattern for the amount: input must parse above zero, so zero or negative
                ' entries are discarded without writing.
                amountText = CStr(_amount)

                If NORRARA.Visual.Forms.Digitar(StringResources.GetCachedString(1276521135), StringResources.GetCachedString(1276521096), amountText, 10,
                   NORRARA.Visual.TiposDados.Moeda, False, String.Empty) AndAlso NORRARA.Numeros.ValEx(amountText) > 0 Then

                    _amount = CDec(NORRARA.Numeros.ValEx(amountText))

                    AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276708845),
                        New String() {StringResources.GetCachedString(1276896272)},
                        New Decimal() {_amount},
                        StringResources.GetCachedString(1276870961) & GetProductCodeBox().Text.Replace("'", "''") &
                        StringResources.GetCachedString(1276870915) & NORRARA.Numeros.ValExStr(GetRecordNumberBox().Text, True),
                        False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177),
                        True, False, False, String.Empty, String.Empty)

                End If

            ' The four report entries differ only in the three Boolean flags passed to
            ' GenerateReport: all False, True/False/False, True/True/True and True/True/False.
            Case StringResources.GetCachedString(1276522135)

                GenerateReport(False, False, False)

            Case StringResources.GetCachedString(1276521994)

                GenerateReport(True, False, False)

            Case StringResources.GetCachedString(1276521656)

                cxf()

            Case StringResources.GetCachedString(1276521681)

                GenerateReport(True, True, True)

            Case StringResources.GetCachedString(1276522386)

                GenerateReport(True, True, False)

            Case StringResources.GetCachedString(1276522259)

                PrintSummary()

        End Select

        ' Releases the menu reference after dispatch; each click builds a fresh menu.
        menu = Nothing

    End Sub

#End Region

End Class
