' Handles record navigation, new-record setup and lookup dialogs for the search form. The four
' movement handlers all call FindNearestRecord, which reads candidate rows, picks one by name and
' quantity relative to ValueTextBox, writes it back, then calls LoadRecord. LoadNextCode works out
' the next free value and sequence from database reads and resets the form's working state. The
' shared SuppressRefresh flag is set True while the key and value boxes are rewritten and is
' cleared before LoadRecord runs.
Imports NORRARA

Partial Public NotInheritable Class SearchForm4
    Inherits Form

    ''' <summary>
    ''' Returns True unless checkDate is set and a check fails; the first failing check shows an
    ''' exclamation message and returns False at once.
    ''' </summary>
    Private Function ValidateDate(ByVal checkDate As Boolean, ByVal quiet As Boolean, ByVal dateValue As Date) As Boolean

        ValidateDate = True

        If checkDate Then

            ' The check is strict, so a date equal to the picker's value passes.
            If (dateValue < DatePicker.Value) Then

                AccountingRules.ShowMessage(StringResources.GetCachedString(1277127414), MsgBoxStyle.Exclamation)
                ValidateDate = False
                Exit Function

            ElseIf (LCase(Trim(QuickSearchTextBox.Text))) = StringResources.GetCachedString(1277118821) Then

                AccountingRules.ShowMessage(StringResources.GetCachedString(1277127199), MsgBoxStyle.Exclamation)
                ValidateDate = False
                Exit Function

            End If

        End If

    End Function

    Private Sub OnMovTypeZeroClick(ByVal sender As Object, ByVal e As System.EventArgs)
        FindNearestRecord(Dados.TiposMov.EhInclusao)
    End Sub

    Private Sub OnMovTypeOneClick(ByVal sender As Object, ByVal e As System.EventArgs)
        FindNearestRecord(Dados.TiposMov.EhAlteracao)
    End Sub

    Private Sub OnMovTypeTwoClick(ByVal sender As Object, ByVal e As System.EventArgs)
        FindNearestRecord(Dados.TiposMov.EhExclusao)
    End Sub

    Private Sub OnMovTypeThreeClick(ByVal sender As Object, ByVal e As System.EventArgs)
        FindNearestRecord(Dados.TiposMov.EhInativacao)
    End Sub

    ''' <summary>
    ''' Builds criteria from the search key, reads candidate rows, and picks one according to
    ''' direction; LoadRecord runs afterwards whether or not any row was found.
    ''' </summary>
    Private Sub FindNearestRecord(ByVal direction As Dados.TiposMov)

        Dim records As List(Of EntryRecord)
        Dim selected As EntryRecord
        Dim rs As Dados.Recordset
        Dim criteria As String

        ' When the key is blank, criteria stays empty. Otherwise single quotes are doubled, so
        ' O'Neil becomes O''Neil inside the quoted literal.
        criteria = If(Trim(SearchKeyTextBox.Text) <> String.Empty, StringResources.GetCachedString(1277079172) + Replace(SearchKeyTextBox.Text, "'", "''") + StringResources.GetCachedString(1276645316), String.Empty)

        ' With full access, one more condition is appended, ending with the logger's row count.
        If AccessControl.HasFullAccess Then criteria &= StringResources.GetCachedString(1277127257) & AppSession.Session.Logger.GetRowCount

        ' Stays True until just before LoadRecord, on both the found and not-found paths.
        SuppressRefresh = True

        rs = Nothing
        ' rs is only read when the call reports more than zero rows; otherwise the key and value
        ' boxes keep their text.
        If AppSession.GetDatabase.TBExecutaSql(StringResources.GetCachedString(1277127596) + AppSession.GetDatabase.MontaCriteriosSql(criteria, True), rs, String.Empty, True, String.Empty, False) > 0 Then

            records = New List(Of EntryRecord)

            While Not rs.EOF
                records.Add(New EntryRecord With {
                        .EntryName = rs.ValueStr(StringResources.GetCachedString(1276981206)),
                        .EntryQuantity = rs.ValueInteger(StringResources.GetCachedString(1276650624))
                    })
                rs.MoveNext()
            End While

            ' This sentinel stays selected when the filtered list is empty, so the writes after
            ' the Select Case skip both boxes.
            selected = New EntryRecord With {
                .EntryName = String.Empty,
                .EntryQuantity = 0
            }

            ' Example with rows (A,1), (A,5), (B,2) and ValueTextBox "3": EhInclusao picks (A,1),
            ' EhAlteracao filters to below 3 and takes the last, (B,2), EhExclusao filters to
            ' above 3 and gets (A,5), and EhInativacao takes the overall last, (B,2).
            Select Case direction
                Case Dados.TiposMov.EhInclusao
                    records = records.Select(Function(item) item).OrderBy(Function(item) item.EntryName).ThenBy(Function(item) item.EntryQuantity).ToList

                    If records IsNot Nothing AndAlso records.Count > 0 Then
                        selected = records.First
                    End If
                Case Dados.TiposMov.EhAlteracao
                    ' Val returns 0 for non-numeric text, so only negative quantities pass this
                    ' filter. Both filters are strict, so a row equal to the current value is
                    ' never chosen.
                    records = records.Select(Function(item) item).OrderBy(Function(item) item.EntryName).ThenBy(Function(item) item.EntryQuantity).Where(Function(item) item.EntryQuantity < CInt(Val(ValueTextBox.Text))).ToList

                    If records IsNot Nothing AndAlso records.Count > 0 Then
                        selected = records.Last
                    End If

                Case Dados.TiposMov.EhExclusao
                    records = records.Select(Function(item) item).OrderBy(Function(item) item.EntryName).ThenBy(Function(item) item.EntryQuantity).Where(Function(item) item.EntryQuantity > CInt(Val(ValueTextBox.Text))).ToList

                    If records IsNot Nothing AndAlso records.Count > 0 Then
                        selected = records.First
                    End If

                Case Dados.TiposMov.EhInativacao
                    records = records.Select(Function(item) item).OrderBy(Function(item) item.EntryName).ThenBy(Function(item) item.EntryQuantity).ToList

                    If records IsNot Nothing AndAlso records.Count > 0 Then
                        selected = records.Last
                    End If
            End Select

            ' A blank name or a quantity of zero or less is never written to the boxes.
            If Not String.IsNullOrWhiteSpace(selected.EntryName) Then SearchKeyTextBox.Text = Trim(selected.EntryName)
            If selected.EntryQuantity > 0 Then ValueTextBox.Text = selected.EntryQuantity
        End If

        rs = Nothing

        SuppressRefresh = False
        'Baixar todo o resto:
        LoadRecord()

    End Sub

    Public Sub OnNewRecordClick(ByVal sender As Object, ByVal e As System.EventArgs)
        LoadNextCode(True)
    End Sub

    ''' <summary>
    ''' Fills ValueTextBox and SequenceTextBox with the next numbers for the current key, resets the
    ''' working fields, and may load an existing record instead.
    ''' </summary>
    Public Sub LoadNextCode(ByVal setFocus As Boolean)

        Dim nextCode As Integer

        ' Reads the stored field for this key and adds 1; an empty read gives Val of 0, so the
        ' value becomes 1.
        ValueTextBox.Text = Val(AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1277113655), StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276648071) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)) + 1R

        ' When locked, the sequence mirrors the value; otherwise it comes from a separate field
        ' plus 1.
        If _isLocked Then
            SequenceTextBox.Text = ValueTextBox.Text
        Else
            SequenceTextBox.Text = Val(AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1277112411), StringResources.GetCachedString(1276730715), StringResources.GetCachedString(1276648071) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False)) + 1R
        End If

        ' Takes a starting code from TBNovoCodigo, then steps it up while a record with that code
        ' already exists for this key, ending at the first free code.
        nextCode = AppSession.GetDatabase.TBNovoCodigo(StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276650624), StringResources.GetCachedString(1277127649) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), False, False, False, String.Empty, String.Empty)
        Do While AppSession.GetDatabase.TBRegistroExiste(StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276823411) & nextCode & StringResources.GetCachedString(1276871736) & Replace(SearchKeyTextBox.Text, "'", "''") + StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617))
            nextCode += 1
        Loop
        ' Can only raise the value. Example: stored 7 gives 8; a nextCode of 5 leaves 8, while a
        ' nextCode of 10 replaces it with 10.
        If Val(ValueTextBox.Text) < nextCode Then

            ValueTextBox.Text = nextCode

            If _isLocked Then
                SequenceTextBox.Text = ValueTextBox.Text
            Else
                SequenceTextBox.Text = AppSession.GetDatabase().TBNovoCodigo(StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276867844), StringResources.GetCachedString(1276870961) + Replace(SearchKeyTextBox.Text, "'", "''") + StringResources.GetCachedString(1276645316), False, True, False, String.Empty, String.Empty)
            End If

        End If

        ' Clears the caption and row limit, resets the pickers to today, and starts a fresh
        ' PendingItems list before RecalculateQuantity recomputes from it.
        Caption = String.Empty
        RowLimit = 0
        DatePicker.Value = Today
        If UseDateCheckBox.Checked Then DateTimePicker1.Value = Today : CType(DatePicker1, Windows.Forms.DateTimePicker).Value = Now
        If PendingItems IsNot Nothing Then PendingItems = Nothing
        PendingItems = New List(Of String)
        RecalculateQuantity()

        If setFocus Then Visual.Forms.Foco(ValueTextBox, True, True)
        ' When all three conditions hold, an id is read from the database, and a positive id loads
        ' that record over the new-record values.
        If AppSession.Session.FeatureFlags.vvy AndAlso AccessChecker.IsStateThree(SearchKeyTextBox.Text) AndAlso FormMode = 3 Then
            nextCode = Val(AppSession.GetDatabase.TBLerCampoTabela(StringResources.GetCachedString(1276644844), StringResources.GetCachedString(1276727786), StringResources.GetCachedString(1277127667), False))
            If nextCode > 0 Then LoadRecordById(nextCode, False, False)
        End If

        ' Signals the Novo flag last, after all fields are set.
        StatusFlag.Signal(Visual.InfoFlag.Flags.Novo)

    End Sub

    ''' <summary>
    ''' Each lookup handler opens ShowLookupDialog bound to the listed boxes, which receive the
    ''' chosen values.
    ''' </summary>
    Private Sub OpenMultiFieldLookup(ByVal sender As Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646599), New Visual.TextBox() {DescriptionTextBox, AmountTextBox}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub OpenCodeLookup(ByVal sender As Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646650), SearchKeyTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub OpenSecondaryLookup(ByVal sender As Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), NotesTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Only a confirmed dialog copies the name into the key box and the code into the value box and
    ''' calls LoadRecord. SuppressRefresh is cleared on both paths, before LoadRecord when it runs.
    ''' </summary>
    Private Sub OpenItemLookup(ByVal sender As Object, ByVal e As System.EventArgs)
        SuppressRefresh = True
        Dim codeItem As New Visual.ItemText(String.Empty, String.Empty, String.Empty)
        Dim nameItem As New Visual.ItemText(String.Empty, String.Empty, String.Empty)

        If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646610), New Visual.ItemText() {codeItem, nameItem}, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
            SearchKeyTextBox.Text = nameItem.Text
            ValueTextBox.Text = codeItem.Text
            SuppressRefresh = False
            'Baixar todo o resto:
            LoadRecord()
        Else
            SuppressRefresh = False
        End If
        codeItem = Nothing
        nameItem = Nothing
    End Sub

    Private Sub OpenTypeLookup(ByVal sender As Object, ByVal e As System.EventArgs)
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645901), VisualTextBox1, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Loads the icons, refreshes this window in the main window, and runs Initialize(False).
    ''' </summary>
    Private Sub OnFormLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Icon = ResourceLoader.LoadIcon(StringResources.GetCachedString(1276819725), 0)
        SearchButton.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1277127616), 0)
        ClearButton.Image = ResourceLoader.LoadImage(StringResources.GetCachedString(1277127616), 0)
        AppHost.AppSession.MainWindow.RefreshAndSelectWindow(Me.Text, Me.Name, False)

        Initialize(False)
        ' The feature check shows or hides four controls together; when hidden, TextBoxCode is
        ' also emptied, so no stale code remains.
        If AccountingRules.IsFeatureEnabled2() Then LinkClearCode.Visible = True : TextBoxCode.Visible = True : ButtonQuickSearch.Visible = True : TextBoxPeriod.Visible = True Else LinkClearCode.Visible = False : TextBoxCode.Visible = False : TextBoxCode.Text = String.Empty : ButtonQuickSearch.Visible = False : TextBoxPeriod.Visible = False
    End Sub

    ''' <summary>
    ''' Refreshes this window in the main window first, then disposes the form.
    ''' </summary>
    Private Sub OnFormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        AppHost.AppSession.MainWindow.RefreshAndSelectWindow(Me.Text, Me.Name, False)

        MyBase.Dispose()

    End Sub

End Class
