''' <summary>
''' Edits one stored row keyed by a text code and a numeric item code, validating it against related
''' tables before saving, deleting or stepping to other rows. Changing either key box reloads the
''' row through LoadRecord, and the item code also sets the pCodPessoaReformulado flag, which
''' changes amount formatting, hides the sync option and the details tab, and blocks saving with
''' sync checked. Load runs Initialize once per form instance; Initialize ends by clearing the item
''' code, so the chain of TextChanged handlers leaves a blank, inactive form. StatusFlag is
''' signalled after every load, save, delete and reset to show the row's state.
''' </summary>
Public NotInheritable Class ItemEntryForm

#Region "Declarações Globais do Form"

    ''' <summary>
    ''' Set only in ItemCodeBox_TextChanged, true when a column read from the item's row converts to
    ''' zero; LoadRecord, SaveButton_Click and the amount formatting all branch on it, so it must be
    ''' refreshed before any of them run for a new item code.
    ''' </summary>
    Private pCodPessoaReformulado As Boolean

#End Region

    Private Sub Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The icon comes from a cached resource string; the trailing 0 is passed through unchanged
        ' to the loader.
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        ' Registers this form's caption with the main form; the same call is repeated on close.
        My.Forms.MainForm.ConfigTitulo(Me.Text, Me.Name, False)
        ' Called without forcing, so the Static guard inside Initialize limits this to the first
        ' load of the instance.
        Initialize(False)
    End Sub

    ''' <summary>
    ''' Runs after FormClosing, which has already saved the selected tab.
    ''' </summary>
    Private Sub Frm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.ConfigTitulo(Me.Text, Me.Name, False)
        ' Disposes the form as soon as it closes, so a later use of the default instance through
        ' My.Forms gets a new form whose Static initialization flag starts out false again.
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Passing True reruns the whole setup, including the final reset through NewButton_Click,
    ''' which discards whatever is on screen.
    ''' </summary>
    Public Sub Initialize(Optional ByVal ForceInitialize As Boolean = False)

        ' A Static local in an instance method keeps its value for the life of this form instance,
        ' not across instances.
        Static pInitialized As Boolean

        If ForceInitialize OrElse pInitialized = False Then

            ' Only the two key boxes are handed to the status flag; the other fields are not
            ' registered here.
            StatusFlag.Start(New Control() {CodeBox, ItemCodeBox})

            ' Each box is given its data type and, where present, its lookup button and link
            ' label, which tie it to NameLookupButton/OpenRecordLink and
            ' CodeLookupButton/OpenItemLink respectively.
            CodeBox.Configura(NORRARA.Visual.TiposDados.CaractereTexto, NameLookupButton, OpenRecordLink, 0, False)
            ItemCodeBox.Configura(NORRARA.Visual.TiposDados.Inteiro, CodeLookupButton, OpenItemLink, 0, False)
            ReferenceBox.Configura(NORRARA.Visual.TiposDados.CaractereTexto, LookupButton, Nothing, 0, False)
            ' Widens the characters the reference box accepts beyond the default for its text
            ' type.
            ReferenceBox.CaracterEspecialPermitir = StringResources.GetCachedString(1275599845)
            AmountBox.Configura(NORRARA.Visual.TiposDados.Real, Nothing, Nothing, 0, False)
            AliquotBox.Configura(NORRARA.Visual.TiposDados.Inteiro, Nothing, Nothing, 0, False)
            CostBox.Configura(NORRARA.Visual.TiposDados.Real, Nothing, Nothing, 0, False)
            MarginBox.Configura(NORRARA.Visual.TiposDados.Real, Nothing, Nothing, 0, False)
            PriceBox.Configura(NORRARA.Visual.TiposDados.Real, Nothing, Nothing, 0, False)

            ' Run by hand so the item name, flag, link text and hint are computed before the
            ' controls below are configured, even if the item code text has not changed.
            ItemCodeBox_TextChanged(ItemCodeBox, New System.EventArgs)

            BarcodeBox.Configura(NORRARA.Visual.TiposDados.Inteiro, Nothing, Nothing, 0, False)

            ' With observations not allowed, the tab is hidden and the first tab selected so a
            ' hidden tab is never left active.
            If Not AppSession.Session.FeatureFlags.AllowsObservations(True, False) Then
                NORRARA.Visual.Forms.OcultaTab(MainTabs, ObservationsTab)
                MainTabs.SelectedIndex = 0
            End If

            HintLabel.Visible = AppSession.Session.FeatureFlags.ShowsHints()
            ' Restores the tab saved by Frm_FormClosing; if observations were hidden above, the
            ' restored index may differ from 0.
            FormStateHelpers.RestoreSelectedTab(MainTabs)

            ' Resetting clears the item code, which fires ItemCodeBox_TextChanged and LoadRecord
            ' before the flag is set to inactive.
            NewButton_Click(Nothing, Nothing)

            ' Set only after the reset completes, so an exception above leaves the form able to
            ' retry on the next call.
            pInitialized = True
        End If

    End Sub

#Region "Rotinas Especiais de Tratamento do Form"

    Private Sub WarnCheck_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles WarnCheck.CheckedChanged
        ' Checked turns the caption red; unchecked returns it to the standard menu text color.
        If WarnCheck.Checked Then
            WarnCheck.ForeColor = Color.Red
        Else
            WarnCheck.ForeColor = SystemColors.MenuText
        End If
    End Sub

    Private Sub EditNotesButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles EditNotesButton.Click
        ' Appends a chosen lookup value to the observations text rather than replacing it.
        FormStateHelpers.AppendLookupValue(ObservationsBox, False, True)
    End Sub

    Private Sub Frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Saved here, before FormClosed disposes the form, so Initialize can restore it next time.
        FormStateHelpers.SaveSelectedTab(MainTabs)
    End Sub

    ''' <summary>
    ''' Doubles every apostrophe so the text can sit inside a single-quoted SQL literal; for example
    ''' O'Neil becomes O''Neil. Item codes are not passed through it because they go through Val and
    ''' are inserted as numbers.
    ''' </summary>
    Private Shared Function TextoSql(ByVal pValor As String) As String
        Return Replace(pValor, "'", "''")
    End Function

