' Looks up a record keyed on the numeric value of SearchTextBox and loads its notes, group and
' status into the form, with different rules for insert and edit mode. It then refreshes the
' status label and row-count combo, and switches between grid and results label when recalculation
' and auto-fill are both on. Print and export buttons swap depending on whether a related record
' exists, and grid columns 0 to 3 become editable only when the search value is zero. The other
' handlers send F2 and F4 keys and a button click to existing handlers, and write per-row codes
' into the grid.
Imports NORRARA.Dados
Imports NORRARA.Formatacao
Imports NORRARA.Visual.Forms
Imports NORRARA.Numeros

Partial Public NotInheritable Class SearchForm4
    Inherits Form

    Private Sub SaveRecord(ByVal sender As Object, ByVal e As EventArgs)
        Dim i As Integer
        Dim exists As Boolean
        Dim rs As Recordset = Nothing
        Dim db As BaseDadosX = AppSession.GetDatabase()
        ' Val turns empty or non-numeric text into 0, so an invalid search becomes key 0, which
        ' later steps treat as the case that allows grid editing and sorting.
        Dim sql As String = StringResources.GetCachedString(1277130867) & CStr(Val(SearchTextBox.Text))
        Dim editable As Boolean
        Dim errMsg As String = String.Empty

        ' A return value above zero counts as a found record; otherwise the group is reset in
        ' insert mode and the notes are always cleared.
        If db.TBExecutaSql(sql, rs, errMsg, True, String.Empty, False) > 0 Then
            NotesTextBox.Text = rs.ValueStr(StringResources.GetCachedString(1276650195))
            Select Case CType(FormMode, OutputKind)
                Case OutputKind.Insert
                    ComboGroup.SelectedIndex = LocalizaItemCombo(ComboGroup, CStr(rs.ValueInteger(StringResources.GetCachedString(1277131180))), True, True, -1)
                    ' Status goes back to its first item whenever the amount is zero or negative.
                    If ValEx(AmountTextBox.Text, TiposNumerosValEx.Padrao) <= 0 Then
                        ComboStatus.SelectedIndex = 0
                    End If
                Case OutputKind.Edit
                    ' In edit mode the group is re-read from the record only while status is
                    ' unselected (-1) or on its first item (0).
                    If ComboStatus.SelectedIndex <= 0 Then
                        ComboGroup.SelectedIndex = LocalizaItemCombo(ComboGroup, CStr(rs.ValueInteger(StringResources.GetCachedString(1277131180))), True, True, -1)
                        If ValEx(AmountTextBox.Text, TiposNumerosValEx.Padrao) <= 0 Then
                            ComboStatus.SelectedIndex = 0
                        End If
                    End If
            End Select
        Else
            Select Case CType(FormMode, OutputKind)
                Case OutputKind.Insert
                    ComboGroup.SelectedIndex = 0
                    If ValEx(AmountTextBox.Text, TiposNumerosValEx.Padrao) <= 0 Then
                        ComboStatus.SelectedIndex = 0
                    End If
            End Select
            NotesTextBox.Text = String.Empty
        End If

        RefreshStatusLabel()
        SyncRowCountCombo()

        If _recalcEnabled AndAlso AutoFillCheckBox.Checked Then
            If Val(SearchTextBox.Text) = 0 Then
                CType(ResultGrid, Control).Visible = True
                ResultsLabel.Visible = False
                OnGridRefresh(SortCombo, New EventArgs())
            Else
                CType(ResultGrid, Control).Visible = False
                ResultsLabel.Visible = True
            End If
        End If

        exists = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276644309) & CStr(Val(SearchTextBox.Text)), True, StringResources.GetCachedString(1276682617))
        If exists Then
            PrintButton.Enabled = True
            PrintButton.BringToFront()
            ExportButton.Enabled = False
        Else
            ExportButton.Enabled = True
            ExportButton.BringToFront()
            PrintButton.Enabled = False
        End If

        ' Sorting is allowed only for key 0 with no related record.
        SortCombo.Enabled = Not exists And Val(SearchTextBox.Text) = 0
        SortLabel.Enabled = Not exists And Val(SearchTextBox.Text) = 0

        editable = Val(SearchTextBox.Text) = 0
        For i = 0 To 3
            ResultGrid.ColReadOnly(i) = Not editable
        Next
        ' Column 5 stays editable whatever the search value, and column 4 is not touched here.
        ResultGrid.ColReadOnly(5) = False
    End Sub

    Private Sub ResetView()
        ReloadCalculations()
    End Sub

    Private Sub FillRowCodes(ByVal sender As Object, ByVal e As EventArgs)
        Dim i As Integer
        For i = 0 To ResultGrid.Rows - 1
            ' Column 4 gets the numeric code, a cached separator and the 1-based row number passed
            ' to ImpZeros with width 2, so row index 0 uses number 1.
            ResultGrid.SetValue(i, 4, CStr(Val(CodeTextBox.Text)) & StringResources.GetCachedString(1276641373) & ImpZeros(CStr(i + 1), 2, False, True, False))
        Next
    End Sub

    Private Sub CopyAmountField()
        LoadRecord()
        ' LoadRecord always runs first, and the code is copied only when locked, auto-fill is
        ' checked and the two numeric values differ.
        If _isLocked AndAlso AutoFillCheckBox.Checked AndAlso Val(ValueTextBox.Text) <> Val(CodeTextBox.Text) Then
            CodeTextBox.Text = CStr(Val(ValueTextBox.Text))
        End If
    End Sub

    Private Sub OnFormKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            OnFirstFieldLeave(Nothing, Nothing)
        ElseIf e.KeyCode = Keys.F4 Then
            OnRegionLinkClicked(Nothing, Nothing)
        ElseIf e.KeyCode = Keys.Return Then
            ' Marking Return as handled stops the control from processing the key any further.
            e.Handled = True
        End If
    End Sub

    Private Sub OnGridKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If e.KeyCode = Keys.F2 Then
            OnSecondFieldLeave(Nothing, Nothing)
        ElseIf e.KeyCode = Keys.F4 Then
            OnDistrictLinkClicked(Nothing, Nothing)
        ElseIf e.KeyCode = Keys.Return Then
            e.Handled = True
        End If
    End Sub

    Private Sub OnButtonClick(ByVal sender As Object, ByVal e As EventArgs)
        ' Reruns the code-changed handler with CodeSelector as the sender.
        OnCodeChanged(CodeSelector, New EventArgs())
    End Sub

End Class
