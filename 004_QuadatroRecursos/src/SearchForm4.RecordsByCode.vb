' Adds SearchForm4 routines that prompt for percentages, open a record picker, run lookups, check
' grid rows against fiscal records, load a master record with its detail rows, switch many fields
' and grid columns between editable and read-only, and rewrite a text field on a stored record.
' Data moves from database recordsets and input prompts into the form's text boxes and
' GridColumns, and RecalculateTotals or RecalculateAll then refreshes derived values.
' LoadRecordsForCode finds a code first from NotesTextBox and then from a lookup dialog, and hands
' it to LoadRecordById. The routines share the form's controls, and VisualCheckBox2 gates both
' FillPercentages and the read-only mode.
Imports NORRARA.Numeros

Partial Public NotInheritable Class SearchForm4
    Inherits Form

    ''' <summary>
    ''' Works only while VisualCheckBox2 is checked; otherwise it warns and returns. One initial
    ''' question picks the branch for every pass: True clears column 11 in all rows and writes a
    ''' computed base into VisualTextBox9, False writes the typed percentage into column 11 of
    ''' qualifying rows.
    ''' </summary>
    Private Sub FillPercentages()
        If Not VisualCheckBox2.Checked Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277109475), MsgBoxStyle.Exclamation)
            Exit Sub
        End If

        Dim PerguntaNovoLote As Boolean = NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1277109307), MsgBoxStyle.OkOnly, "")

        ModeRadioA.Checked = True
        FooterTextBox.Text = String.Empty
        Dim Percentual As String = String.Empty
        ' The loop repeats while Percentual is empty. A cancelled prompt leaves through Exit
        ' While, and the range check below blanks Percentual to force another prompt.
        While Percentual = String.Empty
            If PerguntaNovoLote Then
                ' Digitar fills Percentual by reference, with a length limit of 10 and the
                ' real-number data type.
                If Not NORRARA.Visual.Forms.Digitar(StringResources.GetCachedString(1277109679), StringResources.GetCachedString(1277109641), Percentual, 10, NORRARA.Visual.TiposDados.ValorReal, False) Then
                    Exit While
                Else
                    Me.Enabled = False
                    NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor)

                    ' Column 11 is blanked in every row, so no old per-row percentage remains
                    ' beside the new base value.
                    For intLinha As Integer = 0 To GridColumns.Rows - 1
                        GridColumns.SetValue(intLinha, 11, "")
                    Next
                    Me.Enabled = True
                    NORRARA.Visual.Forms.Cursor()

                    VisualTextBox9.Text = String.Empty

                    ' The base is CalculaBasePercentual of (VisualTextBox22 + ExtraPercentTextBox)
                    ' and the typed percentage, formatted to four decimals. For example, 10 and
                    ' 2.5 with 5 typed gives CalculaBasePercentual(12.5, 5).
                    VisualTextBox9.Text = ReportHelper.FormatFourDecimals(CStr(CalculaBasePercentual(
                                                                    ValEx(VisualTextBox22.Text) +
                                                                    ValEx(ExtraPercentTextBox.Text),
                                                                    ValEx(Percentual))), String.Empty)

                End If
            Else
                VisualTextBox9.Text = String.Empty
                If Not NORRARA.Visual.Forms.Digitar(StringResources.GetCachedString(1277109714), StringResources.GetCachedString(1277109543), Percentual, 6, NORRARA.Visual.TiposDados.ValorReal, False) Then
                    Exit While
                Else
                    ' Accepts 0 through 100 inclusive. For example, 100 passes, but 100.01 or -1
                    ' shows the warning and prompts again.
                    If ValEx(Percentual) > 100 Or ValEx(Percentual) < 0 Then
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277109625), MsgBoxStyle.Exclamation)
                        Percentual = String.Empty
                    Else
                        Me.Enabled = False
                        NORRARA.Visual.Forms.Cursor(Cursors.WaitCursor)

                        For intLinha As Integer = 0 To GridColumns.Rows - 1
                            ' Only rows whose column 1 evaluates to 0 get the percentage; other
                            ' rows keep their column 11. Val of blank or non-numeric text is 0, so
                            ' such rows are included.
                            If Val(GridColumns.TextMatrix(intLinha, 1)) = 0 Then
                                GridColumns.SetValue(intLinha, 11, ValEx(Percentual))
                            End If
                        Next
                        Me.Enabled = True
                        NORRARA.Visual.Forms.Cursor()
                    End If
                End If
            End If
        End While
    End Sub

    Private Sub ShowReportDialog(ByVal PassaeFalta As Boolean)
        ' PassaeFalta selects the Inbound kind and takes the validity from VisualTextBox6 (blank
        ' gives 0). Otherwise the kind is Outbound and the validity is 1.
        Dim tipoRelatorio As ReportEngine.ReportKind = If(PassaeFalta, ReportEngine.ReportKind.Inbound, ReportEngine.ReportKind.Outbound)

        Dim intValidade As Integer = If(PassaeFalta, Val(VisualTextBox6.Text), 1)

        ' Nothing is loaded or shown unless this access check returns True.
        If AccessControl.CheckAccess(StringResources.GetCachedString(1276643575), StringResources.GetCachedString(1276644140), DialogMode.Normal, True, String.Empty, False) Then

            AppHost.AppSession.RecordPickerForm.Initialize(False)
            ' The filter joins SearchKeyTextBox, with single quotes doubled, and the numeric value
            ' of ValueTextBox. A count of zero or less means nothing to show, so the session's
            ' picker is cleared and a warning naming the kind is shown instead of the dialog.
            If AppHost.AppSession.RecordPickerForm.LoadItems(tipoRelatorio, StringResources.GetCachedString(1277109592) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1277108864) & CStr(Val(ValueTextBox.Text)), intValidade) <= 0 Then
                AppHost.AppSession.RecordPickerForm = Nothing
                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277108969) & If(PassaeFalta, StringResources.GetCachedString(1277108770), StringResources.GetCachedString(1276685106)) & StringResources.GetCachedString(1277108781), MsgBoxStyle.Exclamation)
            Else
                AppHost.AppSession.RecordPickerForm.ShowDialog(Me)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Both leave handlers call the same helper with the same flags; only the target text box
    ''' differs.
    ''' </summary>
    Private Sub OnFirstFieldLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        FormStateHelpers.AppendLookupValue(NameTextBox, False, True)
    End Sub

    Private Sub OnSecondFieldLeave(ByVal sender As Object, ByVal e As System.EventArgs)
        FormStateHelpers.AppendLookupValue(CodeTextBox, False, True)
    End Sub

    Private Sub OnSearchClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' RecalculateQuantity runs only when the lookup dialog returns True.
        If FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646528), SearchTextBox, StringResources.GetCachedString(1277108741), String.Empty, AddressSearchForm.FieldSlot.None, String.Empty) Then
            RecalculateQuantity()
        End If
    End Sub

    Private Sub OnLookupClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' A temporary ItemText takes the lookup result. A blank result leaves ReserveCodeTextBox
        ' unchanged.
        Dim txt As New NORRARA.Visual.ItemText

        txt.Text = String.Empty
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276645901), txt, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

        If Trim(txt.Text) <> String.Empty Then
            ' The numeric value of the looked-up text is the key for reading one field from a
            ' table into ReserveCodeTextBox.
            ReserveCodeTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276685597), StringResources.GetCachedString(1276644309) & CStr(Val(txt.Text)), False)
            txt = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Checks each grid row against fiscal records and reports any row that already has a record,
    ''' as one message listing row number and record id.
    ''' </summary>
    Private Sub CheckGridConsistency()
        Dim objCaptionConsulta As New Text.StringBuilder
        Dim strValorRef1 As String = Trim(ReferenceTextBox.Text)
        Dim intValorRef1 As Integer = Val(AmountTextBox.Text)
        For intLinha As Integer = 0 To GridColumns.Rows - 1
            ' Only rows with column 1 equal to 0 are queried, using the values in columns 2 and
            ' 14. Rows with 1 add nothing, and other values match no case.
            Select Case Val(GridColumns.TextMatrix(intLinha, 1))
                Case 1
                    Dim strLote As String = GridColumns.TextMatrix(intLinha, 2)

                Case 0
                    Dim strLote As String = GridColumns.TextMatrix(intLinha, 2)
                    Dim strConta As String = GridColumns.TextMatrix(intLinha, 14)

                    Dim objConsulta As FiscalItemRules.RecordRequest = BuildParams(strLote, strConta)
                    Dim objRetConsultVale As FiscalItemRules.ItemRecord = Nothing

                    If FiscalItemRules.LoadRecordDetails(objConsulta, objRetConsultVale) Then
                        ' A successful load counts only when RecordId is positive.
                        If objRetConsultVale.RecordId > 0 Then
                            ' The row is shown 1-based, so grid index 0 is reported as row 1.
                            objCaptionConsulta.AppendLine(StringResources.GetCachedString(1277108760) & CStr(intLinha + 1) & StringResources.GetCachedString(1277108836) & CStr(objRetConsultVale.RecordId))
                        End If
                    End If
            End Select
        Next

        ' An empty builder means no row matched, so a warning replaces the information list.
        If objCaptionConsulta.Length <= 0 Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277108861), MsgBoxStyle.Exclamation)
        Else
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277109177) & objCaptionConsulta.ToString, MsgBoxStyle.Information)
        End If
        objCaptionConsulta = Nothing
    End Sub

    ''' <summary>
    ''' With bolSalvar, a code is read using the numeric value of NotesTextBox and loaded when
    ''' positive. bolInserir and bolConsultar are passed through unchanged to LoadRecordById.
    ''' </summary>
    Public Sub LoadRecordsForCode(ByVal bolSalvar As Boolean, ByVal bolExcluir As Boolean, ByVal bolInserir As Boolean, ByVal bolConsultar As Boolean)

        Dim igCodPrincipal As Integer = 0

        If bolSalvar Then
            igCodPrincipal = Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276727786), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & CStr(Val(NotesTextBox.Text)), False))
            If igCodPrincipal > 0 Then
                LoadRecordById(igCodPrincipal, bolInserir, bolConsultar)
            End If
        End If

        ' This fallback runs when bolSalvar is False or the read gave zero or less, for example
        ' because NotesTextBox is blank. It prompts for a code only when bolExcluir is set.
        If igCodPrincipal <= 0 Then
            If bolExcluir Then
                Dim txt As New NORRARA.Visual.ItemText

                txt.Text = String.Empty
                FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646435), txt, String.Empty, String.Empty, AddressSearchForm.FieldSlot.None, String.Empty)

                If Trim(txt.Text) <> String.Empty Then

                    ' Val keeps the leading number, so "12abc" loads code 12. A blank result skips
                    ' loading.
                    Dim intPrincipalMestre As Integer = Val(txt.Text)
                    LoadRecordById(intPrincipalMestre, bolInserir, bolConsultar)
                    txt = Nothing
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' If the master query returns no rows, the form is left unchanged. Otherwise fields of the
    ''' current row are copied into controls, the detail query's rows are added one by one, and
    ''' totals are recomputed once. igCodPrincipal is only read here.
    ''' </summary>
    Public Sub LoadRecordById(ByRef igCodPrincipal As Integer, ByVal bolInserir As Boolean _
                                                         , ByVal bolConsultar As Boolean)

        Dim fr As NORRARA.Dados.Recordset = Nothing
        Dim ba As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
        Dim ff As String = StringResources.GetCachedString(1277109215) & CStr(igCodPrincipal)
        If ba.TBExecutaSql(ff, fr) > 0 Then

            ' With bolInserir and a non-blank value, SearchKeyTextBox is set and its empty-field
            ' handler and new-record handler are called directly, in that order, before the other
            ' fields load.
            If bolInserir Then
                If Trim(fr(StringResources.GetCachedString(1276846295))) <> String.Empty Then
                    SearchKeyTextBox.Text = fr(StringResources.GetCachedString(1276846295))
                    HandleEmptyEvent(SearchKeyTextBox, New System.EventArgs)
                    OnNewRecordClick(NewButton, New System.EventArgs)
                End If
            End If
            SearchTextBox.Text = String.Empty
            ' Only the value 1 checks ClosedCheckBox; anything else, including blank, unchecks it.
            ' ToggleTabPanel is then called directly either way.
            If Val(fr(StringResources.GetCachedString(1277109001))) = 1 Then
                ClosedCheckBox.Checked = True
            Else
                ClosedCheckBox.Checked = False
            End If
            ToggleTabPanel(ClosedCheckBox, New System.EventArgs)

            If Trim(fr(StringResources.GetCachedString(1276712464))) <> String.Empty Then
                ' With bolConsultar, an existing reference is kept. Reference and amount are
                ' written together or not at all.
                If Not bolConsultar OrElse ReferenceTextBox.Text = String.Empty Then
                    ReferenceTextBox.Text = fr(StringResources.GetCachedString(1276712464))
                    AmountTextBox.Text = fr(StringResources.GetCachedString(1276979125))
                End If
            End If
            ' Zero or blank leaves NotesTextBox as it was.
            If Val(fr(StringResources.GetCachedString(1276685264))) <> 0 Then
                NotesTextBox.Text = Val(fr(StringResources.GetCachedString(1276685264)))
            End If
            ' The integer is assigned to a Boolean property: nonzero checks the box and zero
            ' unchecks it.
            IncludeInactiveBox.Checked = fr.ValueInteger(StringResources.GetCachedString(1277109020))
            VisualCheckBox1.Checked = fr.ValueInteger(StringResources.GetCachedString(1277109109))
            If Val(fr(StringResources.GetCachedString(1276698553))) <> 0 Then
                ' Same keep-existing rule as the reference. After setting SearchTextBox, its
                ' numeric value is passed to SaveInstallment.
                If Not bolConsultar OrElse SearchTextBox.Text = String.Empty Then
                    SearchTextBox.Text = fr(StringResources.GetCachedString(1276698553))
                    Dim intNota As Integer = Val(SearchTextBox.Text)
                    SaveInstallment(intNota)
                End If
            End If
            If Val(fr(StringResources.GetCachedString(1276685597))) <> 0 Then
                VisualTextBox1.Text = fr(StringResources.GetCachedString(1276685597))
            End If
            ' CodeTextBox accumulates codes. Blank takes the value, and otherwise the value is
            ' appended after a separator unless already contained, ignoring case. For example,
            ' "A1" plus "a1" stays "A1", while "A1" plus "B2" becomes "A1", separator, "B2".
            If Trim(fr(StringResources.GetCachedString(1277084953))) <> String.Empty Then
                If Trim(CodeTextBox.Text) = String.Empty Then
                    CodeTextBox.Text = Trim(fr(StringResources.GetCachedString(1277084953)))
                ElseIf InStr(1, CodeTextBox.Text, fr(StringResources.GetCachedString(1277084953)), CompareMethod.Text) = 0 Then
                    CodeTextBox.Text = Trim(CodeTextBox.Text) & StringResources.GetCachedString(1276641789) & Trim(fr(StringResources.GetCachedString(1277084953)))
                End If
            End If
            If Trim(fr(StringResources.GetCachedString(1277109068))) <> String.Empty Then
                NameTextBox.Text = fr(StringResources.GetCachedString(1277109068))
            End If

            ' fr is released and reused to receive the detail query.
            fr = Nothing
            Dim bd As NORRARA.Dados.BaseDadosX = AppSession.GetDatabase()
            Dim fs As String = StringResources.GetCachedString(1277109080) & CStr(igCodPrincipal) & StringResources.GetCachedString(1277108371)
            If bd.TBExecutaSql(fs, fr) > 0 Then
                Do While Not fr.EOF
                    ' Each detail row passes one field, two numbers parsed by ValEx and another
                    ' field; all other arguments are fixed empty, zero or False.
                    AddOrUpdateEntry(fr(StringResources.GetCachedString(1276684478)), String.Empty, String.Empty, ValEx(fr(StringResources.GetCachedString(1276860522))), ValEx(fr(StringResources.GetCachedString(1276847112))), 0, String.Empty, String.Empty, fr(StringResources.GetCachedString(1276648922)), 0, String.Empty, False, False)
                    fr.MoveNext()
                Loop
            End If
            fr = Nothing
            ' Totals are recomputed once, after all detail rows are added.
            RecalculateTotals(True)
        End If
    End Sub

    Private Sub OnFormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim item As TabControl = MainTabs
        ' The tab control is passed to SaveSelectedTab as the form closes.
        FormStateHelpers.SaveSelectedTab(item)
        MainTabs = item
    End Sub

    Private Sub OnGridRefresh(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Redraw is suspended and rows are always cleared before the grid is rebuilt.
        ResultGrid.AutoRedraw = False
        ResultGrid.ClearRows()

        If ClosedCheckBox.Checked Then
            ResultGrid.Visible = True
            ' The count is the numeric value of SortCombo, so 0 or non-numeric text adds no rows.
            ' For example, a base of 57 and a count of 3 gives column 4 values of 57, separator,
            ' then ImpZeros of 1, 2 and 3 at width 2.
            For igd As Integer = 1 To Val(SortCombo.Text)
                Dim Linha As Integer = ResultGrid.AddRow
                ResultGrid.SetValue(Linha, 4, CStr(Val(BaseCodeTextBox.Text)) & StringResources.GetCachedString(1276641373) & NORRARA.Formatacao.ImpZeros(igd, 2))
            Next
            ResultsLabel.Visible = False
        Else
            ResultGrid.Visible = False
            ResultsLabel.Visible = True
        End If

        ' Totals are recomputed only while SortCombo is both visible and enabled.
        If SortCombo.Visible And SortCombo.Enabled Then
            RecalculateTotals(True)
        End If

        ResultGrid.AutoRedraw = True
    End Sub

    ''' <summary>
    ''' VisualCheckBox2 decides whether the listed text boxes and grid columns become read-only.
    ''' Back colours come from CommentsTextBox when checked and from SearchTextBox when not.
    ''' </summary>
    Private Sub SetReadOnlyState(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The previous AutoRedraw value is saved and restored at the end rather than forced to
        ' True, so a caller that already suspended redraw keeps it suspended.
        Dim TenhoAutindentce As Boolean = GridColumns.AutoRedraw
        GridColumns.AutoRedraw = False

        Dim TenhoAutindentce2 As Boolean = VisualCheckBox2.Checked
        Dim corDeFundo As System.Drawing.Color
        If TenhoAutindentce2 Then
            corDeFundo = Me.CommentsTextBox.BackColor
        Else
            corDeFundo = Me.SearchTextBox.BackColor
        End If

        Me.VisualTextBox15.ReadOnly = TenhoAutindentce2
        Me.VisualTextBox22.ReadOnly = TenhoAutindentce2
        Me.ExtraPercentTextBox.ReadOnly = TenhoAutindentce2
        Me.VisualTextBox10.ReadOnly = TenhoAutindentce2
        Me.VisualTextBox16.ReadOnly = TenhoAutindentce2
        Me.VisualTextBox18.ReadOnly = TenhoAutindentce2
        Me.VisualTextBox17.ReadOnly = TenhoAutindentce2
        Me.VisualTextBox19.ReadOnly = TenhoAutindentce2
        Me.VisualTextBox20.ReadOnly = TenhoAutindentce2
        Me.VisualTextBox23.ReadOnly = TenhoAutindentce2
        ' DescriptionBox and CodeFilterBox change read-only state but keep their back colour.
        Me.DescriptionBox.ReadOnly = TenhoAutindentce2
        Me.CodeFilterBox.ReadOnly = TenhoAutindentce2

        Me.VisualTextBox15.BackColor = corDeFundo
        Me.VisualTextBox22.BackColor = corDeFundo
        Me.ExtraPercentTextBox.BackColor = corDeFundo
        Me.VisualTextBox10.BackColor = corDeFundo
        Me.VisualTextBox16.BackColor = corDeFundo
        Me.VisualTextBox18.BackColor = corDeFundo
        Me.VisualTextBox17.BackColor = corDeFundo
        Me.VisualTextBox19.BackColor = corDeFundo
        Me.VisualTextBox20.BackColor = corDeFundo
        Me.VisualTextBox23.BackColor = corDeFundo

        Me.GridColumns.ColReadOnly(43) = TenhoAutindentce2
        Me.GridColumns.ColReadOnly(47) = TenhoAutindentce2
        Me.GridColumns.ColReadOnly(19) = TenhoAutindentce2
        Me.GridColumns.ColReadOnly(20) = TenhoAutindentce2
        Me.GridColumns.ColReadOnly(33) = TenhoAutindentce2
        Me.GridColumns.ColReadOnly(31) = TenhoAutindentce2
        Me.GridColumns.ColReadOnly(30) = TenhoAutindentce2
        Me.GridColumns.ColReadOnly(21) = TenhoAutindentce2
        Me.GridColumns.ColReadOnly(23) = TenhoAutindentce2
        ' Columns 22, 34, 41 and 45 become read-only only when the session field value also equals
        ' 1. If it does not, they stay editable even while VisualCheckBox2 is checked.
        Me.GridColumns.ColReadOnly(22) = TenhoAutindentce2 AndAlso (Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1277108449))) = 1)
        Me.GridColumns.ColReadOnly(28) = TenhoAutindentce2
        Me.GridColumns.ColReadOnly(25) = TenhoAutindentce2
        Me.GridColumns.ColReadOnly(29) = TenhoAutindentce2
        Me.GridColumns.ColReadOnly(27) = TenhoAutindentce2
        Me.GridColumns.ColReadOnly(32) = TenhoAutindentce2
        Me.GridColumns.ColReadOnly(35) = TenhoAutindentce2
        Me.GridColumns.ColReadOnly(34) = TenhoAutindentce2 AndAlso (Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1277108449))) = 1)
        Me.GridColumns.ColReadOnly(36) = TenhoAutindentce2
        Me.GridColumns.ColReadOnly(37) = TenhoAutindentce2
        Me.GridColumns.ColReadOnly(39) = TenhoAutindentce2
        Me.GridColumns.ColReadOnly(38) = TenhoAutindentce2
        Me.GridColumns.ColReadOnly(41) = TenhoAutindentce2 AndAlso (Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1277108449))) = 1)
        Me.GridColumns.ColReadOnly(42) = TenhoAutindentce2
        Me.GridColumns.ColReadOnly(40) = TenhoAutindentce2
        Me.GridColumns.ColReadOnly(46) = TenhoAutindentce2
        Me.GridColumns.ColReadOnly(45) = TenhoAutindentce2 AndAlso (Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1276641681), StringResources.GetCachedString(1277108449))) = 1)
        Me.GridColumns.ColReadOnly(44) = TenhoAutindentce2
        Me.GridColumns.ColReadOnly(24) = TenhoAutindentce2
        Me.GridColumns.ColReadOnly(10) = TenhoAutindentce2
        Me.GridColumns.ColReadOnly(49) = TenhoAutindentce2

        Me.GridColumns.AutoRedraw = TenhoAutindentce

        ' A full recalculation runs only when read-only mode is turned on.
        If VisualCheckBox2.Checked Then
            RecalculateAll()
        End If
    End Sub

    ''' <summary>
    ''' Returns True once the text is written, or early in corporate or shared mode when HasItemFlag
    ''' holds. valOutra_foco returns the entered text, or empty after a cancel or a failed write.
    ''' Steps run in order: existence check, ValidateInput, confirmation, prompt by FormMode, write,
    ''' then save and reload.
    ''' </summary>
    Private Function UpdateRecordText(ByRef valOutra_foco As String) As Boolean
        UpdateRecordText = False
        ' The record must exist for the numeric ValueTextBox value and SearchKeyTextBox, with
        ' single quotes doubled.
        If Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276718919), StringResources.GetCachedString(1276823411) & CStr(Val(ValueTextBox.Text)) &
                       StringResources.GetCachedString(1276871736) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
            NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277108472), MsgBoxStyle.Exclamation)
        Else
            If ValidateInput(True) Then
                If NORRARA.Geral.MsgBox_Pergunta(StringResources.GetCachedString(1277108256), MsgBoxStyle.OkOnly, "") Then
                    valOutra_foco = String.Empty
                    Select Case FormMode
                        Case OutputKind.Batch
                            ' Batch mode applies a case-insensitive replacement to each entry and
                            ' prompts again until the trimmed, uppercased text equals one of two
                            ' accepted values. A cancel returns False with an empty value.
                            Do
                                If Not NORRARA.Visual.Forms.Digitar(StringResources.GetCachedString(1277108234), StringResources.GetCachedString(1277108255), valOutra_foco, 200, 0, False, String.Empty) Then
                                    valOutra_foco = String.Empty
                                    Exit Function
                                Else
                                    valOutra_foco = Replace(Trim(valOutra_foco), StringResources.GetCachedString(1277108674), StringResources.GetCachedString(1277108690), 1, -1, CompareMethod.Text)
                                End If
                            Loop While UCase(Trim(valOutra_foco)) <> StringResources.GetCachedString(1277108514) AndAlso UCase(Trim(valOutra_foco)) <> StringResources.GetCachedString(1277108530)
                            ' The accepted entry is stored uppercased and trimmed.
                            valOutra_foco = UCase(Trim(valOutra_foco))
                        ' Invoice and all other modes use the same prompt and require at least 15
                        ' characters after trimming, so a 14-character entry prompts again.
                        Case OutputKind.Invoice
                            Do
                                If Not NORRARA.Visual.Forms.Digitar(StringResources.GetCachedString(1277108537), StringResources.GetCachedString(1277108495), valOutra_foco, 200, 0, False, String.Empty) Then
                                    valOutra_foco = String.Empty
                                    Exit Function
                                End If
                                valOutra_foco = Trim(valOutra_foco)
                            Loop While Len(valOutra_foco) < 15
                        Case Else
                            Do
                                If Not NORRARA.Visual.Forms.Digitar(StringResources.GetCachedString(1277108537), StringResources.GetCachedString(1277108495), valOutra_foco, 200, 0, False, String.Empty) Then
                                    valOutra_foco = String.Empty
                                    Exit Function
                                End If
                                valOutra_foco = Trim(valOutra_foco)
                            Loop While Len(valOutra_foco) < 15
                    End Select

                    ' In corporate or shared mode, HasItemFlag returning True ends with True
                    ' before any write, and valOutra_foco keeps the entry.
                    If AppSession.Session.FeatureFlags.IsCorporateMode() OrElse AppSession.Session.FeatureFlags.IsSharedMode() Then
                        If AccessChecker.HasItemFlag(SearchKeyTextBox.Text, CInt(Val(ValueTextBox.Text))) Then
                            UpdateRecordText = True
                            Exit Function
                        End If
                    End If

                    ' The entered text, with quotes doubled, is written to the row selected by the
                    ' same filter as the existence check.
                    If Not AppSession.GetDatabase().TBAlteraRegistro(StringResources.GetCachedString(1276718919),
                           StringResources.GetCachedString(1277108575) & Replace(valOutra_foco, "'", "''") & StringResources.GetCachedString(1277111936),
                           StringResources.GetCachedString(1276823411) & CStr(Val(ValueTextBox.Text)) &
                           StringResources.GetCachedString(1276871736) & Replace(SearchKeyTextBox.Text, "'", "''") & StringResources.GetCachedString(1276645316), True, String.Empty) Then
                        ' A failed write clears valOutra_foco and returns False.
                        NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277112035), MsgBoxStyle.Exclamation)
                        valOutra_foco = String.Empty
                        Exit Function
                    Else
                        UpdateRecordText = True
                        ' Both prefix tests are evaluated. Unless DateKeyTextBox begins with
                        ' either prefix, TrySave runs and the reload and confirmation follow only
                        ' if it succeeds. With a prefix, the record is simply reloaded. The result
                        ' stays True either way.
                        If Not DateKeyTextBox.Text.StartsWith(StringResources.GetCachedString(1277112020), StringComparison.InvariantCultureIgnoreCase) And Not DateKeyTextBox.Text.StartsWith(StringResources.GetCachedString(1277111844), StringComparison.InvariantCultureIgnoreCase) Then
                            If TrySave(True, True) Then
                                LoadRecord()
                                NORRARA.Geral.MsgBox(StringResources.GetCachedString(1277111863), MsgBoxStyle.Information)
                            End If
                        Else
                            LoadRecord()
                        End If
                    End If
                End If
            End If
        End If
    End Function

End Class