#End Region

#Region "Rotinas para navegação do Form"

    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click

        Dim lOk As Boolean

        ' Delete rights are checked against the same two resource keys used by SaveButton_Click,
        ' with the delete mode.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646392), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, "", False) Then

            ' The form is disabled only for the database call and re-enabled below whether or not
            ' the delete succeeded.
            Me.Enabled = False

            ' The row filter is the same expression SaveButton_Click uses for its write, built
            ' from Val of the item code (so "12abc" gives 12) and the quoted text code, so delete
            ' and save address the same row.
            lOk = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276645091), _
                                                           StringResources.GetCachedString(1277005198) & Val(ItemCodeBox.Text) & StringResources.GetCachedString(1276857679) & TextoSql(CodeBox.Text) & StringResources.GetCachedString(1276645316), _
                                                           True, True, False, StringResources.GetCachedString(1276647978), "", "")

            If (lOk) Then
                ' The active handle is told only when the delete succeeded, and only if one
                ' exists.
                If Not AppSession.ActiveHandle Is Nothing Then
                    AppSession.ActiveHandle.DadosAlterados()
                End If
            End If

            Me.Enabled = True

            ' Success marks the form as new; on failure the flag keeps an inactive look if it was
            ' already grey, otherwise it shows the row as still saved.
            StatusFlag.Signal(If(lOk, NORRARA.Visual.InfoFlag.Flags.Novo, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Inativo, NORRARA.Visual.InfoFlag.Flags.Gravado)))

        End If

    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, _
                        ByVal e As System.EventArgs) Handles SaveButton.Click

        ' Filled only by the duplicate-reference query, which is the one place a returned row is
        ' read.
        Dim tRS As NORRARA.Dados.Recordset = Nothing

        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646392), StringResources.GetCachedString(1276644140), DialogMode.Save, True, "", False) Then

            Dim lOk As Boolean
            Dim lFoco As Control

            ' Each check that fails shows a message, moves focus to the box at fault and leaves
            ' without writing anything, so the checks run in order: text code exists, item code
            ' exists, reference is not already in use.
            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & TextoSql(CodeBox.Text) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276631641), MsgBoxStyle.Exclamation, "")
                lFoco = CodeBox
                NORRARA.Visual.Forms.Foco(lFoco, True, True)
                CodeBox = lFoco
                Exit Sub
            End If

            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(ItemCodeBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277014579) & OpenItemLink.Text & StringResources.GetCachedString(1276353944), MsgBoxStyle.Exclamation, "")
                lFoco = ItemCodeBox
                NORRARA.Visual.Forms.Foco(lFoco, True, True)
                ItemCodeBox = lFoco
                Exit Sub
            End If

            ' Trimmed before the duplicate check and the save, so both use the same value that
            ' will be stored.
            ReferenceBox.Text = Trim(ReferenceBox.Text)

            If ReferenceBox.Text <> "" Then
                ' A positive result means another row already uses this reference; the message
                ' quotes a column of the first returned row.
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275599873) & Val(ItemCodeBox.Text) & StringResources.GetCachedString(1275599997) & TextoSql(CodeBox.Text) & StringResources.GetCachedString(1275599956) & TextoSql(ReferenceBox.Text) & StringResources.GetCachedString(1276645316), tRS, "", True, "", False) > 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275600301) & tRS.Value(StringResources.GetCachedString(1276684478)) & StringResources.GetCachedString(1275600372), MsgBoxStyle.Exclamation, "")
                    lFoco = ReferenceBox
                    NORRARA.Visual.Forms.Foco(lFoco, True, True)
                    ReferenceBox = lFoco
                    Exit Sub
                End If
            End If

            ' The sync warning and barcode checks apply only when the item flag is false; with the
            ' flag set, the sync box is rejected further down instead.
            If Not pCodPessoaReformulado Then
                If SyncCheck.Checked Then
                    If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1275600344) & Val(ItemCodeBox.Text) & StringResources.GetCachedString(1276857679) & TextoSql(CodeBox.Text) & StringResources.GetCachedString(1275600169), True, StringResources.GetCachedString(1276682617)) Then
                        ' When the existence check finds a matching row, the user must confirm
                        ' before saving continues; declining stops the save.
                        If Not NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1275600146), MsgBoxStyle.OkOnly, "") Then Exit Sub
                    End If
                End If
                If Trim(BarcodeBox.Text) <> "" Then
                    ' Both barcode messages are informational: after either one, the save still
                    ' continues with the barcode as typed.
                    If Len(BarcodeBox.Text) <> 13 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275599539), MsgBoxStyle.Information, "")
                    Else
                        ' The computed EAN-13 check digit is compared with the last character, so
                        ' for 4006381333931 the final 1 must equal the digit computed from the
                        ' rest.
                        If NORRARA.Digitos.CalculaDigitoBarrasEAN13(BarcodeBox.Text) <> CDbl(Microsoft.VisualBasic.Right(BarcodeBox.Text, 1)) Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275599539), MsgBoxStyle.Information, "")
                        End If
                    End If
                End If
            End If

            ' Catches the case where LoadRecord skipped its reset of the sync box because
            ' LockButton was checked, leaving it checked for an item with the flag set.
            If pCodPessoaReformulado And SyncCheck.Checked Then
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275599604), MsgBoxStyle.Exclamation, "")
                lFoco = SyncCheck
                NORRARA.Visual.Forms.Foco(lFoco, True, True)
                SyncCheck = lFoco
                Exit Sub
            End If

            Me.Enabled = False

            ' Column names and values are parallel arrays of 15 entries each, matched by position;
            ' each column key here is the one LoadRecord reads into the same box, so adding a
            ' field means adding it at the same index in both arrays.
            lOk = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276645091), _
                                                  New String() {StringResources.GetCachedString(1276356003), _
                                                                StringResources.GetCachedString(1276355900), _
                                                                StringResources.GetCachedString(1276348885), _
                                                                StringResources.GetCachedString(1277140681), _
                                                                StringResources.GetCachedString(1276645010), _
                                                                StringResources.GetCachedString(1276650351), _
                                                                StringResources.GetCachedString(1276644303), _
                                                                StringResources.GetCachedString(1276151905), _
                                                                StringResources.GetCachedString(1276684478), _
                                                                StringResources.GetCachedString(1276685264), _
                                                                StringResources.GetCachedString(1276950367), _
                                                                StringResources.GetCachedString(1275599382), _
                                                                StringResources.GetCachedString(1276340626), _
                                                                StringResources.GetCachedString(1276344140), _
                                                                StringResources.GetCachedString(1276842962)}, _
                                                  New String() {ReportHelper.FormatUnitCell(CStr(NORRARA.Numeros.ValEx(CostBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), "", False), _
                                                                ReportHelper.FormatUnitCell(CStr(NORRARA.Numeros.ValEx(MarginBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), "", False), _
                                                                CStr(Val(AliquotBox.Text)), _
                                                                CStr(NORRARA.Numeros.ValEx(ReportHelper.FormatQuantityCell(AmountBox.Text, "", pCodPessoaReformulado), NORRARA.Numeros.TiposNumerosValEx.Padrao)), _
                                                                ReferenceBox.Text, _
                                                                NameBox.Text, _
                                                                NotesBox.Text, _
                                                                ObservationsBox.Text, _
                                                                CodeBox.Text, _
                                                                CStr(Val(ItemCodeBox.Text)), _
                                                                CStr(WarnCheck.Checked), _
                                                                CStr(SyncCheck.Checked), _
                                                                CStr(DatePicker.Value), _
                                                                ReportHelper.FormatUnitCell(CStr(NORRARA.Numeros.ValEx(PriceBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), "", False), _
                                                                BarcodeBox.Text}, _
                                                  StringResources.GetCachedString(1277005198) & Val(ItemCodeBox.Text) & StringResources.GetCachedString(1276857679) & TextoSql(CodeBox.Text) & StringResources.GetCachedString(1276645316), _
                                                  True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, "", "")

            ' Follow-up work runs only after a successful write; a failed write skips it and
            ' leaves the flag showing new or inactive.
            If lOk Then
                If SyncCheck.Checked Then
                    ' Applies an extra update over rows matched by the item code and text code; if
                    ' it fails, only a message is shown and the saved row is kept.
                    If Not AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276645091), _
                                                 StringResources.GetCachedString(1275599475), _
                                                 StringResources.GetCachedString(1275600344) & Val(ItemCodeBox.Text) & StringResources.GetCachedString(1276857679) & TextoSql(CodeBox.Text) & StringResources.GetCachedString(1276645316), _
                                                 True, "") Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275599442), MsgBoxStyle.Exclamation, "")
                    End If
                End If

                If Not AppSession.ActiveHandle Is Nothing Then
                    ' Unlike the delete path, the changed keys are passed on, with the text code
                    ' trimmed.
                    AppSession.ActiveHandle.DadosAlterados(CInt(Val(ItemCodeBox.Text)), Trim(CodeBox.Text), False)
                End If

            End If

            Me.Enabled = True

            ' Success marks the row as saved; on failure the flag shows inactive if it was grey,
            ' otherwise new.
            StatusFlag.Signal(If(lOk, NORRARA.Visual.InfoFlag.Flags.Gravado, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Inativo, NORRARA.Visual.InfoFlag.Flags.Novo)))

        End If

    End Sub

    Private Sub FirstButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstButton.Click

        MovimentaRegistro(NORRARA.Dados.TiposMov.Primeiro)

    End Sub
    Private Sub PreviousButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviousButton.Click

        MovimentaRegistro(NORRARA.Dados.TiposMov.Anterior)

    End Sub
    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click

        MovimentaRegistro(NORRARA.Dados.TiposMov.Proximo)

    End Sub
    Private Sub LastButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LastButton.Click

        MovimentaRegistro(NORRARA.Dados.TiposMov.Ultimo)

    End Sub
    ''' <summary>
    ''' The filter and the two key columns are built from the current boxes, and the key columns are
    ''' paired in order with CodeBox and ItemCodeBox; any new text written into those boxes fires
    ''' their TextChanged handlers, which reload the row.
    ''' </summary>
    Private Sub MovimentaRegistro(ByVal pTipoMov As NORRARA.Dados.TiposMov)

        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276645091), _
                            StringResources.GetCachedString(1276645115) & TextoSql(CodeBox.Text) & StringResources.GetCachedString(1276645067) & Val(ItemCodeBox.Text), _
                             New String() {StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276685264)}, _
                             New NORRARA.Visual.TextBox() {CodeBox, ItemCodeBox}, _
                                 pTipoMov, "", False, "")

    End Sub

    Private Sub NewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton.Click

        ' Clearing the item code fires ItemCodeBox_TextChanged, which reloads the row and may
        ' signal new; the inactive signal below runs last and overrides that.
        ItemCodeBox.Text = ""
        ' Focus is set only when the box is visible, since a hidden control cannot take focus.
        If ItemCodeBox.Visible Then
            NORRARA.Visual.Forms.Foco(ItemCodeBox, True, True)
        End If
        StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Inativo)

    End Sub

    Private Sub LookupButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LookupButton.Click

        ' The dialog fills CodeBox and ItemCodeBox, with Nothing holding the unused middle slot.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646392), _
                               New NORRARA.Visual.TextBox() {CodeBox, Nothing, ItemCodeBox}, "", "", AddressSearchForm.FieldSlot.None, "")

        ' Called directly because TextChanged does not fire when the dialog leaves the item code
        ' text unchanged, yet the name, flag and hint still need refreshing.
        ItemCodeBox_TextChanged(ItemCodeBox, New System.EventArgs)

    End Sub
    Private Sub NameLookupButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NameLookupButton.Click

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), _
                               CodeBox, "", "", AddressSearchForm.FieldSlot.None, "")

    End Sub

    Private Sub CodeLookupButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeLookupButton.Click

        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), _
                               ItemCodeBox, "", "", AddressSearchForm.FieldSlot.None, "")

    End Sub

#End Region

#Region "Rotinas para criação de vínculo com outros Forms"

    Public Sub OpenRecordForm(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles OpenRecordLink.LinkClicked
        Dim lVirou As Boolean

        ' The returned flag decides whether the other form gets the current code copied into it.
        lVirou = FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, _
                                                     False, _
                                                     False, _
                                                     True, _
                                                     True, _
                                                     StringResources.GetCachedString(1276646325), _
                                                     DialogMode.None, _
                                                     System.Windows.Forms.DialogResult.None)

        If lVirou Then
            ' The text code goes into the target form's PhoneBox, which fires that form's own
            ' change handling.
            My.Forms.ProductForm.PhoneBox.Text = CodeBox.Text
        End If
    End Sub

    Public Sub OpenItemForm(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles OpenItemLink.LinkClicked
        Dim lVirou As Boolean

        ' Same pattern as OpenRecordForm, but opens the item form and sends it the item code.
        lVirou = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, _
                                                     False, _
                                                     False, _
                                                     True, _
                                                     True, _
                                                     StringResources.GetCachedString(1276646232), _
                                                     DialogMode.None, _
                                                     System.Windows.Forms.DialogResult.None)

        If lVirou Then
            My.Forms.RecordEditorForm5.CodeBox.Text = ItemCodeBox.Text
        End If
    End Sub

#End Region

    Private Sub CodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CodeBox.TextChanged
        Dim tRS As NORRARA.Dados.Recordset = Nothing

        ' A matching row fills the name box and an upper-cased label; with no match both are
        ' cleared.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275599858) & TextoSql(CodeBox.Text) & StringResources.GetCachedString(1276645316), tRS, "", True, "", False) > 0 Then
            LookupNameBox.Text = tRS.ValueStr(StringResources.GetCachedString(1276650195))
            NameValueLabel.Text = UCase(tRS.ValueStr(StringResources.GetCachedString(1277014561)))
        Else
            LookupNameBox.Text = ""
            NameValueLabel.Text = ""
        End If

        tRS = Nothing

        ' LoadRecord rereads both fields from another table and overwrites the values set just
        ' above, then reloads the editable fields.
        LoadRecord()

    End Sub

    ''' <summary>
    ''' Called from both key boxes' change handlers, so it runs whenever either key changes,
    ''' including mid-navigation when only one has been updated.
    ''' </summary>
    Private Sub LoadRecord()
        Dim tRS As NORRARA.Dados.Recordset = Nothing

        ' These two reads run even when LockButton is checked; only the editable fields below are
        ' protected by the lock.
        LookupNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & TextoSql(CodeBox.Text) & StringResources.GetCachedString(1276645316), False)
        NameValueLabel.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & TextoSql(CodeBox.Text) & StringResources.GetCachedString(1276645316), False)

        ' With the lock checked, the editable fields keep what is on screen, so a user can carry
        ' values over to another key before saving.
        If Not LockButton.Checked Then

            ' The flag is disabled while the fields are filled and enabled again at the end of
            ' this block.
            StatusFlag.Disabled = True

            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275599662) & TextoSql(CodeBox.Text) & StringResources.GetCachedString(1276645067) & Val(ItemCodeBox.Text), tRS, "", True, "", False) > 0 Then

                ' Every column key read here is the same one SaveButton_Click writes for that box.
                ReferenceBox.Text = CStr(tRS.Value(StringResources.GetCachedString(1276645010)))
                NameBox.Text = CStr(tRS.Value(StringResources.GetCachedString(1276650351)))
                NotesBox.Text = CStr(tRS.Value(StringResources.GetCachedString(1276644303)))
                ObservationsBox.Text = CStr(tRS.Value(StringResources.GetCachedString(1276151905)))
                ' The stored quantity is formatted according to the item flag, matching how the
                ' save path parses it back.
                AmountBox.Text = ReportHelper.FormatQuantityCell(CStr(tRS.Value(StringResources.GetCachedString(1277140681))), "", pCodPessoaReformulado)
                ' Any non-zero stored value checks the box; zero leaves it unchecked.
                WarnCheck.Checked = Not Val(tRS.Value(StringResources.GetCachedString(1276950367))) = 0
                SyncCheck.Checked = Not Val(tRS.Value(StringResources.GetCachedString(1275599382))) = 0
                AliquotBox.Text = CStr(tRS.Value(StringResources.GetCachedString(1276348885)))
                CostBox.Text = CStr(tRS.Value(StringResources.GetCachedString(1276356003)))
                MarginBox.Text = CStr(tRS.Value(StringResources.GetCachedString(1276355900)))
                BarcodeBox.Text = CStr(tRS.Value(StringResources.GetCachedString(1276842962)))
                PriceBox.Text = ReportHelper.FormatUnitCell(CStr(tRS.ValueDouble(StringResources.GetCachedString(1276344140), 9)), "", False)
                DatePicker.Value = tRS.ValueDate(StringResources.GetCachedString(1276340626))

                StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Gravado)
            Else
                ' No matching row: all editable fields are cleared and the date set to today,
                ' ready for a new entry.
                ReferenceBox.Text = ""
                NameBox.Text = ""
                NotesBox.Text = ""
                ObservationsBox.Text = ""
                AmountBox.Text = ""
                WarnCheck.Checked = False
                SyncCheck.Checked = False
                AliquotBox.Text = ""
                CostBox.Text = ""
                MarginBox.Text = ""
                BarcodeBox.Text = ""
                PriceBox.Text = ""
                DatePicker.Value = Today

                StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Novo)
            End If

            ' Runs after either branch, so the sync box and details tab always match the current
            ' item flag; the box is also unchecked here so a flagged item cannot inherit a checked
            ' value.
            If pCodPessoaReformulado Then
                SyncCheck.Visible = False
                SyncCheck.Enabled = False
                SyncCheck.Checked = False
                NORRARA.Visual.Forms.OcultaTab(MainTabs, DetailsTab)
            Else
                SyncCheck.Visible = True
                SyncCheck.Enabled = True
                ' Whether the details tab is shown also depends on the feature flag.
                NORRARA.Visual.Forms.ExibeTab(MainTabs, DetailsTab, AppSession.Session.FeatureFlags.AllowsDetails(), 2)
            End If

            tRS = Nothing

            StatusFlag.Disabled = False
        End If

    End Sub

    Private Sub ItemCodeBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemCodeBox.TextChanged

        ' Name and flag come from the same item row, found by Val of the item code.
        ItemNameBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(ItemCodeBox.Text), False)
        ' The flag is true when the read column converts to zero, and false for any non-zero
        ' value.
        pCodPessoaReformulado = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276838424), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(ItemCodeBox.Text), False)) = 0

        ' An existing amount is parsed and reformatted under the new flag so its display follows
        ' the item just chosen; an empty amount is left empty.
        If AmountBox.Text <> "" Then
            AmountBox.Text = ReportHelper.FormatQuantityCell(CStr(NORRARA.Numeros.ValEx(AmountBox.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), "", pCodPessoaReformulado)
        End If

        ' The link caption ends with one of two suffixes chosen by the flag.
        OpenItemLink.Text = StringResources.GetCachedString(1275599712) & If(pCodPessoaReformulado, StringResources.GetCachedString(1276829666), StringResources.GetCachedString(1276846175))

        If AppSession.Session.FeatureFlags.ShowsHints() Then
            HintLabel.Text = StringResources.GetCachedString(1275599734)
            ' The hint gets one of three suffixes by the item's payment mode: cash, installments,
            ' or any other value.
            Select Case InstallmentData.GetPaymentModeFor(CInt(Val(ItemCodeBox.Text)))
                Case InstallmentData.PaymentMode.Cash
                    HintLabel.Text &= StringResources.GetCachedString(1275599015)
                Case InstallmentData.PaymentMode.Installments
                    HintLabel.Text &= StringResources.GetCachedString(1275599039)
                Case Else
                    HintLabel.Text &= StringResources.GetCachedString(1276644933)
            End Select
        End If

        ' Reloads after the flag is set, since LoadRecord uses it to format the amount and to show
        ' or hide the sync box and details tab.
        LoadRecord()

    End Sub

End Class
