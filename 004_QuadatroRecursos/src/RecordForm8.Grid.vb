' Opens other forms for a chosen action, fills their fields from the selected cell row of ItemGrid
' or from this form's text boxes, and appends rows to ItemGrid. Each path first calls
' FormStateHelpers.ShowOrActivateForm and writes into the target form only when that call returns
' True. AddGridRow sets the shared _adding flag for the length of its cell writes and its
' UpdateLineTotal call. Cells are addressed by fixed column indexes (0, 2, 4, 5, 8, 10, 12), so
' they must stay in step with the grid's column layout.
Partial Public NotInheritable Class RecordForm8
    Inherits Form

    Private Structure GridRow
        Public Index As Integer
        Public Title As String
        Public Code As String
        Public Description As String
        Public Status As Integer
    End Structure
    '
    Private Sub RunAction(row As Integer, col As Integer, action As String)
        '
        Select Case LCase(Trim(action))
            ' The trimmed, lowercased action is compared against each cached string in turn, and
            ' the first match wins. An action that matches no Case does nothing.
            Case StringResources.GetCachedString(1276646325)
                If FormStateHelpers.ShowOrActivateForm(My.Forms.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), DialogMode.Normal, DialogResult.None) Then
                    ' A negative row or column means no cell is selected, so the form is still
                    ' opened but left unfilled. Note that And evaluates both sides.
                    If (row >= 0 And col >= 0) Then
                        My.Forms.ProductForm.PhoneBox.Text = Me.ItemGrid.TextMatrix(row, 0)
                    End If
                End If
            Case StringResources.GetCachedString(1276673354)
                If FormStateHelpers.ShowOrActivateForm(My.Forms.ItemEntryForm, False, False, True, True, StringResources.GetCachedString(1276646392), DialogMode.Normal, DialogResult.None) Then
                    ' ItemCodeBox is always filled from ClientBox, and only CodeBox depends on a
                    ' selected row.
                    My.Forms.ItemEntryForm.ItemCodeBox.Text = Me.ClientBox.Text
                    If (row >= 0 And col >= 0) Then
                        My.Forms.ItemEntryForm.CodeBox.Text = Me.ItemGrid.TextMatrix(row, 0)
                    End If
                End If

            Case StringResources.GetCachedString(1276653831)
                If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm4, False, False, True, True, StringResources.GetCachedString(1276647384), DialogMode.Normal, DialogResult.None) Then
                    If (row >= 0 And col >= 0) Then
                        ' Column 10 of the row is written before LoadRecord is called, and that
                        ' order is kept here.
                        My.Forms.RecordEditForm4.CAMPOPORCENTAGEM.Text = Me.ItemGrid.TextMatrix(row, 10)
                        My.Forms.RecordEditForm4.LoadRecord()
                    End If
                End If
            Case StringResources.GetCachedString(1276646869)
                ' This form opens only when CanEdit returns True, and nothing is copied into it
                ' from the grid.
                If AppSession.Session.FeatureFlags.CanEdit() Then
                    FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditForm2, False, False, True, True, StringResources.GetCachedString(1276646869), DialogMode.Normal, DialogResult.None)
                End If

            Case StringResources.GetCachedString(1276149329)
                FormStateHelpers.ShowOrActivateForm(My.Forms.RecordMaintenanceForm, False, False, True, True, StringResources.GetCachedString(1276646789), DialogMode.Normal, DialogResult.None)

        End Select
    End Sub

    Private Sub RefreshSelection()
        '
        If Val(CType(Me.AlertButton, Control).Tag) = 1 Then
            If FormStateHelpers.ShowOrActivateForm(My.Forms.ReportForm3, False, False, True, True, StringResources.GetCachedString(1276643613), DialogMode.Embedded, DialogResult.None) Then
                ' DoEvents lets pending window messages run after the embedded form appears and
                ' again before RefreshLayout. The category, the filters and the minimum value are
                ' all set before the layout is refreshed.
                Application.DoEvents()
                My.Forms.ReportForm3.CategoryComboBox.SelectedIndex = 0
                My.Forms.ReportForm3.ResetFilters(True, True)
                My.Forms.ReportForm3.MinValueTextBox.Text = Me.ClientBox.Text
                Application.DoEvents()
                My.Forms.ReportForm3.RefreshLayout()
            End If
        End If
    End Sub

    Private Sub PickValue(sender As Object, e As EventArgs)
        ' SearchBox is passed as the control the lookup dialog works on.
        Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646528), Me.SearchBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Public Structure ItemRecord
        Public Code As String
        Public Description As String
        Public Unit As String
        Public Price As Double
        Public Total As Double
        Public Quantity As Integer
        Public Position As Integer
        Public Value As String
    End Structure

    Public Sub OnLinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        '
        If FormStateHelpers.ShowOrActivateForm(My.Forms.RecordEditorForm2, False, False, True, True, StringResources.GetCachedString(1276646528), DialogMode.Normal, DialogResult.None) Then
            ' SearchBox text is copied only if the editor was shown or activated.
            My.Forms.RecordEditorForm2.CodeTextBox.Text = Me.SearchBox.Text
        End If
    End Sub
    Private Sub OnLookupClick(sender As Object, e As EventArgs)
        ' The search text passes through Val and CStr, so "12abc" becomes "12" and empty text
        ' becomes "0" before it is appended to the query argument.
        Me.SecondaryBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276698553), StringResources.GetCachedString(1276644309) & CStr(Val(Me.SearchBox.Text)), False)
    End Sub

    Public Function AddGridRow(ByVal CodigoV1 As String, ByVal NomeV2 As String, ByVal TipoDocGridV3 As String, ByVal VariEntradaV4 As Double, ByVal VariSaidaV5 As Double, ByVal TipoContagem As Integer, ByVal TipoMoeda As Short) As Integer
        '
        _adding = True
        '
        Dim SelectedRowUp As Integer
        ' Add a new row to the grid
        SelectedRowUp = Me.ItemGrid.AddRow()

        ' Set the value of each cell in the new row

        Me.ItemGrid.SetValue(SelectedRowUp, 0, CodigoV1)
        Me.ItemGrid.SetValue(SelectedRowUp, 2, NomeV2)
        Me.ItemGrid.SetValue(SelectedRowUp, 4, TipoDocGridV3)
        ' The Double inputs are turned into text with CStr before being formatted for columns 5
        ' and 8.
        Me.ItemGrid.SetValue(SelectedRowUp, 5, ReportHelper.FormatUnitCell(CStr(VariEntradaV4), String.Empty, True))
        Me.ItemGrid.SetValue(SelectedRowUp, 8, ReportHelper.FormatQuantityCell(CStr(VariSaidaV5), String.Empty, True))
        Me.ItemGrid.SetValue(SelectedRowUp, 10, TipoContagem)
        Me.ItemGrid.SetValue(SelectedRowUp, 12, TipoMoeda)
        '
        Call Me.UpdateLineTotal(SelectedRowUp)
        _adding = False
        Return SelectedRowUp
    End Function

End Class
