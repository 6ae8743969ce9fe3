' Provides the event handlers of a record maintenance form: check boxes and the type code decide
' which input fields are shown, and the toolbar buttons delete, save, navigate, create and look up
' records through the session database. A record is located by a filter built from the key code
' text (quotes doubled) and the numeric value of the key number text, and delete, save and
' movement all build it the same way. Saving checks access and required fields, then writes 53
' column names and 53 values as two arrays matched by position. After a successful save it runs up
' to four follow-up updates and may write a log entry. The InfoFlag indicator reports each
' outcome, and Load registers the window and calls Initialize.
Partial Public NotInheritable Class RecordMaintenanceForm4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These WithEvents controls can be bound with Handles clauses; the detail, rate, secondary
    ''' amount and description boxes and the closed, installment, print and discount check boxes
    ''' supply the last values of the save array, and TaxCheckBox supplies the eighth.
    ''' </summary>
    Friend WithEvents DetailTextBox As NORRARA.Visual.TextBox
    Friend WithEvents DetailLabel As System.Windows.Forms.Label
    Friend WithEvents RateTextBox As NORRARA.Visual.TextBox
    Friend WithEvents RateLabel As System.Windows.Forms.Label
    Friend WithEvents ValueLabel As System.Windows.Forms.Label
    Friend WithEvents ValueCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents SecondaryAmountTextBox As NORRARA.Visual.TextBox
    Friend WithEvents SecondaryAmountLabel As System.Windows.Forms.Label
    Friend WithEvents SecondaryCaptionLabel As System.Windows.Forms.Label
    Friend WithEvents DescriptionTextBox As NORRARA.Visual.TextBox
    Friend WithEvents DescriptionLabel As System.Windows.Forms.Label
    Friend WithEvents TaxCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents DiscountCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents InstallmentCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents PrintCheckBox As NORRARA.Visual.CheckBox
    Friend WithEvents ClosedCheckBox As NORRARA.Visual.CheckBox

    ''' <summary>
    ''' Doubles every single quote so the key code can sit inside a quoted literal in the filter
    ''' strings; for example O'Neil becomes O''Neil, and text with no quotes comes back unchanged.
    ''' </summary>
    Private Shared Function EscapeSqlText(value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Has no Handles clause, so it runs only where it is attached as a handler; it just recomputes
    ''' visibility through UpdateControlVisibility.
    ''' </summary>
    Private Sub OnRefreshRequested(sender As Object, e As EventArgs)
        UpdateControlVisibility()
    End Sub

    ''' <summary>
    ''' Runs on every edit of the type code. Val reads only the leading number, so "201x" counts as
    ''' 201 and an empty box counts as 0, which falls into the hide branch.
    ''' </summary>
    Private Sub ApplyTypeVisibility(sender As Object, e As EventArgs) Handles TypeCodeTextBox.TextChanged
        If TypeCheckBox.Checked Then
            Select Case Val(TypeCodeTextBox.Text)
                Case 10, 30, 60, 70, 90, 201, 202, 203, 500, 900
                    FirstLimitLabel.Visible = True
                    FirstLimitTextBox.Visible = True
                    SecondLimitLabel.Visible = True
                    SecondLimitTextBox.Visible = True
                    LimitsDefaultButton.Visible = True
                    ' For a listed code, the limit boxes are reset to their defaults on every text
                    ' change, so values typed earlier are overwritten.
                    ShowDefaultCaptions(LimitsDefaultButton, New EventArgs())
                Case Else
                    FirstLimitLabel.Visible = False
                    FirstLimitTextBox.Visible = False
                    ' Hidden limits are not left with stale input: the first gets a cached
                    ' resource string and the second is emptied, and these are the texts the save
                    ' then parses.
                    FirstLimitTextBox.Text = StringResources.GetCachedString(1276964424)
                    SecondLimitLabel.Visible = False
                    SecondLimitTextBox.Visible = False
                    SecondLimitTextBox.Text = String.Empty
                    LimitsDefaultButton.Visible = False
            End Select
            ' The special type box follows the code: 101 and 201 check it, and any other code
            ' clears it. Code 201 is also in the limits list above, so it both shows the limits
            ' and sets this box.
            Select Case Val(TypeCodeTextBox.Text)
                Case 101, 201
                    SpecialTypeCheckBox.Checked = True
                Case Else
                    SpecialTypeCheckBox.Checked = False
            End Select
            ' Only type 51 shows the detail field. Any other code empties it, so a hidden detail
            ' value is not saved, because the save always formats DetailTextBox.
            If Val(TypeCodeTextBox.Text) = 51 Then
                DetailLabel.Visible = True
                DetailTextBox.Visible = True
            Else
                DetailLabel.Visible = False
                DetailTextBox.Visible = False
                DetailTextBox.Text = String.Empty
            End If
        Else
            ' With the type filter off, the limit fields are shown but their text is not reset.
            ' The detail field is hidden and emptied, and the special type box keeps its current
            ' state.
            FirstLimitLabel.Visible = True
            FirstLimitTextBox.Visible = True
            SecondLimitLabel.Visible = True
            SecondLimitTextBox.Visible = True
            LimitsDefaultButton.Visible = True
            DetailLabel.Visible = False
            DetailTextBox.Visible = False
            DetailTextBox.Text = String.Empty
        End If
    End Sub

    Private Sub OnRefreshRequested2(sender As Object, e As EventArgs)
        UpdateControlVisibility()
    End Sub

    Private Sub OnCodeChanged(sender As Object, e As EventArgs)
        UpdateControlVisibility()
    End Sub

    ''' <summary>
    ''' Only changes visibility and keeps the typed rate. The save writes 0 for this value whenever
    ''' the box is unchecked.
    ''' </summary>
    Private Sub ToggleRateVisibility(sender As Object, e As EventArgs) Handles InterestCheckBox.CheckedChanged
        InterestTextBox.Visible = InterestCheckBox.Checked
    End Sub

    ''' <summary>
    ''' Same pattern as the interest rate: the fee text is kept while hidden, but the save writes 0
    ''' unless FeeCheckBox is checked.
    ''' </summary>
    Private Sub ToggleFeeVisibility(sender As Object, e As EventArgs) Handles FeeCheckBox.CheckedChanged
        FeeTextBox.Visible = FeeCheckBox.Checked
    End Sub

    ''' <summary>
    ''' Toggling the check box does not raise TextChanged on the type code, so ApplyTypeVisibility
    ''' is called directly to apply the rules for the new checked state.
    ''' </summary>
    Private Sub OnTypeCheckChanged(sender As Object, e As EventArgs) Handles TypeCheckBox.CheckedChanged
        TypeCodeTextBox.Visible = TypeCheckBox.Checked
        ApplyTypeVisibility(TypeCodeTextBox, New EventArgs())
    End Sub

    ''' <summary>
    ''' Visibility only. The note code value goes into the save array whether or not NoteCheckBox is
    ''' checked.
    ''' </summary>
    Private Sub ToggleNoteVisibility(sender As Object, e As EventArgs) Handles NoteCheckBox.CheckedChanged
        NoteCodeTextBox.Visible = NoteCheckBox.Checked
    End Sub

    ''' <summary>
    ''' Fills both limit boxes with cached default strings. ApplyTypeVisibility calls it too,
    ''' passing the button as sender.
    ''' </summary>
    Private Sub ShowDefaultCaptions(sender As Object, e As EventArgs) Handles LimitsDefaultButton.Click
        FirstLimitTextBox.Text = StringResources.GetCachedString(1277086333)
        SecondLimitTextBox.Text = StringResources.GetCachedString(1277086284)
    End Sub

    ''' <summary>
    ''' Stores the active tab of TabControlMain when the form closes.
    ''' </summary>
    Private Overloads Sub OnFormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FormStateHelpers.SaveSelectedTab(TabControlMain)
    End Sub

    ''' <summary>
    ''' Checks delete rights first. The form is disabled during the database call so no other button
    ''' can start an operation on the same key.
    ''' </summary>
    Private Sub DeleteRecord(sender As Object, e As EventArgs) Handles ButtonDelete.Click
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646599), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            Me.Enabled = False
            Dim deleted As Boolean
            deleted = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & EscapeSqlText(KeyCodeTextBox.Text) & StringResources.GetCachedString(1277086302) & CStr(Val(KeyNumberTextBox.Text)), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
            Me.Enabled = True
            ' The colours are the reverse of the save: red after a successful delete. On failure a
            ' gray flag stays gray and any other state becomes green.
            InfoFlag.Signal(If(deleted, NORRARA.Visual.InfoFlag.Flags.Red, If(InfoFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Gray, NORRARA.Visual.InfoFlag.Flags.Green)))
        End If
    End Sub

    ''' <summary>
    ''' Runs only with edit rights and only when the key code and header boxes pass the required
    ''' field check.
    ''' </summary>
    Private Sub SaveRecord(sender As Object, e As EventArgs) Handles ButtonSave.Click
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646599), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
            Dim saved As Boolean
            Dim fields, values As Array
            Dim errorMessage, logXml As String
            If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276819918)}, New System.Windows.Forms.TextBox() {KeyCodeTextBox, HeaderTextBox}, True) Then
                ' The key code must also read as a positive number: "abc" gives 0 and "-3" gives
                ' -3, and both are rejected with focus returned. This exit comes before the form
                ' is disabled, so the form stays usable.
                If Val(KeyCodeTextBox.Text) <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276819932), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(KeyCodeTextBox, True, True)
                    Exit Sub
                End If
                Me.Enabled = False
                ' Holds 53 column names matched by position to the 53 values below, so any added
                ' or removed field must change both arrays at the same index. Positions 17 and 18
                ' use the same resource ids that RecordMovement pairs with the key code and key
                ' number boxes.
                fields = New String() {
                    StringResources.GetCachedString(1277086642),
                    StringResources.GetCachedString(1277086606),
                    StringResources.GetCachedString(1277086612),
                    StringResources.GetCachedString(1277086689),
                    StringResources.GetCachedString(1277086658),
                    StringResources.GetCachedString(1277086669),
                    StringResources.GetCachedString(1277086503),
                    StringResources.GetCachedString(1277086521),
                    StringResources.GetCachedString(1277086486),
                    StringResources.GetCachedString(1277086567),
                    StringResources.GetCachedString(1277086588),
                    StringResources.GetCachedString(1277086546),
                    StringResources.GetCachedString(1277085856),
                    StringResources.GetCachedString(1277085875),
                    StringResources.GetCachedString(1276843262),
                    StringResources.GetCachedString(1276978989),
                    StringResources.GetCachedString(1276644844),
                    StringResources.GetCachedString(1276979125),
                    StringResources.GetCachedString(1276650351),
                    StringResources.GetCachedString(1277085833),
                    StringResources.GetCachedString(1276644303),
                    StringResources.GetCachedString(1276979099),
                    StringResources.GetCachedString(1276979173),
                    StringResources.GetCachedString(1276979151),
                    StringResources.GetCachedString(1276979161),
                    StringResources.GetCachedString(1276979078),
                    StringResources.GetCachedString(1276979188),
                    StringResources.GetCachedString(1277085853),
                    StringResources.GetCachedString(1277085932),
                    StringResources.GetCachedString(1277085893),
                    StringResources.GetCachedString(1277085914),
                    StringResources.GetCachedString(1277085728),
                    StringResources.GetCachedString(1277085745),
                    StringResources.GetCachedString(1277085759),
                    StringResources.GetCachedString(1277085708),
                    StringResources.GetCachedString(1277085722),
                    StringResources.GetCachedString(1277085803),
                    StringResources.GetCachedString(1277085809),
                    StringResources.GetCachedString(1277085766),
                    StringResources.GetCachedString(1277085772),
                    StringResources.GetCachedString(1277086116),
                    StringResources.GetCachedString(1277086139),
                    StringResources.GetCachedString(1277086094),
                    StringResources.GetCachedString(1277086105),
                    StringResources.GetCachedString(1276756998),
                    StringResources.GetCachedString(1277086191),
                    StringResources.GetCachedString(1277086150),
                    StringResources.GetCachedString(1277086164),
                    StringResources.GetCachedString(1277085990),
                    StringResources.GetCachedString(1277086003),
                    StringResources.GetCachedString(1277085964),
                    StringResources.GetCachedString(1277086060),
                    StringResources.GetCachedString(1277086027)}
                ' The fourth value is 1 when the kind is 3, 4 or 9 and 0 otherwise (kind 4 gives
                ' 1, kind 5 gives 0). The ninth is 2 for the second mode option, 1 for the first,
                ' and 0 for neither. Amount and limit texts are parsed with ValEx and re-formatted
                ' with a format resource. Six text fields are wrapped on both sides in the same
                ' cached string. Fee and interest become 0 when their boxes are unchecked.
                values = New Object() {
                    StatusCheckBox.Checked,
                    NORRARA.Formatacao.FormatEx(CStr(NORRARA.Numeros.ValEx(MinimumValueTextBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), StringResources.GetCachedString(1276676894), False, True, False, False),
                    NORRARA.Formatacao.FormatEx(CStr(NORRARA.Numeros.ValEx(MaximumValueTextBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), StringResources.GetCachedString(1276676894), False, True, False, False),
                    If(Val(KindTextBox.Text) <> 9 AndAlso Val(KindTextBox.Text) <> 4 AndAlso Val(KindTextBox.Text) <> 3, 0, 1),
                    Val(KindTextBox.Text),
                    RequiredCheckBox.Checked,
                    CheckBoxLocked.Checked,
                    TaxCheckBox.Checked,
                    If(SecondModeOption.Checked, 2, If(FirstModeOption.Checked, 1, 0)),
                    SpecialTypeCheckBox.Checked,
                    GeneralCheckBox.Checked,
                    NORRARA.Formatacao.FormatEx(CStr(NORRARA.Numeros.ValEx(FirstLimitTextBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), StringResources.GetCachedString(1276676965), False, True, False, False),
                    NORRARA.Formatacao.FormatEx(CStr(NORRARA.Numeros.ValEx(SecondLimitTextBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), StringResources.GetCachedString(1276676965), False, True, False, False),
                    TypeCheckBox.Checked,
                    Val(TypeCodeTextBox.Text),
                    Val(GroupCodeTextBox.Text),
                    KeyCodeTextBox.Text,
                    Val(KeyNumberTextBox.Text),
                    HeaderTextBox.Text,
                    TextBoxReference.Text,
                    TextBoxRemarks.Text,
                    NORRARA.Formatacao.FormatEx(CStr(NORRARA.Numeros.ValEx(FirstAmountTextBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), StringResources.GetCachedString(1276676965), False, True, False, False),
                    NORRARA.Formatacao.FormatEx(CStr(NORRARA.Numeros.ValEx(SecondAmountTextBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), StringResources.GetCachedString(1276676965), False, True, False, False),
                    ComplementTextBox.Text,
                    Val(AccountCodeTextBox.Text),
                    Val(CostCenterTextBox.Text),
                    Val(HistoryCodeTextBox.Text),
                    Val(NoteCodeTextBox.Text),
                    NoteCheckBox.Checked,
                    TextBoxValue.Text,
                    StringResources.GetCachedString(1276644595) & TextBoxExpression.Text & StringResources.GetCachedString(1276644595),
                    TextBoxNotes.Text,
                    StringResources.GetCachedString(1276644595) & TextBoxSearch.Text & StringResources.GetCachedString(1276644595),
                    TextBoxDescription.Text,
                    StringResources.GetCachedString(1276644595) & TextBoxFilter.Text & StringResources.GetCachedString(1276644595),
                    TextBoxName.Text,
                    StringResources.GetCachedString(1276644595) & TextBoxTitle.Text & StringResources.GetCachedString(1276644595),
                    TextBoxCode.Text,
                    StringResources.GetCachedString(1276644595) & TextBoxAmount.Text & StringResources.GetCachedString(1276644595),
                    FirstExtraCheckBox.Checked,
                    SecondExtraCheckBox.Checked,
                    ThirdExtraCheckBox.Checked,
                    If(Not FeeCheckBox.Checked, 0, Val(FeeTextBox.Text)),
                    If(Not InterestCheckBox.Checked, 0, Val(InterestTextBox.Text)),
                    CheckBoxActive.Checked,
                    NORRARA.Formatacao.Formata_Numeros(NORRARA.Numeros.ValEx(DetailTextBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao), 4, False, String.Empty),
                    NORRARA.Formatacao.Formata_Numeros(NORRARA.Numeros.ValEx(RateTextBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao), 2, False, String.Empty),
                    Val(SecondaryAmountTextBox.Text),
                    DescriptionTextBox.Text,
                    ClosedCheckBox.Checked,
                    InstallmentCheckBox.Checked,
                    PrintCheckBox.Checked,
                    DiscountCheckBox.Checked}
                ' Writes the record located by the same key filter that delete and movement use,
                ' sending the field and value arrays built above.
                saved = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276712464), fields, values, StringResources.GetCachedString(1276648071) & EscapeSqlText(KeyCodeTextBox.Text) & StringResources.GetCachedString(1277086302) & CStr(Val(KeyNumberTextBox.Text)), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                ' The follow-ups run only after a successful save. Each checked box among closed,
                ' installment, print and discount runs its own update, using a filter built from a
                ' different prefix and separator than the save filter. A failure shows a warning
                ' but does not change saved, so the flag can still turn green.
                If saved Then
                    If ClosedCheckBox.Checked AndAlso Not AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1277089445), StringResources.GetCachedString(1277089412) & EscapeSqlText(KeyCodeTextBox.Text) & StringResources.GetCachedString(1277089428) & CStr(Val(KeyNumberTextBox.Text)), True, String.Empty) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277089512), MsgBoxStyle.Exclamation, String.Empty)
                    End If
                    If InstallmentCheckBox.Checked AndAlso Not AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1277089343), StringResources.GetCachedString(1277089412) & EscapeSqlText(KeyCodeTextBox.Text) & StringResources.GetCachedString(1277089428) & CStr(Val(KeyNumberTextBox.Text)), True, String.Empty) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277089309), MsgBoxStyle.Exclamation, String.Empty)
                    End If
                    If PrintCheckBox.Checked AndAlso Not AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1277089724), StringResources.GetCachedString(1277089412) & EscapeSqlText(KeyCodeTextBox.Text) & StringResources.GetCachedString(1277089428) & CStr(Val(KeyNumberTextBox.Text)), True, String.Empty) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277089689), MsgBoxStyle.Exclamation, String.Empty)
                    End If
                    If DiscountCheckBox.Checked AndAlso Not AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1277089582), StringResources.GetCachedString(1277089412) & EscapeSqlText(KeyCodeTextBox.Text) & StringResources.GetCachedString(1277089428) & CStr(Val(KeyNumberTextBox.Text)), True, String.Empty) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277089550), MsgBoxStyle.Exclamation, String.Empty)
                    End If
                End If
                ' The log is written only after a successful save and only when the session
                ' feature is on. Its XML is built from the same field and value arrays. A log
                ' failure shows errorMessage but does not change the flag.
                If saved AndAlso AppSession.IsFeatureEnabled() Then
                    errorMessage = String.Empty
                    logXml = NORRARA.XHtml.ArrayParaXml(StringResources.GetCachedString(1276646599), fields, values)
                    If Not AccessControl.WriteLogEntry(AppSession.GetDatabase().Conexao, AppSession.Session.Logger.GetUserName(), StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1277088939), NORRARA.Dados.TiposLog.Gravacao, logXml, Nothing, errorMessage) Then
                        NORRARA.Geral.ExibeErros(errorMessage)
                    End If
                End If
                ' Re-enabled on both the success and the failure path. The flag turns green when
                ' saved; on failure a gray flag (a new, unsaved code) stays gray and anything else
                ' turns red.
                Me.Enabled = True
                InfoFlag.Signal(If(saved, NORRARA.Visual.InfoFlag.Flags.Green, If(InfoFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Gray, NORRARA.Visual.InfoFlag.Flags.Red)))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each navigation button passes one movement kind to RecordMovement; this one requests the
    ''' first record.
    ''' </summary>
    Private Sub RecordEntryMovement(sender As Object, e As EventArgs) Handles ButtonFirst.Click
        RecordMovement(NORRARA.Dados.TiposMov.Primeiro)
    End Sub

    Private Sub RecordExitMovement(sender As Object, e As EventArgs) Handles ButtonPrevious.Click
        RecordMovement(NORRARA.Dados.TiposMov.Anterior)
    End Sub

    Private Sub RecordTransferMovement(sender As Object, e As EventArgs) Handles ButtonNext.Click
        RecordMovement(NORRARA.Dados.TiposMov.Proximo)
    End Sub

    Private Sub RecordAdjustmentMovement(sender As Object, e As EventArgs) Handles ButtonLast.Click
        RecordMovement(NORRARA.Dados.TiposMov.Ultimo)
    End Sub

    ''' <summary>
    ''' Moves relative to the record located by the current key filter. It passes the two key text
    ''' boxes matched by position with the key code and key number column names.
    ''' </summary>
    Private Sub RecordMovement(movement As NORRARA.Dados.TiposMov)
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276648071) & EscapeSqlText(KeyCodeTextBox.Text) & StringResources.GetCachedString(1277086302) & CStr(Val(KeyNumberTextBox.Text)), New String() {StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276979125)}, New NORRARA.Visual.TextBox() {KeyCodeTextBox, KeyNumberTextBox}, movement, String.Empty, False, String.Empty)
    End Sub

    ''' <summary>
    ''' Asks the database for a new key code for the table and clears the key number. The gray flag
    ''' marks an unsaved record, and a failed delete or save keeps it gray.
    ''' </summary>
    Private Sub NewCode(sender As Object, e As EventArgs) Handles ButtonNew.Click
        KeyCodeTextBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276712464), StringResources.GetCachedString(1276644844), String.Empty, False, True, False, String.Empty, String.Empty)
        KeyNumberTextBox.Text = String.Empty
        NORRARA.Visual.Forms.Foco(KeyCodeTextBox, True, True)
        InfoFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Gray)
    End Sub

    ''' <summary>
    ''' Opens the lookup dialog for this screen, with both key text boxes as the targets for the
    ''' selected record.
    ''' </summary>
    Private Sub OpenLookup(sender As Object, e As EventArgs) Handles btnPesqRapida.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646599), New NORRARA.Visual.TextBox() {KeyCodeTextBox, KeyNumberTextBox}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Default, String.Empty)
    End Sub

    ''' <summary>
    ''' Sets the window icon, registers the form with the main window's tracker, and then calls
    ''' Initialize(False).
    ''' </summary>
    Private Sub OnFormLoad(sender As Object, e As EventArgs) Handles MyBase.Load
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        AppHost.AppSession.MainWindow().Track(Text, Me.Name, False)
        Initialize(False)
    End Sub

    ''' <summary>
    ''' Makes the same Track call as at load, with the same arguments, and then disposes the form.
    ''' </summary>
    Private Overloads Sub OnFormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainWindow().Track(Text, Me.Name, False)
        MyBase.Dispose()
    End Sub
End Class
