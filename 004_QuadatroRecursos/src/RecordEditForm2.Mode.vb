' Switches the edit form between two layouts and keeps dependent controls in step with them.
' IsReadOnlyMode decides the layout from the status read out of FilterTextBox. ApplyModeLayout
' hides and clears fields, swaps tabs, relabels captions and refills CityComboBox, then calls
' RefreshOptionCheck and UpdateNoticeVisibility so that both read the controls it has just set.
' The small event handlers re-run those two checks when a field or option changes. Database
' helpers answer existence questions, and two grid helpers keep column 0 of CategoryGrid within a
' fixed set of five values.
Imports NORRARA
Imports NORRARA.Visual
Imports NORRARA.Geral
Imports NORRARA.Numeros
Imports NORRARA.DataHora

Partial Public NotInheritable Class RecordEditForm2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls are declared WithEvents so that Handles clauses in this partial class can bind to
    ''' their events; the layout code below drives them by Visible, Text and Value.
    ''' </summary>
    Friend WithEvents IssueDateLabel As System.Windows.Forms.Label
    Friend WithEvents IssueDatePicker As NORRARA.Visual.DatePicker
    Friend WithEvents DueDateLabel As System.Windows.Forms.Label
    Friend WithEvents DueDatePicker As NORRARA.Visual.DatePicker
    Friend WithEvents KindLabel As System.Windows.Forms.Label
    Friend WithEvents AliasTextBox As NORRARA.Visual.TextBox
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents SourceTextBox As NORRARA.Visual.TextBox
    Friend WithEvents CaptionTextBox As NORRARA.Visual.TextBox
    Friend WithEvents MainTabControl As System.Windows.Forms.TabControl
    Friend WithEvents InstallmentsTabPage As System.Windows.Forms.TabPage
    Friend WithEvents CashTabPage As System.Windows.Forms.TabPage
    Friend WithEvents SearchTabPage As System.Windows.Forms.TabPage
    Friend WithEvents CityLabel As System.Windows.Forms.Label
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents StartDateLabel As System.Windows.Forms.Label
    Friend WithEvents NameLabel As System.Windows.Forms.Label
    Friend WithEvents EndDateLabel As System.Windows.Forms.Label
    Friend WithEvents StatusComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents CityComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents ReceiptCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents AliasLabel As System.Windows.Forms.Label
    Friend WithEvents ReferenceTextBox As NORRARA.Visual.TextBox
    Friend WithEvents NeighborhoodLabel As System.Windows.Forms.Label
    Friend WithEvents DueDayTextBox As NORRARA.Visual.TextBox
    Friend WithEvents IssuerLabel As System.Windows.Forms.Label
    Friend WithEvents BirthDatePicker As NORRARA.Visual.DatePicker
    Friend WithEvents NumberLabel As System.Windows.Forms.Label
    Friend WithEvents PhoneTextBox As NORRARA.Visual.TextBox
    Friend WithEvents ComplementLabel As System.Windows.Forms.Label
    Friend WithEvents MapLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents NeighborhoodTextBox As NORRARA.Visual.TextBox
    Friend WithEvents ZipCodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents PictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents StreetLabel As System.Windows.Forms.Label
    Friend WithEvents NumberTextBox As NORRARA.Visual.TextBox
    Friend WithEvents QuickSearchTextBox As NORRARA.Visual.TextBox
    Friend WithEvents NameTextBox As NORRARA.Visual.TextBox
    Friend WithEvents WarningCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents WarningLabel As System.Windows.Forms.Label
    Friend WithEvents ItemsGrid As FlexGrid
    Friend WithEvents RecurringCheckBox As System.Windows.Forms.CheckBox
    Friend WithEvents RangeStartLabel As System.Windows.Forms.Label
    Friend WithEvents RangeStartDatePicker As NORRARA.Visual.DatePicker
    Friend WithEvents RangeEndLabel As System.Windows.Forms.Label
    Friend WithEvents RangeEndDatePicker As NORRARA.Visual.DatePicker
    Friend WithEvents NoticeLabel As System.Windows.Forms.Label

    ''' <summary>
    ''' Returns True only when Alias and Source are both non-blank after trimming and the query
    ''' row's first checked field is above zero. If either text is blank, no query runs.
    ''' </summary>
    Private Function HasExistingEntry() As Boolean
        Dim rs As NORRARA.Dados.Recordset = Nothing
        HasExistingEntry = False
        If Trim(AliasTextBox.Text) <> String.Empty And Trim(SourceTextBox.Text) <> String.Empty Then
            ' Single quotes in each text are doubled so the value stays inside its SQL literal.
            ' Val turns a non-numeric QuickSearchTextBox into 0. The row is read only when
            ' TBExecutaSql reports more than zero.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277016559) & Val(QuickSearchTextBox.Text) & StringResources.GetCachedString(1277020897) & Replace(AliasTextBox.Text, "'", "''") & StringResources.GetCachedString(1277020868) & Replace(SourceTextBox.Text, "'", "''") & StringResources.GetCachedString(1277016349) & Replace(NumberTextBox.Text, "'", "''") & StringResources.GetCachedString(1277016443), rs, String.Empty, True, String.Empty, False) > 0 Then
                If Val(rs.Value(StringResources.GetCachedString(1276647699))) > 0 Then
                    HasExistingEntry = True
                End If
            End If
        End If
        rs = Nothing
    End Function

    ''' <summary>
    ''' The mode depends only on the current FilterTextBox text, so a change to that text must be
    ''' followed by ApplyModeLayout for the layout to match.
    ''' </summary>
    Private Function IsReadOnlyMode() As Boolean
        IsReadOnlyMode = (InstallmentData.GetSimpleStatus(FilterTextBox.Text) = InstallmentData.ApprovalStatus.Closed)
    End Function

    ''' <summary>
    ''' The read-only branch hides and clears the optional fields, shows CashTabPage instead of
    ''' InstallmentsTabPage and loads the short field list. The other branch does the reverse and
    ''' decides whether the optional fields appear from a database lookup.
    ''' </summary>
    Private Sub ApplyModeLayout()
        If Me.IsReadOnlyMode() Then
            IssueDateLabel.Visible = False
            IssueDatePicker.Visible = False
            ' Hidden pickers are reset to the same fixed early date used throughout this file, so
            ' a hidden field never keeps an earlier value.
            IssueDatePicker.Value = #1/1/1753#
            DueDateLabel.Visible = False
            DueDatePicker.Visible = False
            DueDatePicker.Value = #1/1/1753#
            KindLabel.Visible = False
            AliasTextBox.Visible = False
            AliasTextBox.Text = String.Empty
            StatusLabel.Visible = False
            SourceTextBox.Visible = False
            SourceTextBox.Text = String.Empty
            CaptionLabel.Visible = False
            CaptionTextBox.Visible = False
            CaptionTextBox.Text = String.Empty
            Call NORRARA.Visual.Forms.OcultaTab(MainTabControl, InstallmentsTabPage)
            Call NORRARA.Visual.Forms.ExibeTab(MainTabControl, CashTabPage, 1)
            ' Títulos dos campos visualmente relacionados
            CityLabel.Text = StringResources.GetCachedString(1277020895)
            TitleLabel.Text = StringResources.GetCachedString(1277020731)
            StartDateLabel.Text = StringResources.GetCachedString(1277008879)
            NameLabel.Text = StringResources.GetCachedString(1277020690)
            EndDateLabel.Text = StringResources.GetCachedString(1277020773)
            ' Only in this branch does EndDatePicker show its check box; the other branch sets
            ' ShowCheckBox back to False.
            EndDatePicker.ShowCheckBox = True
            EndDatePicker.CustomFormat = StringResources.GetCachedString(1277007637)
            StatusComboBox.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(StatusComboBox, CStr(6), True, True, -1)
            CityComboBox.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(CityComboBox, CStr(1), True, True, -1)
            ReceiptCheckBox.Visible = False
            ReceiptCheckBox.Checked = False
            AliasLabel.Visible = False
            ReferenceTextBox.Visible = False
            ReferenceTextBox.Text = String.Empty
            NeighborhoodLabel.Text = StringResources.GetCachedString(1277020738)
            DueDayTextBox.Visible = False
            DueDayTextBox.Text = String.Empty
            IssuerLabel.Text = StringResources.GetCachedString(1277020752)
            BirthDatePicker.CustomFormat = StringResources.GetCachedString(1277007637)
            ' Rebuilds the city list from the short field names; the selection made earlier in
            ' this branch is applied to the list as it stood before this call.
            Call NORRARA.Visual.Forms.MontaListaColecao(CityComboBox, InstallmentData.GetShortFieldNames(), False, StringResources.GetCachedString(1276644933))
            ' In this branch NumberLabel and PhoneTextBox are hidden and cleared whatever
            ' ActiveCheckBox holds; in the other branch they follow ActiveCheckBox.
            NumberLabel.Visible = False
            PhoneTextBox.Visible = False
            PhoneTextBox.Text = String.Empty

            ' When ActiveCheckBox is checked, the address-like fields are hidden and cleared and
            ' SearchTabPage is removed; otherwise they are shown again with their current
            ' contents.
            If ActiveCheckBox.Checked Then
                ComplementLabel.Visible = False
                CityComboBox.Visible = False
                CityComboBox.SelectedIndex = 0
                MapLinkLabel.Visible = False
                NeighborhoodTextBox.Visible = False
                NeighborhoodTextBox.Text = String.Empty
                ZipCodeTextBox.Visible = False
                ZipCodeTextBox.Text = String.Empty
                Call NORRARA.Visual.Forms.OcultaTab(MainTabControl, SearchTabPage)
            Else
                ComplementLabel.Visible = True
                CityComboBox.Visible = True
                MapLinkLabel.Visible = True
                NeighborhoodTextBox.Visible = True
                ZipCodeTextBox.Visible = True
                Call NORRARA.Visual.Forms.ExibeTab(MainTabControl, SearchTabPage, 2)
            End If

            PictureBox.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276646811), 0)
            Call HelpToolTip.SetToolTip(PictureBox, StringResources.GetCachedString(1277004013))       ' Seta o tooltip desta imagem
            Call HelpToolTip.SetToolTip(StreetLabel, StringResources.GetCachedString(1277021096))      ' Seta o tooltip deste campo

        Else

            Call NORRARA.Visual.Forms.OcultaTab(MainTabControl, CashTabPage)
            Call NORRARA.Visual.Forms.ExibeTab(MainTabControl, InstallmentsTabPage, 1)

            ' Títulos dos campos visualmente relacionados
            CityLabel.Text = StringResources.GetCachedString(1277021145)
            TitleLabel.Text = StringResources.GetCachedString(1277008879)
            StartDateLabel.Text = StringResources.GetCachedString(1277020977)
            NameLabel.Text = StringResources.GetCachedString(1277006407)
            EndDateLabel.Text = StringResources.GetCachedString(1277006748)
            EndDatePicker.ShowCheckBox = False
            EndDatePicker.CustomFormat = StringResources.GetCachedString(1277007637)
            ' The list is filled before the selection is located, so the item passed as "1" is
            ' searched in the full field list.
            Call NORRARA.Visual.Forms.MontaListaColecao(CityComboBox, InstallmentData.GetFullFieldNames(), False, StringResources.GetCachedString(1276644933))
            CityComboBox.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(CityComboBox, CStr(1), True, True, -1)
            ReceiptCheckBox.Visible = True
            AliasLabel.Visible = True
            ReferenceTextBox.Visible = True
            NeighborhoodLabel.Text = StringResources.GetCachedString(1277007236)
            NeighborhoodLabel.Visible = True
            NumberTextBox.Visible = True
            DueDayTextBox.Visible = True
            IssuerLabel.Text = StringResources.GetCachedString(1277020934)
            BirthDatePicker.CustomFormat = StringResources.GetCachedString(1276913301)
            StatusComboBox.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(StatusComboBox, CStr(1), True, True, -1)

            ' The optional fields appear only when the looked-up value, keyed by the quote-escaped
            ' FilterTextBox text, reads as exactly 1. Any other value, including an empty or
            ' non-numeric result read by Val as 0, hides them.
            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277011024), StringResources.GetCachedString(1276765666), StringResources.GetCachedString(1276648071) & Replace(FilterTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)) = 1 Then
                IssueDateLabel.Visible = True
                IssueDatePicker.Visible = True
                DueDateLabel.Visible = True
                DueDatePicker.Visible = True
                KindLabel.Visible = True
                AliasTextBox.Visible = True
                StatusLabel.Visible = True
                SourceTextBox.Visible = True
                CaptionLabel.Visible = True
                CaptionTextBox.Visible = True
            Else
                ' Hiding also clears each value, which is why FillFromLookup refuses to run while
                ' AliasTextBox is hidden.
                IssueDateLabel.Visible = False
                IssueDatePicker.Visible = False
                IssueDatePicker.Value = #1/1/1753#
                DueDateLabel.Visible = False
                DueDatePicker.Visible = False
                DueDatePicker.Value = #1/1/1753#
                KindLabel.Visible = False
                AliasTextBox.Visible = False
                AliasTextBox.Text = String.Empty
                StatusLabel.Visible = False
                SourceTextBox.Visible = False
                SourceTextBox.Text = String.Empty
                CaptionLabel.Visible = False
                CaptionTextBox.Visible = False
                CaptionTextBox.Text = String.Empty
            End If

            If ActiveCheckBox.Checked Then
                ComplementLabel.Visible = False
                CityComboBox.Visible = False
                CityComboBox.SelectedIndex = 0
                NumberLabel.Visible = False
                PhoneTextBox.Visible = False
                PhoneTextBox.Text = String.Empty
                MapLinkLabel.Visible = False
                NeighborhoodTextBox.Visible = False
                NeighborhoodTextBox.Text = String.Empty
                ZipCodeTextBox.Visible = False
                ZipCodeTextBox.Text = String.Empty
                Call NORRARA.Visual.Forms.OcultaTab(MainTabControl, SearchTabPage)
            Else
                ComplementLabel.Visible = True
                CityComboBox.Visible = True
                NumberLabel.Visible = True
                PhoneTextBox.Visible = True
                MapLinkLabel.Visible = True
                NeighborhoodTextBox.Visible = True
                ZipCodeTextBox.Visible = True
                Call NORRARA.Visual.Forms.ExibeTab(MainTabControl, SearchTabPage, 2)
            End If

            PictureBox.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1276646869), 0)
            Call HelpToolTip.SetToolTip(PictureBox, StringResources.GetCachedString(1277004166))      ' Seta o tooltip desta imagem
            Call HelpToolTip.SetToolTip(StreetLabel, StringResources.GetCachedString(1277020956))     ' Seta o tooltip deste campo
        End If
        ' These run last because both read controls this method has just changed: ActiveCheckBox,
        ' CityComboBox, PhoneTextBox, NeighborhoodTextBox and ZipCodeTextBox.
        Call RefreshOptionCheck()
        Call UpdateNoticeVisibility()
    End Sub

    ''' <summary>
    ''' WarningCheckBox ends up checked only when all of these hold: the form is not read-only,
    ''' ActiveCheckBox is unchecked, the payment mode for NameTextBox's numeric value is
    ''' BankAccount, the city text reads as 1 or 98, and ShouldCheckOption is True. Every other path
    ''' unchecks it.
    ''' </summary>
    Private Sub RefreshOptionCheck()
        If IsReadOnlyMode() = True OrElse ActiveCheckBox.Checked Then
            WarningCheckBox.Visible = False
            WarningCheckBox.Checked = False
            WarningLabel.Visible = False
        Else
            WarningCheckBox.Visible = True
            WarningLabel.Visible = True
            Select Case InstallmentData.GetPaymentModeFor(Val(NameTextBox.Text))
                Case InstallmentData.PaymentMode.BankAccount
                    If Val(CityComboBox.Text) = 1 OrElse Val(CityComboBox.Text) = 98 Then
                        If ShouldCheckOption() = True Then
                            WarningCheckBox.Checked = True
                            ' Exit Sub skips the final unchecking line; without it, the check just
                            ' set would be cleared straight away.
                            Exit Sub
                        End If
                    End If
            End Select
            WarningCheckBox.Checked = False
        End If
    End Sub

    ''' <summary>
    ''' Returns False without querying when PhoneTextBox is empty. Otherwise it returns the negation
    ''' of TBRegistroExiste for the phone text and the QuickSearchTextBox value, which ValBigInt
    ''' converts so that large codes are not truncated.
    ''' </summary>
    Private Function ShouldCheckOption() As Boolean
        ShouldCheckOption = False
        If PhoneTextBox.Text <> String.Empty Then
            ShouldCheckOption = Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646869), StringResources.GetCachedString(1277021001) & Replace(PhoneTextBox.Text, "'", "''") & StringResources.GetCachedString(1277021018) & ValBigInt(QuickSearchTextBox.Text), True, StringResources.GetCachedString(1276682617))
        End If
    End Function

    ''' <summary>
    ''' Normalises the cell text by trimming and upper-casing before comparing. For example, " abc "
    ''' becomes "ABC", and if that is not one of the five accepted values, the fifth one is returned
    ''' instead.
    ''' </summary>
    Private Function GetGridCategory(row As Short) As String
        ' The category grid (CategoryGrid: 12 preset rows whose column 0 is a list of exactly these
        ' five values, RecordEditForm2.Setup Initialize); ItemsGrid's column 0 is the item code.
        GetGridCategory = UCase(Trim(CategoryGrid.TextMatrix(row, 0)))            ' Obtém o texto da coluna
        Select Case GetGridCategory
            Case StringResources.GetCachedString(1277018721), StringResources.GetCachedString(1277018729), StringResources.GetCachedString(1277018737), StringResources.GetCachedString(1276989734), StringResources.GetCachedString(1276641573)
                ' Se está tudo certo, apenas retorna o texto que já está escrito
            Case Else
                GetGridCategory = StringResources.GetCachedString(1276641573)
        End Select
    End Function

    ''' <summary>
    ''' Applies the same normalisation as GetGridCategory before writing, so a value stored through
    ''' this method reads back unchanged through GetGridCategory.
    ''' </summary>
    Private Sub SetGridCategory(row As Short, value As String)
        value = UCase(Trim(value))
        Select Case value
            Case StringResources.GetCachedString(1277018721), StringResources.GetCachedString(1277018729), StringResources.GetCachedString(1277018737), StringResources.GetCachedString(1276989734), StringResources.GetCachedString(1276641573)
            Case Else
                value = StringResources.GetCachedString(1276641573)
        End Select
        CategoryGrid.TextMatrix(row, 0) = value
    End Sub

    ''' <summary>
    ''' Ctrl+B starts LoadRegistrationByCode. A form only receives KeyDown while a child control has
    ''' focus if its KeyPreview property is set.
    ''' </summary>
    Private Sub OnFormKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' CTRL + B - Ação rápida de pesquisa
        If e.KeyCode = Keys.B AndAlso e.Control Then Call LoadRegistrationByCode()
    End Sub

    ''' <summary>
    ''' When the box is checked, both range pickers become visible. The range runs from day 1 of the
    ''' current month to a day in the same month next year, with that day given by
    ''' RetornaUltimoDiaMes for the date one year ahead. The Date constructor throws if that day is
    ''' not valid for the month.
    ''' </summary>
    Private Sub OnDateRangeToggled(ByVal sender As Object, ByVal e As System.EventArgs)
        If RecurringCheckBox.Checked Then
            RangeStartLabel.Visible = True
            RangeStartDatePicker.Visible = True
            RangeStartDatePicker.Value = New Date(Today.Year, Today.Month, 1)
            RangeEndLabel.Visible = True
            RangeEndDatePicker.Visible = True
            RangeEndDatePicker.Value = New Date(Today.Year + 1, Today.Month, NORRARA.DataHora.RetornaUltimoDiaMes(Today.AddYears(1), Date.MinValue))
        Else                                              ' Se não for, oculta os campos e limpa as datas
            RangeStartLabel.Visible = False
            RangeStartDatePicker.Visible = False
            ' Unchecking hides the range and resets both pickers to the fixed early date, matching
            ' how ApplyModeLayout clears hidden pickers.
            RangeStartDatePicker.Value = #1/1/1753#
            RangeEndLabel.Visible = False
            RangeEndDatePicker.Visible = False
            RangeEndDatePicker.Value = #1/1/1753#
        End If
    End Sub

    Private Sub OnFieldChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call UpdateNoticeVisibility()
    End Sub

    ''' <summary>
    ''' Val gives 0 for empty or non-numeric text. For example, Neighborhood "12" with an empty
    ''' ZipCode shows the notice, unless ActiveCheckBox is checked, which always hides it.
    ''' </summary>
    Private Sub UpdateNoticeVisibility()
        NoticeLabel.Visible = Not ActiveCheckBox.Checked AndAlso (Val(NeighborhoodTextBox.Text) <= 0 OrElse Val(ZipCodeTextBox.Text) <= 0)
    End Sub

    Private Sub FillFromLookup()
        ' ===============================================================================================
        ' FillFromLookup()   Caso se tenha um código informado, procura o registro na tabela
        ' ===============================================================================================
        Dim filter As String = FilterTextBox.Text
        Dim code As String
        Dim entry As InstallmentData.LedgerLine
        Dim amount As Double = 0
        ' The code and amount are read from FilterTextBox before any guard runs. Only the code is
        ' used below.
        code = InstallmentData.ReadCodeAndAmount(filter, amount)
        ' The three guards run in order, and each one shows its own message and stops. Read-only
        ' mode comes first, then hidden optional fields, then a blank code.
        If IsReadOnlyMode() Then
            Call ExibeErros(StringResources.GetCachedString(1277020334))
            Exit Sub
        End If
        If AliasTextBox.Visible = False Then
            Call ExibeErros(StringResources.GetCachedString(1277020388))
            Exit Sub
        End If
        If Trim(code) = String.Empty Then
            Call ExibeErros(StringResources.GetCachedString(1277020221))
            Exit Sub
        End If
        ' The four ItemText holders start empty. They are placed at indexes 0, 1, 2 and 6 of the
        ' seven-slot array, with Nothing in slots 3 to 5, and their Text values are read after the
        ' dialog returns True.
        Dim a1 As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty), a2 As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty), a3 As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty), a4 As New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
        ' Abre a tela de pesquisa
        If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646400), New NORRARA.Visual.ItemText() {a1, a2, a3, Nothing, Nothing, Nothing, a4}, StringResources.GetCachedString(1277020229) & Replace(code, "'", "''") & StringResources.GetCachedString(1276645316), StringResources.GetCachedString(1277020605), AddressSearchForm.FieldSlot.Document, code) Then
            ' Procura o registro correspondente
            entry = InstallmentData.FindMatchingEntry(Val(a3.Text), Trim(a1.Text), Val(a2.Text), code, Trim(a4.Text))
            ' A Nothing Code means no match was found, and Alias, Source and Caption are then left
            ' as they were.
            If entry.Code IsNot Nothing Then
                AliasTextBox.Text = entry.Kind
                SourceTextBox.Text = entry.Source
                CaptionTextBox.Text = entry.Label
            End If
        End If
        a1 = Nothing
        a2 = Nothing
        a3 = Nothing
    End Sub

    ''' <summary>
    ''' Re-evaluates the warning check whenever a control that feeds RefreshOptionCheck changes.
    ''' </summary>
    Private Sub OnOptionChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call RefreshOptionCheck()
    End Sub
End Class
