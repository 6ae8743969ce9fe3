''' <summary>
''' A form for entering, browsing, saving and deleting numbered records. The text of RecordNumber
''' drives the form. The navigation buttons, NewButton and the lookup all write into it, and
''' RecordNumber_TextChanged then fills every other field from the database or resets it to
''' defaults. Before writing the main row, saving checks the product, item, category and optional
''' extra code. It then rebuilds the linked accounting, cleanup and billing entries in a fixed
''' order. StatusFlag records the state: green for an existing or just-saved record, red for a
''' number with no row, and gray for a number just issued by NewButton. LockCheckBox stops the
''' TextChanged reload when it is set.
''' </summary>
Public NotInheritable Class RecordForm2

    ''' <summary>
    ''' Passes the CategoryCode box to the shared lookup dialog. Any change to that box's text then
    ''' runs CategoryCode_TextChanged, which refreshes CategoryName.
    ''' </summary>
    Private Sub CategorySearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CategorySearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), CategoryCode, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub ItemSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), ItemCode, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        ' Deleting needs the access check to pass in Delete mode. When it fails, nothing changes
        ' and the flag keeps its colour.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276647242), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            ' The form stays disabled while the deletes run, so no further clicks can start while
            ' the database work is in progress.
            Me.Enabled = False
            Dim deleted As Boolean
            ' The key is built with Val, so leading digits are kept and the rest is dropped:
            ' "12abc" deletes record 12, and an empty box targets 0.
            If AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276704722), StringResources.GetCachedString(1276823411) & Val(RecordNumber.Text), True, True, False, StringResources.GetCachedString(1276647978), String.Empty, String.Empty) Then
                ' Linked accounting entries are removed only after the main row's delete returns
                ' True, so a failed delete leaves them in place.
                AccountingRules.DeleteRecordByKey(StringResources.GetCachedString(1277095479) & Val(RecordNumber.Text) & StringResources.GetCachedString(1277095432) & 11, False)
                ' Runs the same second-table cleanup that SaveButton_Click also runs after a save,
                ' keyed by the same record number.
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1277015593) & 18 & StringResources.GetCachedString(1277095540) & Val(RecordNumber.Text) & StringResources.GetCachedString(1276645316), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                deleted = True
            Else
                deleted = False
            End If
            Me.Enabled = True
            ' Red after a delete means the number no longer has a record. If the delete did not
            ' happen, the flag keeps its current colour.
            If deleted Then StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Red)
        End If
    End Sub

    Private Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        ' Saving needs the access check to pass in Edit mode. Each check below moves focus to the
        ' offending box and returns before anything is written.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276647242), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
            Dim saved As Boolean
            Dim productStatus As Double
            If FormStateHelpers.ValidateRequiredFields(New String() {StringResources.GetCachedString(1277095847), StringResources.GetCachedString(1277095862)}, New NORRARA.Visual.TextBox() {RecordNumber, Quantity}, True) Then
                ' Val turns non-numeric text into 0. So zero, negative and non-numeric record
                ' numbers are all rejected here.
                If Val(RecordNumber.Text) <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276823372), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(RecordNumber, True, True)
                    Return
                End If
                ' Quantity is read with ValEx rather than Val, the same parser used when it is
                ' written, so the check and the stored value agree.
                If NORRARA.Numeros.ValEx(Quantity.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao) <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277095813), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(Quantity, True, True)
                    Return
                End If
                ' Apostrophes are doubled so the product code stays inside its quoted literal in
                ' the filter. A code like O'Neil becomes O''Neil.
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & ProductCode.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277095914), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(ProductCode, True, True)
                    Return
                End If
                ' This product field being exactly 1 blocks the save. Any other value, including
                ' an empty read that Val turns into 0, lets it continue.
                If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276950367), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & ProductCode.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)) = 1 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277095883), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(ProductCode, True, True)
                    Return
                End If
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(ItemCode.Text), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276940464), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(ItemCode, True, True)
                    Return
                End If
                ' No message is shown here when the category check fails. Only the focus moves to
                ' CategoryCode.
                If Not AccountingRules.ValidateRecordStatus(CInt(Val(CategoryCode.Text)), True, True, TriState.UseDefault, StringResources.GetCachedString(1276825204)) Then
                    NORRARA.Visual.Forms.Foco(CategoryCode, True, True)
                    Return
                End If
                ' A second product field is read here. A value of 0 or 2 stops the save, and any
                ' other value, such as 1 or 3, lets it continue.
                productStatus = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843665), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & ProductCode.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False))
                If productStatus = 0 OrElse productStatus = 2 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277095703), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(ProductCode, True, True)
                    Return
                End If
                ' The extra code is checked only when IsFeatureEnabled2 is on. The same test
                ' controls whether the extra-code controls are visible in RecordForm2_Load.
                If AccountingRules.IsFeatureEnabled2() Then
                    If Val(ExtraCode.Text) <= 0 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277095759), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(ExtraCode, True, True)
                        Return
                    End If
                    If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1277005263) & Val(ExtraCode.Text), True, StringResources.GetCachedString(1276682617)) Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277016820), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(ExtraCode, True, True)
                        Return
                    End If
                    ' Mirrors the product check above: the extra record must exist, and this field
                    ' must not be 1.
                    If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277016626), StringResources.GetCachedString(1276646155), StringResources.GetCachedString(1277005263) & Val(ExtraCode.Text), False)) = 1 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277016636), MsgBoxStyle.Exclamation, String.Empty)
                        NORRARA.Visual.Forms.Foco(ExtraCode, True, True)
                        Return
                    End If
                End If
                Me.Enabled = False
                ' A gray flag means the number came from NewButton_Click. If a row with that
                ' number now exists, a fresh number is taken. The lock stops
                ' RecordNumber_TextChanged from wiping the fields already typed, and the flag
                ' stays gray. Because And does not short-circuit, the existence query runs even
                ' when the flag is not gray.
                If StatusFlag.IsGray And AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276704722), StringResources.GetCachedString(1276823411) & Val(RecordNumber.Text), True, StringResources.GetCachedString(1276682617)) Then
                    LockCheckBox.Checked = True
                    NewButton_Click(NewButton, New System.EventArgs())
                    LockCheckBox.Checked = False
                End If
                ' Writes nine column and value pairs keyed by the record number. Quantity and
                ' price are normalized through ValEx and the ReportHelper formatters, so text such
                ' as "3" is stored in the same formatted shape as a loaded value.
                saved = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276704722), _
                    New String() {StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276682548), StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276847077), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1277095145)}, _
                    New String() {CStr(Val(ExtraCode.Text)), ProductCode.Text, CStr(Val(CategoryCode.Text)), CStr(Val(ItemCode.Text)), ReportHelper.FormatUnitCell(CStr(NORRARA.Numeros.ValEx(Quantity.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), String.Empty, True), CStr(RecordDate.Value), Notes.Text, CStr(Val(RecordNumber.Text)), ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(UnitPrice.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), String.Empty)}, _
                    StringResources.GetCachedString(1276823411) & Val(RecordNumber.Text), True, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                ' When the main write fails, the form is re-enabled and the flag keeps its colour.
                ' None of the linked entries are touched.
                If Not saved Then
                    Me.Enabled = True
                    Return
                End If
                ' Existing accounting entries for this number are removed before
                ' ValidateAndSaveRecord adds them again. A re-save of the same number therefore
                ' goes through the same delete-then-add sequence.
                AccountingRules.DeleteRecordByKey(StringResources.GetCachedString(1277095479) & Val(RecordNumber.Text) & StringResources.GetCachedString(1277095157) & 11, True)
                ' A failure here only shows a warning. The main row written above stays saved, and
                ' the cleanup and billing steps below still run.
                If Not AccountingRules.ValidateAndSaveRecord(StringResources.GetCachedString(1277094950), CDbl(ReportHelper.FormatUnitCell(CStr(NORRARA.Numeros.ValEx(Quantity.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), String.Empty, True)), ProductCode.Text, String.Empty, Notes.Text, True, RecordKind.Consignment, String.Empty, Val(RecordNumber.Text), CInt(Val(ItemCode.Text)), RecordDate.Value, True, True, False, CInt(Val(ExtraCode.Text)), 0) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277094918), MsgBoxStyle.Exclamation, String.Empty)
                End If
                ' The same second-table cleanup as in DeleteButton_Click, run after every
                ' successful save.
                AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1277015593) & 18 & StringResources.GetCachedString(1277095540) & Val(RecordNumber.Text) & StringResources.GetCachedString(1276645316), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                ' The billing amount comes from TotalValue, which UpdateTotal keeps equal to
                ' quantity times unit price. For example, 3 and 2.5 give 7.5.
                BillingCalculator.RegisterEntry(StringResources.GetCachedString(1277095346), NORRARA.Numeros.ValEx(ReportHelper.FormatTwoDecimals(TotalValue.Text, String.Empty), NORRARA.Numeros.TiposNumerosValEx.Padrao), String.Empty, False, EntryKind.Consignment, String.Empty, CStr(Val(RecordNumber.Text)), CInt(Val(ItemCode.Text)), CInt(Val(CategoryCode.Text)), -1, RecordDate.Value, True, 0, 0, 0, String.Empty, 0, String.Empty, -1, True, -1, String.Empty, ChoiceMode.None)
                Me.Enabled = True
                ' Every path that reaches this line has saved set to True, so the flag ends green.
                StatusFlag.Signal(If(saved, NORRARA.Visual.InfoFlag.Flags.Green, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Gray, NORRARA.Visual.InfoFlag.Flags.Red)))
            End If
        End If
    End Sub

    Private Sub ExtraSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExtraSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646155), ExtraCode, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub ExtraCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExtraCode.TextChanged
        ' Shows the name of the extra record for the typed code. Val turns an empty or non-numeric
        ' box into 0 for the lookup.
        ExtraName.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276644309) & Val(ExtraCode.Text), False)
    End Sub

    Public Sub OpenExtraForm(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ExtraLink.LinkClicked
        ' When the other form opens, the current code is written into its RecordCode box, so it
        ' starts on the same record.
        Dim opened As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm7, False, False, True, True, StringResources.GetCachedString(1276646155), DialogMode.None, System.Windows.Forms.DialogResult.None)
        If opened Then
            My.Forms.RecordEditForm7.RecordCode.Text = ExtraCode.Text
        End If
    End Sub

    Private Sub FirstButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FirstButton.Click
        MoveRecord(NORRARA.Dados.TiposMov.Primeiro)
    End Sub

    Private Sub PreviousButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PreviousButton.Click
        MoveRecord(NORRARA.Dados.TiposMov.Anterior)
    End Sub

    Private Sub NextButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextButton.Click
        MoveRecord(NORRARA.Dados.TiposMov.Proximo)
    End Sub

    Private Sub LastButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles LastButton.Click
        MoveRecord(NORRARA.Dados.TiposMov.Ultimo)
    End Sub

    ''' <summary>
    ''' The current number is the starting point for the move. The result is written back into
    ''' RecordNumber, and its TextChanged handler then loads that record.
    ''' </summary>
    Private Sub MoveRecord(ByVal direction As NORRARA.Dados.TiposMov)
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276704722), StringResources.GetCachedString(1276823411) & Val(RecordNumber.Text), New String() {StringResources.GetCachedString(1276647699)}, New NORRARA.Visual.TextBox() {RecordNumber}, direction, String.Empty, False, String.Empty)
    End Sub

    Private Sub NewButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NewButton.Click
        ' Setting the new number first runs RecordNumber_TextChanged. When there is no row, that
        ' handler clears the fields and signals red. The gray signal below then replaces the red,
        ' marking the number as new.
        RecordNumber.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276704722), StringResources.GetCachedString(1276647699), String.Empty, False, True, False, String.Empty, String.Empty)
        NORRARA.Visual.Forms.Foco(RecordNumber, True, True)
        StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Gray)
    End Sub

    Private Sub ProductSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProductSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), ProductCode, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub RecordSearchButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RecordSearchButton.Click
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276647242), RecordNumber, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub RecordForm2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The icon is loaded and the window list updated before Initialize, which already issues
        ' the first new number.
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        My.Forms.MainForm.UpdateWindowList(Text, Me.Name, False)
        Initialize(False)
        If AccountingRules.IsFeatureEnabled2() Then
            ExtraLink.Visible = True
            ExtraCode.Visible = True
            ExtraSearchButton.Visible = True
            ExtraName.Visible = True
        Else
            ' When the feature is off, ExtraCode is also cleared while hidden, so no earlier value
            ' reaches the save.
            ExtraLink.Visible = False
            ExtraCode.Visible = False
            ExtraCode.Text = String.Empty
            ExtraSearchButton.Visible = False
            ExtraName.Visible = False
        End If
    End Sub

    Private Sub RecordForm2_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Updates the main form's window list again on close and then disposes the form.
        My.Forms.MainForm.UpdateWindowList(Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    Public Sub Initialize(Optional ByVal force As Boolean = False)
        ' The Static flag lives with this form instance. Setup runs on the first call and on any
        ' later call made with force set to True.
        Static initialized As Boolean
        If force OrElse Not initialized Then
            ' StatusFlag is started with RecordNumber before any box is configured or any number
            ' is issued.
            StatusFlag.Start(New System.Windows.Forms.Control() {RecordNumber})
            ' Each box is bound to its lookup button and link label. RecordNumber has no link, and
            ' Quantity and UnitPrice have neither.
            RecordNumber.Configura(NORRARA.Visual.TiposDados.Inteiro, RecordSearchButton, Nothing, 0, False)
            ProductCode.Configura(NORRARA.Visual.TiposDados.Texto, ProductSearchButton, ProductLink, 0, False)
            CategoryCode.Configura(NORRARA.Visual.TiposDados.Inteiro, CategorySearchButton, CategoryLink, 0, False)
            ItemCode.Configura(NORRARA.Visual.TiposDados.Inteiro, ItemSearchButton, ItemLink, 0, False)
            Quantity.Configura(NORRARA.Visual.TiposDados.Valor, Nothing, Nothing, 0, False)
            UnitPrice.Configura(NORRARA.Visual.TiposDados.Valor, Nothing, Nothing, 0, False)
            ExtraCode.Configura(NORRARA.Visual.TiposDados.Inteiro, ExtraSearchButton, ExtraLink, 0, False)
            ' The handler does not use its arguments, so passing Nothing is enough to issue the
            ' first number and set the flag to gray.
            NewButton_Click(Nothing, Nothing)
            initialized = True
        End If
    End Sub

    Public Sub OpenProductForm(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ProductLink.LinkClicked
        Dim opened As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.None, System.Windows.Forms.DialogResult.None)
        If opened Then
            ' The product code is written into the other form's PhoneBox once that form is shown
            ' or activated.
            My.Forms.ProductForm.PhoneBox.Text = ProductCode.Text
        End If
    End Sub

    Public Sub OpenItemForm(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles ItemLink.LinkClicked
        Dim opened As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), DialogMode.None, System.Windows.Forms.DialogResult.None)
        If opened Then
            ' Passes the item code to the item form so it opens on the same record.
            My.Forms.RecordEditorForm5.RecordCode.Text = ItemCode.Text
        End If
    End Sub

    Public Sub OpenCategoryForm(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CategoryLink.LinkClicked
        Dim opened As Boolean = FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), DialogMode.None, System.Windows.Forms.DialogResult.None)
        If opened Then
            ' Passes the category code to the CustomerForm2 form, into its CustomerCode box.
            My.Forms.CustomerForm2.CustomerCode.Text = CategoryCode.Text
        End If
    End Sub

    Private Sub RecordNumber_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RecordNumber.TextChanged
        Dim rs As NORRARA.Dados.Recordset = Nothing
        ' SaveButton_Click sets LockCheckBox while it asks for a fresh number, so that switch does
        ' not overwrite the fields being saved.
        If Not LockCheckBox.Checked Then
            ' StatusFlag is disabled while the fields are filled and enabled again afterwards. The
            ' handler then signals the final colour itself.
            StatusFlag.Disabled = True
            ' A row count above 0 means the record exists. Only then is rs read, and every field
            ' is copied from it.
            If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1277095302) & Val(RecordNumber.Text), rs, String.Empty, True, String.Empty, False) > 0 Then
                ' ProductCode is set before UnitPrice. ProductCode_TextChanged loads the product's
                ' own price first, and the stored unit price then replaces it.
                ProductCode.Text = CStr(rs.Value(StringResources.GetCachedString(1276684478)))
                CategoryCode.Text = CStr(rs.Value(StringResources.GetCachedString(1276682548)))
                ItemCode.Text = CStr(rs.Value(StringResources.GetCachedString(1276685264)))
                Quantity.Text = ReportHelper.FormatUnitCell(CStr(rs.Value(StringResources.GetCachedString(1276847112))), String.Empty, True)
                RecordDate.Value = rs.ValueDate(StringResources.GetCachedString(1276847077))
                ExtraCode.Text = CStr(rs.Value(StringResources.GetCachedString(1276694838)))
                Notes.Text = CStr(rs.Value(StringResources.GetCachedString(1276644303)))
                UnitPrice.Text = ReportHelper.FormatTwoDecimals(CStr(rs.Value(StringResources.GetCachedString(1277095145))), String.Empty)
                StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Green)
            Else
                ProductCode.Text = String.Empty
                ' For a number with no row, the category is taken from the value read through the
                ' session logger, the date is set to today, and the extra code gets its default.
                ' All other fields are cleared.
                CategoryCode.Text = AppSession.Session.Logger.ReadValue(StringResources.GetCachedString(1276682548))
                ItemCode.Text = String.Empty
                Quantity.Text = String.Empty
                RecordDate.Value = Today
                ExtraCode.Text = CStr(AccountingRules.GetDefaultCode())
                Notes.Text = String.Empty
                UnitPrice.Text = String.Empty
                StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Red)
            End If
            ' The recordset is released and the flag enabled again on both branches, before the
            ' handler returns.
            rs = Nothing
            StatusFlag.Disabled = False
        End If
    End Sub

    ''' <summary>
    ''' Quantity and UnitPrice both recompute the total on every change, so TotalValue always
    ''' reflects the latest pair.
    ''' </summary>
    Private Sub UnitPrice_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UnitPrice.TextChanged
        UpdateTotal()
    End Sub

    Private Sub ProductCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ProductCode.TextChanged
        ' Reads three product fields, each with the same apostrophe-doubled filter. A code with no
        ' match gives whatever the read returns for a missing row.
        ProductName.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & ProductCode.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)
        ProductUnit.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & ProductCode.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)
        ' Setting UnitPrice here runs UpdateTotal, so choosing a product also refreshes the total.
        UnitPrice.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277095414), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & ProductCode.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)
    End Sub

    Private Sub Quantity_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Quantity.TextChanged
        UpdateTotal()
    End Sub

    Private Sub ItemCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemCode.TextChanged
        ' Shows the item's name for the typed code, using Val, so an empty box looks up code 0.
        ItemName.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(ItemCode.Text), False)
    End Sub

    Private Sub CategoryCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CategoryCode.TextChanged
        ' Reads the category's name from its own table with the same Val-based key.
        CategoryName.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(CategoryCode.Text), False)
    End Sub

    Private Sub UpdateTotal()
        ' Both boxes are parsed with ValEx, multiplied, and passed through FormatTwoDecimals. A
        ' quantity of 4 and a price of 1.25 give 5.
        TotalValue.Text = ReportHelper.FormatTwoDecimals(CStr(NORRARA.Numeros.ValEx(Quantity.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao) * NORRARA.Numeros.ValEx(UnitPrice.Text, NORRARA.Numeros.TiposNumerosValEx.Padrao)), String.Empty)
    End Sub

End Class
