' Event handlers for a report form's filter controls and grids. Every filter-change handler calls
' SetViewState(RefreshKind.All), so any edit to a filter refreshes the whole view. The link
' handlers and grid handlers open editor, lookup or account forms and prefill them from a text box
' or grid cell. In _gridLog, choosing a value in column 2 writes text into column 1, and
' LoadGridLookup then fills column 3 from the database using column 1.
Imports QUAVOTRA.BD
Imports NORRARA.Visual
Imports QUAVOTRA
Imports NORRARA
Imports NORRARA.Visual.AC
Imports NORRARA.App
Imports NORRARA.Formatacao

Partial Public NotInheritable Class ReportGridForm2
    Inherits System.Windows.Forms.Form

#Region "Campos"
#End Region
#Region "Metodos"

    Public Sub OnFirstLookupLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)

        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm19, False, False, True, True, StringResources.GetCachedString(1276645988), DialogMode.Normal, DialogResult.None) Then
            ' Val keeps only the leading number, so "12abc" becomes 12 and non-numeric text
            ' becomes 0.
            My.Forms.RecordEditForm19.CodeTextBox.Text = Val(Me.FirstLookupTextBox.Text)
        End If

    End Sub
    Public Sub OnSecondLookupLinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)

        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm2, False, False, True, True, StringResources.GetCachedString(1276646528), DialogMode.Normal, DialogResult.None) Then
            My.Forms.RecordEditorForm2.CodeTextBox.Text = Val(Me.SecondLookupTextBox.Text)
        End If

    End Sub
    Private Sub OnDateFilterToggled(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim selectedDate As Date

        If Me.DateFilterCheckBox.Checked Then

            ' Both branches start from today, so toggling the check box always resets the picker
            ' to the current month.
            selectedDate = Today()

            Me.FilterDatePicker.Visible = True

        Else

            selectedDate = Today()

            Me.FilterDatePicker.Visible = False

        End If

        ' The picker value is built from the day returned by RetornaUltimoDiaMes, then the month
        ' and year, joined by a cached separator and parsed with date format 3.
        Me.FilterDatePicker.Value = Formata_Data(DataHora.RetornaUltimoDiaMes(selectedDate, Date.MinValue) & StringResources.GetCachedString(1276685616) & Month(selectedDate) & StringResources.GetCachedString(1276685616) & Year(selectedDate), CType(3, FormatoDatas), False)

        Me.SetViewState(RefreshKind.All)

    End Sub
    Private Sub OnDatePickerVisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' VisibleChanged also fires when the picker is hidden, and this check limits the refresh
        ' to when it is shown.
        If Me.FilterDatePicker.Visible Then Me.SetViewState(RefreshKind.All)

    End Sub
    Private Sub OnFilterValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.SetViewState(RefreshKind.All)

    End Sub
    Private Sub OnFilterOptionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.SetViewState(RefreshKind.All)

    End Sub
    Private Sub OnFilterTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.SetViewState(RefreshKind.All)

    End Sub
    Private Sub OnFilterMonthChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.SetViewState(RefreshKind.All)

    End Sub
    Private Sub OnFilterYearChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Me.SetViewState(RefreshKind.All)

    End Sub
    Private Sub EditGridCode(ByVal row As Integer, ByVal col As Integer)
        Dim code As Integer

        ' Negative indices, such as when no cell is selected, are ignored. And evaluates both
        ' sides, which costs nothing here.
        If row >= 0 And col >= 0 Then

            ' The record code is read from the grid's last column. An empty or non-numeric cell
            ' gives 0, which the next check rejects.
            code = CType(Val(Me.MainGrid.TextMatrix(row, Me.MainGrid.Cols - 1)), Integer)

            If code > 0 Then

                If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm2, False, False, True, True, StringResources.GetCachedString(1276646869), DialogMode.Normal, DialogResult.None) Then
                    My.Forms.RecordEditForm2.GetQuickSearchTextBox.Text = code
                End If

            End If

        End If

    End Sub

    Private Sub EditGridItem(ByVal row As Integer, ByVal col As Integer, ByRef cancel As Boolean)
        If row >= 0 And col >= 0 Then

            ' Only column 2 opens a lookup, and other columns are left editable without one.
            Select Case col

                Case 2

                    Dim lookupItem As New ItemText(String.Empty, String.Empty, String.Empty), filterText As String = String.Empty, conditionText As String = String.Empty

                    ' The condition and filter texts are supplied only when the feature flag is
                    ' on. Otherwise the dialog receives empty strings.
                    If AppSession.Session.FeatureFlags.IsEnabled() Then
                        filterText = StringResources.GetCachedString(1276481409)
                        conditionText = StringResources.GetCachedString(1276481474)
                    End If

                    If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), lookupItem, conditionText, filterText, AddressSearchForm.FieldSlot.None, String.Empty) Then
                        Me._gridLog.TextMatrix(row, 1) = lookupItem.Text
                    Else
                        ' Setting cancel tells the grid to abandon the edit when the lookup is not
                        ' confirmed.
                        cancel = True
                    End If

                    lookupItem = Nothing

            End Select

        End If

    End Sub
    Private Sub LoadGridLookup(ByVal row As Integer, ByVal col As Integer, ByVal changed As Boolean)

        If row >= 0 And col >= 0 Then
            Select Case col

                Case 1
                    ' Single quotes are doubled before the column 1 text is joined into the
                    ' condition, so "O'Neil" becomes "O''Neil". The field read is written into
                    ' column 3.
                    Me._gridLog.TextMatrix(row, 3) = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650195), StringResources.GetCachedString(1276646325), StringResources.GetCachedString(1276688218) & Replace(Me._gridLog.TextMatrix(row, 1), "'", "''") & StringResources.GetCachedString(1276645316), False)

            End Select
        End If

    End Sub

    Private Sub ExecuteAccountMenuAction(ByVal row As Integer, ByVal col As Integer, ByVal action As String)

        ' Trim and LCase let the action match regardless of surrounding spaces or letter case.
        Select Case LCase(Trim(action))

            Case StringResources.GetCachedString(1276474354)

                If FormStateHelpers.ShowOrActivateForm(My.Forms.AccountForm, False, False, True, True, StringResources.GetCachedString(1276646888), DialogMode.Normal, DialogResult.None) Then
                    ' The account form opens even with no valid cell, but the code from column 0
                    ' of SecondGrid is copied only for non-negative indices.
                    If row >= 0 And col >= 0 Then My.Forms.AccountForm.AccountCodeTextBox.Text = Me.SecondGrid.TextMatrix(row, 0)
                End If

        End Select

    End Sub

#End Region
End Class
