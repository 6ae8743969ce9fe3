' Imports the data, general and number helpers used below. The form's code shows or hides a date
' field from a checkbox, imports selected rows into RecordMaintenanceForm3, and deletes the record
' keyed by the number in FilterBox. RunImport first calls Save with _blockInsert raised, and
' continues only if _isConfirmed is set afterwards. It then fills a selector from a query built on
' FilterBox and copies the header fields and each marked row into RecordMaintenanceForm3. Deletion
' is refused when TBRegistroExiste finds a matching record.
Imports NORRARA.Dados
Imports NORRARA.Geral
Imports NORRARA.Numeros

Partial Public NotInheritable Class ImportForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents RunButton As System.Windows.Forms.Button

    Private Sub OnCheckChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ActiveCheck.CheckedChanged
        If ActiveCheck.Checked Then
            DateLabel.Visible = True
            DatePicker.Visible = True
            DatePicker.Value = Today
        Else
            DateLabel.Visible = False
            DatePicker.Visible = False
            ' While unchecked, the hidden picker holds the fixed date #1/1/1753# instead of today,
            ' so code reading DatePicker.Value gets that date.
            DatePicker.Value = #1/1/1753#
        End If
    End Sub
    Private Sub RunImport()
        On Error GoTo Erros

        ' The import runs only when the grid has rows and CheckAccess allows insert mode.
        If ItemGrid.Rows > 0 AndAlso CheckAccess(GetCachedString(1276646625), GetCachedString(1276644140), DialogMode.Insert, True, String.Empty, False) Then
            ' _blockInsert stays raised only for the Save call; the error handler also clears it,
            ' so a failing Save does not leave it set.
            _blockInsert = True

            Save(SaveButton, New System.EventArgs)

            _blockInsert = False

            ' _isConfirmed is read only after Save returns, so its value at this point decides
            ' whether rows are imported.
            If _isConfirmed Then
                Dim rowIndex As Integer

                Dim selector As New NORRARA.Visual.Telas.frmSelecionar
                selector.Hide()

                Dim database As BaseDadosX = GetDatabase()
                ' Val reads the leading number of FilterBox: "12abc" gives 12 and an empty box
                ' gives 0.
                Dim loaded As Boolean = selector.PassarSQL(database, GetCachedString(1276120261) & Val(FilterBox.Text) & GetCachedString(1276120540), False)
                ' The database object passed to PassarSQL is stored back through SetDatabase.
                SetDatabase(database)

                If Not loaded Then
                    MsgBox(GetCachedString(1276120336), MsgBoxStyle.Exclamation, String.Empty)
                    selector.Dispose()
                    selector = Nothing
                    Exit Sub
                End If

                selector.ConfiguraForm(GetCachedString(1276120398), GetCachedString(1276119732), False, True)
                ' Every row starts marked, so the user unmarks the rows to leave out.
                selector.cmdMarcarTodos_Click(Nothing, Nothing)
                selector.ShowDialog()

                If selector.Ok() Then
                    ' The form is disabled and the wait cursor shown while RecordMaintenanceForm3
                    ' is filled; the error handler restores both.
                    Me.Enabled = False

                    NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing)

                    With selector
                        AppHost.AppSession.RecordMaintenanceForm3.Initialize(False)
                        ' The header fields below are set after NewRecord has started the new
                        ' record.
                        AppHost.AppSession.RecordMaintenanceForm3.NewRecord(Nothing, New EventArgs)

                        AppHost.AppSession.RecordMaintenanceForm3.EndDatePicker.Value = Today
                        AppHost.AppSession.RecordMaintenanceForm3.ResponsibleBox.Text = SearchBox.Text
                        AppHost.AppSession.RecordMaintenanceForm3.QuantityBox.Text = QuantityText.Text
                        AppHost.AppSession.RecordMaintenanceForm3.FileNameBox.Text = ReferenceText.Text
                        AppHost.AppSession.RecordMaintenanceForm3.SelectorCombo.SelectedIndex = SetTypeCombo.SelectedIndex
                        AppHost.AppSession.RecordMaintenanceForm3.SearchNameBox.Text = SearchNameText.Text
                        AppHost.AppSession.RecordMaintenanceForm3.LookupBox.Text = LookupText.Text
                        AppHost.AppSession.RecordMaintenanceForm3.DocumentBox.Text = DocumentText.Text
                        AppHost.AppSession.RecordMaintenanceForm3.ObservationBox.Text = OwnerText.Text
                        AppHost.AppSession.RecordMaintenanceForm3.RegistrationBox.Text = RegistryText.Text

                        ' Only marked rows are copied. Columns 1 to 3 and 8 pass as they are, 4, 5
                        ' and 7 go through ValEx, and column 6 is not passed. Each row also gets
                        ' the FilterBox number.
                        For rowIndex = 0 To .TotalLinhas - 1
                            If .LinhaMarcada(rowIndex) Then
                                AppHost.AppSession.RecordMaintenanceForm3.AddOrUpdateRow(.DadosSelecao(rowIndex, 1), .DadosSelecao(rowIndex, 2), .DadosSelecao(rowIndex, 3), ValEx(.DadosSelecao(rowIndex, 4)), ValEx(.DadosSelecao(rowIndex, 5)), ValEx(.DadosSelecao(rowIndex, 7)), Val(FilterBox.Text), .DadosSelecao(rowIndex, 8), String.Empty, String.Empty)
                            End If
                        Next rowIndex

                        ' Totals are recalculated once, after all rows are added.
                        AppHost.AppSession.RecordMaintenanceForm3.RecalculateTotals()

                        AppHost.AppSession.RecordMaintenanceForm3.MainTabs.SelectedIndex = 0

                        ShowOrActivateForm(AppHost.AppSession.RecordMaintenanceForm3, False, False, True, True, String.Empty, DialogMode.Insert, System.Windows.Forms.DialogResult.None)
                    End With

                    NORRARA.Visual.Forms.Cursor(Nothing, Nothing)

                    Me.Enabled = True
                Else
                    selector.Dispose()
                    selector = Nothing
                End If

                ' Only the accepted path reaches here with a live selector; the cancelled path has
                ' already disposed it and set it to Nothing.
                If selector IsNot Nothing Then selector.Dispose()
            End If
        End If

        Exit Sub

