' Edits one record of a database table keyed by the number in GetClientCodeBox, and links it to
' other forms. Any change to that box's text runs GetClientCodeBox_TextChanged, which loads the
' row or resets the fields. It also builds a details summary and a tag string that
' InsertTemplateFields later reads back. Navigation, the new-code button and lookups all work by
' changing that box, while LockCheckBox stops the reload for one change. Save and delete pass
' access and field checks, write through AppSession's database object and report the outcome on
' StateFlag. Initialize runs once per instance unless forced.
Imports NORRARA
Imports NORRARA.Visual.Forms
Imports Microsoft.VisualBasic.CompilerServices

Public Class RecordEditForm10

    ''' <summary>
    ''' Set to True only at the very end of Initialize. After that, a call to Initialize(False)
    ''' returns at once and only Initialize(True) builds the form again.
    ''' </summary>
    Dim mIniAss As Boolean

    ''' <summary>
    ''' Opens the lookup dialog with GetReasonCodeBox as its target box. If the box's text changes,
    ''' GetReasonCodeBox_TextChanged refreshes GetKindNameBox.
    ''' </summary>
    Private Sub GetKindSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetKindSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643678), Me.GetReasonCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Nenhum, String.Empty)
    End Sub

    ''' <summary>
    ''' Stores which tab is selected, so FormStateHelpers.RestoreSelectedTab in Initialize can
    ''' reopen the same tab next time.
    ''' </summary>
    Private Sub Form_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FormStateHelpers.SaveSelectedTab(Me.GetMainTabs)
    End Sub

    ''' <summary>
    ''' Val reads only the leading number of the selected item's text, so an item whose text doesn't
    ''' start with a non-zero number counts as 0. In that case the help link and details box are
    ''' hidden. An item starting with "2" gives 2 and shows both, and InsertTemplateFields uses that
    ''' same number to choose a form.
    ''' </summary>
    Private Sub GetStatusCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetStatusCombo.SelectedIndexChanged
        If Val(Me.GetStatusCombo.Text) = 0 Then
            Me.GetKindHelpLink.Visible = False
            Me.GetDetailsBox.Visible = False
            Exit Sub
        End If
        Me.GetKindHelpLink.Visible = True
        Me.GetDetailsBox.Visible = True
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        ' Deletion goes ahead only if AccessControl allows the delete mode. If it refuses, nothing
        ' else in the handler runs.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643792), StringResources.GetCachedString(1276644140), DialogMode.BloqAção_Excluindo, True, String.Empty, False) Then
            Dim deleted As Boolean
            ' Deletion is refused when the status combo's leading number is non-zero, or when the
            ' stored field read for this code is non-zero. Because Or evaluates both sides, the
            ' database read happens even when the combo alone would already block. Save uses the
            ' same rule.
            If Val(Me.GetStatusCombo.Text) <> 0 Or Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276352012), StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1276644309) & Val(Me.GetClientCodeBox.Text), False)) <> 0 Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276515701), MsgBoxStyle.Exclamation, String.Empty)
                ' Moves focus to the status combo, since its value is the first thing the rule
                ' checks.
                NORRARA.Visual.Forms.Foco(Me.GetStatusCombo, True, True)
                Exit Sub
            End If
            Me.Enabled = False
            deleted = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1276644309) & Val(Me.GetClientCodeBox.Text), True, True, False, StringResources.GetCachedString(1276514953) & Val(Me.GetClientCodeBox.Text) & StringResources.GetCachedString(1276645316), String.Empty, String.Empty)
            Me.Enabled = True
            ' Red means the row was deleted, the same flag the loader shows for a code with no
            ' row. If deletion failed, the flag becomes CrossGreenOnRed when StateFlag was gray
            ' and AllChecked otherwise.
            Me.StateFlag.Signal(If(deleted, NORRARA.Visual.InfoFlag.Flags.Red, If(Me.StateFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.CrossGreenOnRed, NORRARA.Visual.InfoFlag.Flags.AllChecked)))
        End If
    End Sub

    Private Sub GetSaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetSaveButton.Click
        ' Saving requires access in the including mode. Every check below exits without writing
        ' anything.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643792), StringResources.GetCachedString(1276644140), DialogMode.BloqAção_Incluindo, True, String.Empty, False) Then
            Dim saved As Boolean
            ' The two name strings pair by position with the two boxes: the first with
            ' GetClientCodeBox and the second with AmountBox. Reordering one array without the
            ' other mismatches the messages.
            If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276515016)}, New NORRARA.Visual.TextBox() {Me.GetClientCodeBox, Me.AmountBox}, True) Then
                ' Zero, negative and non-numeric codes are rejected, because Val("abc") and
                ' Val("") both give 0.
                If Val(Me.GetClientCodeBox.Text) <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276819932), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(Me.GetClientCodeBox, True, True)
                    Exit Sub
                End If
                ' The person code is optional. At 0, AndAlso skips the existence query, and a
                ' non-zero code must match an existing row in the person table.
                If Val(Me.GetPersonCodeBox.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276706590), StringResources.GetCachedString(1276644309) & Val(Me.GetPersonCodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276515034), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(Me.GetPersonCodeBox, True, True)
                    Exit Sub
                End If
                ' Same optional-code rule as the person check, applied to the reason code and its
                ' own table.
                If Val(Me.GetReasonCodeBox.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276698272), StringResources.GetCachedString(1276644309) & Val(Me.GetReasonCodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276504502), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(Me.GetReasonCodeBox, True, True)
                    Exit Sub
                End If
                ' Same status rule as in DeleteButton_Click: a non-zero combo value or a non-zero
                ' stored field blocks the save.
                If Val(Me.GetStatusCombo.Text) <> 0 Or Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276352012), StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1276644309) & Val(Me.GetClientCodeBox.Text), False)) <> 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276515701), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(Me.GetStatusCombo, True, True)
                    Exit Sub
                End If

                Me.Enabled = False
                ' When StateFlag is gray and a row already exists for this code, the record gets a
                ' fresh code before writing, so the existing row isn't overwritten. And evaluates
                ' the existence query even when the flag isn't gray.
                If Me.StateFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1276644309) & Val(Me.GetClientCodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    ' Checking LockCheckBox first makes GetClientCodeBox_TextChanged skip the
                    ' reload when GetNewButton_Click changes the code, so the values typed by the
                    ' user survive. GetNewButton_Click does still reset the status combo to its
                    ' first item.
                    Me.LockCheckBox.Checked = True
                    Me.GetNewButton_Click(Me.GetNewButton, New System.EventArgs)
                    ' Unlocked straight away so later code changes reload the form again.
                    Me.LockCheckBox.Checked = False
                End If

                ' The field-name array and value array pair by position: 13 names and 13 values,
                ' the last two empty. Reordering either one writes values into the wrong columns.
                ' Codes are stored as Val results, so an empty box becomes "0". The active radio
                ' stores 0 and the inactive one 1, and the amount is formatted to two decimals.
                ' The row is located by the same criterion prefix plus client code used by every
                ' lookup on this form.
                saved = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276705991), New String() {StringResources.GetCachedString(1276514872), StringResources.GetCachedString(1276868179), StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276879348), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276870083), StringResources.GetCachedString(1276651479), StringResources.GetCachedString(1276963359), StringResources.GetCachedString(1276364938), StringResources.GetCachedString(1276514831), StringResources.GetCachedString(1276514844), StringResources.GetCachedString(1276514928)}, New String() {Trim(Me.GetValueBox.Text), CStr(Val(Me.GetReasonCodeBox.Text)), CStr(Val(Me.GetClientCodeBox.Text)), CStr(Me.GetDateTimePicker.Value), Me.GetNameBox.Text, Me.GetNotesBox.Text, CStr(Val(Me.GetPersonCodeBox.Text)), ReportHelper.FormatTwoDecimals(Me.AmountBox.Text, String.Empty), CStr(If(Me.GetActiveRadio.Checked, 0, 1)), CStr(Val(Me.GetStatusCombo.Text)), CStr(Val(Me.GetKindCombo.Text)), String.Empty, String.Empty}, StringResources.GetCachedString(1276644309) & Val(Me.GetClientCodeBox.Text), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                Me.Enabled = True
                ' Three outcomes: AllChecked on success; on failure, CrossGreenOnRed if StateFlag
                ' is gray and Red otherwise.
                If saved Then
                    Me.StateFlag.Signal(NORRARA.Visual.InfoFlag.Flags.AllChecked)
                ElseIf Me.StateFlag.IsGray Then
                    Me.StateFlag.Signal(NORRARA.Visual.InfoFlag.Flags.CrossGreenOnRed)
                Else
                    Me.StateFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Red)
                End If
            End If
        End If
    End Sub

    Private Sub GetFirstButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetFirstButton.Click
        ' Each navigation button only picks a direction and leaves the move to rolaRegistro.
        Call rolaRegistro(NORRARA.Dados.TiposMov.Primeiro)
    End Sub
    Private Sub GetPreviousButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetPreviousButton.Click
        Call rolaRegistro(NORRARA.Dados.TiposMov.Anterior)
    End Sub
    Private Sub GetNextButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetNextButton.Click
        Call rolaRegistro(NORRARA.Dados.TiposMov.Proximo)
    End Sub
    Private Sub LastButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LastButton.Click
        Call rolaRegistro(NORRARA.Dados.TiposMov.Ultimo)
    End Sub
    ''' <summary>
    ''' TBMovimenta gets the table, the criterion for the current code, the key field, the code box
    ''' and the direction. Passing GetClientCodeBox means any change to its text reloads the form
    ''' through GetClientCodeBox_TextChanged.
    ''' </summary>
    Private Sub rolaRegistro(ByVal mTiposMov As NORRARA.Dados.TiposMov)
        'Move registro
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1276644309) & Val(Me.GetClientCodeBox.Text), StringResources.GetCachedString(1276644844), Me.GetClientCodeBox, mTiposMov, String.Empty, False, String.Empty)
    End Sub

    ''' <summary>
    ''' TBNovoCodigo is asked for a new key value of the table. Writing it into GetClientCodeBox
    ''' runs the loader, unless LockCheckBox is checked as during save.
    ''' </summary>
    Private Sub GetNewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetNewButton.Click
        'Define um novo código para o registro
        Me.GetClientCodeBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1276644844), String.Empty, False, True, False, String.Empty, String.Empty)

        Me.GetStatusCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.GetStatusCombo, CStr(0), True, True, -1)

        ' Focus goes to the code box so the user can type over the suggested code right away.
        NORRARA.Visual.Forms.Foco(Me.GetClientCodeBox, True, True)

        ' The selection ends on the first item, whatever LocalizaItemCombo chose above. The change
        ' runs GetStatusCombo_SelectedIndexChanged, which hides the help link and details box when
        ' that item's leading number is 0.
        Me.GetStatusCombo.SelectedIndex = 0

        ' Overrides the flag that the loader set while reacting to the new code.
        Me.StateFlag.Signal(NORRARA.Visual.InfoFlag.Flags.CrossGreenOnRed)
    End Sub

    Private Sub GetPersonSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetPersonSearchButton.Click
        ' Target box is GetPersonCodeBox. A change there refreshes GetPersonNameBox through
        ' GetPersonCodeBox_TextChanged.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643783), Me.GetPersonCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Nenhum, String.Empty)
    End Sub

    Private Sub GetClientSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetClientSearchButton.Click
        ' Target box is GetClientCodeBox. A change there reloads the whole form.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643792), Me.GetClientCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Nenhum, String.Empty)
    End Sub

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The form's history entry is recorded on load and again on close.
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        My.Forms.MainForm.Histórico_Registrar(Me.Text, Me.Name, False)

        ' Passing False means this builds the form only the first time, because mIniAss blocks
        ' later calls.
        Call Initialize(False)
    End Sub

    Private Sub Form_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        'Salva histórico de formulário
        My.Forms.MainForm.Histórico_Registrar(Me.Text, Me.Name, False)
        ' After disposal, My.Forms creates a new default instance on next access, and that
        ' instance starts with mIniAss False and initializes again.
        MyBase.Dispose()
    End Sub

    Public Sub Initialize(Optional ByVal frcInit As Boolean = False)

        ' And evaluates both operands, which is harmless here because both are plain Booleans. It
        ' returns only when the form was already initialized and no forced run was asked for.
        If mIniAss And Not frcInit Then Exit Sub

        ' Registers GetClientCodeBox with StateFlag before any code is set, because the loader and
        ' the save and delete handlers all signal on it.
        Me.StateFlag.Start(New System.Windows.Forms.Control() {Me.GetClientCodeBox})

        'Limpar e iniciar ComboBoxes
        Me.GetKindCombo.Items.Clear()
        ' The loader later selects a kind item by matching the stored kind value as text through
        ' LocalizaItemCombo. The values those two items match are tied to that lookup.
        Me.GetKindCombo.Items.Add(StringResources.GetCachedString(1276514887))
        Me.GetKindCombo.Items.Add(StringResources.GetCachedString(1276514906))
        Me.GetKindCombo.SelectedIndex = 0
        Me.GetStatusCombo.Items.Clear()
        ' Fourteen status items. InsertTemplateFields acts on leading numbers 1, 2, 4, 6, 7, 12,
        ' 14, 16, 17 and 18, and an item with any other number opens nothing.
        Me.GetStatusCombo.Items.Add(StringResources.GetCachedString(1276515243))
        Me.GetStatusCombo.Items.Add(StringResources.GetCachedString(1276515203))
        Me.GetStatusCombo.Items.Add(StringResources.GetCachedString(1276515300))
        Me.GetStatusCombo.Items.Add(StringResources.GetCachedString(1276515276))
        Me.GetStatusCombo.Items.Add(StringResources.GetCachedString(1276515119))
        Me.GetStatusCombo.Items.Add(StringResources.GetCachedString(1276515076))
        Me.GetStatusCombo.Items.Add(StringResources.GetCachedString(1276515174))
        Me.GetStatusCombo.Items.Add(StringResources.GetCachedString(1276515199))
        Me.GetStatusCombo.Items.Add(StringResources.GetCachedString(1276515161))
        Me.GetStatusCombo.Items.Add(StringResources.GetCachedString(1276514487))
        Me.GetStatusCombo.Items.Add(StringResources.GetCachedString(1276514449))
        Me.GetStatusCombo.Items.Add(StringResources.GetCachedString(1276514554))
        Me.GetStatusCombo.Items.Add(StringResources.GetCachedString(1276514514))
        Me.GetStatusCombo.Items.Add(StringResources.GetCachedString(1276514352))

        'Inicializar tipos de dados dos textbox
        Me.GetClientCodeBox.Configura(NORRARA.Visual.TiposDados.[Short], Me.GetClientSearchButton, Nothing, 0, False)
        ' Configura ties each code box to its search button, and for the person and reason codes
        ' also to the link handled by PickNumberFromSearch and PickPersonFromSearch.
        Me.GetPersonCodeBox.Configura(NORRARA.Visual.TiposDados.[Short], Me.GetPersonSearchButton, Me.GetRateLink, 0, False)
        Me.GetReasonCodeBox.Configura(NORRARA.Visual.TiposDados.[Short], Me.GetKindSearchButton, Me.GetSearchLink, 0, False)
        Me.AmountBox.Configura(NORRARA.Visual.TiposDados.[Double], Nothing, Nothing, 0, False)
        Me.GetValueBox.Configura(NORRARA.Visual.TiposDados.[String], Nothing, Nothing, 0, False)

        ' Start with the first status item so the help link and details box begin in the state
        ' that item gives.
        Me.GetStatusCombo.SelectedIndex = 0

        Call FormStateHelpers.RestoreSelectedTab(Me.GetMainTabs)

        ' Calling the handler with Nothing works because it reads neither argument. It gives the
        ' form a fresh code and, through the loader, empty fields.
        Me.GetNewButton_Click(Nothing, Nothing)
        ' Set last, so an exception in any step above leaves the form able to initialize again.
        mIniAss = True
    End Sub

    Public Sub PickNumberFromSearch(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles GetRateLink.LinkClicked
        ' The person code is copied into the other form's box only when ShowOrActivateForm returns
        ' True.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.ControlHandle, False, False, True, True, StringResources.GetCachedString(1276643783), DialogMode.BloqAção_Nenhum, System.Windows.Forms.DialogResult.None) Then
            My.Forms.ControlHandle.NumberBox.Text = Me.GetPersonCodeBox.Text
        End If
    End Sub

    Public Sub PickPersonFromSearch(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles GetSearchLink.LinkClicked
        ' Same pattern as PickNumberFromSearch, but with the reason code and CategoryLookupForm.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.CategoryLookupForm, False, False, True, True, StringResources.GetCachedString(1276643678), DialogMode.BloqAção_Nenhum, System.Windows.Forms.DialogResult.None) Then
            My.Forms.CategoryLookupForm.CodeTextBox.Text = Me.GetReasonCodeBox.Text
        End If
    End Sub

    Public Sub InsertTemplateFields(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles GetKindHelpLink.LinkClicked
        ' The same leading number of the status text as in GetStatusCombo_SelectedIndexChanged. At
        ' 0, or for any number without a Case below, nothing opens.
        Dim mTipo As Double = Val(Me.GetStatusCombo.Text)

        If mTipo <> 0 Then
            ' Values come from GetDetailsBox.Tag, which the loader fills with nine named tags.
            ' Each LerTag name must match the one given to GravarTag, or the target box receives
            ' an empty or wrong value. Cases 16 and 18 require HasExtendedAccess, and all other
            ' cases require HasAccess.
            Select Case mTipo

                ' Fills three search boxes from the tags built in tags(7), tags(6) and tags(5) of
                ' the loader, then runs the search. Case 17 does the same with the assignments in
                ' a different order.
                Case 2
                    If AppSession.Session.FeatureFlags.HasAccess(False, False) Then
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm6, False, False, True, True, StringResources.GetCachedString(1276643702), DialogMode.BloqAção_Nenhum, System.Windows.Forms.DialogResult.None) Then
                            My.Forms.RecordForm6.GetSearchTextBox.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276685264), CStr(Me.GetDetailsBox.Tag), False, String.Empty, False)
                            My.Forms.RecordForm6.GetNotesTextBox.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276846295), CStr(Me.GetDetailsBox.Tag), False, String.Empty, False)
                            My.Forms.RecordForm6.GetDescriptionTextBox.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276514313), CStr(Me.GetDetailsBox.Tag), False, String.Empty, False)
                            My.Forms.RecordForm6.RunSearch()
                        End If
                    End If

                ' Reads the tags from tags(6) and tags(5) into the product code and reference,
                ' then loads the record. Case 14 repeats this exactly.
                Case 1
                    If AppSession.Session.FeatureFlags.HasAccess(False, False) Then
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm3, False, False, True, True, StringResources.GetCachedString(1276643613), DialogMode.BloqAção_Nenhum, System.Windows.Forms.DialogResult.None) Then
                            My.Forms.RecordEditForm3.GetProductCodeBox.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276846295), CStr(Me.GetDetailsBox.Tag), False, String.Empty, False)
                            My.Forms.RecordEditForm3.ReferenceBox.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276514313), CStr(Me.GetDetailsBox.Tag), False, String.Empty, False)
                            My.Forms.RecordEditForm3.LoadRecord()
                        End If
                    End If

                Case 4
                    If AppSession.Session.FeatureFlags.HasAccess(False, False) Then
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm8, False, False, True, True, StringResources.GetCachedString(1276643653), DialogMode.BloqAção_Nenhum, System.Windows.Forms.DialogResult.None) Then
                            ' Uses only the tag from tags(5), which holds the loader's field with
                            ' the same name as the one formatted by late binding.
                            My.Forms.RecordMaintenanceForm8.CodeBox.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276514313), CStr(Me.GetDetailsBox.Tag), False, String.Empty, False)
                        End If
                    End If

                Case 16
                    If AppSession.Session.FeatureFlags.HasExtendedAccess(False, False) Then
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm7, False, False, True, True, StringResources.GetCachedString(1276647262), DialogMode.BloqAção_Nenhum, System.Windows.Forms.DialogResult.None) Then
                            ' The extended-access cases 16 and 18 also copy only the tags(5)
                            ' value.
                            My.Forms.RecordForm7.Code.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276514313), CStr(Me.GetDetailsBox.Tag), False, String.Empty, False)
                        End If
                    End If

                Case 18
                    If AppSession.Session.FeatureFlags.HasExtendedAccess(False, False) Then
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm2, False, False, True, True, StringResources.GetCachedString(1276647242), DialogMode.BloqAção_Nenhum, System.Windows.Forms.DialogResult.None) Then
                            My.Forms.RecordForm2.RecordNumber.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276514313), CStr(Me.GetDetailsBox.Tag), False, String.Empty, False)
                        End If
                    End If

                Case 6
                    If AppSession.Session.FeatureFlags.HasAccess(False, False) Then
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.EntryForm, False, False, True, True, StringResources.GetCachedString(1276647086), DialogMode.BloqAção_Nenhum, System.Windows.Forms.DialogResult.None) Then
                            ' The only case that sends a live box value as well: the current
                            ' person code text, alongside the tags(5) value.
                            My.Forms.EntryForm.seriesBox.Text = Me.GetPersonCodeBox.Text
                            My.Forms.EntryForm.accountCodeBox.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276514313), CStr(Me.GetDetailsBox.Tag), False, String.Empty, False)
                        End If
                    End If

                Case 7
                    If AppSession.Session.FeatureFlags.HasAccess(False, False) Then
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.DocumentEntryForm, False, False, True, True, StringResources.GetCachedString(1276647040), DialogMode.BloqAção_Nenhum, System.Windows.Forms.DialogResult.None) Then
                            ' Copies the four document values stored in tags(3), tags(2), tags(1)
                            ' and tags(0).
                            My.Forms.DocumentEntryForm.CodigoDocBox.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276514332), CStr(Me.GetDetailsBox.Tag), False, String.Empty, False)
                            My.Forms.DocumentEntryForm.SerieBox.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276514419), CStr(Me.GetDetailsBox.Tag), False, String.Empty, False)
                            My.Forms.DocumentEntryForm.NumeroBox.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276514372), CStr(Me.GetDetailsBox.Tag), False, String.Empty, False)
                            My.Forms.DocumentEntryForm.CodigoAlvoBox.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276514395), CStr(Me.GetDetailsBox.Tag), False, String.Empty, False)
                        End If
                    End If

                Case 12
                    If AppSession.Session.FeatureFlags.HasAccess(False, False) Then
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEntryForm2, False, False, True, True, StringResources.GetCachedString(1276645601), DialogMode.BloqAção_Nenhum, System.Windows.Forms.DialogResult.None) Then
                            ' Like cases 4, 16 and 18, only the tags(5) value is passed on.
                            My.Forms.RecordEntryForm2.GetCodeBox.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276514313), CStr(Me.GetDetailsBox.Tag), False, String.Empty, False)
                        End If
                    End If

                Case 14
                    If AppSession.Session.FeatureFlags.HasAccess(False, False) Then
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm3, False, False, True, True, StringResources.GetCachedString(1276643613), DialogMode.BloqAção_Nenhum, System.Windows.Forms.DialogResult.None) Then
                            My.Forms.RecordEditForm3.GetProductCodeBox.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276846295), CStr(Me.GetDetailsBox.Tag), False, String.Empty, False)
                            My.Forms.RecordEditForm3.ReferenceBox.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276514313), CStr(Me.GetDetailsBox.Tag), False, String.Empty, False)
                            My.Forms.RecordEditForm3.LoadRecord()
                        End If
                    End If

                Case 17
                    If AppSession.Session.FeatureFlags.HasAccess(False, False) Then
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm6, False, False, True, True, StringResources.GetCachedString(1276643702), DialogMode.BloqAção_Nenhum, System.Windows.Forms.DialogResult.None) Then
                            My.Forms.RecordForm6.GetNotesTextBox.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276846295), CStr(Me.GetDetailsBox.Tag), False, String.Empty, False)
                            My.Forms.RecordForm6.GetSearchTextBox.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276685264), CStr(Me.GetDetailsBox.Tag), False, String.Empty, False)
                            My.Forms.RecordForm6.GetDescriptionTextBox.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276514313), CStr(Me.GetDetailsBox.Tag), False, String.Empty, False)
                            My.Forms.RecordForm6.RunSearch()
                        End If
                    End If

            End Select
        End If
    End Sub

    Private Sub GetActiveRadio_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles GetActiveRadio.CheckedChanged, GetInactiveRadio.CheckedChanged
        ' Changing either radio overwrites the person code with GetPendingCount's result for the
        ' inactive state. That change then refreshes the person name through
        ' GetPersonCodeBox_TextChanged.
        Me.GetPersonCodeBox.Text = CStr(BillingCalculator.GetPendingCount(Me.GetInactiveRadio.Checked, 0))
    End Sub

    Private Sub GetPersonCodeBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetPersonCodeBox.TextChanged
        ' Looks up the name for the code. An empty or non-numeric box searches with 0.
        Me.GetPersonNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276706590), StringResources.GetCachedString(1276644309) & Val(Me.GetPersonCodeBox.Text), False)
    End Sub

    Private Sub GetClientCodeBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetClientCodeBox.TextChanged
        ' rs stays Nothing unless TBExecutaSql fills it. It is read only inside the branch where
        ' the query returned rows.
        Dim rs As NORRARA.Dados.Recordset = Nothing
        ' A checked LockCheckBox skips the whole reload. Save uses this to change the code without
        ' losing what the user typed.
        If Not Me.LockCheckBox.Checked Then
            Me.StateFlag.Disabled = True
            Dim info As String
            ' Runs the query prefix plus the numeric code. A row count above zero means the record
            ' exists, and anything else resets the form.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1276514724) & Val(Me.GetClientCodeBox.Text), rs, String.Empty, True, String.Empty, False) > 0 Then
                Me.GetDateTimePicker.Value = rs.ValueDate(StringResources.GetCachedString(1276879348))
                ' A stored 1 checks the inactive radio and anything else checks the active radio.
                ' Either change runs GetActiveRadio_CheckedChanged, which rewrites the person
                ' code.
                If Val(rs.Value(StringResources.GetCachedString(1276966801))) = 1 Then
                    Me.GetInactiveRadio.Checked = True
                Else
                    Me.GetActiveRadio.Checked = True
                End If
                ' The stored status is turned to a number and back to text before
                ' LocalizaItemCombo searches the combo for it. A stored "02" is therefore searched
                ' as "2".
                Me.GetStatusCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.GetStatusCombo, CStr(Val(rs.Value(StringResources.GetCachedString(1276364938)))), True, True, -1)
                Me.GetNameBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276650351)))
                Me.GetNotesBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276644303)))
                ' Must follow the radio assignments above, so the stored person code replaces the
                ' value the radio handler wrote.
                Me.GetPersonCodeBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276870083)))
                Me.GetKindCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(Me.GetKindCombo, CStr(Val(rs.Value(StringResources.GetCachedString(1276514831)))), True, True, -1)
                ' Reformatted to two decimals, like the value written on save.
                Me.AmountBox.Text = ReportHelper.FormatTwoDecimals(CStr(rs.Value(StringResources.GetCachedString(1276651479))), String.Empty)
                Me.GetValueBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276514872)))

                ' The summary is built from scratch. Each non-zero or non-empty field adds a
                ' segment: a label, the value and, for the first three, a name looked up in
                ' another table. Every segment ends with the same closing string.
                info = String.Empty
                If Val(rs.Value(StringResources.GetCachedString(1276685264))) <> 0 Then
                    ' Example: a stored code of 5 adds the label, 5, the separator, the name found
                    ' for 5, and the closing string. A code of 0 adds nothing.
                    info = info & StringResources.GetCachedString(1276514705) & Val(rs.Value(StringResources.GetCachedString(1276685264))) & StringResources.GetCachedString(1276681075) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(rs.Value(StringResources.GetCachedString(1276685264))), False) & StringResources.GetCachedString(1276644135)
                End If
                If Val(rs.Value(StringResources.GetCachedString(1276682548))) <> 0 Then
                    info = info & StringResources.GetCachedString(1276855283) & Val(rs.Value(StringResources.GetCachedString(1276682548))) & StringResources.GetCachedString(1276681075) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(rs.Value(StringResources.GetCachedString(1276682548))), False) & StringResources.GetCachedString(1276644135)
                End If
                If Val(rs.Value(StringResources.GetCachedString(1276821836))) <> 0 Then
                    info = info & StringResources.GetCachedString(1276514788) & Val(rs.Value(StringResources.GetCachedString(1276821836))) & StringResources.GetCachedString(1276681075) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276676040), StringResources.GetCachedString(1276644309) & Val(rs.Value(StringResources.GetCachedString(1276821836))), False) & StringResources.GetCachedString(1276644135)
                End If
                If Trim(CStr(rs.Value(StringResources.GetCachedString(1276352098)))) <> String.Empty Then
                    info = info & StringResources.GetCachedString(1276514810) & Trim(CStr(rs.Value(StringResources.GetCachedString(1276352098)))) & StringResources.GetCachedString(1276644135)
                End If
                If Trim(CStr(rs.Value(StringResources.GetCachedString(1276352113)))) <> String.Empty Then
                    ' When the status is 1, the value is formatted by a method of NORRARA.Numeros
                    ' resolved by name at run time. A wrong name fails only when this branch runs.
                    If Val(rs.Value(StringResources.GetCachedString(1276364938))) = 1 Then
                        info = info & StringResources.GetCachedString(1276514757) & NewLateBinding.LateGet(Nothing, GetType(NORRARA.Numeros), StringResources.GetCachedString(1276825081), New Object() {rs.Value(StringResources.GetCachedString(1276352113))}, Nothing, Nothing, Nothing) & StringResources.GetCachedString(1276644135)
                    Else
                        ' For any other status, the value is added trimmed and without formatting.
                        info = info & StringResources.GetCachedString(1276514757) & Trim(CStr(rs.Value(StringResources.GetCachedString(1276352113)))) & StringResources.GetCachedString(1276644135)
                    End If
                End If
                If Val(rs.Value(StringResources.GetCachedString(1276514395))) <> 0 Then
                    info = info & StringResources.GetCachedString(1276514773) & Val(rs.Value(StringResources.GetCachedString(1276514395))) & StringResources.GetCachedString(1276644135)
                End If
                If rs.Value(StringResources.GetCachedString(1276514372)) <> String.Empty Then
                    info = info & StringResources.GetCachedString(1276514604) & rs.Value(StringResources.GetCachedString(1276514372)) & StringResources.GetCachedString(1276644135)
                End If
                If rs.Value(StringResources.GetCachedString(1276514419)) <> String.Empty Then
                    info = info & StringResources.GetCachedString(1276514623) & rs.Value(StringResources.GetCachedString(1276514419)) & StringResources.GetCachedString(1276644135)
                End If
                If Val(rs.Value(StringResources.GetCachedString(1276514332))) <> 0 Then
                    info = info & StringResources.GetCachedString(1276514572) & Val(rs.Value(StringResources.GetCachedString(1276514332))) & StringResources.GetCachedString(1276644135)
                End If
                If Val(rs.Value(StringResources.GetCachedString(1276514591))) <> 0 Then
                    info = info & StringResources.GetCachedString(1276514670) & Val(rs.Value(StringResources.GetCachedString(1276514591))) & StringResources.GetCachedString(1276644135)
                End If
                ' Only the values 1, 2 and 3 add a text. Other positive values and anything at or
                ' below zero leave the summary as it is.
                If Val(rs.Value(StringResources.GetCachedString(1276514626))) > 0 Then
                    Select Case Val(rs.Value(StringResources.GetCachedString(1276514626)))
                        Case 2
                            info &= StringResources.GetCachedString(1276514646)
                        Case 1
                            info &= StringResources.GetCachedString(1276518029)
                        Case 3
                            info &= StringResources.GetCachedString(1276518093)
                    End Select
                End If
                Me.GetDetailsBox.Text = info

                ' Dim tags(8) creates nine elements, indexes 0 to 8. All nine are filled below and
                ' joined with no separator.
                Dim tags(8) As String
                tags(0) = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276514395), CStr(Val(rs.Value(StringResources.GetCachedString(1276514395)))), False, String.Empty)
                tags(1) = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276514372), Trim(CStr(rs.Value(StringResources.GetCachedString(1276514372)))), False, String.Empty)
                tags(2) = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276514419), Trim(CStr(rs.Value(StringResources.GetCachedString(1276514419)))), False, String.Empty)
                tags(3) = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276514332), CStr(Val(rs.Value(StringResources.GetCachedString(1276514332)))), False, String.Empty)
                tags(4) = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276514591), CStr(Val(rs.Value(StringResources.GetCachedString(1276514591)))), False, String.Empty)
                ' The tag name here differs from the field it takes its value from.
                ' InsertTemplateFields reads by the tag name, so renaming has to follow GravarTag,
                ' not the field.
                tags(5) = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276514313), CStr(rs.Value(StringResources.GetCachedString(1276352113))), False, String.Empty)
                tags(6) = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276846295), CStr(rs.Value(StringResources.GetCachedString(1276352098))), False, String.Empty)
                tags(7) = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276685264), CStr(rs.Value(StringResources.GetCachedString(1276685264))), False, String.Empty)
                tags(8) = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276682548), CStr(rs.Value(StringResources.GetCachedString(1276682548))), False, String.Empty)
                ' Stored in Tag, not shown. InsertTemplateFields parses it back with LerTag when a
                ' link is clicked.
                Me.GetDetailsBox.Tag = String.Concat(tags)

                ' Set near the end so GetReasonCodeBox_TextChanged fills the kind name from the
                ' loaded code.
                Me.GetReasonCodeBox.Text = CStr(rs.Value(StringResources.GetCachedString(1276868179)))
                ' Signalled after every field is set, so AllChecked reflects the fully loaded
                ' record.
                Me.StateFlag.Signal(NORRARA.Visual.InfoFlag.Flags.AllChecked)
            Else
                Me.GetDateTimePicker.Value = Today
                Me.GetNameBox.Text = String.Empty
                ' Resets to defaults for a code with no row.
                Me.GetActiveRadio.Checked = True
                ' Called directly because CheckedChanged doesn't fire when the active radio was
                ' already checked. This way the person code is still recomputed.
                Me.GetActiveRadio_CheckedChanged(Nothing, Nothing)
                Me.GetKindCombo.SelectedIndex = 0
                Me.GetNotesBox.Text = String.Empty
                ' Sets the same pending count again, so the box holds it even if the radio event
                ' above changed it first.
                Me.GetPersonCodeBox.Text = CStr(BillingCalculator.GetPendingCount(Me.GetInactiveRadio.Checked, 0))
                Me.AmountBox.Text = String.Empty
                Me.GetStatusCombo.SelectedIndex = 0
                Me.GetDetailsBox.Text = String.Empty
                ' Cleared so that InsertTemplateFields doesn't reuse a previous record's values
                ' for this empty one.
                Me.GetDetailsBox.Tag = String.Empty
                Me.GetReasonCodeBox.Text = String.Empty
                Me.GetValueBox.Text = String.Empty
                ' Red marks a code with no stored row. DeleteButton_Click uses the same flag after
                ' a delete.
                Me.StateFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Red)
            End If
            Me.StateFlag.Disabled = False
        End If
    End Sub

    Private Sub GetNameBox_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetNameBox.Enter
        'Seleciona todo o conteudo do TextBox quando o foco é estabelecido
        If Me.GetNameBox.Text <> String.Empty Then
            ' Selecting the whole text lets the user overwrite the name with the first keystroke.
            ' Empty text is skipped since there is nothing to select.
            Me.GetNameBox.SelectionStart = 0
            Me.GetNameBox.SelectionLength = Len(Me.GetNameBox.Text)
        End If
    End Sub

    Private Sub GetReasonCodeBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetReasonCodeBox.TextChanged
        ' Looks up the name for the reason code in the same table the save handler checks. An
        ' empty box looks up code 0.
        Me.GetKindNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698272), StringResources.GetCachedString(1276644309) & Val(Me.GetReasonCodeBox.Text), False)
    End Sub
End Class
