' Partial code of the product form that checks the contact phone and contact person entries
' against the database, prints a header label, keeps a percentage box in step with a base total,
' fills description boxes from lookups and opens other forms or external commands. All methods
' share state only through the form's text boxes, the _isLoaded flag and the session objects.
' SubmitReport requires its checks to run in order, printer selection and then record existence,
' before any printing. Lookup handlers write a code into a box, and the matching description
' loaders read that same box back.
Imports NORRARA

Partial Public NotInheritable Class ProductForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs up to two queries, one keyed on ContactPhoneBox and one on ContactPersonBox, each also
    ''' carrying the current PhoneBox value; single quotes are doubled so typed text stays inside
    ''' its SQL literal. Each returned row appends a fragment built from two columns to its list.
    ''' Returns empty when both boxes are blank or nothing matches. Otherwise it returns the
    ''' combined text and also shows it as a warning when showMessage is True; the flag is only
    ''' read, never changed.
    ''' </summary>
    Private Function CollectErrorMessages(ByRef showMessage As Boolean) As String
        Dim records As New Dados.Recordset
        Dim result As String
        Dim secondaryList As String = String.Empty
        Dim primaryList As String = String.Empty

        records = Nothing

        result = String.Empty

        secondaryList = String.Empty
        primaryList = String.Empty

        ' Both boxes blank means no database call at all.
        If Trim(Me.ContactPhoneBox.Text) = String.Empty And Trim(Me.ContactPersonBox.Text) = String.Empty Then
            Return String.Empty
        End If

        If Trim(Me.ContactPhoneBox.Text) <> String.Empty Then
            ' Rows are walked only when TBExecutaSql reports a count above zero; the same records
            ' variable is reused by the second query.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275612504) & Replace(Me.ContactPhoneBox.Text, "'", "''") & StringResources.GetCachedString(1275611804) & Replace(Me.PhoneBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), records, String.Empty, True, String.Empty, False) > 0 Then
                Do While records.EOF = False
                    primaryList = primaryList & StringResources.GetCachedString(1276171051) & records.Value(StringResources.GetCachedString(1276644844)) & StringResources.GetCachedString(1276645201) & records.Value(StringResources.GetCachedString(1276645010)) & StringResources.GetCachedString(1276644135)
                    records.MoveNext()
                Loop
            End If
        End If

        If Trim(Me.ContactPersonBox.Text) <> String.Empty Then
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275611849) & Replace(Me.ContactPersonBox.Text, "'", "''") & StringResources.GetCachedString(1275611665) & Replace(Me.PhoneBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), records, String.Empty, True, String.Empty, False) > 0 Then
                Do While records.EOF = False
                    ' Same fragment layout as the primary list, but the second value comes from a
                    ' different column.
                    secondaryList = secondaryList & StringResources.GetCachedString(1276171051) & records.Value(StringResources.GetCachedString(1276644844)) & StringResources.GetCachedString(1276645201) & records.Value(StringResources.GetCachedString(1276842962)) & StringResources.GetCachedString(1276644135)
                    records.MoveNext()
                Loop
            End If
        End If

        If primaryList <> String.Empty Then
            ' Each non-empty list gets its own heading and the shared terminator; if only the
            ' secondary list has rows, result is still empty here, so the text starts with the
            ' secondary heading.
            result = StringResources.GetCachedString(1275611712) & primaryList & StringResources.GetCachedString(1276644135)
        End If

        If secondaryList <> String.Empty Then
            result = result & StringResources.GetCachedString(1275612095) & secondaryList & StringResources.GetCachedString(1276644135)
        End If


        If result <> String.Empty Then
            If showMessage = True Then
                Geral.MsgBox(result, MsgBoxStyle.Exclamation, String.Empty)
            End If
            Return result
        End If

        Return String.Empty
    End Function

    ''' <summary>
    ''' Two guards run in order: a text printer must be selected, then a record matching PhoneBox
    ''' must exist. Either failure shows a warning and prints nothing; only after both pass is a
    ''' Printer2 configured and one header label printed.
    ''' </summary>
    Private Sub SubmitReport()
        If ReportHelper.SelectTextPrinter() = False Then
            Geral.MsgBox(StringResources.GetCachedString(1277008085), MsgBoxStyle.Exclamation, String.Empty)
            Return
        End If

        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(Me.PhoneBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) = False Then
            Geral.MsgBox(StringResources.GetCachedString(1275612156), MsgBoxStyle.Exclamation, String.Empty)
            Return
        End If

        Dim printer As New Printer2

        ' Each setter receives the ReportHelper value passed to it as is; all settings are applied
        ' before the interface is bound to the default printer's port.
        printer.SetAutoFeed(ReportHelper.IsCompactPrint())
        printer.SetPrintSpeed(ReportHelper.GetPageLines())

        printer.SetDarknessLevel(ReportHelper.GetLeftMargin())
        ' The numeric value is converted directly to a Printer2.PrinterModel member.
        printer.SetModel(CType(ReportHelper.GetRightMargin(), Printer2.PrinterModel))

        printer.SetInterfaceFromName(AppSession.DefaultPrinter.Port, ReportHelper.GetPrinterModel())
        ' The first argument joins one session field with a separator and a second session field
        ' formatted by Formata_CNPJ, but only when that second field is not blank. The phone
        ' argument is ContactPhoneBox, falling back to PhoneBox when it is blank.
        printer.PrintHeaderLabel(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276645214)) & If(Trim(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439))) = String.Empty, String.Empty, StringResources.GetCachedString(1276154975) & Formatacao.Formata_CNPJ(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276679439)))), If(Trim(Me.ContactPhoneBox.Text) = String.Empty, Me.PhoneBox.Text, Me.ContactPhoneBox.Text), Me.ZipBox.Text, Me.ContactPersonBox.Text)
    End Sub

    Private Sub RecalculatePercentage(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '================================================================================
        'Objetivo.............: Calcula percentual.
        'Parametros Entrada...: Nenhum
        'Parametros Saida.....: Nenhum
        '================================================================================

        If _isLoaded = False Then
            ' Handlers that fire while the form is still filling return here without computing
            ' anything.
            Return
        End If

        Dim baseValue As Double

        ' The base is BaseTotalBox normalised to two decimals when that value is positive. For
        ' example, a blank box or "0" gives 0, which is not above zero, so the session value below
        ' is used instead.
        If Numeros.ValEx(ReportHelper.FormatTwoDecimalsMasked(CStr(Numeros.ValEx(Me.BaseTotalBox.Text)), String.Empty)) > 0 Then
            baseValue = Numeros.ValEx(ReportHelper.FormatTwoDecimalsMasked(CStr(Numeros.ValEx(Me.BaseTotalBox.Text)), String.Empty))
        Else
            ' The second argument is passed to GetValue alongside the key, as a default for the
            ' session lookup.
            baseValue = Numeros.ValEx(AppSession.Session.FieldValues.GetValue(StringResources.GetCachedString(1276673707), StringResources.GetCachedString(1276989561)))
        End If

        ' TextBox55 is normalised through FormatQuantityCell, passed to CalculaPercentual against
        ' the base, and the result is formatted back into TextBox54.
        Me.TextBox54.Text = ReportHelper.FormatQuantityCell(CStr(Numeros.CalculaPercentual(Numeros.ValEx(ReportHelper.FormatQuantityCell(CStr(Numeros.ValEx(Me.TextBox55.Text)), String.Empty, False)), baseValue, True, True)), String.Empty, True)
    End Sub
    Private Sub OnPercentageInputChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The sender and arguments are ignored by RecalculatePercentage, so any trigger gives the
        ' same result.
        RecalculatePercentage(Me.BaseTotalBox, New System.EventArgs)
    End Sub
    Private Sub UpdateTotalFromFields(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Both filter values pass through Val, so non-numeric text becomes 0 and no quote doubling
        ' is needed; the field that is read replaces CodeBox.
        Me.CodeBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276689759), StringResources.GetCachedString(1276445844) & CStr(Val(Me.AddressBox.Text)) & StringResources.GetCachedString(1276682602) & CStr(Val(Me.DescriptionBox2.Text)), False)
    End Sub
    ''' <summary>
    ''' The two controls are always shown or hidden together, following SecondaryCheck.
    ''' </summary>
    Private Sub OnToggleOptionsChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.SecondaryCheck.Checked = True Then
            Me.DescriptionBox.Visible = True
            Me.SecondaryCodeBox.Visible = True
        Else
            Me.DescriptionBox.Visible = False
            Me.SecondaryCodeBox.Visible = False
        End If
    End Sub
    Private Sub OpenHelpLink(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' Runs the command held in a cached string through ExecutarCMD with fixed options; the two
        ' other link handlers below differ only in the string.
        Geral.ExecutarCMD(StringResources.GetCachedString(1275611951), String.Empty, False, True)
    End Sub
    Private Sub OpenManualLink(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Geral.ExecutarCMD(StringResources.GetCachedString(1275611337), String.Empty, False, True)
    End Sub
    Private Sub OnPickFieldClicked(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The chosen value lands in FilterBox, the same box LoadFieldDescription reads.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276902428), Me.FilterBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    Private Sub LoadFieldDescription(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Reads one field using FilterBox, with quotes doubled, and writes it to SearchTextBox.
        Me.SearchTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650195), StringResources.GetCachedString(1276646325), StringResources.GetCachedString(1276688218) & Replace(Me.FilterBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)
    End Sub
    Public Sub EditInstanceLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' A new ProductForm instance is created on each click. When ShowOrActivateForm returns
        ' True, its PhoneBox receives FilterBox; otherwise the reference is dropped.
        Dim productScreen As New ProductForm
        If FormStateHelpers.ShowOrActivateForm(productScreen, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, DialogResult.None) Then
            productScreen.PhoneBox.Text = Me.FilterBox.Text
        Else
            productScreen = Nothing
        End If
    End Sub
    Public Sub PickMainWindowValue(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' Nothing happens unless the session feature flag is enabled; the opened form's
        ' CodeInputBox then receives PhoneBox.
        If AppSession.Session.FeatureFlags.IsEnabled() = True Then
            If FormStateHelpers.ShowOrActivateForm(My.Forms.ItemRegistrationForm, False, False, True, True, StringResources.GetCachedString(1276646294), DialogMode.Normal, DialogResult.None) Then
                My.Forms.ItemRegistrationForm.CodeInputBox.Text = Me.PhoneBox.Text
            End If
        End If
    End Sub
    Private Sub OpenSupportLink(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Geral.ExecutarCMD(StringResources.GetCachedString(1275611144), String.Empty, False, True)
    End Sub
    Private Sub LoadSecondaryDescription(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Works like LoadFieldDescription, but reads AccountBox and writes AccountSearchBox.
        Me.AccountSearchBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276765666), StringResources.GetCachedString(1276648071) & Replace(Me.AccountBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)
    End Sub
    Private Sub PickSecondaryValue(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The chosen value lands in AccountBox, which LoadSecondaryDescription reads.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646888), Me.AccountBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub
    Public Sub PickSecondaryFromWindow(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        ' AccountBox is copied into AccountForm's CodeBox only when the form was shown or
        ' activated.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.AccountForm, False, False, True, True, StringResources.GetCachedString(1276646888), DialogMode.Normal, DialogResult.None) Then
            My.Forms.AccountForm.CodeBox.Text = Me.AccountBox.Text
        End If
    End Sub
End Class
