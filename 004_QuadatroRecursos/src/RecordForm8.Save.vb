' Validates and saves a record built from ProductBox, ClientBox, StatusCodeBox, RightsCodeBox,
' GetSearchBox and the rows of ItemGrid, and wires the form's navigation, lookup, load and close
' handlers. SaveRecord runs a fixed chain of checks and stops at the first failure. Each failure
' shows a message, moves to the relevant tab or grid cell and focuses that control. When every
' check passes, it disables the form and writes the header through TBGravaRegistro. Only if that
' call returns True does it write every grid row under the product code and call LoadRecord, with
' the shared IsInserting field carrying that result between the steps. SqlText escapes grid text
' before it is joined into the string keys passed to the database calls.
Partial Public NotInheritable Class RecordForm8
    Inherits Form

    Private Shared Function SqlText(ByVal value As String) As String
        ' Doubles each single quote so the text can sit inside a quoted key, e.g. O'Neil becomes
        ' O''Neil; a Nothing value becomes an empty string instead of throwing.
        Return If(value, String.Empty).Replace("'", "''")
    End Function

    Public Sub SaveRecord(ByVal skipAccessCheck As Boolean)
        ' Passing True for skipAccessCheck bypasses CheckAccess completely; otherwise a False
        ' result ends the method without touching the form.
        If skipAccessCheck OrElse AccessControl.CheckAccess(StringResources.GetCachedString(1276647273), StringResources.GetCachedString(1276644140), DialogMode.Edit, True, String.Empty, False) Then
            ' Reset first so that any early Return below leaves IsInserting False, the same state
            ' a failed header write produces.
            IsInserting = False
            Dim requiredNames As String() = {StringResources.GetCachedString(1276823421)}
            Dim rightsId As Integer
            Dim rights As ValidationFlags
            ' The names array and the control array are matched by position, so adding a required
            ' field means adding to both in the same order.
            Dim requiredFields As Object = New NORRARA.Visual.TextBox() {ProductBox}
            If FormStateHelpers.ValidateRequiredFields(requiredNames, requiredFields, True) Then
                ' Val yields 0 for empty or non-numeric text, so a blank box fails here as well as
                ' zero or a negative code.
                If Val(ProductBox.Text) <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276823372), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(ProductBox, True, True)
                    Return
                End If
                ' At least one item row is required; the per-row loop below would otherwise have
                ' nothing to check or write.
                If ItemGrid.Rows <= 0 Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276158499), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(ItemGrid, True, True)
                    Return
                End If
                ' The client code goes through Val before concatenation, so text like 0042 is sent
                ' as 42 and trailing non-digits are dropped.
                If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(ClientBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276825518), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(ClientBox, True, True)
                    Return
                End If
                If Not AccountingRules.ValidateRecordStatus(CInt(Val(StatusCodeBox.Text)), False, True, TriState.UseDefault, StringResources.GetCachedString(1276825204)) Then
                    NORRARA.Visual.Forms.Foco(StatusCodeBox, True, True)
                    Return
                End If
                If Not AccountingRules.ValidateRecordStatusByTable(CInt(Val(RightsCodeBox.Text)), False, True, TriState.UseDefault, StringResources.GetCachedString(1276908546)) Then
                    NORRARA.Visual.Forms.Foco(RightsCodeBox, True, True)
                    Return
                End If
                ' rightsId comes from the stored header when this product code already passes
                ' TBRegistroExiste; for a new code it falls back to what the user typed in
                ' RightsCodeBox.
                rightsId = 0
                If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1277083632), StringResources.GetCachedString(1276823411) & Val(ProductBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    rightsId = CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1277083632), StringResources.GetCachedString(1276823411) & Val(ProductBox.Text), False)))
                Else
                    rightsId = CInt(Val(RightsCodeBox.Text))
                End If
                rights = AccessControl.GetRecordRights(rightsId)
                ' Rights without HasWarnings block the save outright; tab 2 is selected so the
                ' rights box is visible before it takes focus.
                If Not rights.HasWarnings Then
                    MainTabs.SelectedIndex = 2
                    AccessControl.ShowInfo(StringResources.GetCachedString(1276158495))
                    NORRARA.Visual.Forms.Foco(RightsCodeBox, True, True)
                    Return
                End If
                ' When the rights are not locked, both the stored value and the client's value
                ' must equal the box. For example, stored 5 with 7 typed stops the save even
                ' though 7 may be valid on its own.
                If Not rights.IsLocked Then
                    If rightsId <> Val(RightsCodeBox.Text) Then
                        MainTabs.SelectedIndex = 2
                        AccessControl.ShowInfo(StringResources.GetCachedString(1276158900))
                        NORRARA.Visual.Forms.Foco(RightsCodeBox, True, True)
                        Return
                    End If
                    ' Reads the same field from the client's row and compares it numerically with
                    ' the box, so 7 and 007 count as equal.
                    If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(ClientBox.Text), False)) <> Val(RightsCodeBox.Text) Then
                        MainTabs.SelectedIndex = 2
                        AccessControl.ShowInfo(StringResources.GetCachedString(1276158920))
                        NORRARA.Visual.Forms.Foco(RightsCodeBox, True, True)
                        Return
                    End If
                End If
                ' Zero or blank means no value, and the lookup is skipped; any non-zero number
                ' must pass TBRegistroExiste.
                If Val(GetSearchBox.Text) <> 0 AndAlso Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276644309) & Val(GetSearchBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277112829), MsgBoxStyle.Exclamation, String.Empty)
                    NORRARA.Visual.Forms.Foco(GetSearchBox, True, True)
                    Return
                End If
                ' Rows are checked in order and the first failing row ends the method. Messages
                ' show row + 1, so grid row 0 is reported to the user as row 1.
                For row As Integer = 0 To ItemGrid.Rows - 1
                    ' Column 0 is compared with two marker values. Rows holding neither are
                    ' checked as codes; rows holding either take the Else branch, which checks
                    ' columns 2 and 4 instead. And evaluates both comparisons, which here only
                    ' costs two resource lookups.
                    If ItemGrid.TextMatrix(row, 0) <> StringResources.GetCachedString(1277117186) And ItemGrid.TextMatrix(row, 0) <> StringResources.GetCachedString(1277117206) Then
                        ' The code is escaped with SqlText and wrapped between two resource
                        ' fragments, so a quote in the cell cannot end the key early.
                        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(ItemGrid.TextMatrix(row, 0)) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                            ' The code is inserted into the message only when the cell is not
                            ' empty, so a blank row reads as just its row number.
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277117290) & (row + 1) & If(ItemGrid.TextMatrix(row, 0) = String.Empty, String.Empty, StringResources.GetCachedString(1276641359) & ItemGrid.TextMatrix(row, 0) & StringResources.GetCachedString(1276644587)) & StringResources.GetCachedString(1276641638), MsgBoxStyle.Exclamation, String.Empty)
                            ItemGrid.Row = row
                            ItemGrid.Col = 0
                            NORRARA.Visual.Forms.Foco(ItemGrid, True, True)
                            MainTabs.SelectedIndex = 0
                            Return
                        End If
                        ' A stored value of exactly 1 for this code rejects the row. Any other
                        ' value, including a blank read that Val turns into 0, lets it through.
                        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276950367), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SqlText(ItemGrid.TextMatrix(row, 0)) & StringResources.GetCachedString(1276645316), False)) = 1 Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276145230) & ItemGrid.TextMatrix(row, 0) & StringResources.GetCachedString(1276145581) & (row + 1) & StringResources.GetCachedString(1276119474), MsgBoxStyle.Exclamation, String.Empty)
                            ItemGrid.Row = row
                            ItemGrid.Col = 0
                            NORRARA.Visual.Forms.Foco(ItemGrid, True, True)
                            Return
                        End If
                        ' Same 1 test, but on a key combining the client number and the row's
                        ' code, so the result depends on both.
                        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276950367), StringResources.GetCachedString(1276645091), StringResources.GetCachedString(1277005198) & Val(ClientBox.Text) & StringResources.GetCachedString(1276857679) & SqlText(ItemGrid.TextMatrix(row, 0)) & StringResources.GetCachedString(1276645316), False)) = 1 Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277116578) & (row + 1) & StringResources.GetCachedString(1276145539) & ItemGrid.TextMatrix(row, 0) & StringResources.GetCachedString(1276644587), MsgBoxStyle.Exclamation, String.Empty)
                            ItemGrid.Row = row
                            ItemGrid.Col = 0
                            NORRARA.Visual.Forms.Foco(ItemGrid, True, True)
                            Return
                        End If
                    Else
                        ' Trim makes a cell holding only spaces count as empty.
                        If Trim(ItemGrid.TextMatrix(row, 2)) = String.Empty Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276123559) & (row + 1) & StringResources.GetCachedString(1276641359) & ItemGrid.TextMatrix(row, 0) & StringResources.GetCachedString(1276873227), MsgBoxStyle.Exclamation, String.Empty)
                            ItemGrid.Row = row
                            ItemGrid.Col = 2
                            NORRARA.Visual.Forms.Foco(ItemGrid, True, True)
                            MainTabs.SelectedIndex = 0
                            Return
                        End If
                        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276685091), StringResources.GetCachedString(1276648071) & SqlText(ItemGrid.TextMatrix(row, 4)) & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276123623) & (row + 1) & StringResources.GetCachedString(1276641359) & ItemGrid.TextMatrix(row, 0) & StringResources.GetCachedString(1276873227), MsgBoxStyle.Exclamation, String.Empty)
                            ItemGrid.Row = row
                            ItemGrid.Col = 4
                            NORRARA.Visual.Forms.Foco(ItemGrid, True, True)
                            MainTabs.SelectedIndex = 0
                            Return
                        End If
                    End If
                    ' Applied to every row whatever its column 0 holds; ValEx with Padrao must
                    ' give a positive amount, so 0 or blank selects column 5 and stops.
                    If NORRARA.Numeros.ValEx(ItemGrid.TextMatrix(row, 5), NORRARA.Numeros.TiposNumerosValEx.Padrao) <= 0 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277120103) & (row + 1) & StringResources.GetCachedString(1276145662) & ItemGrid.TextMatrix(row, 0) & StringResources.GetCachedString(1276644587), MsgBoxStyle.Exclamation, String.Empty)
                        ItemGrid.Row = row
                        ItemGrid.Col = 5
                        MainTabs.SelectedIndex = 0
                        NORRARA.Visual.Forms.Foco(ItemGrid, True, True)
                        Return
                    End If
                    ' The three checks on columns 10 and 12 run only when column 10 holds a
                    ' positive number; 0 or blank skips them.
                    If Val(ItemGrid.TextMatrix(row, 10)) > 0 Then
                        ' The key joins column 10 and column 12, both passed through Val, so each
                        ' row's pair is checked together.
                        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276713356), StringResources.GetCachedString(1276823411) & Val(ItemGrid.TextMatrix(row, 10)) & StringResources.GetCachedString(1276989803) & Val(ItemGrid.TextMatrix(row, 12)), True, StringResources.GetCachedString(1276682617)) Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276145425) & (row + 1) & StringResources.GetCachedString(1276145533), MsgBoxStyle.Exclamation, String.Empty)
                            MainTabs.SelectedIndex = 0
                            ItemGrid.Row = row
                            ItemGrid.Col = 10
                            NORRARA.Visual.Forms.Foco(ItemGrid, True, True)
                            Return
                        End If
                        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276122800), StringResources.GetCachedString(1276713356), StringResources.GetCachedString(1276823411) & Val(ItemGrid.TextMatrix(row, 10)) & StringResources.GetCachedString(1276989803) & Val(ItemGrid.TextMatrix(row, 12)), False)) = 1 Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276144779) & (row + 1) & StringResources.GetCachedString(1276133286), MsgBoxStyle.Exclamation, String.Empty)
                            MainTabs.SelectedIndex = 0
                            ItemGrid.Row = row
                            ItemGrid.Col = 10
                            NORRARA.Visual.Forms.Foco(ItemGrid, True, True)
                            Return
                        End If
                        ' The value read for the column 10 reference must equal the client number
                        ' in ClientBox, otherwise the row is rejected.
                        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276124616), StringResources.GetCachedString(1276823411) & Val(ItemGrid.TextMatrix(row, 10)), False)) <> Val(ClientBox.Text) Then
                            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276133072) & (row + 1) & StringResources.GetCachedString(1276133305), MsgBoxStyle.Exclamation, String.Empty)
                            MainTabs.SelectedIndex = 0
                            ItemGrid.Row = row
                            ItemGrid.Col = 10
                            NORRARA.Visual.Forms.Foco(ItemGrid, True, True)
                            Return
                        End If
                    End If
                Next
                ' The Boolean result is not used here, so this call does not stop the save.
                AccountingRules.IsFlagMissing(CInt(Val(ClientBox.Text)), StringResources.GetCachedString(1276829666), StringResources.GetCachedString(1276146903), True, True)
                ' Disabled while the header and lines are written, and enabled again only after
                ' the lines loop finishes.
                Me.Enabled = False
                ' When StatusFlag.IsGray and the typed code already passes TBRegistroExiste,
                ' GenerateNewCode replaces ProductBox.Text. The header and line writes below then
                ' use that new code. LockButton is checked only for the duration of that call.
                If StatusFlag.IsGray AndAlso AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1277083632), StringResources.GetCachedString(1276823411) & Val(ProductBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                    CType(LockButton, CheckBox).Checked = True
                    GenerateNewCode(NewButton, New EventArgs())
                    CType(LockButton, CheckBox).Checked = False
                End If
                ' Seven field names and seven values are matched by position; Not IsEditing is
                ' passed as the fifth argument. The returned Boolean is kept in IsInserting and
                ' decides whether the lines are written.
                IsInserting = AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1277083632), New String() {StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276644303), StringResources.GetCachedString(1276822729), StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276682548), StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276698553)}, New String() {CStr(Val(ProductBox.Text)), ObservationBox.Text, CStr(DatePicker.Value), CStr(Val(ClientBox.Text)), CStr(Val(StatusCodeBox.Text)), CStr(Val(RightsCodeBox.Text)), CStr(Val(GetSearchBox.Text))}, StringResources.GetCachedString(1276823411) & Val(ProductBox.Text), Not IsEditing, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty)
                If IsInserting Then
                    ' Runs against the same table as the row writes, keyed only by the product,
                    ' before every grid row is written back, so the line writes always follow this
                    ' call.
                    AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276158713), StringResources.GetCachedString(1276823411) & Val(ProductBox.Text), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                    For lineRow As Integer = 0 To ItemGrid.Rows - 1
                        Dim code As String = ItemGrid.TextMatrix(lineRow, 0)
                        ' Each row's key combines the product number with its SqlText-escaped
                        ' code. Columns 5 and 8 go through the ReportHelper formatters, and
                        ' columns 10 and 12 go through Val, so a blank reference is stored as 0.
                        AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276158713), New String() {StringResources.GetCachedString(1276647699), StringResources.GetCachedString(1276684478), StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276847112), StringResources.GetCachedString(1276159209), StringResources.GetCachedString(1277095145), StringResources.GetCachedString(1276848477), StringResources.GetCachedString(1276145829)}, New Object() {Val(ProductBox.Text), code, ItemGrid.TextMatrix(lineRow, 2), ItemGrid.TextMatrix(lineRow, 4), ReportHelper.FormatUnitCell(ItemGrid.TextMatrix(lineRow, 5), String.Empty, True), ItemGrid.TextMatrix(lineRow, 6), ReportHelper.FormatQuantityCell(ItemGrid.TextMatrix(lineRow, 8), String.Empty, True), Val(ItemGrid.TextMatrix(lineRow, 10)), Val(ItemGrid.TextMatrix(lineRow, 12))}, StringResources.GetCachedString(1276823411) & Val(ProductBox.Text) & StringResources.GetCachedString(1276857679) & SqlText(code) & StringResources.GetCachedString(1276645316), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), False, False, False, String.Empty, String.Empty)
                    Next
                End If
                Me.Enabled = True
                ' LoadRecord runs only after a True header write, refreshing the form from the
                ' saved data under the code now in ProductBox.
                If IsInserting Then
                    StatusFlag.Signal(If(IsInserting, NORRARA.Visual.InfoFlag.Flags.None, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Inserted, NORRARA.Visual.InfoFlag.Flags.Edited)))
                    LoadRecord()
                End If
                ' Runs on every path that reaches this point, even when the header write returned
                ' False.
                NORRARA.Visual.Forms.Foco(Me, True, True)
            End If
        End If
    End Sub

    Private Sub NavigateFirst_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.MoveRecord(NORRARA.Dados.TiposMov.Primeiro)
    End Sub

    Private Sub NavigatePrevious_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.MoveRecord(NORRARA.Dados.TiposMov.Anterior)
    End Sub

    Private Sub NavigateNext_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.MoveRecord(NORRARA.Dados.TiposMov.Proximo)
    End Sub

    Private Sub NavigateLast_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.MoveRecord(NORRARA.Dados.TiposMov.Ultimo)
    End Sub

    ''' <summary>
    ''' All four navigation buttons land here with their direction. ProductBox's current number is
    ''' the starting point, and ProductBox is passed to TBMovimentaNumero along with the direction.
    ''' </summary>
    Private Sub MoveRecord(ByVal direction As NORRARA.Dados.TiposMov)
        Dim filter As String = String.Empty
        ' The extra filter, built from the current logger id, is added only when HasFullAccess
        ' returns True; otherwise an empty filter is passed.
        If AccessControl.HasFullAccess() Then
            filter = StringResources.GetCachedString(1276158847) & AppSession.Session.Logger.GetCurrentId()
        End If
        AppSession.GetDatabase().TBMovimentaNumero(StringResources.GetCachedString(1277083632), CInt(Val(ProductBox.Text)), StringResources.GetCachedString(1276647699), ProductBox, direction, filter)
    End Sub

    ''' <summary>
    ''' Public and shaped as an event handler so SaveRecord can call it directly with NewButton as
    ''' sender. It puts the code from TBNovoCodigo into ProductBox and signals the Inserted flag.
    ''' </summary>
    Public Sub GenerateNewCode(ByVal sender As Object, ByVal e As EventArgs)
        ProductBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1277083632), StringResources.GetCachedString(1276647699), String.Empty, False, True, False, String.Empty, String.Empty)
        NORRARA.Visual.Forms.Foco(ProductBox, True, True)
        StatusFlag.Signal(NORRARA.Visual.InfoFlag.Flags.Inserted)
    End Sub

    Private Sub StatusLookup_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Each lookup handler opens the same dialog helper with a different resource key and the
        ' text box that receives the choice.
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645522), StatusCodeBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Default, String.Empty)
    End Sub

    Private Sub ClientLookup_Click(ByVal sender As Object, ByVal e As EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), ClientBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Default, String.Empty)
    End Sub

    Private Sub ProductLookup_Click(ByVal sender As Object, ByVal e As EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276647273), ProductBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.Default, String.Empty)
    End Sub

    ''' <summary>
    ''' The icon and button image are set and the form is registered with the main window before
    ''' Initialize(False) runs.
    ''' </summary>
    Private Sub RecordForm8_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        OkButton.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1277127616), 0)
        AppHost.AppSession.MainWindow().Register(Text, Me.Name, False)
        Initialize(False)
    End Sub

    ''' <summary>
    ''' The same Register call as on load is repeated on close, then the form disposes itself.
    ''' </summary>
    Private Sub OnFormClosedCleanup(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainWindow().Register(Text, Me.Name, False)
        MyBase.Dispose()
    End Sub
End Class