Erros:
        _blockInsert = False
        NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        ExibeErros(Err.GetException, String.Empty)
        Me.Enabled = True
    End Sub
    Private Sub OnNumberLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ConfirmButton.Click
        ' Runs on ConfirmButton click and applies AppendLookupValue to ReferenceText.
        AppendLookupValue(ReferenceText, False, True)
    End Sub
    Private Sub OnFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SaveSelectedTab(MainTabs)
    End Sub

    Private Sub OnDeleteClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        If CheckAccess(GetCachedString(1276646547), GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) Then
            If GetDatabase().TBRegistroExiste(GetCachedString(1277158853), GetCachedString(1276119554) & Val(FilterBox.Text), True, GetCachedString(1276682617)) Then
                MsgBox(GetCachedString(1276119571), MsgBoxStyle.Exclamation, String.Empty)
            Else
                Dim deleted As Boolean

                Me.Enabled = False

                ' The second delete runs only when the first succeeds, and deleted reflects only
                ' the first.
                If GetDatabase().TBApagaRegistro(GetCachedString(1276924898), GetCachedString(1276823411) & Val(FilterBox.Text), True, True, False, GetCachedString(1276119940) & Val(FilterBox.Text) & GetCachedString(1276120056), String.Empty, String.Empty) Then
                    GetDatabase().TBApagaRegistro(GetCachedString(1276120001), GetCachedString(1276823411) & Val(FilterBox.Text), False, True, True, GetCachedString(1276647978), String.Empty, String.Empty)

                    deleted = True
                Else
                    deleted = False
                End If

                Me.Enabled = True

                ' The flag gets 1 on success. On failure it gets 2 if StatusFlag.IsGray, otherwise
                ' 0.
                StatusFlag.Signal(If(deleted, CType(1, NORRARA.Visual.InfoFlag.Flags), If(StatusFlag.IsGray, CType(2, NORRARA.Visual.InfoFlag.Flags), CType(0, NORRARA.Visual.InfoFlag.Flags))))
            End If
        End If
    End Sub

End Class
