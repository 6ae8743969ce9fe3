' Event handlers for a record edit form. They show or hide date fields, reload row values when a
' filter control changes, save the current record and delete it. ApplySelection saves the record
' first, lists rows for the current record id in a selection dialog, then copies this form's
' fields and the marked rows into the session's SelectionForm and shows it. Deletion checks
' access, checks for a related record and checks delete rights before removing rows from two
' tables. The record id is always read from RecordIdTextBox through Val, so non-numeric text
' becomes 0.
Imports NORRARA.Geral
Imports NORRARA.Numeros

Partial Public NotInheritable Class RecordEditForm4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events, and assigning a new control
    ''' moves those bindings to it.
    ''' </summary>
    Friend WithEvents FilterTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ExtraGroup As System.Windows.Forms.GroupBox
    Friend WithEvents ExportButton As System.Windows.Forms.Button
    Friend WithEvents ExportPathBox As System.Windows.Forms.TextBox
    Friend WithEvents ExportLabel As System.Windows.Forms.Label
    Friend WithEvents DetailsTab As System.Windows.Forms.TabPage
    Friend WithEvents DetailsGroup2 As System.Windows.Forms.GroupBox
    Friend WithEvents CodeTextBox As NORRARA.Visual.TextBox
    Friend WithEvents QuickSearchButton As NORRARA.Visual.ButtonPesqRapida
    Friend WithEvents DescriptionTextBox As NORRARA.Visual.TextBox
    Friend WithEvents HelpLinkLabel As NORRARA.Visual.LinkLabel
    Friend WithEvents CategoryComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents CaptionLabel As System.Windows.Forms.Label
    Friend WithEvents CancelButton As System.Windows.Forms.Button
    ''
    ''
    ''
    Private Sub ToggleDateFields(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Checking the box shows the label and picker and starts the date at Today. Unchecking
        ' hides them and resets the value to a fixed date, so a hidden picker never keeps a date
        ' the user chose.
        If UseDateCheck.Checked Then
            NameLabel.Visible = True
            DatePicker.Visible = True
            DatePicker.Value = Today
        Else
            NameLabel.Visible = False
            DatePicker.Visible = False
            DatePicker.Value = #1/1/1753#
        End If
    End Sub
    ''
    Private Sub OnCategoryChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' When the filter text equals this cached string, the selection is forced to index 3
        ' before any reload.
        If FilterComboBox.Text = StringResources.GetCachedString(1277127105) Then
            FilterComboBox.SelectedIndex = 3
        End If
        ' The reload runs only while the combo is enabled, so changes made while it is disabled
        ' don't trigger one.
        If FilterComboBox.Enabled Then
            ReloadRowValues(-1)
        End If
    End Sub
    ''
    Private Sub RefreshCommandState(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Same guard as OnCategoryChanged, here keyed on EnableCheck being enabled.
        If EnableCheck.Enabled Then
            ReloadRowValues(-1)
        End If
    End Sub
    ''
    Private Sub ApplySelection()
        ' Any error jumps to falha, which restores the cursor, IsLoaded and Me.Enabled, so a
        ' failure after the form is disabled still leaves it usable.
        On Error GoTo falha
        Dim selector As NORRARA.Visual.Telas.frmSelecionar
        Dim row As Integer
        ' Nothing happens when the grid is empty or the access check fails.
        If ItemsGrid.Rows > 0 Then
            If AccessControl.CheckAccess(StringResources.GetCachedString(1276647189), StringResources.GetCachedString(1276644140), DialogMode.Normal, True, String.Empty, False) Then
                ' IsLoaded is True only while RefreshRecords runs SaveRecord. The error handler
                ' also clears it in case the save throws.
                IsLoaded = True
                RefreshRecords(SaveButton, New System.EventArgs)
                IsLoaded = False
                ''
                If CanSelect Then
                    selector = New NORRARA.Visual.Telas.frmSelecionar
                    selector.Hide()
                    ' The session database goes into PassarSQL and is stored back with
                    ' SetDatabase. The record id sits between two cached strings, and Val turns
                    ' text like "42abc" into 42.
                    Dim database As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
                    Dim loaded As Boolean = selector.PassarSQL(database, StringResources.GetCachedString(1276124711) & Val(RecordIdTextBox.Text) & StringResources.GetCachedString(1276124954), False)
                    AppSession.SetDatabase(database)
                    ' If the query fails to load, the user is warned and the dialog is disposed
                    ' before leaving.
                    If Not loaded Then
                        MsgBox(StringResources.GetCachedString(1276124325), MsgBoxStyle.Exclamation, String.Empty)
                        selector.Dispose()
                        selector = Nothing
                        Exit Sub
                    End If
                    selector.ConfiguraForm(StringResources.GetCachedString(1276124387), StringResources.GetCachedString(1276124361), False, True)
                    ' Every row is marked before the dialog opens, so the user starts with
                    ' everything selected.
                    selector.cmdMarcarTodos_Click(Nothing, Nothing)
                    selector.ShowDialog()
                    '
                    If Not selector.Ok Then
                        selector.Dispose()
                        selector = Nothing
                        Exit Sub
                    End If
                    ' The form is disabled with a wait cursor during the copy. Both are restored
                    ' after the With block, or in falha.
                    Me.Enabled = False
                    NORRARA.Visual.Forms.Cursor(System.Windows.Forms.Cursors.WaitCursor)
                    With selector
                        ' SelectionForm is reset and given a new code before this form's header
                        ' fields are copied in, so the copied values aren't overwritten by the
                        ' reset.
                        AppHost.AppSession.SelectionForm.Initialize(False)
                        AppHost.AppSession.SelectionForm.NewCode_Click(Nothing, New System.EventArgs)
                        AppHost.AppSession.SelectionForm.EndDatePicker.Value = Today
                        AppHost.AppSession.SelectionForm.ComplementTextBox.Text = ComplementTextBox.Text
                        AppHost.AppSession.SelectionForm.FilterComboBox.SelectedIndex = FilterComboBox.SelectedIndex
                        AppHost.AppSession.SelectionForm.CityTextBox.Text = CityTextBox.Text
                        AppHost.AppSession.SelectionForm.SeventeenthTextBox.Text = LookupTextBox.Text
                        AppHost.AppSession.SelectionForm.EditionCombo.SelectedIndex = CategoryComboBox.SelectedIndex
                        AppHost.AppSession.SelectionForm.SecondEditedTextBox.Text = AddressTextBox.Text
                        AppHost.AppSession.SelectionForm.DistrictTextBox.Text = DescriptionTextBox.Text
                        AppHost.AppSession.SelectionForm.GetFourthEditedTextBox().Text = StateTextBox.Text
                        AppHost.AppSession.SelectionForm.ThirdEditedTextBox.Text = NumberTextBox.Text
                        AppHost.AppSession.SelectionForm.GetFifthEditedTextBox().Text = PhoneTextBox.Text
                        AppHost.AppSession.SelectionForm.GetSixthEditedTextBox().Text = NotesTextBox.Text
                        ' Only marked rows go to AddOrUpdateRow. Columns 5, 6 and 8 pass through
                        ' ValEx, and column 1 through Val and CShort. A value above 32767 raises
                        ' an overflow that lands in falha.
                        For row = 0 To .TotalLinhas - 1
                            If .LinhaMarcada(row) Then
                                AppHost.AppSession.SelectionForm.AddOrUpdateRow(.DadosSelecao(row, 2), .DadosSelecao(row, 3),
                                                .DadosSelecao(row, 4), ValEx(.DadosSelecao(row, 5)),
                                                ValEx(.DadosSelecao(row, 6)), ValEx(.DadosSelecao(row, 8)),
                                                CInt(Val(RecordIdTextBox.Text)), CShort(Val(.DadosSelecao(row, 1))), .DadosSelecao(row, 9), Trim(.DadosSelecao(row, 10)),
                                                -1, False, True, String.Empty, String.Empty, 0, 0)
                            End If
                        Next
                        ' The dialog is disposed once all marked rows are read. The remaining
                        ' lines of the With block only touch SelectionForm.
                        selector.Dispose()
                        selector = Nothing
                        '
                        AppHost.AppSession.SelectionForm.RecalculateAllTotals()
                        AppHost.AppSession.SelectionForm.MainTabControl.SelectedIndex = 0
                        FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.SelectionForm, False, False, True, True, String.Empty, DialogMode.Normal, System.Windows.Forms.DialogResult.None)
                    End With
                    selector = Nothing
                    NORRARA.Visual.Forms.Cursor(Nothing)
                    Me.Enabled = True
                End If
            End If
        End If
        Exit Sub
falha:
        ' The error is reported first, then the dialog, IsLoaded, cursor and form state are
        ' undone.
        ExibeErros(Err.GetException(), String.Empty)
        If selector IsNot Nothing Then selector.Dispose()
        selector = Nothing
        IsLoaded = False
        NORRARA.Visual.Forms.Cursor(Nothing)
        Me.Enabled = True
    End Sub
    ''
    Private Sub FormatDescription(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FormStateHelpers.AppendLookupValue(LookupTextBox, False, True)
    End Sub
    ''
    Private Sub SaveTabSelection(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on FormClosing, so the selected tab is saved whichever way the form closes.
        FormStateHelpers.SaveSelectedTab(MainTabs)
    End Sub
    ''
    Private Sub DeleteRecord(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276647384), StringResources.GetCachedString(1276644140), DialogMode.ConsultaProduto, True, String.Empty, False) Then
            ' If this related-record lookup finds a match for the id, the user is warned and
            ' nothing is deleted.
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1277014104), StringResources.GetCachedString(1276119554) & Val(RecordIdTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                MsgBox(StringResources.GetCachedString(1276124247), MsgBoxStyle.Exclamation, String.Empty)
                Exit Sub
            End If
            Dim deleted As Boolean
            ' The rights value is read from a table field, converted with Val and CInt, and passed
            ' to GetRecordRights. Without CanDelete, tab 2 opens and focus moves to NotesTextBox.
            If Not AccessControl.GetRecordRights(CInt(Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276682506), StringResources.GetCachedString(1276124616), StringResources.GetCachedString(1276823411) & Val(RecordIdTextBox.Text), False)))).CanDelete Then
                MainTabs.SelectedIndex = 2
                AccessControl.ShowInfo(String.Empty)
                NORRARA.Visual.Forms.Foco(NotesTextBox, True, True)
                Exit Sub
            End If
            ' An exception in the delete still reaches the caller, but the form is enabled
            ' again first.
            Me.Enabled = False
            Try
                ' The second table is cleared only when the first delete returns True. Only then
                ' is deleted set.
                If AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276124616), StringResources.GetCachedString(1276823411) & Val(RecordIdTextBox.Text), True, True, False, StringResources.GetCachedString(1276124451) & Val(RecordIdTextBox.Text) & StringResources.GetCachedString(1276120056), String.Empty, String.Empty) Then
                    AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276124438), StringResources.GetCachedString(1276823411) & Val(RecordIdTextBox.Text), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)
                    deleted = True
                Else
                    deleted = False
                End If
            Finally
                Me.Enabled = True
            End Try
            ' The flag is 1 after a deletion. Otherwise it is 2 when the flag is gray, else 0.
            StatusFlag.Signal(If(deleted, CType(1, NORRARA.Visual.InfoFlag.Flags), If(StatusFlag.IsGray, CType(2, NORRARA.Visual.InfoFlag.Flags), CType(0, NORRARA.Visual.InfoFlag.Flags))))
        End If
    End Sub
    ''
    Private Sub RefreshRecords(ByVal sender As Object, ByVal e As EventArgs)
        ' Ignores its arguments and only saves. ApplySelection calls it directly with SaveButton
        ' as the sender.
        SaveRecord()
    End Sub
    ''
End Class
