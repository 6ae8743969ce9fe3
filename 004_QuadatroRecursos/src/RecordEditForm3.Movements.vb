' Drives a record-editing form keyed by a product code box and a sequence box. On the first load,
' Initialize builds the menus and columns of three grids, sets up the input boxes, applies
' permission and branch restrictions, reads a starting product code from the database and then
' calls AddNewRecord to propose the next sequence. The four movement handlers pass a movement kind
' to PostMovement, which hands the key boxes to the database layer's TBMovimenta and then reloads
' through LoadRecord. _isBusy is raised around that call and around the two-key lookup.
' UpdateEditState and RefreshTotals adjust the header fields' editability and derived values from
' the current key. Lookup and link handlers open search dialogs or other forms and move field
' values between them and this form.
Imports TID = NORRARA.Visual.TiposDados
Imports TM = NORRARA.Dados.TiposMov

Partial Public NotInheritable Class RecordEditForm3
    Inherits Form

    ''' <summary>
    ''' Set to True only at the end of a full Initialize run. While it is True, Initialize(False)
    ''' does nothing, so later Load events keep the existing grids; pass reload True to rebuild.
    ''' </summary>
    Private _isDirty As Boolean

    ''' <summary>
    ''' Both branches write the same four boxes, so a caller can rely on all four being refreshed.
    ''' When clearValues is True, each box gets a resource default, with two of them formatted to
    ''' two decimals, and the method exits before any database or calculator call.
    ''' </summary>
    Private Sub RefreshTotals(ByVal clearValues As Boolean)
        If (clearValues) Then
            Me.GetCodeToText().Text = StringResources.GetCachedString(1276122624)
            Me.GetCodeFromText().Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
            Me.GetDescriptionTextBox().Text = StringResources.GetCachedString(1276122624)
            Me.GetCodeTextBox().Text = ReportHelper.FormatTwoDecimals(StringResources.GetCachedString(1276648305), String.Empty)
            Exit Sub
        End If
        ' The sequence text is parsed by ValEx with option 0 and turned back into a string. It is
        ' then passed with the product code to LookupNumericValue, and the result is shown with
        ' two decimals.
        Me.GetCodeFromText().Text = ReportHelper.FormatTwoDecimals(CStr(BillingCalculator.LookupNumericValue(CStr(NORRARA.Numeros.ValEx(Me.GetSequenceText().Text, CType(0, NORRARA.Numeros.TiposNumerosValEx))), Me.GetProductCodeBox().Text, 0, True)), String.Empty)
        ' The filter joins resource fragments, the product code and the sequence from ValExStr.
        ' Single quotes in the code are doubled so the text stays inside its quoted literal; for
        ' example O'Neil becomes O''Neil.
        Me.GetCodeToText().Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276879526), StringResources.GetCachedString(1276735917), StringResources.GetCachedString(1276870961) & Replace(Me.GetProductCodeBox().Text, "'", "''") & StringResources.GetCachedString(1276870915) & NORRARA.Numeros.ValExStr(Me.GetSequenceText().Text, True), False)
        ' Unlike the line two above, the numeric ValEx result goes straight to LookupValueByAmount
        ' without being turned into a string first.
        Me.GetCodeTextBox().Text = ReportHelper.FormatTwoDecimals(CStr(BillingCalculator.LookupValueByAmount(NORRARA.Numeros.ValEx(Me.GetSequenceText().Text, CType(0, NORRARA.Numeros.TiposNumerosValEx)), Me.GetProductCodeBox().Text)), String.Empty)
        ' Same table and filter as the code-to read above, but reads a different column.
        Me.GetDescriptionTextBox().Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276879526), StringResources.GetCachedString(1276737858), StringResources.GetCachedString(1276870961) & Replace(Me.GetProductCodeBox().Text, "'", "''") & StringResources.GetCachedString(1276870915) & NORRARA.Numeros.ValExStr(Me.GetSequenceText().Text, True), False)
        ' A description that is empty or only spaces is replaced by a resource fallback text.
        If Trim(Me.GetDescriptionTextBox().Text) = String.Empty Then
            Me.GetDescriptionTextBox().Text = StringResources.GetCachedString(1276527291)
        End If
    End Sub

    ''' <summary>
    ''' Locks the period, reference and branch fields once the period box holds a nonzero number.
    ''' forceEditable overrides that lock, and AddNewRecord passes True so a freshly proposed record
    ''' always stays editable. Each ReadOnly change is paired with a BackColor change so the lock is
    ''' visible.
    ''' </summary>
    Private Sub UpdateEditState(ByVal forceEditable As Boolean)
        ' The period text goes through ValBigInt and then Val. A result of 0 takes the editable
        ' branch even when forceEditable is False.
        If Val(NORRARA.Numeros.ValBigInt(Me.GetPeriodTextBox().Text)) <> 0 AndAlso Not forceEditable Then
            Me.GetPeriodTextBox().ReadOnly = True
            Me.GetReferenceText().ReadOnly = True
            Me.GetReferenceLookupButton().Enabled = False
            Me.GetBranchNameBox().ReadOnly = True
            Me.GetEndLookupButton().Enabled = False
            Me.GetPeriodTextBox().BackColor = SystemColors.Control
            Me.GetReferenceText().BackColor = SystemColors.Control
            Me.GetBranchNameBox().BackColor = SystemColors.Control
            Me.GetPeriodTextBox().Visible = True
            Me.GetSearchLabel2().Visible = True
            ' While the fields are locked, the period box and search label stay visible but the
            ' print button is hidden.
            Me.GetPrintButton().Visible = False
        Else
            Me.GetPeriodTextBox().ReadOnly = False
            Me.GetReferenceText().ReadOnly = False
            Me.GetReferenceLookupButton().Enabled = True
            Me.GetBranchNameBox().ReadOnly = False
            Me.GetEndLookupButton().Enabled = True
            Me.GetPeriodTextBox().BackColor = SystemColors.Window
            Me.GetReferenceText().BackColor = SystemColors.Window
            Me.GetBranchNameBox().BackColor = SystemColors.Window
            ' In editable mode, the period box, search label and print button are shown only if a
            ' reference or a branch is filled. For example, reference "0" with branch "  " hides
            ' all three, while reference "12" shows them.
            If Val(Me.GetReferenceText().Text) = 0 And Trim(Me.GetBranchNameBox().Text) = String.Empty Then
                Me.GetPeriodTextBox().Visible = False
                Me.GetSearchLabel2().Visible = False
                Me.GetPrintButton().Visible = False
            Else
                Me.GetPeriodTextBox().Visible = True
                Me.GetSearchLabel2().Visible = True
                Me.GetPrintButton().Visible = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' The four movement handlers differ only in the value 0 to 3 cast to the movement type.
    ''' </summary>
    Private Sub OnFirstMovementClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.PostMovement(CType(0, TM))
    End Sub

    Private Sub OnSecondMovementClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.PostMovement(CType(1, TM))
    End Sub

    Private Sub OnThirdMovementClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.PostMovement(CType(2, TM))
    End Sub

    Private Sub OnFourthMovementClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.PostMovement(CType(3, TM))
    End Sub

    ''' <summary>
    ''' _isBusy is True only for the duration of the database call. It is cleared before LoadRecord,
    ''' so LoadRecord always runs with it False.
    ''' </summary>
    Private Sub PostMovement(ByVal movement As NORRARA.Dados.TiposMov)
        Me._isBusy = True
        Dim keySuffix As String = String.Empty
        ' With full access, the final filter gets a resource fragment plus the logger's user key
        ' appended. Otherwise keySuffix stays empty.
        If AccessControl.HasFullAccess() Then
            keySuffix = StringResources.GetCachedString(1276527244) & CStr(AppSession.Session.Logger.GetUserKey())
        End If
        ' The field names are paired by position with the product code box and the sequence box.
        ' The last argument is empty when the product code is blank. If the code is blank but
        ' keySuffix is set, the last argument is keySuffix alone.
        AppSession.GetDatabase().TBMovimenta(StringResources.GetCachedString(1276708845), StringResources.GetCachedString(1276823411) & NORRARA.Numeros.ValExStr(Me.GetSequenceText().Text, True) & StringResources.GetCachedString(1276871736) & Replace(Me.GetProductCodeBox().Text, "'", "''") & StringResources.GetCachedString(1276645316), New String() {StringResources.GetCachedString(1276846295), StringResources.GetCachedString(1276647699)}, New NORRARA.Visual.TextBox() {Me.GetProductCodeBox(), Me.GetSequenceText()}, movement, String.Empty, False, If(Trim(Me.GetProductCodeBox().Text) = String.Empty, String.Empty, StringResources.GetCachedString(1276874068) & Replace(Me.GetProductCodeBox().Text, "'", "''") & StringResources.GetCachedString(1276645316)) & keySuffix)
        Me._isBusy = False
        Me.LoadRecord()
    End Sub

    ''' <summary>
    ''' Proposes the next sequence for the current product code, then focuses the sequence box,
    ''' signals the info flag with value 2 and forces the header editable. It has handler parameters
    ''' so it can be wired to an event, and Initialize also calls it directly with Nothing.
    ''' </summary>
    Public Sub AddNewRecord(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276648071) & Replace(Me.GetProductCodeBox().Text, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
            ' If a matching record exists, one field is read and 1 is added. A stored "41" gives
            ' "42", and an empty or non-numeric read gives Val 0, so the result is "1".
            Me.GetSequenceText().Text = CStr(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277112411), StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276648071) & Replace(Me.GetProductCodeBox().Text, "'", "''") & StringResources.GetCachedString(1276645316), False)) + 1)
        Else
            ' Otherwise TBNovoCodigo produces the code, using the same product-code filter that
            ' ReadTotals uses.
            Me.GetSequenceText().Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276708845), StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276870961) & Replace(Me.GetProductCodeBox().Text, "'", "''") & StringResources.GetCachedString(1276645316), False, True, False, String.Empty, String.Empty)
        End If
        Dim focusTarget As Control = Me.GetSequenceText()
        ' Whatever focusTarget holds after Foco is cast back to a TextBox and passed to
        ' SetGroupCodeText.
        NORRARA.Visual.Forms.Foco(focusTarget, True, True)
        Me.SetGroupCodeText(CType(focusTarget, NORRARA.Visual.TextBox))
        Me.GetInfoFlag().Signal(CType(2, NORRARA.Visual.InfoFlag.Flags))
        Me.UpdateEditState(True)
    End Sub

    ''' <summary>
    ''' The dialog receives the target as Object, and the result is stored back through
    ''' SetReferenceText. RefreshRegistryState runs only when the dialog reports a match, with the
    ''' branch name box as sender.
    ''' </summary>
    Private Sub OnFirstLookupClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim lookupTarget As Object = Me.GetReferenceText()
        Dim found As Boolean = FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643818), lookupTarget, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)
        Me.SetReferenceText(CType(lookupTarget, NORRARA.Visual.TextBox))
        If found Then
            Me.RefreshRegistryState(Me.GetBranchNameBox(), New EventArgs)
        End If
    End Sub

    Private Sub OnSecondLookupClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The dialog's return value is ignored here. The value read through GetTotalTextBox is
        ' stored back through SetNameTextBox.
        Dim lookupTarget As Object = Me.GetTotalTextBox()
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645988), lookupTarget, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)
        Me.SetNameTextBox(CType(lookupTarget, NORRARA.Visual.TextBox))
    End Sub

    Private Sub OnThirdLookupClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The value read through GetProductCodeBox is stored back through SetDescriptionText.
        Dim lookupTarget As Object = Me.GetProductCodeBox()
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646650), lookupTarget, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)
        Me.SetDescriptionText(CType(lookupTarget, NORRARA.Visual.TextBox))
    End Sub

    Private Sub OnFourthLookupClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Same pattern as the other lookups, with the matching getter and setter for the supplier
        ' box.
        Dim lookupTarget As Object = Me.GetSupplierNameBox()
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), lookupTarget, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty)
        Me.SetSupplierNameBox(CType(lookupTarget, NORRARA.Visual.TextBox))
    End Sub

    ''' <summary>
    ''' Passes both key boxes as one array so the dialog can fill product code and sequence
    ''' together. _isBusy is cleared on both paths, and LoadRecord runs only when the dialog
    ''' succeeds.
    ''' </summary>
    Private Sub OnBothLookupClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me._isBusy = True
        If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276643613), New NORRARA.Visual.TextBox() {Me.GetProductCodeBox(), Me.GetSequenceText()}, String.Empty, String.Empty, CType(0, AddressSearchForm.FieldSlot), String.Empty) Then
            Me._isBusy = False
            Me.LoadRecord()
        Else
            Me._isBusy = False
        End If
    End Sub

    ''' <summary>
    ''' The command is lowercased and trimmed, then compared with the same resource keys that
    ''' Initialize registers as the record grid's menu commands. Unmatched commands do nothing.
    ''' </summary>
    Private Sub EditGridRow(ByVal row As Integer, ByVal col As Integer, ByVal command As String)
        ' quantity starts at 0 on each call. If the row's first column is not a date, it stays 0
        ' and nothing is copied.
        Dim quantity As Integer
        Dim action As String = LCase(Trim(command))
        If action = StringResources.GetCachedString(1276643783) Then
            ' AndAlso means the row is checked only after the form opened. A row of -1, meaning no
            ' selection, opens the form but copies nothing.
            If FormStateHelpers.ShowOrActivateForm(My.Forms.ControlHandle, False, False, True, True, StringResources.GetCachedString(1276643783), CType(0, DialogMode), DialogResult.None) AndAlso row >= 0 Then
                My.Forms.ControlHandle.GetGroupEntryBox().Text = Me.GetRecordGrid().TextMatrix(row, 2)
            End If
        ElseIf action = StringResources.GetCachedString(1276643792) Then
            If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm10, False, False, True, True, StringResources.GetCachedString(1276643792), CType(0, DialogMode), DialogResult.None) AndAlso row >= 0 Then
                If IsDate(Me.GetRecordGrid().TextMatrix(row, 0)) Then
                    ' The filter combines the sequence, the product code, the literal 14 and the
                    ' row's date as formatted by CDataDB. Val turns an empty or non-numeric read
                    ' into 0.
                    quantity = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276705991), StringResources.GetCachedString(1276170634) & NORRARA.Numeros.ValExStr(Me.GetSequenceText().Text, True) & StringResources.GetCachedString(1276526288) & Replace(Me.GetProductCodeBox().Text, "'", "''") & StringResources.GetCachedString(1276506537) & 14 & StringResources.GetCachedString(1276527304) & AppSession.GetDatabase().CDataDB(Me.GetRecordGrid().TextMatrix(row, 0), True), False)))
                End If
                ' Only a positive quantity is written to the client code box, so a zero or
                ' negative read leaves that box untouched.
                If quantity > 0 Then
                    My.Forms.RecordEditForm10.GetClientCodeBox().Text = CStr(quantity)
                End If
            End If
        ElseIf action = StringResources.GetCachedString(1276527347) Then
            ' This command adds a grid row carrying the current date.
            Me.AddGridRow(Today)
        End If
    End Sub

    ''' <summary>
    ''' Each link handler opens another form through ShowOrActivateForm. Values are copied into that
    ''' form only when the call returns True.
    ''' </summary>
    Public Sub OnFirstLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm15, False, False, True, True, StringResources.GetCachedString(1276643831), CType(0, DialogMode), DialogResult.None) Then
            My.Forms.RecordEditForm15.GetReferenceEntryBox().Text = Me.GetReferenceText().Text
            My.Forms.RecordEditForm15.CodeEntryBox().Text = Me.GetBranchNameBox().Text
        End If
    End Sub

    ''' <summary>
    ''' Opens with the same resource title that OnThirdLookupClick uses for its dialog.
    ''' </summary>
    Public Sub OnSecondLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm17, False, False, True, True, StringResources.GetCachedString(1276646650), CType(0, DialogMode), DialogResult.None) Then
            My.Forms.RecordEditForm17.GetCodeBox().Text = Me.GetProductCodeBox().Text
        End If
    End Sub

    ''' <summary>
    ''' The window is registered with the main form's window list before Initialize(False). Because
    ''' of the _isDirty check, Initialize only builds the form on the first load.
    ''' </summary>
    Private Sub OnFormLoad(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        Me.GetReturnButton().Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1277127616), 0)
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        Me.Initialize(False)
    End Sub

    ''' <summary>
    ''' Calls UpdateEditState's sibling UpdateWindowList with the same arguments as the load
    ''' handler, then disposes the form.
    ''' </summary>
    Private Sub OnFormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        My.Forms.MainForm.UpdateWindowList(Me.Text, Me.Name, False)
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Each grid is cleared of rows and columns before its menus and columns are added, so a reload
    ''' does not duplicate them. The record grid's menu keys are the commands that EditGridRow
    ''' recognizes.
    ''' </summary>
    Public Sub Initialize(Optional ByVal reload As Boolean = False)
        If reload OrElse Not Me._isDirty Then
            ' Starts the info flag on the two key boxes, the same pair that PostMovement and the
            ' two-key lookup use.
            Me.GetInfoFlag().Start(New Control() {Me.GetProductCodeBox(), Me.GetSequenceText()})
            Me.GetSearchResultsGrid().ClearRows()
            Me.GetSearchResultsGrid().ClearCols()
            Me.GetSearchResultsGrid().AllowMenus = True
            Me.GetSearchResultsGrid().AddMenu(StringResources.GetCachedString(1276508514), StringResources.GetCachedString(1276643783), String.Empty)
            Me.GetSearchResultsGrid().AddMenu(StringResources.GetCachedString(1276515594), StringResources.GetCachedString(1276643792), String.Empty)
            Me.GetSearchResultsGrid().AddMenu(StringResources.GetCachedString(1276527143), StringResources.GetCachedString(1276527118), String.Empty)
            Me.GetSearchResultsGrid().AddMenuSep()
            Me.GetSearchResultsGrid().AddMenu(StringResources.GetCachedString(1276527128), StringResources.GetCachedString(1276527219), String.Empty)
            Me.GetSearchResultsGrid().SetCol(StringResources.GetCachedString(1276527172), StringResources.GetCachedString(1276833962), CType(4, TID), False, 0, False, Nothing, False)
            ' The second search-grid column gets its width from measuring a resource string in the
            ' form's font. The Using block disposes the Graphics object. Every other column passes
            ' 0 as its width.
            Dim measuredWidth As Integer
            Using measureGraphics As System.Drawing.Graphics = Me.GetSearchResultsGrid().CreateGraphics()
                measuredWidth = CInt(measureGraphics.MeasureString(StringResources.GetCachedString(1276527188), Me.Font).Width)
            End Using
            Me.GetSearchResultsGrid().SetCol(StringResources.GetCachedString(1276819533), New String("@"c, 40) & StringResources.GetCachedString(1276641638), CType(0, TID), False, measuredWidth, False, Nothing, False)
            Me.GetSearchResultsGrid().SetCol(StringResources.GetCachedString(1276507442), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), CType(2, TID), False, 0, False, Nothing, False)
            Me.GetSearchResultsGrid().SetCol(StringResources.GetCachedString(1276870083), String.Empty, CType(1, TID), False, 0, True, Nothing, False)
            Me.GetSearchResultsGrid().SetCol(StringResources.GetCachedString(1276527536), String.Empty, CType(0, TID), True, 0, False, Nothing, False)
            Me.GetSearchResultsGrid().SetCol(StringResources.GetCachedString(1276527497), New String("@"c, 20) & StringResources.GetCachedString(1276641638), CType(3, TID), False, 0, False, Nothing, False)
            ' This is the only column given a list argument, an array of four resource strings,
            ' and it uses type value -2.
            Me.GetSearchResultsGrid().SetCol(StringResources.GetCachedString(1276644508), New String("@"c, 25) & StringResources.GetCachedString(1276641638), CType(-2, TID), False, 0, False, New String() {StringResources.GetCachedString(1276527516), StringResources.GetCachedString(1276527606), StringResources.GetCachedString(1276527564), StringResources.GetCachedString(1276527407)}, False)
            Me.GetSearchResultsGrid().AllowInsertRemoveRows = True
            Me.GetGeneralGrid().ClearRows()
            Me.GetGeneralGrid().ClearCols()
            Me.GetGeneralGrid().AllowMenus = True
            Me.GetGeneralGrid().AddMenu(StringResources.GetCachedString(1276513331), StringResources.GetCachedString(1276442442), String.Empty)
            Me.GetGeneralGrid().SetCol(StringResources.GetCachedString(1276916672), StringResources.GetCachedString(1276844944), CType(3, TID), False, 0, False, Nothing, False)
            Me.GetGeneralGrid().SetCol(StringResources.GetCachedString(1277094126), StringResources.GetCachedString(1276858993), CType(1, TID), False, 0, True, Nothing, False)
            Me.GetGeneralGrid().SetCol(StringResources.GetCachedString(1277052288), StringResources.GetCachedString(1276643175), CType(4, TID), False, 0, False, Nothing, False)
            Me.GetGeneralGrid().SetCol(StringResources.GetCachedString(1276527374), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), CType(2, TID), False, 0, False, Nothing, False)
            Me.GetGeneralGrid().AllowInsertRemoveRows = True
            Me.GetRecordGrid().ClearRows()
            Me.GetRecordGrid().ClearCols()
            Me.GetRecordGrid().AllowMenus = True
            Me.GetRecordGrid().AddMenu(StringResources.GetCachedString(1276508514), StringResources.GetCachedString(1276643783), String.Empty)
            Me.GetRecordGrid().AddMenu(StringResources.GetCachedString(1276515594), StringResources.GetCachedString(1276643792), String.Empty)
            Me.GetRecordGrid().AddMenuSep()
            Me.GetRecordGrid().AddMenu(StringResources.GetCachedString(1276527385), StringResources.GetCachedString(1276527347), String.Empty)
            Me.GetRecordGrid().SetCol(StringResources.GetCachedString(1276527172), StringResources.GetCachedString(1276833962), CType(4, TID), False, 0, False, Nothing, False)
            Me.GetRecordGrid().SetCol(StringResources.GetCachedString(1276507442), StringResources.GetCachedString(1277018343) & ReportHelper.BuildDelimiterText(True), CType(2, TID), False, 0, False, Nothing, False)
            Me.GetRecordGrid().SetCol(StringResources.GetCachedString(1276870083), String.Empty, CType(1, TID), False, 0, True, Nothing, False)
            Me.GetRecordGrid().SetCol(StringResources.GetCachedString(1276527536), String.Empty, CType(0, TID), True, 0, False, Nothing, False)
            Me.GetRecordGrid().AllowInsertRemoveRows = True
            ' The tab control and options page are read into locals, changed by ExibeTab and
            ' written back through their setters.
            Dim searchColumn, recordColumn As Integer
            Dim tabs As TabControl = Me.GetMainTabControl()
            Dim page As TabPage = Me.GetOptionsTab()
            NORRARA.Visual.Forms.ExibeTab(tabs, page, AppSession.Session.FeatureFlags.IsModuleEnabled(True, False), 1)
            Me.SetOptionsTab(page)
            Me.SetMainTabControl(tabs)
            ' SelectedIndex is forced to 0 before RestoreSelectedTab runs on the control.
            Me.GetMainTabControl().SelectedIndex = 0
            tabs = Me.GetMainTabControl()
            FormStateHelpers.RestoreSelectedTab(tabs)
            Me.SetMainTabControl(tabs)
            ' Only the product code box and the sequence box get AtivaTimer(500). The other boxes
            ' are configured without a timer.
            Me.GetProductCodeBox().Configura(CType(3, TID), Me.GetCodeSearchButton(), Me.GetCodeLinkLabel(), 0, False)
            Me.GetProductCodeBox().AtivaTimer(500)
            Me.GetSequenceText().Configura(CType(2, TID), Me.GetProductLookupButton(), Nothing, 0, False)
            Me.GetSequenceText().AtivaTimer(500)
            Me.GetSubgroupNameBox().Configura(CType(2, TID), Nothing, Nothing, 0, False)
            Me.GetPeriodNoteBox().Configura(CType(2, TID), Nothing, Nothing, 0, False)
            Me.GetSupplierNameBox().Configura(CType(1, TID), Me.GetSupplierLookupButton(), Me.GetStatusLinkLabel2(), 0, False)
            Me.GetReferenceText().Configura(CType(1, TID), Me.GetReferenceLookupButton(), Me.GetSearchLinkLabel1(), 0, False)
            Me.GetBranchNameBox().Configura(CType(3, TID), Me.GetEndLookupButton(), Me.GetSearchLinkLabel2(), 0, False)
            Me.GetTotalTextBox().Configura(CType(1, TID), Me.GetQuickSearchButton(), Me.GetTotalLinkLabel(), 0, False)
            Me.GetRemarksTextBox().Configura(CType(2, TID), Nothing, Nothing, 0, False)
            Me.GetNotesTextBox().Configura(CType(2, TID), Nothing, Nothing, 0, False)
            Me.GetStatusFilterText().Configura(CType(2, TID), Nothing, Nothing, 0, False)
            Me.GetPeriodTextBox().Configura(CType(1, TID), Nothing, Nothing, 0, False)
            Me.GetStatusTextBox().Configura(CType(1, TID), Me.GetCodeLookupButton(), Me.GetStatusLinkLabel1(), 0, False)
            ' When permission 3 is denied, the remarks and notes boxes become read-only and are
            ' greyed.
            If AppSession.Session.Logger.IsDenied(3) Then
                Me.GetRemarksTextBox().ReadOnly = True
                Me.GetRemarksTextBox().BackColor = SystemColors.Control
                Me.GetNotesTextBox().ReadOnly = True
                Me.GetNotesTextBox().BackColor = SystemColors.Control
            End If
            ' When permission 0 is denied, every column of the search and record grids becomes
            ' read-only and row insertion and removal are turned off. This block sets remarks and
            ' notes ReadOnly without changing their BackColor.
            If AppSession.Session.Logger.IsDenied(0) Then
                Me.GetSubgroupNameBox().ReadOnly = True
                For searchColumn = 0 To Me.GetSearchResultsGrid().Cols - 1
                    Me.GetSearchResultsGrid().ColReadOnly(searchColumn) = True
                Next
                Me.GetSearchResultsGrid().AllowInsertRemoveRows = False
                Me.GetSearchResultsGrid().Refresh()
                Me.GetRemarksTextBox().ReadOnly = True
                Me.GetNotesTextBox().ReadOnly = True
                Me.GetTotalTextBox().ReadOnly = True
                Me.GetQuickSearchButton().Enabled = False
                For recordColumn = 0 To Me.GetRecordGrid().Cols - 1
                    Me.GetRecordGrid().ColReadOnly(recordColumn) = True
                Next
                Me.GetRecordGrid().AllowInsertRemoveRows = False
                Me.GetRecordGrid().Refresh()
            End If
            ' Without branch support, the branch name box, its lookup button, its link label and
            ' the end code text are hidden.
            If Not AppSession.Session.FeatureFlags.HasBranches() Then
                Me.GetSearchLinkLabel2().Visible = False
                Me.GetBranchNameBox().Visible = False
                Me.GetEndLookupButton().Visible = False
                Me.GetEndCodeText().Visible = False
            End If
            Me.GetPrintableGrid1().PermiteImprimir(True)
            Me.GetPrintableGrid2().PermiteImprimir(True)
            ' The starting product code is read from a table. The three DoEvents calls let queued
            ' window messages from that text change run before AddNewRecord reads the box.
            Me.GetProductCodeBox().Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276140258), False)
            NORRARA.Visual.Forms.DoEvents()
            NORRARA.Visual.Forms.DoEvents()
            NORRARA.Visual.Forms.DoEvents()
            Me.AddNewRecord(Nothing, Nothing)
            ' The flag is set last, so if any step above throws, the next Load runs the whole
            ' setup again.
            Me._isDirty = True
        End If
    End Sub

    ''' <summary>
    ''' Opens with the same resource title as the reference lookup dialog in OnFirstLookupClick.
    ''' </summary>
    Public Sub OnThirdLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm8, False, False, True, True, StringResources.GetCachedString(1276643818), CType(0, DialogMode), DialogResult.None) Then
            My.Forms.RecordEditForm8.GetReferenceCodeBox().Text = Me.GetReferenceText().Text
        End If
    End Sub

    ''' <summary>
    ''' Opens with the same resource title as the dialog in OnSecondLookupClick.
    ''' </summary>
    Public Sub OnFourthLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm19, False, False, True, True, StringResources.GetCachedString(1276645988), CType(0, DialogMode), DialogResult.None) Then
            My.Forms.RecordEditForm19.CodeTextBox().Text = Me.GetTotalTextBox().Text
        End If
    End Sub

    ''' <summary>
    ''' Opens with the same resource title as the supplier lookup dialog in OnFourthLookupClick.
    ''' </summary>
    Public Sub OnFifthLinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), CType(0, DialogMode), DialogResult.None) Then
            My.Forms.RecordEditorForm5.GetSupplierEntryBox().Text = Me.GetSupplierNameBox().Text
        End If
    End Sub
End Class
