' Part of the item selection form that connects its grids and text boxes to other forms in the
' shared session and keeps the result grid's columns consistent with each other. The link and
' action handlers follow one pattern: show or activate the target form, and only if that succeeds
' copy values from the current grid row or text boxes into it. UpdateGridRow keeps the date, day
' count, percent and amount columns in step when one of them changes. LoadRecordDetails queries
' the database for the selected record, fills the detail fields and then recalculates totals
' before rows. The reload and refresh handlers only forward to other loaders.
Imports NORRARA
Imports NORRARA.Enderecos
Imports NORRARA.Visual
Imports NORRARA.Formatacao
Imports NORRARA.Numeros
Imports NORRARA.Dados

Partial Public NotInheritable Class ItemSelectionForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Matches the trimmed, lower-cased action against cached strings, so case and surrounding
    ''' spaces in the action do not matter. Each branch opens its target form first and writes
    ''' fields only when ShowOrActivateForm returns True; a negative row or column means no grid
    ''' cell is selected, and the form is then opened without any fields filled.
    ''' </summary>
    Private Sub OpenRelatedForm(ByVal row As Integer, ByVal col As Integer, ByVal action As String)
        Select Case LCase(Trim(action))
            Case StringResources.GetCachedString(1276646325)
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ProductForm, False, False, True, True, StringResources.GetCachedString(1276646325), 0, DialogResult.None) Then
                    If row >= 0 And col >= 0 Then
                        If Val(GetGrid01.TextMatrix(row, 1)) = 0 Then
                            AppHost.AppSession.ProductForm.PhoneBox.Text = GetGrid01.TextMatrix(row, 2)
                        End If
                    End If
                End If
            Case StringResources.GetCachedString(1276646001)
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm9, False, False, True, True, StringResources.GetCachedString(1276646001), 0, DialogResult.None) Then
                    If row >= 0 And col >= 0 Then
                        AppHost.AppSession.RecordForm9.CodeBox.Text = GetGrid01.TextMatrix(row, 11)
                    End If
                End If
            Case StringResources.GetCachedString(1276656103)
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordMaintenanceForm3, False, False, True, True, StringResources.GetCachedString(1276646625), 0, DialogResult.None) Then
                    If row >= 0 Then
                        ' Column 14 holds several values joined by a separator. Only the first
                        ' part is used, and the record is loaded only when it is numeric and
                        ' positive.
                        Dim ComplementoRecurso As Array = Split(GetGrid01.TextMatrix(row, 14), StringResources.GetCachedString(1276644595))
                        If Not ComplementoRecurso Is Nothing Then
                            If Val(ComplementoRecurso(0)) > 0 Then
                                ' Val drops leading zeros and trailing non-numeric text, so a
                                ' first part of "0012" puts "12" in the branch box before
                                ' LoadRecord runs.
                                AppHost.AppSession.RecordMaintenanceForm3.BranchBox.Text = Val(ComplementoRecurso(0))
                                AppHost.AppSession.RecordMaintenanceForm3.LoadRecord()
                            End If
                        End If
                    End If
                End If
            Case StringResources.GetCachedString(1276673354)
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.ItemEntryForm, False, False, True, True, StringResources.GetCachedString(1276646392), 0, DialogResult.None) Then
                    ' The item code is copied from the text box even when no row is selected; only
                    ' the code from column 2 depends on a selected cell.
                    AppHost.AppSession.ItemEntryForm.ItemCodeBox.Text = GetVisualTextBox01.Text
                    If row >= 0 And col >= 0 Then
                        AppHost.AppSession.ItemEntryForm.CodeBox.Text = GetGrid01.TextMatrix(row, 2)
                    End If
                End If
            Case StringResources.GetCachedString(1276646352)
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm10, False, False, True, True, StringResources.GetCachedString(1276646352), 0, DialogResult.None) Then
                    If row >= 0 And col >= 0 Then
                        AppHost.AppSession.RecordEditorForm10.GetCodeBox.Text = UCase(GetGrid01.TextMatrix(row, 6))
                    End If
                End If
            Case StringResources.GetCachedString(1277157716)
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.MovimentoForm, False, False, True, True, StringResources.GetCachedString(1276646352), 0, DialogResult.None) Then
                    If row >= 0 And col >= 0 Then
                        AppHost.AppSession.MovimentoForm.GetMovimentoCodigo.Text = UCase(GetGrid01.TextMatrix(row, 6))
                    End If
                End If
            Case StringResources.GetCachedString(1276646599)
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordMaintenanceForm4, False, False, True, True, StringResources.GetCachedString(1276646599), 0, DialogResult.None) Then
                    If row >= 0 And col >= 0 Then
                        If Val(GetGrid01.TextMatrix(row, 1)) = 1 Then
                            AppHost.AppSession.RecordMaintenanceForm4.TextBoxPessoa.Text = GetGrid01.TextMatrix(row, 2)
                            AppHost.AppSession.RecordMaintenanceForm4.TextBoxParticipacao.Text = CStr(0)
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Recomputes the dependent columns of the result grid after the cell at row and col is edited.
    ''' A negative row does nothing. IsReady is False while the values change and is set back
    ''' afterwards; there is no Try/Finally, so an exception in this method leaves it False.
    ''' </summary>
    Private Sub UpdateGridRow(ByVal row As Integer, ByVal col As Integer, ByVal recalc As Boolean)
        If row >= 0 Then
            GetResultGrid.IsReady = False
            Select Case col
                Case 3 ' total do r$ (acerto)
                    ' Amounts are spread across the rows only when the open-only check box is
                    ' ticked. The percent column is rebuilt for every row either way.
                    If GetOnlyOpenCheckBox.Checked Then
                        DistributeAmounts(CShort(row))
                    End If
                    ' The loop reuses the row parameter as its counter, so after it ends row no
                    ' longer points at the edited row. Each percent is derived back from its row's
                    ' amount and the total in GetExtraTextSeven, and is formatted with two
                    ' decimals.
                    For row = 0 To GetResultGrid.Rows - 1
                        GetResultGrid.SetValue(row, 2, Formata_Numeros(CalculaBasePercentual(ValEx(GetExtraTextSeven.Text, 0), ValEx(GetResultGrid.TextMatrix(row, 3), 0)), 2, False, String.Empty))
                    Next
                Case 1 ' Período
                    ' The period is capped at 999 days. The date column then becomes the picker
                    ' date plus that many days; a period of 30 gives the picker date plus 30 days.
                    If Val(GetResultGrid.TextMatrix(row, 1)) > 999 Then
                        GetResultGrid.SetValue(row, 1, 999)
                    End If
                    GetResultGrid.SetValue(row, 0, DateAdd(DateInterval.Day, Val(GetResultGrid.TextMatrix(row, 1)), GetDatePicker01.Value))
                Case 2 ' %
                    ' A percent above 100 is replaced by a cached value before the amount is
                    ' computed from the total and the percent. The amounts are then spread from
                    ' this row, and all percents are recomputed from the resulting amounts.
                    If ValEx(GetResultGrid.TextMatrix(row, 2), 0) > 100 Then
                        GetResultGrid.SetValue(row, 2, StringResources.GetCachedString(1276964424))
                    End If
                    GetResultGrid.SetValue(row, 3, CalculaPercentual(ValEx(GetExtraTextSeven.Text, 0), ValEx(GetResultGrid.TextMatrix(row, 2), 0), False, False))
                    DistributeAmounts(CShort(row))
                    For row = 0 To GetResultGrid.Rows - 1
                        GetResultGrid.SetValue(row, 2, Formata_Numeros(CalculaBasePercentual(ValEx(GetExtraTextSeven.Text, 0), ValEx(GetResultGrid.TextMatrix(row, 3), 0)), 2, False, String.Empty))
                    Next
                Case 0 ' data
                    ' This is the reverse of the period case. A valid date stores its day
                    ' difference from the picker date: 15 days after it gives 15, and an earlier
                    ' date gives a negative number. Text that is not a date sets the period to a
                    ' cached value.
                    If IsDate(GetResultGrid.TextMatrix(row, 0)) Then
                        GetResultGrid.SetValue(row, 1, DateDiff(DateInterval.Day, GetDatePicker01.Value, CDate(GetResultGrid.TextMatrix(row, 0))))
                    Else
                        GetResultGrid.SetValue(row, 1, StringResources.GetCachedString(1276822033))
                    End If
            End Select
            GetResultGrid.IsReady = True
        End If
    End Sub

    ''' <summary>
    ''' Handles a single action. It fills the notes, search and description boxes of the target
    ''' form, the description from column 4 of the result grid only when a row is selected, and
    ''' calls IniciaVistoria only after those boxes are set.
    ''' </summary>
    Private Sub EditGridRow(ByVal row As Integer, ByVal col As Integer, ByVal action As String)
        Select Case LCase(Trim(action))
            Case StringResources.GetCachedString(1277157797)
                If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordForm6, False, False, True, True, StringResources.GetCachedString(1276643613), 0, DialogResult.None) Then
                    AppHost.AppSession.RecordForm6.GetNotesTextBox.Text = GetVisualTextBox04.Text
                    AppHost.AppSession.RecordForm6.GetSearchTextBox.Text = GetVisualTextBox01.Text
                    If row >= 0 Then
                        AppHost.AppSession.RecordForm6.GetDescriptionTextBox.Text = GetResultGrid.TextMatrix(row, 4)
                    End If
                    AppHost.AppSession.RecordForm6.IniciaVistoria()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Opens the maintenance form and copies the person and share text boxes into it. Other link
    ''' handlers copy a single code box each.
    ''' </summary>
    Public Sub ApplyContactLink(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordMaintenanceForm4, False, False, True, True, StringResources.GetCachedString(1276646599), 0, DialogResult.None) Then
            AppHost.AppSession.RecordMaintenanceForm4.TextBoxPessoa.Text = GetVisualTextBox03.Text
            AppHost.AppSession.RecordMaintenanceForm4.TextBoxParticipacao.Text = GetVisualTextBox02.Text
        End If
    End Sub

    Public Sub ApplyNameLink(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm2, False, False, True, True, StringResources.GetCachedString(1276646528), 0, DialogResult.None) Then
            AppHost.AppSession.RecordEditorForm2.CodeTextBox.Text = GetVisualTextBox05.Text
        End If
    End Sub

    Public Sub ApplyTitleLink(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditForm17, False, False, True, True, StringResources.GetCachedString(1276646650), 0, DialogResult.None) Then
            AppHost.AppSession.RecordEditForm17.GetCodeBox.Text = GetVisualTextBox04.Text
        End If
    End Sub

    Public Sub ApplyPhoneLink(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.RecordEditorForm5, False, False, True, True, StringResources.GetCachedString(1276646232), 0, DialogResult.None) Then
            AppHost.AppSession.RecordEditorForm5.TelefoneProdutor.Text = GetVisualTextBox01.Text
        End If
    End Sub

    Public Sub ApplyEmailLink(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.CustomerForm, False, False, True, True, StringResources.GetCachedString(1276645901), 0, DialogResult.None) Then
            AppHost.AppSession.CustomerForm.CodeBox.Text = GetVisualTextBox08.Text
        End If
    End Sub

    Public Sub ApplyCountryLink(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.AddressForm, False, False, True, True, StringResources.GetCachedString(1276645918), 0, DialogResult.None) Then
            ' The country code tag goes through ProcessaSiglaPais before it reaches the address
            ' form. ApplyRegionLink fills the same three target fields from the region boxes.
            AppHost.AppSession.AddressForm.TextBoxCodigo1.Tag = ProcessaSiglaPais(GetInputTextBox12.Tag)
            AppHost.AppSession.AddressForm.TextBoxCodigo1.Text = GetInputTextBox12.Text
            AppHost.AppSession.AddressForm.TextBoxCodigo2.Text = GetInputTextBox7.Text
        End If
    End Sub

    Public Sub ApplyRegionLink(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs)
        If FormStateHelpers.ShowOrActivateForm(AppHost.AppSession.AddressForm, False, False, True, True, StringResources.GetCachedString(1276645918), 0, DialogResult.None) Then
            AppHost.AppSession.AddressForm.TextBoxCodigo1.Tag = ProcessaSiglaPais(GetRegionTextBox.Tag)
            AppHost.AppSession.AddressForm.TextBoxCodigo1.Text = GetRegionTextBox.Text
            AppHost.AppSession.AddressForm.TextBoxCodigo2.Text = GetTextBox20.Text
        End If
    End Sub

    Public Sub OnPlaceholderClick(ByVal sender As Object, ByVal e As EventArgs)
    End Sub

    ''' <summary>
    ''' Fills the detail fields from a query on the person text and the numeric share. Single quotes
    ''' in the text are doubled, so ab'c is sent as ab''c, and the share is reduced by Val, so "12a"
    ''' becomes 12 and an empty box becomes 0.
    ''' </summary>
    Private Sub LoadRecordDetails(ByVal sender As Object, ByVal e As EventArgs)
        Dim Tb As Recordset = Nothing

        GetDescriptionBox.Text = String.Empty

        Dim Bd As BaseDadosX = AppSession.GetDatabase()
        Dim Sql As String = StringResources.GetCachedString(1277161361) & Replace(GetVisualTextBox03.Text, "'", "''") & StringResources.GetCachedString(1277086302) & CStr(Val(GetVisualTextBox02.Text))

        Dim ErroClausula As String = String.Empty

        ' A positive row count fills the notes and selects the matching status in the combo.
        ' Otherwise both are reset, with the combo going to its first entry.
        If Bd.TBExecutaSql(Sql, Tb, ErroClausula, True, String.Empty, False) > 0 Then
            If Trim(GetDescriptionBox.Text) = String.Empty Then
                GetDescriptionBox.Text = Tb.Value(StringResources.GetCachedString(1276979151))
            End If
            GetTextBox04.Text = Tb.Value(StringResources.GetCachedString(1276650351))
            GetStatusCombo.SelectedIndex = NORRARA.Visual.Forms.LocalizaItemCombo(GetStatusCombo, Val(Tb.Value(StringResources.GetCachedString(1276978989))), True, True, -1)
        Else
            GetTextBox04.Text = String.Empty
            GetStatusCombo.SelectedIndex = 0
        End If
        ' The amount is reset to a cached value whether or not the record was found. Totals are
        ' then recalculated before the rows.
        GetAmountBox.Text = StringResources.GetCachedString(1276989742)
        RecalculateTotals()
        RecalculateRows()
    End Sub

    ''' <summary>
    ''' Writes a label into column 4 of every row of the result grid. With a name, the label is the
    ''' trimmed name, a separator and the 1-based row number padded to two digits: row 0 gets 01 and
    ''' row 9 gets 10. With a blank name, every row gets the same cached value.
    ''' </summary>
    Private Sub ApplyPrefixToRows(ByVal sender As Object, ByVal e As EventArgs)
        Dim Linha As Integer
        For Linha = 0 To GetResultGrid.Rows - 1
            If Trim(GetNameInput.Text) = String.Empty Then
                GetResultGrid.SetValue(Linha, 4, StringResources.GetCachedString(1276864486))
            Else
                GetResultGrid.SetValue(Linha, 4, Trim(GetNameInput.Text) & StringResources.GetCachedString(1276644857) & ImpZeros(Linha + 1, 2, False, True, False))
            End If
        Next
    End Sub

    Private Sub ReloadRecordDetails(ByVal sender As Object, ByVal e As EventArgs)
        ' LoadRecordDetails ignores its sender and arguments, so passing the text box and a new
        ' EventArgs only satisfies its signature.
        LoadRecordDetails(GetVisualTextBox03, New EventArgs)
    End Sub

    Private Sub RefreshView()
        LoadRecord()
    End Sub

End Class
