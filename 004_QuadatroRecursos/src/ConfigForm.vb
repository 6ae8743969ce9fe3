' Reads numeric keys from NotesTimedTextBox and TimedTextBox with Val and uses them to build
' queries and writes through AppSession.GetDatabase(). The search, Enter-key, refresh and open
' handlers all lead to RefreshGrid. The context menu offers entries based on database values and
' the primary box, then sends the chosen key to ReloadRows or to a write of 0 or 1 followed by
' LoadRecord. SaveRecord checks access and an existence condition before calling TBApagaRegistro
' on the main table and then on two further tables, and reports the outcome through StatusFlag.
' ShowEditDialog fills ClientRecordForm from the current ResultsGrid row.
Partial Public NotInheritable Class ConfigForm

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on FormClosed and hides ResultsGrid only while HistoryComboBox is enabled, so the
    ''' grid's state at close follows the combo box.
    ''' </summary>
    Private Sub HideControlIfEnabled(sender As System.Object, e As System.EventArgs) Handles Me.FormClosed

        If HistoryComboBox.Enabled Then
            ResultsGrid.Visible = False
        End If

    End Sub

    Private Sub OnSearchRequested(sender As Object, e As EventArgs)
        ' Uses the same guard as the close handler, so a search request is ignored while
        ' HistoryComboBox is disabled.
        If HistoryComboBox.Enabled Then
            Call RefreshGrid()
        End If

    End Sub

    Private Sub OnEnterKeyPressed(sender As Object, e As KeyEventArgs)
        ' Only Enter refreshes; e.Handled is never set, so every key, Enter included, still
        ' reaches the control's normal processing.
        If e.KeyCode = Keys.Enter Then
            Call RefreshGrid()
        End If
    End Sub

    Private Sub OnRefreshClicked(sender As Object, e As EventArgs)
        Call RefreshGrid()
    End Sub

    Private Sub UpdateTextColor(sender As Object, e As EventArgs)
        ' Blue when checked and the system menu text colour otherwise, so the colour changes back
        ' and forth with each Checked change this handler receives.
        If ActiveCheckBox.Checked Then
            ActiveCheckBox.ForeColor = Color.Blue
        Else
            ActiveCheckBox.ForeColor = SystemColors.MenuText
        End If
    End Sub

    Private Sub ShowContextMenu(sender As System.Object, e As System.EventArgs)

        Dim NovoMenu As New NORRARA.Visual.PopUpMenu
        NovoMenu.Title = StringResources.GetCachedString(1275736149)

        ' Val gives 0 for empty or non-numeric text, so an empty NotesTimedTextBox queries key 0.
        ' The field read back also goes through Val, so a missing or non-numeric value counts as 0
        ' and adds no entry.
        If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1277147857), StringResources.GetCachedString(1276928440), StringResources.GetCachedString(1276823411) & Val(NotesTimedTextBox.Text), False)) > 0.0# Then

            ' A value of exactly 1 offers the entry whose key writes 0 below, and any other
            ' positive value offers the one that writes 1, so the menu switches the field between
            ' the two states.
            If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1275736506), StringResources.GetCachedString(1276928440), StringResources.GetCachedString(1276823411) & Val(NotesTimedTextBox.Text), False)) = 1.0# Then
                NovoMenu.AddMenu(StringResources.GetCachedString(1275736464), StringResources.GetCachedString(1275736575), False, False, True, True, Nothing)
            Else
                NovoMenu.AddMenu(StringResources.GetCachedString(1275736540), StringResources.GetCachedString(1275736380), False, False, True, True, Nothing)
            End If

        End If
        ' Both entries appear only when TimedTextBox parses above zero; the second entry's key
        ' leads to ReloadRows, which queries with that same value.
        If Val(TimedTextBox.Text) > 0 Then
            NovoMenu.AddMenu(StringResources.GetCachedString(1276641573), StringResources.GetCachedString(1276938790), False, False, True, True, Nothing)
            NovoMenu.AddMenu(StringResources.GetCachedString(1275736341), StringResources.GetCachedString(1275736408), False, False, True, True, Nothing)

        End If

        Dim ColString As String

        ' The returned key is trimmed and lower-cased before matching, and any key that matches no
        ' Case, such as the first entry added above, does nothing.
        ColString = NovoMenu.ShowPopupMenu(HelpButton)

        Select Case LCase(Trim(ColString))

            Case StringResources.GetCachedString(1275736408)
                Call ReloadRows()

            Case StringResources.GetCachedString(1275736575)
                ' LoadRecord runs only when TBGravaRegistro returns True, so a failed write leaves
                ' the form showing its current data.
                If AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276928440), {StringResources.GetCachedString(1275736506)}, {0}, StringResources.GetCachedString(1276823411) & Val(NotesTimedTextBox.Text), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty) = True Then
                    Call LoadRecord()
                End If

            Case StringResources.GetCachedString(1275736380)
                If AppSession.GetDatabase().TBGravaRegistro(StringResources.GetCachedString(1276928440), {StringResources.GetCachedString(1275736506)}, {1}, StringResources.GetCachedString(1276823411) & Val(NotesTimedTextBox.Text), False, True, StringResources.GetCachedString(1276648086), StringResources.GetCachedString(1276648177), True, False, False, String.Empty, String.Empty) = True Then
                    Call LoadRecord()
                End If

        End Select

        NovoMenu = Nothing

    End Sub

    Private Sub OnOpenClicked(sender As Object, e As EventArgs)
        Call RefreshGrid()
    End Sub

    Private Sub OnEditValue(sender As System.Object, e As System.EventArgs)

        Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646021), NotesTimedTextBox, StringResources.GetCachedString(1277072852) & Val(NotesTimedTextBox.Text), String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

    End Sub

    Private Sub OnEditPrimary(sender As Object, e As EventArgs)
        Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276647189), TimedTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    ''' <summary>
    ''' Clears ItemsGrid before querying, so old rows disappear even when the query finds nothing,
    ''' and shows the wait cursor until one of the two exit paths restores it.
    ''' </summary>
    Private Sub ReloadRows()
        Dim NovoRst_Pr As NORRARA.Dados.Recordset = Nothing
        Dim StrTexto As String = String.Empty

        Call NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor, Nothing) ' Coloca ampulheta

        Call ItemsGrid.ClearRows()

        ' The TimedTextBox value is placed between two cached strings to form the SQL, and rows
        ' are added only when TBExecutaSql returns more than zero.
        If AppSession.GetDatabase().TBExecutaSql(StringResources.GetCachedString(1275739834) & Val(TimedTextBox.Text) & StringResources.GetCachedString(1275739843), NovoRst_Pr, StrTexto, True, String.Empty, False) > 0 Then

            Do While Not NovoRst_Pr.EOF

                ' Each row takes one raw column value and one passed through VntoDecode.
                AddGridRow(NovoRst_Pr.Value(StringResources.GetCachedString(1276684478)), NORRARA.Numeros.VntoDecode(NovoRst_Pr.Value(StringResources.GetCachedString(1277119643))))

                NovoRst_Pr.MoveNext()
            Loop

            NovoRst_Pr = Nothing
            Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
            ' Leaving here means the exclamation message below is reached only when the query
            ' returned zero or less.
            Exit Sub
        End If

        NovoRst_Pr = Nothing
        Call NORRARA.Visual.Forms.Cursor(Nothing, Nothing)
        Call NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275739867), MsgBoxStyle.Exclamation, String.Empty)

    End Sub

    Private Sub OnEditSecondary(sender As System.Object, e As System.EventArgs)
        Call FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646232), CodeTextBox, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)
    End Sub

    Private Sub OnFormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every FormClosing, before the FormClosed handler hides the grid.
        Call FormStateHelpers.SaveSelectedTab(MainTabControl)
    End Sub

    Private Sub OnSaveRecord(sender As System.Object, e As System.EventArgs)
        Call SaveRecord(True)
    End Sub

    ''' <summary>
    ''' OnSaveRecord passes True; the flag is forwarded to TBApagaRegistro for the main table and
    ''' also decides whether the blocking message is shown.
    ''' </summary>
    Public Sub SaveRecord(ByVal ApagaTotalAssociados As Boolean)

        If AccessControl.CheckAccess(StringResources.GetCachedString(1276646021), StringResources.GetCachedString(1276644140), DialogMode.Delete, True, String.Empty, False) = True Then

            ' When TBRegistroExiste returns True for the current key, nothing is removed; callers
            ' passing False get a silent return with no message.
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1275728630), StringResources.GetCachedString(1276823411) & Val(NotesTimedTextBox.Text), True, StringResources.GetCachedString(1276682617)) = True Then
                If ApagaTotalAssociados Then Call NORRARA.Geral.MsgBox(StringResources.GetCachedString(1275739762), MsgBoxStyle.Exclamation, String.Empty) ' só apresenta ao usuário se for o usuário que decide a exclusão
            Else

                ' Disabling the form during the database calls stops the user from starting the
                ' action again before it finishes.
                Me.Enabled = False

                Dim ApagouNivel As Boolean = AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276928440), StringResources.GetCachedString(1276823411) & Val(NotesTimedTextBox.Text), ApagaTotalAssociados, True, False, StringResources.GetCachedString(1275740051) & Val(NotesTimedTextBox.Text) & StringResources.GetCachedString(1276120056), String.Empty, String.Empty)
                ' The two further tables are processed only after the main table call succeeds;
                ' their own results are not checked.
                If ApagouNivel = True Then

                    Call AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1275728013), StringResources.GetCachedString(1276823411) & Val(NotesTimedTextBox.Text), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)

                    Call AppSession.GetDatabase().TBApagaRegistro(StringResources.GetCachedString(1276760150), StringResources.GetCachedString(1276823411) & Val(NotesTimedTextBox.Text), False, True, True, StringResources.GetCachedString(1276647978), String.Empty, String.Empty)

                End If

                Me.Enabled = True
                ' Flags.Verde on success; on failure the flag stays Flags.Cinza if it was already
                ' gray and otherwise becomes Flags.Vermelho.
                StatusFlag.Signal(If(ApagouNivel = True, NORRARA.Visual.InfoFlag.Flags.Verde, If(StatusFlag.IsGray, NORRARA.Visual.InfoFlag.Flags.Cinza, NORRARA.Visual.InfoFlag.Flags.Vermelho)))

            End If
        End If

    End Sub

    Private Sub ShowEditDialog(ByVal NovoNome As String, ByVal NovoPerc As String)

        Dim NovoPercentualRateio As Double = AppHelpers.LoadNumericField(CInt(Val(NotesTimedTextBox.Text)), NovoNome, NovoPerc)

        ' A result of zero or less, for example 0 from LoadNumericField, returns before
        ' ClientRecordForm is touched.
        If NovoPercentualRateio <= 0 Then Exit Sub

        Call My.Forms.ClientRecordForm.Initialize(False)
        My.Forms.ClientRecordForm.FilterTimerBox.Text = NotesTimedTextBox.Text
        My.Forms.ClientRecordForm.ResetForNewRecord(True)
        My.Forms.ClientRecordForm.FilterNameBox.Text = NovoNome

        ' SearchTypeList gets index 1 when the first column of the current ResultsGrid row equals
        ' the cached string, and index 0 otherwise.
        If ResultsGrid.TextMatrix(ResultsGrid.Row, 0) = StringResources.GetCachedString(1275740115) Then
            My.Forms.ClientRecordForm.SearchTypeList.SelectedIndex = 1
        Else
            My.Forms.ClientRecordForm.SearchTypeList.SelectedIndex = 0
        End If

        My.Forms.ClientRecordForm.SearchFilterBox.Text = NovoPerc
        ' The Double is converted implicitly to text for the box.
        My.Forms.ClientRecordForm.DetailDescriptionBox.Text = NovoPercentualRateio

        ' The form is shown only after every field has been set, so it opens already filled.
        Call FormStateHelpers.ShowOrActivateForm(My.Forms.ClientRecordForm, False, False, True, True, String.Empty, DialogMode.None, DialogResult.None)

    End Sub

End Class
