' Handlers for this form's links and fields. Most open a related form through ShowOrActivateForm
' and, only when it reports the form open, copy a code from a box here into that form. Others fill
' boxes from single-value database reads keyed on another box's numeric text. RunSelectionDialog
' runs a multi-select dialog whose checked rows become grid rows of ConfigForm. The shared
' _isLoading flag keeps the discount handlers from running inside each other while they write a
' field and recalculate.
Imports NORRARA.Dados
Imports QUAVOTRA.Dados
Imports NORRARA.Geral

Partial Public NotInheritable Class SelectionForm
    Inherits Form

    ''' <summary>
    ''' The branch depends on target after trimming and lowercasing. The row parameter is read only
    ''' in the first branch; the second branch reuses it as its loop counter.
    ''' </summary>
    Private Sub RunSelectionDialog(ByVal row As Integer, ByVal column As Integer, ByVal target As String)
        Dim selectForm As NORRARA.Visual.Telas.frmSelecionar
        Dim itemText As NORRARA.Visual.ItemText
        Dim selection As NORRARA.Visual.Telas.frmSelecionar
        Dim selectedOption As String
        Dim sql As String
        Dim isStep As Boolean
        Dim database As BaseDadosX
        Dim loaded As Boolean

        ' isStep is compared with its own cached value. Inside the access-checked branch it
        ' chooses between the two SQL builds.
        isStep = LCase$(Trim$(target)) = StringResources.GetCachedString(1276149376)

        selectedOption = LCase$(Trim$(target))
        Select Case selectedOption
            Case StringResources.GetCachedString(1276145982)
                Dim isOpen As Boolean
                isOpen = FormStateHelpers.ShowOrActivateForm(My.Forms.ConfigForm, False, False, True, True, StringResources.GetCachedString(1276646021), 0, DialogResult.None)
                ' The note is copied only if ConfigForm is open and both indices are non-negative.
                ' For example, row = -1 opens the form and leaves NotesTimedTextBox untouched.
                If isOpen AndAlso (row >= 0 And column >= 0) Then My.Forms.ConfigForm.NotesTimedTextBox.Text = SecondGrid.TextMatrix(row, 0)
            ' A blank or whitespace-only target trims to "" and also takes this branch.
            Case StringResources.GetCachedString(1276146028), ""
                If AccessControl.CheckAccess(StringResources.GetCachedString(1276646021), StringResources.GetCachedString(1276644140), 0, True, String.Empty, False) Then
                    If isStep Then
                        itemText = New NORRARA.Visual.ItemText(String.Empty, String.Empty, String.Empty)
                        ' If the lookup dialog returns False, the method exits before any SQL is
                        ' built.
                        If Not FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645968), itemText, String.Empty, String.Empty, 0, String.Empty) Then
                            itemText = Nothing
                            Exit Sub
                        End If
                        ' Val reduces each text to its leading number, so "12abc" gives 12 and
                        ' non-numeric text gives 0. Only numbers are placed between the cached SQL
                        ' fragments.
                        sql = StringResources.GetCachedString(1276148914) & Val(GetReferenceTextBox.Text) & StringResources.GetCachedString(1276148845) & Val(itemText.Text) & StringResources.GetCachedString(1276149173)
                        itemText = Nothing
                    Else
                        sql = StringResources.GetCachedString(1276149033) & Val(GetReferenceTextBox.Text) & StringResources.GetCachedString(1276148348)
                    End If
                    selectForm = New NORRARA.Visual.Telas.frmSelecionar()
                    ' The selection form stays hidden while PassarSQL loads rows. It is shown only
                    ' after loading succeeds.
                    selectForm.Hide()
                    ' The session database is passed to PassarSQL and then stored back with
                    ' SetDatabase. Whatever state the call leaves on it is what the session keeps.
                    database = AppSession.GetDatabase()
                    loaded = selectForm.PassarSQL(database, sql, False)
                    AppSession.SetDatabase(database)
                    ' If loading fails, the form is disposed, a warning is shown and nothing
                    ' reaches ConfigForm.
                    If Not loaded Then
                        DirectCast(selectForm, System.Windows.Forms.Form).Dispose()
                        selectForm = Nothing
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1276147890), MsgBoxStyle.Exclamation, String.Empty)
                        Exit Sub
                    End If
                    selectForm.ConfiguraForm(StringResources.GetCachedString(1276147814), StringResources.GetCachedString(1276147785), False, True)
                    ' Every row is marked before the dialog opens, so the user removes unwanted
                    ' rows rather than picking wanted ones.
                    selectForm.cmdMarcarTodos_Click(Nothing, Nothing)
                    DirectCast(selectForm, System.Windows.Forms.Form).ShowDialog()
                    ' Or evaluates both sides. A cancelled dialog, or one closed with no marked
                    ' row, disposes the form and leaves ConfigForm as it was.
                    If Not selectForm.Ok Or Not selectForm.TemLinhaMarcada Then
                        DirectCast(selectForm, System.Windows.Forms.Form).Dispose()
                        selectForm = Nothing
                        Exit Sub
                    End If
                    ' ConfigForm is reset and given a new record before its header boxes and grid
                    ' rows are filled. The order matters because the fill must land on the fresh
                    ' record.
                    My.Forms.ConfigForm.Initialize(False)
                    My.Forms.ConfigForm.NewRecord(Nothing, New EventArgs())
                    My.Forms.ConfigForm.TimedTextBox.Text = GetReferenceTextBox.Text
                    My.Forms.ConfigForm.CodeTextBox.Text = GetComplementTextBox.Text
                    selection = selectForm
                    For row = 0 To selection.TotalLinhas - 1
                        'multilinhas quando o mesmo produto tiver misturado de peso por exemplo
                        If selection.LinhaMarcada(row) Then
                            ' Column 1 of the selection is passed as is. Column 4 goes through
                            ' ValEx with a default of 0, so unreadable text adds the row with 0.
                            My.Forms.ConfigForm.AddGridRow(selection.DadosSelecao(row, 1), NORRARA.Numeros.ValEx(selection.DadosSelecao(row, 4), 0))
                        End If
                    Next
                    selection = Nothing
                    DirectCast(selectForm, System.Windows.Forms.Form).Dispose()
                    selectForm = Nothing
                    ' ConfigForm is shown only after all marked rows have been added.
                    FormStateHelpers.ShowOrActivateForm(My.Forms.ConfigForm, False, False, True, True, StringResources.GetCachedString(1276646021), 0, DialogResult.None)
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Same pattern as the next link handlers, each with its own target form, cached key and source
    ''' box. The code is written only when ShowOrActivateForm returns True.
    ''' </summary>
    Public Sub OpenPrimaryLink(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm2, False, False, True, True, StringResources.GetCachedString(1276646528), 0, DialogResult.None) Then
            My.Forms.RecordEditorForm2.CodeTextBox.Text = SecondEditedTextBox.Text
        End If

    End Sub

    Public Sub OpenSecondaryLink(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordForm11, False, False, True, True, StringResources.GetCachedString(1276645544), 0, DialogResult.None) Then
            My.Forms.RecordForm11.CodeTextBox.Text = GetCountryTextBox.Text
        End If

    End Sub

    Public Sub OpenTertiaryLink(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm2, False, False, True, True, StringResources.GetCachedString(1276645522), 0, DialogResult.None) Then
            My.Forms.CustomerForm2.CodeTextBox.Text = GetCityTextBox.Text
        End If

    End Sub

    Public Sub OpenQuaternaryLink(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm19, False, False, True, True, StringResources.GetCachedString(1276645988), 0, DialogResult.None) Then
            My.Forms.RecordEditForm19.CodeTextBox.Text = ServiceCodeTextBox.Text
        End If

    End Sub

    Public Sub OpenDiscountLink(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), 0, DialogResult.None) Then
            ' A complement of 0 (empty or non-numeric text) presses the form's new button instead
            ' of loading a code. Either way, the first tab is selected afterwards.
            If Val(GetComplementTextBox.Text) = 0 Then
                My.Forms.RecordEditorForm5.GetNewButton.PerformClick()
            Else
                My.Forms.RecordEditorForm5.CodeTextBox.Text = GetComplementTextBox.Text
            End If
            My.Forms.RecordEditorForm5.MainTabControl.SelectedIndex = 0
        End If

    End Sub

    Public Sub OpenNoteLink(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(My.Forms.CustomerForm, False, False, True, True, StringResources.GetCachedString(1276645901), 0, DialogResult.None) Then
            My.Forms.CustomerForm.CodeBox.Text = GetDistrictTextBox.Text
        End If

    End Sub

    ''' <summary>
    ''' Both parameters are ignored; the row comes from MainGrid.Row. Nothing happens when the grid
    ''' has no rows or access is denied.
    ''' </summary>
    Private Sub LoadSelectedRow(ByVal rowIndex As Integer, ByVal columnIndex As Integer)
        Dim currentRow As Integer
        If MainGrid.Rows > 0 Then
            currentRow = MainGrid.Row
            If AccessControl.CheckAccess(StringResources.GetCachedString(1276646610), StringResources.GetCachedString(1276644140), 0, True, String.Empty, False) Then
                My.Forms.SearchForm4.Initialize(False)
                ' The key is column 2, trimmed and uppercased. The value is Val of column 1, so "
                ' ab " becomes "AB".
                My.Forms.SearchForm4.SearchKeyTextBox.Text = UCase$(Trim$(MainGrid.TextMatrix(currentRow, 2)))

                My.Forms.SearchForm4.ValueTextBox.Text = Val(MainGrid.TextMatrix(currentRow, 1))

                ' LoadRecord runs after both search fields are set and before the form is shown.
                My.Forms.SearchForm4.LoadRecord()

                FormStateHelpers.ShowOrActivateForm(My.Forms.SearchForm4, False, False, False, False, String.Empty, 0, DialogResult.None)
            End If
        End If

    End Sub

    Private Sub LoadLookupFields(ByVal sender As Object, ByVal e As EventArgs)

        ' The reads run only when Val of the phone box's Tag is 0. Both use the same condition: a
        ' cached prefix joined to Val of the phone text.
        If Val(GetPhoneTextBox.Tag) = 0 Then
            GetCountryTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276684943), StringResources.GetCachedString(1276644309) & Val(GetPhoneTextBox.Text), False)
            PhoneTypeTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276679521), StringResources.GetCachedString(1276684943), StringResources.GetCachedString(1276644309) & Val(GetPhoneTextBox.Text), False)
        End If

    End Sub

    Private Sub LoadNameLookup(ByVal sender As Object, ByVal e As EventArgs)
        ' The condition is built from a cached prefix plus Val of SecondEditedTextBox. The
        ' returned value replaces FourthTextBox.
        FourthTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276644309) & Val(SecondEditedTextBox.Text), False)
    End Sub


    Private Sub ResetDependentFields(ByVal sender As Object, ByVal e As EventArgs)
        ' _isLoading is raised before the discount value is cleared and recalculated. Any handler
        ' guarded by the same flag that fires during that work returns at once.
        If _isLoading Then Exit Sub

        _isLoading = True

        DiscountValueTextBox.Text = String.Empty
        RecalculateValues()

        _isLoading = False

    End Sub

    Private Sub FormatPercentDiscount(ByVal sender As Object, ByVal e As EventArgs)

        If _isLoading Then Exit Sub
        _isLoading = True

        ' The percent is computed from DiscountValueTextBox against 100 and formatted to 2
        ' decimals, then RecalculateValues runs under the same guard.
        TwelfthEditedTextBox.Text = NORRARA.Formatacao.Formata_Numeros(NORRARA.Numeros.CalculaPercDescEquivalente(DiscountValueTextBox.Text, 100), 2, False, String.Empty)
        RecalculateValues()

        _isLoading = False

    End Sub

    Private Sub HandleFunctionKey(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' F2 and F4 both act as a click on the street link. GetStreetLinkLabel is passed as
        ' sender, with event args holding no link.
        If e.KeyCode = System.Windows.Forms.Keys.F2 OrElse e.KeyCode = System.Windows.Forms.Keys.F4 Then
            EditAddressLinkClicked(GetStreetLinkLabel, New LinkLabelLinkClickedEventArgs(Nothing))
        End If
    End Sub

    Private Sub LoadCodeLookup(ByVal sender As Object, ByVal e As EventArgs)
        ' The zip code is read using a condition of a cached prefix plus Val of the city box.
        GetZipCodeTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(GetCityTextBox.Text), False)
    End Sub

    ''' <summary>
    ''' LoadCustomerData runs on every call. The clearing below runs only while NewButton.Tag equals
    ''' a specific cached string.
    ''' </summary>
    Private Sub ClearGridColumns()
        Dim row As Integer
        LoadCustomerData()
        If NewButton.Tag Is Nothing Then Exit Sub
        If NewButton.Tag = StringResources.GetCachedString(1276146173) Then

            ' The tag is cleared first, so a repeat call skips the clearing until the tag is set
            ' again.
            NewButton.Tag = String.Empty
            NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)
            ' Redraw is off and a wait cursor is shown while columns 25, 27 and 28 are blanked on
            ' every row, including row 0. Both are restored afterwards.
            GetResultsGrid.AutoRedraw = False
            For row = 0 To GetResultsGrid.Rows - 1
                GetResultsGrid.SetValue(row, 25, String.Empty)
                GetResultsGrid.SetValue(row, 27, String.Empty)
                GetResultsGrid.SetValue(row, 28, String.Empty)
            Next

            GetRemarksTextBox.Text = String.Empty

            GetResultsGrid.AutoRedraw = True
            NORRARA.Visual.Forms.Cursor(Nothing, Nothing)

            ' Whatever moving to cell (1,1) throws is ignored, so a grid too small for that
            ' position does not stop the method.
            Try
                GetResultsGrid.Row = 1
                GetResultsGrid.Col = 1
            Catch
            End Try
        End If

    End Sub


End Class
