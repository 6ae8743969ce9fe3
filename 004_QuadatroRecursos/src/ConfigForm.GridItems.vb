' Manages the grid of items and the printing of reports for this configuration form. Grid rows are
' filled either by AddGridRow or by editing: picking from the lookup in column 1 writes a code
' into column 0, and when column 0 is loaded, columns 2, 3 and 6 are reread from the database.
' PopulateItemsFromGrid copies columns 0 and 2 of every row into the history combo box. The number
' typed into NotesTimedTextBox is shared state: it keys the existence check and the reports in
' OnConfirmClick, and the column 6 lookup. OnPrintClick reuses OnConfirmClick with an output mode
' set around the call.
Partial Public NotInheritable Class ConfigForm
    Inherits Form

    Private Sub PopulateItemsFromGrid()
        ' The combo is disabled while it is cleared and refilled, and enabled again only after the
        ' first entry is selected.
        HistoryComboBox.Enabled = False
        HistoryComboBox.Items.Clear()
        Dim i As Integer
        ' With zero grid rows the loop does not run, the combo stays empty and no index is
        ' selected.
        For i = 0 To ItemsGrid.Rows - 1
            ' Each entry joins column 0 and column 2 with the same cached separator string.
            HistoryComboBox.Items.Add(ItemsGrid.TextMatrix(i, 0) & StringResources.GetCachedString(1276641789) & ItemsGrid.TextMatrix(i, 2))
        Next
        If HistoryComboBox.Items.Count > 0 Then
            HistoryComboBox.SelectedIndex = 0
        End If
        HistoryComboBox.Enabled = True
        RefreshGrid()
    End Sub

    Private Sub RefreshDateFromValue()
        If TimedTextBox.Enabled Then
            ' Val turns non-numeric text into 0, and "12abc" into 12, so the lookup is always
            ' keyed by a number.
            CodeTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276685264), StringResources.GetCachedString(1276936124), StringResources.GetCachedString(1276823411) & Val(TimedTextBox.Text), False)
            ' The field is read again for the assignment. If it is not a date, the picker keeps
            ' its previous value.
            If IsDate(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276133367), StringResources.GetCachedString(1276936124), StringResources.GetCachedString(1276823411) & Val(TimedTextBox.Text), False)) Then StartDatePicker.Value = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276133367), StringResources.GetCachedString(1276936124), StringResources.GetCachedString(1276823411) & Val(TimedTextBox.Text), False)
            ' An id of zero or less hides the check box and also clears it, so no stale checked
            ' state remains.
            If Val(TimedTextBox.Text) <= 0 Then
                ActiveCheckBox.Visible = False
                ActiveCheckBox.Checked = False
            Else
                ActiveCheckBox.Visible = True
            End If
        End If
    End Sub

    Private Sub UpdateDescriptionText(ByVal sender As Object, ByVal e As EventArgs)
        ' The lookup key is the numeric value of NameTextBox, so blank or non-numeric text looks
        ' up key 0.
        CityTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276676040), StringResources.GetCachedString(1276644309) & Val(NameTextBox.Text), False)
    End Sub

    Private Sub OnConfirmClick(ByVal sender As Object, ByVal e As EventArgs)
        ' If no record exists for the numeric notes value, an exclamation message is shown and
        ' nothing is printed.
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276928440), StringResources.GetCachedString(1276823411) & Val(NotesTimedTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275741084), MsgBoxStyle.Exclamation, "") : Exit Sub
        ' S is passed to the options dialog, and its three elements are read back afterwards as
        ' flags.
        Dim S As Object = New String() {StringResources.GetCachedString(1275741141), StringResources.GetCachedString(1275740940), StringResources.GetCachedString(1275741000)}
        Dim R() As String = {StringResources.GetCachedString(1275740318), StringResources.GetCachedString(1275740367), StringResources.GetCachedString(1275740223)}
        ' A result of -1 skips all printing, including refocusing the form.
        Dim Resultado As Integer = ReportHelper.ShowPrintOptions(R, S, Me.Name, 0, 0, "", False)
        If Resultado <> -1 Then
            ' A flag is True only when its element converts to exactly 1. For example, "1" gives
            ' True, while "0", "" or "2" give False.
            Dim som_texto_cod As Boolean = Val(NORRARA.Validacoes.NaoNulo(S(0), "", False)) = 1
            Dim som_texto_desc As Boolean = Val(NORRARA.Validacoes.NaoNulo(S(1), "", False)) = 1
            Dim manter_ult_sel As Boolean = Val(NORRARA.Validacoes.NaoNulo(S(2), "", False)) = 1
            Dim Procedimento As New ReportBuilder2
            ' Results 2 and 3 build one text-mode page. Result 1 builds the graphic report twice,
            ' with False and then True as the second argument, and passes both to AddPage. Any
            ' other result prints nothing but still refocuses the form.
            Select Case Resultado
                Case 2
                    ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.Texto)

                    PrintPreviewForm.AddPage(Procedimento.BuildReport2(Val(NotesTimedTextBox.Text), som_texto_cod, som_texto_desc, manter_ult_sel), "", True, False)
                    Procedimento = Nothing
                    ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Texto, True, False, False, "", False)
                Case 1
                    ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.Grafico)

                    PrintPreviewForm.AddPage(Procedimento.BuildReport2(Val(NotesTimedTextBox.Text), False, som_texto_cod, som_texto_desc, manter_ult_sel), Procedimento.BuildReport2(Val(NotesTimedTextBox.Text), True, som_texto_cod, som_texto_desc, manter_ult_sel), True, False)
                    Procedimento = Nothing
                    ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Grafico, True, False, False, "", False)
                Case 3
                    ReportHelper.ShowPrintPreview(NORRARA.Visual.ModosImpressao.Texto)

                    PrintPreviewForm.AddPage(Procedimento.BuildDetailedReport(Val(NotesTimedTextBox.Text)), "", True, False)
                    Procedimento = Nothing
                    ReportHelper.FinishPrintOutput(NORRARA.Visual.ModosImpressao.Texto, True, False, False, "", False)
            End Select
            Procedimento = Nothing
            ' After the preview the form is brought back to the front and given focus.
            Me.BringToFront()
            NORRARA.Visual.Forms.Foco(Me, True, True)
        End If
    End Sub

    Private Sub OnPrintClick(ByVal sender As Object, ByVal e As EventArgs)
        ' The mode is set only for the duration of this call to OnConfirmClick and is reset right
        ' after it.
        AppSession.OutputMode = NORRARA.Visual.TiposSaida.maizena
        OnConfirmClick(PrintPreviewButton, New EventArgs)
        AppSession.OutputMode = Nothing
    End Sub

    ''' <summary>
    ''' The row index comes from AddRow, and the code is written to column 0. Columns 2 and 3 use
    ''' the same two fields that LoadGridRowFromDatabase fills.
    ''' </summary>
    Public Sub AddGridRow(ByVal code As String, ByVal value As Double)
        Dim r As Integer = ItemsGrid.AddRow()
        ItemsGrid.SetValue(r, 0, code)
        ' Single quotes are doubled so the code can sit inside a quoted literal. For example, A'B
        ' becomes A''B.
        ItemsGrid.SetValue(r, 2, AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(code, "'", "''") & StringResources.GetCachedString(1276645316), False))
        ItemsGrid.SetValue(r, 3, AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & Replace(code, "'", "''") & StringResources.GetCachedString(1276645316), False))
        ItemsGrid.SetValue(r, 4, ReportHelper.FormatUnitCell(value, "", True))
    End Sub

    Private Sub ApplyGridItemText(ByVal row As Integer, ByVal col As Integer, ByRef cancel As Boolean)
        ' A negative row is ignored, so no dialog opens.
        If row < 0 Then Exit Sub
        Select Case col
            Case 1
                Dim hn As New NORRARA.Visual.ItemText("", "", "")
                If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646325), hn, "", "", AddressSearchForm.FieldSlot.None, "") Then
                    ' The chosen text goes into column 0, not into the edited column 1. If the
                    ' dialog is dismissed, the edit is cancelled.
                    ItemsGrid.TextMatrix(row, 0) = hn.Text
                Else
                    cancel = True
                End If
                hn = Nothing
            Case 9
                ' Column 9 opens a text editor on the text of column 8.
                FormStateHelpers.ShowTextEditorDialog(StringResources.GetCachedString(1276672639), ItemsGrid.TextMatrix(row, 8), OutputTarget.InputOptions.None)
        End Select
    End Sub

    Private Sub LoadGridRowFromDatabase(ByVal row As Integer, ByVal col As Integer, ByVal flag As Boolean)
        Dim _rs As NORRARA.Dados.Recordset = Nothing
        If row < 0 Then Exit Sub
        ' Only a change in column 0 triggers a reload. If the query returns no rows, columns 2 and
        ' 3 are blanked instead of keeping old values.
        Select Case col
            Case 0
                Dim cod As String = ItemsGrid.TextMatrix(row, 0)
                If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275733828) & Replace(cod, "'", "''") & StringResources.GetCachedString(1276645316), _rs, "", True, "", False) > 0 Then
                    ItemsGrid.SetValue(row, 2, _rs.Value(StringResources.GetCachedString(1276650351)))
                    ItemsGrid.SetValue(row, 3, _rs.Value(StringResources.GetCachedString(1276843879)))
                Else
                    ItemsGrid.SetValue(row, 2, String.Empty)
                    ItemsGrid.SetValue(row, 3, String.Empty)
                End If
                ' Column 6 is set whether or not the query found the code, and is keyed by both
                ' the notes value and the code.
                ItemsGrid.SetValue(row, 6, AppHelpers.GetFieldTextOrDefault(Val(NotesTimedTextBox.Text), cod))
                _rs = Nothing
        End Select
    End Sub
End Class
