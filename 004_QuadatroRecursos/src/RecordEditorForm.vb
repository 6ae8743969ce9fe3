''' <summary>
''' Edits one record keyed by the integer in CodigoTipoBox: a date, a description, a tag, a person
''' code, a text code, a yes/no choice, a type and an optional account. Setting that box's text,
''' whether typed, produced by NewButton_Click or moved to by the navigation buttons, drives
''' CodigoTipoBox_TextChanged, which fills every field from the database or resets them. It also
''' rebuilds the type detail text and the hidden tag string that OpenTagEditor later reads. Save and
''' delete pass an access check and validation before the database call. They then report the
''' outcome through StatusFlag. LockCheck is shared state: while checked, the load handler is
''' skipped, so a new code can be assigned without overwriting the fields.
''' </summary>
Public NotInheritable Class RecordEditorForm

    Private Sub AutoCodeCheck_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoCodeCheck.CheckedChanged
        ' Checking the box puts a fixed cached text in the description. Unchecking clears the
        ' description only if the user has not replaced that text.
        If AutoCodeCheck.Checked Then
            DescricaoBox.Text = StringResources.GetCachedString(1275595034)
        Else
            ' The box text is trimmed and upper-cased before the comparison, so surrounding spaces
            ' and lower-case letters in the box do not stop the clear.
            If UCase(Trim(DescricaoBox.Text)) = StringResources.GetCachedString(1275595034) Then
                DescricaoBox.Text = ""
            End If
        End If
    End Sub

    Private Sub RecordEditorForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' This pairs with FormStateHelpers.RestoreSelectedTab in Initialize, so the form reopens
        ' on the tab that was selected when it closed.
        Call FormStateHelpers.SaveSelectedTab(MainTabs)
    End Sub

    Private Sub TipoCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TipoCombo.SelectedIndexChanged
        ' Val reads the leading number of the item text built in Initialize. The item built from
        ' CStr(0) gives 0, which hides the link and detail box. Any other item shows them, so
        ' OpenTagEditor can only be reached for a non-zero type.
        If Val(TipoCombo.Text) = 0 Then
            TipoLink.Visible = False
            TipoDetailBox.Visible = False
        Else
            TipoLink.Visible = True
            TipoDetailBox.Visible = True
        End If
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteButton.Click
        ' The same screen code and access key are used by SaveButton_Click; only the dialog mode
        ' differs.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646202), StringResources.GetCachedString(1276644140), DialogMode.Exclusao, True, "", False) Then
            Dim Autorizado As Boolean
            ' Deletion is refused when either the selected type or the type stored for this code
            ' is non-zero. Only records with both equal to zero can be removed here, and focus
            ' returns to the type combo.
            If Val(TipoCombo.Text) <> 0 Or Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276352012), StringResources.GetCachedString(1276689951), StringResources.GetCachedString(1276644309) & Val(CodigoTipoBox.Text), False)) <> 0 Then
                Call NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276515701), MsgBoxStyle.Exclamation, "")
                Call NORRARA.Visual.Forms.Foco(TipoCombo, True, True)
                Exit Sub
            End If
            ' The form is disabled for the duration of the database call, so the user cannot
            ' change fields or click again while it runs.
            Me.Enabled = False
            ' The where clause is the cached prefix followed by Val of the code. For example, code
            ' text "12a" becomes 12, and empty text becomes 0. The two trailing strings are built
            ' from the code, the yes/no choice and the formatted text code, and are passed along
            ' with the deletion.
            Autorizado = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276689951), StringResources.GetCachedString(1276644309) & Val(CodigoTipoBox.Text), True, True, False, StringResources.GetCachedString(1275595075) & Val(CodigoTipoBox.Text) & StringResources.GetCachedString(1276645316), If(RbSim.Checked, StringResources.GetCachedString(1276352384), StringResources.GetCachedString(1276352399)) & StringResources.GetCachedString(1276644595) & ReportHelper.FormatUnitCell(CodigoBox.Text, "", False) & StringResources.GetCachedString(1275598523), "")
            Me.Enabled = True
            ' On success the flag shows Novo, because the code now has no record. On failure it
            ' returns to Bloqueado if it was gray, otherwise Normal.
            StatusFlag.Signal(If(Autorizado, NORRARA.Visual.InfoFlag.Flags.Novo, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Bloqueado, NORRARA.Visual.InfoFlag.Flags.Normal)))
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SaveButton.Click
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646202), StringResources.GetCachedString(1276644140), DialogMode.Gravacao, True, "", False) Then
            ' The four captions pair by position with the four boxes. All four must be filled
            ' before any further checks run.
            If Not FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1276819967), StringResources.GetCachedString(1276819918), StringResources.GetCachedString(1277095862), StringResources.GetCachedString(1275598474)}, New System.Windows.Forms.TextBox() {CodigoTipoBox, DescricaoBox, CodigoBox, CodigoPessoaBox}, True) Then Exit Sub
            ' The required-field check accepts any text, so a code that Val reads as zero or
            ' negative, such as "abc" or "-3", is rejected here.
            If Val(CodigoTipoBox.Text) <= 0 Then
                Call NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276819932), MsgBoxStyle.Exclamation, "")
                Call NORRARA.Visual.Forms.Foco(CodigoTipoBox, True, True)
                Exit Sub
            End If
            ' The person code is quoted through SqlTexto so that an apostrophe in it does not end
            ' the SQL literal early.
            If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlTexto(CodigoPessoaBox.Text) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                Call NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276632609), MsgBoxStyle.Exclamation, "")
                Call NORRARA.Visual.Forms.Foco(CodigoPessoaBox, True, True)
                Exit Sub
            End If
            Dim Situacao As Double
            ' Val of the read value gives 0 when the field is empty or the person row has no
            ' value. That case is therefore rejected together with the value 2.
            Situacao = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlTexto(CodigoPessoaBox.Text) & StringResources.GetCachedString(1276645316), False))
            If Situacao = 0 OrElse Situacao = 2 Then
                Call NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277095703), MsgBoxStyle.Exclamation, "")
                Call NORRARA.Visual.Forms.Foco(CodigoPessoaBox, True, True)
                Exit Sub
            End If
            ' A final person-level check from AccountingRules runs only after the existence and
            ' status checks have passed.
            If Not AccountingRules.IsActiveRecord(CodigoPessoaBox.Text) Then
                Call NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275598490), MsgBoxStyle.Exclamation, "")
                Call NORRARA.Visual.Forms.Foco(CodigoPessoaBox, True, True)
                Exit Sub
            End If
            ' This is the same type rule as in DeleteButton_Click. Records produced with a
            ' non-zero type, or whose stored type is non-zero, cannot be saved from this form.
            If Val(TipoCombo.Text) <> 0 Or Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276352012), StringResources.GetCachedString(1276689951), StringResources.GetCachedString(1276644309) & Val(CodigoTipoBox.Text), False)) <> 0 Then
                Call NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275598558), MsgBoxStyle.Exclamation, "")
                Call NORRARA.Visual.Forms.Foco(TipoCombo, True, True)
                Exit Sub
            End If
            ' Account checks run only when this feature is on. When it is off, Form_Load has
            ' emptied ContaBox, so Val gives 0 and 0 is written.
            If AccountingRules.IsFeatureEnabled2() Then
                If Val(ContaBox.Text) <= 0 Then
                    ' The message is assembled around one of two cached words, picked by the
                    ' yes/no choice.
                    Call NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277116236) & If(RbSim.Checked, StringResources.GetCachedString(1275598444), StringResources.GetCachedString(1276650324)) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, "")
                    Call NORRARA.Visual.Forms.Foco(ContaBox, True, True)
                    Exit Sub
                End If
                ' The account must exist in its table and must not carry the value 1 in the field
                ' read next. Either failure sends focus back to ContaBox.
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1277005263) & Val(ContaBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    Call NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277016820), MsgBoxStyle.Exclamation, "")
                    Call NORRARA.Visual.Forms.Foco(ContaBox, True, True)
                    Exit Sub
                ElseIf Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277016626), StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1277005263) & Val(ContaBox.Text), False)) = 1 Then
                    Call NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277016636), MsgBoxStyle.Exclamation, "")
                    Call NORRARA.Visual.Forms.Foco(ContaBox, True, True)
                    Exit Sub
                End If
            End If

            Me.Enabled = False
            ' This runs when the flag reports gray and a record already exists under the entered
            ' code. LockCheck is set so that the load handler ignores the code change.
            ' NewButton_Click then assigns a fresh code while keeping the entered values, and the
            ' lock is released before writing.
            If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276689951), StringResources.GetCachedString(1276644309) & Val(CodigoTipoBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                LockCheck.Checked = True
                NewButton_Click(NewButton, New System.EventArgs())
                LockCheck.Checked = False
            End If

            Dim Autorizado As Boolean
            ' The field-name array and the value array pair by position, so both must keep the
            ' same order and length. CStr(AutoCodeCheck.Checked) stores "True" or "False", and the
            ' yes/no choice is stored as 1 or 0.
            Autorizado = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276689951), _
                New String() {StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276352094), StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276879348), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276963359), StringResources.GetCachedString(1276364938)}, _
                New String() {CStr(Val(ContaBox.Text)), CStr(AutoCodeCheck.Checked), CStr(Val(CodigoTipoBox.Text)), CStr(DataPicker.Value), DescricaoBox.Text, TagBox.Text, CodigoPessoaBox.Text, ReportHelper.FormatUnitCell(CodigoBox.Text, "", False), CStr(If(RbSim.Checked, 1, 0)), CStr(Val(TipoCombo.Text))}, _
                StringResources.GetCachedString(1276644309) & Val(CodigoTipoBox.Text), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, _
                StringResources.GetCachedString(1276352433) & CodigoPessoaBox.Text & StringResources.GetCachedString(1276644595) & If(RbSim.Checked, StringResources.GetCachedString(1276352399), StringResources.GetCachedString(1276352384)) & StringResources.GetCachedString(1276644595) & ReportHelper.FormatUnitCell(CodigoBox.Text, "", False), "")
            ' After writing, this refreshes the person name, the person tag and the balance from
            ' the database.
            CodigoPessoaBox_TextChanged(CodigoPessoaBox, New System.EventArgs())
            Me.Enabled = True
            ' On success the flag shows Normal. On failure it shows Bloqueado if it was gray,
            ' otherwise Novo.
            StatusFlag.Signal(If(Autorizado, NORRARA.Visual.InfoFlag.Flags.Normal, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Bloqueado, NORRARA.Visual.InfoFlag.Flags.Novo)))
        End If
    End Sub

    Private Sub FirstButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles FirstButton.Click
        Call BtnNaveg(NORRARA.Dados.TiposMov.Primeiro)
    End Sub

    Private Sub PrevButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrevButton.Click
        Call BtnNaveg(NORRARA.Dados.TiposMov.Anterior)
    End Sub

    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NextButton.Click
        Call BtnNaveg(NORRARA.Dados.TiposMov.Proximo)
    End Sub

    Private Sub LastButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LastButton.Click
        Call BtnNaveg(NORRARA.Dados.TiposMov.Ultimo)
    End Sub

    ''' <summary>
    ''' The table, the current-code filter and the ordering field are passed with CodigoTipoBox, so
    ''' the code found by the move can be placed in that box. Its change then loads the record
    ''' through CodigoTipoBox_TextChanged.
    ''' </summary>
    Private Sub BtnNaveg(ByVal NovoMov As NORRARA.Dados.TiposMov)
        Call AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276689951), StringResources.GetCachedString(1276644309) & Val(CodigoTipoBox.Text), StringResources.GetCachedString(1276644844), CodigoTipoBox, NovoMov, "", False, "")
    End Sub

    ''' <summary>
    ''' NewButton_Click is called from Initialize with Nothing arguments and from SaveButton_Click,
    ''' so it must not rely on sender or e.
    ''' </summary>
    Private Sub NewButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewButton.Click
        With CodigoTipoBox
            ' Assigning the code text fires the load handler unless LockCheck is checked. During a
            ' save, LockCheck keeps the entered fields in place.
            .Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276689951), StringResources.GetCachedString(1276644844), "", False, True, False, "", "")
        End With
        With TipoCombo
            ' The combo is reset to the item whose number is 0, which also hides the type link and
            ' detail box.
            .SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(TipoCombo, CStr(0), True, True, -1)
            Call NORRARA.Visual.Forms.Foco(CodigoTipoBox, True, True)
        End With
        ' Bloqueado is set last, overriding the Novo or Normal that the load handler may have
        ' signalled for the new code.
        StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Bloqueado)
    End Sub

    Private Sub SearchPessoaButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SearchPessoaButton.Click
        ' Looks up a person and places the chosen code in CodigoPessoaBox. That change then
        ' refreshes the name, tag and balance.
        Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), CodigoPessoaBox, StringResources.GetCachedString(1275598462), "", AddressSearchForm.FieldSlot.Nenhum, "")
    End Sub

    Private Sub SearchTipoButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SearchTipoButton.Click
        Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646202), CodigoTipoBox, "", "", AddressSearchForm.FieldSlot.Nenhum, "")
    End Sub

    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Form_Load loads the icon, logs the opening and runs the one-time setup. It then shows or
        ' hides the account controls.
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        Call My.Forms.MainForm.LogAccess(Text, Me.Name, False)
        ' With False, the setup runs only on the first load of this instance. Initialize(True)
        ' must be called to rebuild it.
        Initialize(False)

        If AccountingRules.IsFeatureEnabled2() Then
            ContaLinkRef.Visible = True
            ContaBox.Visible = True
            SearchContaButton.Visible = True
            SaldoBox.Visible = True
        Else
            ContaLinkRef.Visible = False
            ContaBox.Visible = False
            ' Clearing the text makes the save write an account of 0 while the feature is off.
            ContaBox.Text = ""
            SearchContaButton.Visible = False
            SaldoBox.Visible = False
        End If
    End Sub

    Private Sub SearchContaButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SearchContaButton.Click
        Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646155), ContaBox, "", "", AddressSearchForm.FieldSlot.Nenhum, "")
    End Sub

    Private Sub ContaBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ContaBox.TextChanged
        ' Each change of account text reads a field for that account into SaldoBox. Loading a
        ' record therefore refreshes it as well.
        SaldoBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276644309) & Val(ContaBox.Text), False)
    End Sub

    Public Sub OpenLinkedRecord(ByVal sender As System.Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles ContaLinkRef.LinkClicked
        ' The account form is filled only when FormStateHelpers.ShowOrActivateForm reports that it
        ' is open.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm7, False, False, True, True, StringResources.GetCachedString(1276646155), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            My.Forms.RecordEditForm7.CodigoTextBox.Text = ContaBox.Text
        End If
    End Sub

    Private Sub Form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Closing is logged with the same call used in Form_Load, so each session has an open
        ' entry and a close entry.
        Call My.Forms.MainForm.LogAccess(Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Fills the type list, configures the code boxes and sets up the flag, then starts a new
    ''' record. Forcar reruns all of this even if it has already run.
    ''' </summary>
    Public Sub Initialize(Optional ByVal Forcar As Boolean = False)
        ' A Static local keeps its value between calls for this form instance, so repeated loads
        ' skip the setup.
        Static Inicializada As Boolean

        If Forcar OrElse Not Inicializada Then
            ' StatusFlag is bound to CodigoTipoBox before anything can change that box's text.
            Call StatusFlag.Start(CodigoTipoBox)
            With TipoCombo.Items
                .Clear()
                ' Each item starts with its type number, which is what Val(TipoCombo.Text) reads
                ' back. The numbers used are 0 to 4, 6, 7, 10, 11, 13 and 16. These match the
                ' cases in OpenTagEditor, which has no case for 0.
                .Add(CStr(0) & StringResources.GetCachedString(1275598745))
                .Add(CStr(1) & StringResources.GetCachedString(1275598832))
                .Add(CStr(2) & StringResources.GetCachedString(1275598793))
                .Add(CStr(3) & StringResources.GetCachedString(1275598630))
                .Add(CStr(4) & StringResources.GetCachedString(1275598595))
                .Add(CStr(6) & StringResources.GetCachedString(1275598689))
                .Add(CStr(7) & StringResources.GetCachedString(1275598716))
                .Add(CStr(10) & StringResources.GetCachedString(1275598684))
                .Add(CStr(11) & StringResources.GetCachedString(1275598012))
                .Add(CStr(13) & StringResources.GetCachedString(1275597975))
                .Add(CStr(16) & StringResources.GetCachedString(1275598057))
            End With
            TipoCombo.SelectedIndex = 0
            ' The handler is called directly so that the link and detail visibility match index 0,
            ' whether or not setting the index raised the event.
            Call TipoCombo_SelectedIndexChanged(TipoCombo, New System.EventArgs())
            With CodigoTipoBox
                Call .Configura(NORRARA.Visual.TiposDados.Inteiro, SearchTipoButton, Nothing, 0, False)
            End With
            With CodigoPessoaBox
                ' The person box is tied to its search button and to the ContaLink label.
                ' ContaLink opens the form in OpenCadastroLink.
                Call .Configura(NORRARA.Visual.TiposDados.Codigo, SearchPessoaButton, ContaLink, 0, False)
            End With
            With CodigoBox
                Call .Configura(NORRARA.Visual.TiposDados.Texto, Nothing, Nothing, 0, False)
            End With
            With ContaBox
                Call .Configura(NORRARA.Visual.TiposDados.Inteiro, SearchContaButton, ContaLinkRef, 0, False)
            End With
            Call FormStateHelpers.RestoreSelectedTab(MainTabs)

            ' Starting a new record here loads empty defaults for the new code and leaves the flag
            ' at Bloqueado.
            NewButton_Click(Nothing, Nothing)
            Inicializada = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the form that matches the record's type and passes it values from the tag string that
    ''' CodigoTipoBox_TextChanged stored on TipoDetailBox. Each case first checks a license flag and
    ''' only fills the target form if it opened.
    ''' </summary>
    Public Sub OpenTagEditor(ByVal sender As System.Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles TipoLink.LinkClicked
        Dim Tipo As Double
        Tipo = Val(TipoCombo.Text)
        ' A type of 0 opens nothing, because no case handles it.
        If Tipo <> 0 Then
            Select Case Tipo
                Case 13
                    If AppSession.Session.FeatureFlags.HasModuleLicense(False, False) Then
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm7, False, False, True, True, StringResources.GetCachedString(1276647262), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                            My.Forms.RecordForm7.Code.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276514313), CStr(TipoDetailBox.Tag), False, "", False)
                        End If
                    End If
                Case 11
                    If AppSession.Session.FeatureFlags.HasModuleLicense(False, False) Then
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm2, False, False, True, True, StringResources.GetCachedString(1276647242), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                            My.Forms.RecordForm2.RecordNumber.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276514313), CStr(TipoDetailBox.Tag), False, "", False)
                        End If
                    End If
                Case 1
                    If AppSession.Session.FeatureFlags.HasModuleLicense(False, False) Then
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.SelectionForm, False, False, True, True, StringResources.GetCachedString(1276647189), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                            My.Forms.SelectionForm.GetReferenceTextBox.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276514313), CStr(TipoDetailBox.Tag), False, "", False)
                            My.Forms.SelectionForm.LoadCustomerData()
                        End If
                    End If
                Case 16
                    If AppSession.Session.FeatureFlags.HasFuelLicense() Then
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm2, False, False, True, True, StringResources.GetCachedString(1276646869), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                            My.Forms.RecordEditForm2.GetQuickSearchTextBox.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276514313), CStr(TipoDetailBox.Tag), False, "", False)
                        End If
                    End If
                Case 2
                    If AppSession.Session.FeatureFlags.HasModuleLicense(False, False) Then
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm3, False, False, True, True, StringResources.GetCachedString(1276646625), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                            My.Forms.RecordMaintenanceForm3.BranchBox.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276514313), CStr(TipoDetailBox.Tag), False, "", False)
                            My.Forms.RecordMaintenanceForm3.LoadRecord()
                        End If
                    End If
                Case 3
                    If AppSession.Session.FeatureFlags.HasModuleLicense(False, False) Then
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.SearchForm4, False, False, True, True, StringResources.GetCachedString(1276646610), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                            ' This case uses two of the three stored tags. Case 4 uses all three,
                            ' and the other cases use only the first one.
                            My.Forms.SearchForm4.SearchKeyTextBox.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276846295), CStr(TipoDetailBox.Tag), False, "", False)
                            My.Forms.SearchForm4.ValueTextBox.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276514313), CStr(TipoDetailBox.Tag), False, "", False)
                            My.Forms.SearchForm4.LoadRecord()
                        End If
                    End If
                Case 4
                    If AppSession.Session.FeatureFlags.HasModuleLicense(False, False) Then
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.ItemSelectionForm, False, False, True, True, StringResources.GetCachedString(1276646449), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                            My.Forms.ItemSelectionForm.GetVisualTextBox04.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276846295), CStr(TipoDetailBox.Tag), False, "", False)
                            ' Val then CStr turns a missing or non-numeric stored value into "0".
                            My.Forms.ItemSelectionForm.GetVisualTextBox01.Text = CStr(Val(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276685264), CStr(TipoDetailBox.Tag), False, "", False)))
                            My.Forms.ItemSelectionForm.GetVisualTextBox05.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276514313), CStr(TipoDetailBox.Tag), False, "", False)
                            My.Forms.ItemSelectionForm.LoadRecord()
                        End If
                    End If
                Case 6
                    If AppSession.Session.FeatureFlags.HasServicesLicense() Then
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.ClientRecordForm, False, False, True, True, StringResources.GetCachedString(1276646129), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                            ' The stored value is parsed as a number and split. Its integer part
                            ' goes to one box and its decimal part to the other.
                            My.Forms.ClientRecordForm.FilterTimerBox.Text = CStr(Val(CStr(NORRARA.Numeros.ParteInteira(NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276514313), CStr(TipoDetailBox.Tag), False, "", False), NORRARA.Numeros.TiposNumerosValEx.Padrao)))))
                            My.Forms.ClientRecordForm.GetAutoSearchTextBox.Text = CStr(Val(NORRARA.Numeros.ParteDecimal(NORRARA.Numeros.ValEx(NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276514313), CStr(TipoDetailBox.Tag), False, "", False), NORRARA.Numeros.TiposNumerosValEx.Padrao))))
                        End If
                    End If
                Case 7
                    If AppSession.Session.FeatureFlags.HasServicesLicense() Then
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm6, False, False, True, True, StringResources.GetCachedString(1276646071), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                            My.Forms.RecordEditForm6.ItemCodeTextBox.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276514313), CStr(TipoDetailBox.Tag), False, "", False)
                        End If
                    End If
                Case 10
                    If AppSession.Session.FeatureFlags.HasConstructionLicense() Then
                        If FormStateHelpers.ShowOrActivateForm(My.Forms.MovementEditForm, False, False, True, True, StringResources.GetCachedString(1276645571), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
                            My.Forms.MovementEditForm.PrimaryCodeTextBox.Text = NORRARA.XHtml.LerTag(StringResources.GetCachedString(1276514313), CStr(TipoDetailBox.Tag), False, "", False)
                        End If
                    End If
            End Select
        End If
    End Sub

    Public Sub OpenCadastroLink(ByVal sender As System.Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles ContaLink.LinkClicked
        ' Opens the record form for the current person and copies the person code into its
        ' PhoneBox.
        If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, System.Windows.Forms.DialogResult.None) Then
            My.Forms.ProductForm.PhoneBox.Text = CodigoPessoaBox.Text
        End If
    End Sub

    Private Sub CodigoTipoBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CodigoTipoBox.TextChanged
        Dim Regs As NORRARA.Dados.Recordset = Nothing

        ' LockCheck lets SaveButton_Click change the code without this handler overwriting the
        ' entered fields.
        If Not LockCheck.Checked Then
            ' The flag is disabled while fields are filled, so the field changes below do not
            ' alter its state. It is re-enabled at the end.
            StatusFlag.Disabled = True
            ' A positive return means a row was found for the code. Zero or less resets the form
            ' to defaults for a new record.
            Select Case AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275598025) & Val(CodigoTipoBox.Text), Regs, "", True, "", False)
                Case Is > 0 'Ha registro
                    With Regs
                        DataPicker.Value = .ValueDate(StringResources.GetCachedString(1276879348))
                        AutoCodeCheck.Checked = (Val(.Value(StringResources.GetCachedString(1276352094))) <> 0)
                        DescricaoBox.Text = .Value(StringResources.GetCachedString(1276650351))
                        TagBox.Text = .Value(StringResources.GetCachedString(1276644303))
                        ' Setting the person code, and the account below, fires their own
                        ' handlers, which look up the name, tag and account field.
                        CodigoPessoaBox.Text = .Value(StringResources.GetCachedString(1276684478))
                        CodigoBox.Text = ReportHelper.FormatUnitCell(.Value(StringResources.GetCachedString(1276847112)), "", False)
                        ' A stored value of 1 selects RbSim. Any other value, including an empty
                        ' one, selects RbNao.
                        If Val(.Value(StringResources.GetCachedString(1276966801))) = 1 Then
                            RbSim.Checked = True
                        Else
                            RbNao.Checked = True
                        End If

                        ' The combo is positioned on the item whose leading number equals the
                        ' stored type.
                        TipoCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(TipoCombo, CStr(Val(.Value(StringResources.GetCachedString(1276364938)))), True, True, -1)

                        Dim TextEmp As String

                        TextEmp = ""
                        ' TextEmp is built from up to three parts, each closed with the same
                        ' cached string: a number with a name looked up from another table, a
                        ' trimmed text field, and a value field. Empty or zero sources are
                        ' skipped.
                        If Val(.Value(StringResources.GetCachedString(1276685264))) <> 0 Then
                            TextEmp = TextEmp & StringResources.GetCachedString(1275597882) & Val(.Value(StringResources.GetCachedString(1276685264))) & StringResources.GetCachedString(1276681075) & AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(.Value(StringResources.GetCachedString(1276685264))), False) & StringResources.GetCachedString(1276644135)
                        End If
                        Dim lReg As Object
                        If Trim(.Value(StringResources.GetCachedString(1276352098))) <> "" Then
                            TextEmp = TextEmp & StringResources.GetCachedString(1277135745) & Trim(.Value(StringResources.GetCachedString(1276352098))) & StringResources.GetCachedString(1276644135)
                        End If
                        If Trim(.Value(StringResources.GetCachedString(1276352113))) <> "" Then
                            If Val(.Value(StringResources.GetCachedString(1276364938))) = 6 Then
                                ' For type 6 the value is normalized and split on a separator.
                                ' ReDim Preserve makes index 1 exist even when no separator was
                                ' found, so lReg(1) can be read without an index error.
                                lReg = Split(NORRARA.Numeros.ValExStr(.Value(StringResources.GetCachedString(1276352113)), True), StringResources.GetCachedString(1276641373))
                                ReDim Preserve lReg(1)
                                If AppSession.Session.FeatureFlags.GetEdition() = NORRARA.Licencas.Lorrania.EdicoesQuadatro.Varejo Then
                                    TextEmp = TextEmp & StringResources.GetCachedString(1275597835) & Val(lReg(0)) & StringResources.GetCachedString(1276644135)
                                Else
                                    ' Outside the edition tested above, the second part is added
                                    ' only when it is greater than 0.
                                    TextEmp = TextEmp & StringResources.GetCachedString(1275597927) & Val(lReg(0)) & If(Val(lReg(1)) > 0, StringResources.GetCachedString(1275597947) & Val(lReg(1)), "") & StringResources.GetCachedString(1276644135)
                                End If
                                lReg = Nothing
                            Else
                                TextEmp = TextEmp & StringResources.GetCachedString(1275597907) & Trim(.Value(StringResources.GetCachedString(1276352113))) & StringResources.GetCachedString(1276644135)
                            End If
                        End If

                        TipoDetailBox.Text = TextEmp
                        Dim dTag As String
                        ' The raw values are kept as tags on TipoDetailBox.Tag, separate from the
                        ' display text, so that OpenTagEditor can read them back by key with
                        ' LerTag.
                        dTag = NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276514313), .Value(StringResources.GetCachedString(1276352113)), False, "")
                        dTag = dTag & NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276846295), .Value(StringResources.GetCachedString(1276352098)), False, "")
                        dTag = dTag & NORRARA.XHtml.GravarTag(StringResources.GetCachedString(1276685264), .Value(StringResources.GetCachedString(1276685264)), False, "")
                        TipoDetailBox.Tag = dTag
                        ContaBox.Text = .ValueStr(StringResources.GetCachedString(1276694838))
                        Call StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Normal)
                    End With
                Case Else
                    ' Default values for a code with no row: today's date, empty texts, RbNao, the
                    ' type item at index 0, and the default account from AccountingRules.
                    DataPicker.Value = Today
                    AutoCodeCheck.Checked = False
                    DescricaoBox.Text = ""
                    TagBox.Text = ""
                    CodigoPessoaBox.Text = ""
                    CodigoBox.Text = ""
                    RbNao.Checked = True
                    TipoCombo.SelectedIndex = 0
                    TipoDetailBox.Text = ""
                    TipoDetailBox.Tag = ""
                    ContaBox.Text = AccountingRules.GetDefaultCode()
                    Call StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Novo)
            End Select
            ' The balance is refreshed once here, after all fields are set, whichever branch ran.
            ShowBalance()
            Regs = Nothing
            StatusFlag.Disabled = False
        End If
    End Sub

    Private Sub CodigoPessoaBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles CodigoPessoaBox.TextChanged
        ' The person code is quoted through SqlTexto and closed with a different cached suffix
        ' than the one used in SaveButton_Click.
        PessoaNomeBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlTexto(CodigoPessoaBox.Text) & StringResources.GetCachedString(1275597917), False)
        ContaTagBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlTexto(CodigoPessoaBox.Text) & StringResources.GetCachedString(1275597917), False)
        ShowBalance()
    End Sub

    ''' <summary>
    ''' An empty person code clears the balance. Otherwise it is computed by
    ''' AccountingRules.GetBalance from a fixed starting date.
    ''' </summary>
    Private Sub ShowBalance()
        If CodigoPessoaBox.Text = "" Then
            DisplayCode.Text = ""
        Else
            DisplayCode.Text = CStr(AccountingRules.GetBalance(CodigoPessoaBox.Text, False, True, #1/1/1753#, True, 0))
        End If
    End Sub

    Private Sub MenuButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuButton.Click
        Dim PopMenu As New NORRARA.Visual.PopUpMenu() With {.Title = StringResources.GetCachedString(1275598278)}
        Dim Opcao As String
        PopMenu.AddMenu(StringResources.GetCachedString(1275598297), StringResources.GetCachedString(1275598133), False, False, True, True, Nothing)
        ' ShowPopupMenu returns the key of the chosen entry. Only the one key added above opens
        ' the balance screen, and any other result does nothing.
        Opcao = PopMenu.ShowPopupMenu(MenuButton)
        If Opcao = StringResources.GetCachedString(1275598133) Then
            ' The balance screen under another name (DailySummaryForm, declared in no file):
            ' BalanceAdjustmentForm, which nothing else opens, saves under this screen's code
            ' (#1276646202), reads the same table and fields (#1276685106: #1276650351, #1276843879 by
            ' #1276648071) and balances (AccountingRules.GetBalance), titles its menu alike
            ' (#1275598278), and holds Initialize(Boolean), ReferenceDatePicker and RunSearch (the
            ' load of the balances at that date: LoadReport).
            My.Forms.BalanceAdjustmentForm.Initialize(False)
            ' The reference date is set to today before RunSearch, so the screen opens with
            ' balances already loaded for today.
            My.Forms.BalanceAdjustmentForm.ReferenceDatePicker.Value = Date.Today
            My.Forms.BalanceAdjustmentForm.RunSearch()
            ' ShowDialog with Me as owner keeps this form blocked until the balance screen closes.
            My.Forms.BalanceAdjustmentForm.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' Doubles each single quote so that the value can be placed inside a quoted SQL literal. For
    ''' example, ab'c becomes ab''c, and text without quotes is returned unchanged.
    ''' </summary>
    Private Function SqlTexto(ByVal Valor As String) As String
        Return Replace(Valor, "'", "''")
    End Function

End Class
