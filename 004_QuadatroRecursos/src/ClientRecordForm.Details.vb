' Loads a record's detail panel from the database and keeps its lookup fields and layout in step
' with the codes typed into the form. RefreshDetails is the main entry point. It reads one record
' keyed by the numeric values of AutoSearchTextBox and FilterTimerBox, then either fills the
' controls or resets them to defaults, and then refills ItemsGrid. The small lookup handlers each
' read one column by a code taken from a text box and show it beside that box. ApplyTabVisibility
' and OpenSelectionDialog change the tab layout and the grid contents from the value of
' SearchTypeList and the rows picked in frmSelecionar. Each method fetches the database through
' AppSession.GetDatabase, and the grid and selection calls hand it back with SetDatabase
' afterwards.
Imports Microsoft.VisualBasic.CompilerServices
Imports NORRARA
Imports NORRARA.Dados
Imports NORRARA.Visual
Imports NORRARA.Visual.Telas

Partial Public NotInheritable Class ClientRecordForm
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Does nothing while CanEdit is True or LockButton is checked, so a refresh can never
    ''' overwrite values being edited.
    ''' </summary>
    Private Sub RefreshDetails()

        If CanEdit = False Then

            Dim rst As Recordset = Nothing
            If LockButton.Checked = False Then
                LoadHeaderInfo()
                ' The form and StatusFlag are disabled for the whole load, so no handler can start
                ' another query until both are re-enabled at the end.
                Me.Enabled = False
                StatusFlag.Disabled = True
                Dim db As BaseDadosX = AppSession.GetDatabase()
                ' Both keys go through Val, so "12ab" becomes 12 and a blank or non-numeric box
                ' becomes 0. A positive return from TBExecutaSql is taken to mean the record was
                ' found.
                If db.TBExecutaSql(StringResources.GetCachedString(1275733126) & Val(AutoSearchTextBox.Text) & StringResources.GetCachedString(1276824829) & Val(FilterTimerBox.Text), _
                                            rst, "", True, String.Empty, False) > 0 Then
                    FilterNameBox.Text = rst.Value(StringResources.GetCachedString(1276684478))
                    With SearchTypeList
                        ' The combo is positioned by matching the stored numeric value, through
                        ' Forms.LocalizaItemCombo, rather than by assigning text.
                        .SelectedIndex = Forms.LocalizaItemCombo(SearchTypeList, Val(rst.Value(StringResources.GetCachedString(1275730023))), True, True, -1)
                    End With
                    ' OnReloadClick runs before the remaining fields are filled, so anything it
                    ' writes to those fields is then replaced by the stored values below.
                    OnReloadClick(SearchTypeList, New EventArgs)
                    SearchFilterBox.Text = rst.Value(StringResources.GetCachedString(1276857092))
                    CreditorCodeText.Text = rst.Value(StringResources.GetCachedString(1276685353))
                    FilterTextBox.Text = rst.Value(StringResources.GetCachedString(1276645170))
                    LinkFilterBox.Text = rst.Value(StringResources.GetCachedString(1275730037))
                    SecondaryCodeText.Text = rst.Value(StringResources.GetCachedString(1275730002))
                    With DetailStatusList
                        .SelectedIndex = Forms.LocalizaItemCombo(DetailStatusList, Val(rst.Value(StringResources.GetCachedString(1276824784))), True, True, -1)
                    End With
                    ' RefreshFields is called directly after the status changes, because setting
                    ' SelectedIndex in code is followed here by this explicit refresh.
                    RefreshFields(DetailStatusList, New EventArgs)
                    ' Any non-zero stored value checks the box. For example "2" gives True, while
                    ' "0" or an empty value (Val = 0) gives False.
                    ActiveCheck.Checked = IIf(Val(rst.Value(StringResources.GetCachedString(1275729933))) = 0, False, True)
                    StartDatePicker.Value = rst.ValueDate(StringResources.GetCachedString(1276824581))
                    ' The stored time is a decimal number; it is parsed with ValExSng and turned
                    ' into a time by ConvDecimalHora before it reaches the field. The end time
                    ' below works the same way.
                    StartDateField.SetTime(DataHora.ConvDecimalHora(Numeros.ValExSng(rst.Value(StringResources.GetCachedString(1276824679))), True, String.Empty, False))
                    EndDatePicker.Value = rst.ValueDate(StringResources.GetCachedString(1276824596))
                    EndDateField.SetTime(DataHora.ConvDecimalHora(Numeros.ValExSng(rst.Value(StringResources.GetCachedString(1276824694))), True, String.Empty, False))
                    DetailNotesBox.Text = rst.Value(StringResources.GetCachedString(1275729982))
                    OperatorText.Text = rst.Value(StringResources.GetCachedString(1275730627))
                    SearchTabText.Text = rst.Value(StringResources.GetCachedString(1276644303))
                    HistoryText.Text = rst.Value(StringResources.GetCachedString(1275729962))
                    DetailDescriptionBox.Text = ReportHelper.FormatUnitCell(rst.Value(StringResources.GetCachedString(1276847112)), String.Empty, True)
                    SearchTextBox.Text = rst.ValueStr(StringResources.GetCachedString(1276694838))
                    ' StatusFlag gets 0 when a record was loaded and 1 on the reset path, so other
                    ' code can tell the two outcomes apart.
                    StatusFlag.Signal(0)
                Else
                    ' On the not-found path each code box is cleared and its lookup handler is
                    ' called directly, so the companion description fields empty out together with
                    ' the codes.
                    FilterNameBox.Text = String.Empty
                    SearchTypeList.SelectedIndex = 0
                    OnReloadClick(SearchTypeList, New EventArgs)
                    LookupDisplayName(FilterNameBox, New EventArgs)
                    SearchFilterBox.Text = String.Empty
                    LookupDescription(SearchFilterBox, New EventArgs)
                    CreditorCodeText.Text = String.Empty
                    UpdateCodeDescription(CreditorCodeText, New EventArgs)
                    FilterTextBox.Text = String.Empty
                    LinkFilterBox.Text = String.Empty
                    SecondaryCodeText.Text = String.Empty
                    DetailStatusList.SelectedIndex = 0
                    RefreshFields(DetailStatusList, New EventArgs)
                    ActiveCheck.Checked = False
                    StartDatePicker.Value = Today
                    ' A new entry starts today at the current time of day. It ends today at a
                    ' fixed time taken from the string resources.
                    StartDateField.SetTime(TimeOfDay)
                    EndDatePicker.Value = Today
                    EndDateField.SetTime(StringResources.GetCachedString(1276940329))
                    DetailNotesBox.Text = String.Empty
                    OperatorText.Text = String.Empty
                    SearchTabText.Text = String.Empty
                    DetailDescriptionBox.Text = String.Empty
                    HistoryText.Text = String.Empty
                    ' SearchTextBox is not left blank; it gets the fallback code from
                    ' AccountingRules.
                    SearchTextBox.Text = AccountingRules.GetFallbackCode()
                    StatusFlag.Signal(1)
                End If
                rst = Nothing

                ' The database is fetched again for AddSql and handed back through SetDatabase
                ' afterwards, the same pattern OpenSelectionDialog uses.
                db = AppSession.GetDatabase()
                ItemsGrid.AddSql(db, StringResources.GetCachedString(1275733240) & Val(FilterTimerBox.Text) & StringResources.GetCachedString(1275733431) _
                                            & Val(AutoSearchTextBox.Text) & StringResources.GetCachedString(1275733476), False, True, False)
                AppSession.SetDatabase(db)
                ' The first row is selected only when the grid has rows, so Row is never set on an
                ' empty grid.
                If ItemsGrid.Rows > 0 Then
                    ItemsGrid.Row = 0
                End If

                Me.Enabled = True
                StatusFlag.Disabled = False
            End If
        End If

    End Sub


    ''' <summary>
    ''' Reads the creditor row for the numeric value of CreditorCodeText. On a hit it shows its
    ''' description and notes and builds the status and operator captions. On a miss it clears and
    ''' hides those controls.
    ''' </summary>
    Private Sub UpdateCodeDescription(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim rst As Recordset = Nothing
        Dim existeRegistro As Boolean = False
        Dim db As BaseDadosX = AppSession.GetDatabase()
        Dim dados As ScratchData = Nothing
        Dim ultimaData As Date = Nothing
        If db.TBExecutaSql(StringResources.GetCachedString(1275733308) & Val(CreditorCodeText.Text) & StringResources.GetCachedString(1275732519), rst, "", True, String.Empty, False) > 0 Then
            ' existeRegistro controls whether DetailStatusLabel and DetailNotesBox are shown, so
            ' both are visible only when a matching row exists in the second table.
            existeRegistro = AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1275732586), StringResources.GetCachedString(1275731833) & Val(CreditorCodeText.Text), True, StringResources.GetCachedString(1276682617))
            FilterValueText.Text = rst.Value(StringResources.GetCachedString(1276650351))
            DetailStatusLabel.Visible = existeRegistro
            DetailNotesBox.Visible = existeRegistro
            ' DetailNotesBox receives the text returned by AppHelpers.LoadLatestDate for this
            ' code, replacing anything loaded earlier by RefreshDetails.
            DetailNotesBox.Text = AppHelpers.LoadLatestDate(CInt(Val(CreditorCodeText.Text)), ultimaData, dados)
            FilterTextBox.Text = rst.Value(StringResources.GetCachedString(1276645170))
            If AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276759837), StringResources.GetCachedString(1275731833) & Val(AutoSearchTextBox.Text), True, StringResources.GetCachedString(1276682617)) Then
                ' Both captions take their prefix from whether a record exists for the
                ' AutoSearchTextBox value. Their suffix depends on whether the row's flag column
                ' equals 1. The other branch uses different prefixes and appends a closing string.
                DetailStatusLabel.Text = StringResources.GetCachedString(1275732550) & IIf(Val(rst.Value(StringResources.GetCachedString(1276846917))) = 1, StringResources.GetCachedString(1276963889), StringResources.GetCachedString(1276964059))
                OperatorLabel.Text = StringResources.GetCachedString(1275732572) & IIf(Val(rst.Value(StringResources.GetCachedString(1276846917))) = 1, StringResources.GetCachedString(1276963889), StringResources.GetCachedString(1276964059))
            Else
                DetailStatusLabel.Text = StringResources.GetCachedString(1275732916) & IIf(Val(rst.Value(StringResources.GetCachedString(1276846917))) = 1, StringResources.GetCachedString(1276963889), StringResources.GetCachedString(1276964059)) & StringResources.GetCachedString(1276644207)
                OperatorLabel.Text = StringResources.GetCachedString(1275732883) & IIf(Val(rst.Value(StringResources.GetCachedString(1276846917))) = 1, StringResources.GetCachedString(1276963889), StringResources.GetCachedString(1276964059)) & StringResources.GetCachedString(1276644207)
            End If
            RefreshFields(DetailStatusList, New EventArgs)
        Else
            ' The operator controls are hidden only on this miss path; the found path does not
            ' make them visible again.
            FilterValueText.Text = String.Empty
            FilterTextBox.Text = String.Empty
            DetailStatusLabel.Visible = False
            DetailNotesBox.Visible = False
            DetailNotesBox.Text = String.Empty
            OperatorLabel.Visible = False
            OperatorText.Visible = False
            OperatorText.Text = String.Empty
            DetailStatusLabel.Text = StringResources.GetCachedString(1275732968)
            OperatorLabel.Text = StringResources.GetCachedString(1275732929)
        End If
        rst = Nothing
    End Sub
    ''' <summary>
    ''' SearchTypeList values 1 and 2 read the description from one table, and any other value reads
    ''' it from a second table. Apostrophes are doubled so the typed text fits inside a quoted SQL
    ''' literal.
    ''' </summary>
    Private Sub LookupDescription(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Val reads the leading number of the combo text, so an item such as "2 - x" counts as 2.
        If Val(SearchTypeList.Text) = 1 Or Val(SearchTypeList.Text) = 2 Then
            SearchNameText.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & SearchFilterBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)
        Else
            SearchNameText.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276758107), StringResources.GetCachedString(1276648071) & SearchFilterBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)
        End If
        ' ApplyTabVisibility runs after each description lookup, so the tab layout always follows
        ' the current type and filter text.
        ApplyTabVisibility()
    End Sub
    ''' <summary>
    ''' ShowFirstLookup and ShowSecondLookup read the same column from the same table, keyed by
    ''' FilterTextBox and LinkFilterBox respectively.
    ''' </summary>
    Private Sub ShowFirstLookup(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SearchCodeText.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(FilterTextBox.Text), False)
    End Sub
    Private Sub ShowSecondLookup(ByVal sender As System.Object, ByVal e As System.EventArgs)
        LinkNameText.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276790512), StringResources.GetCachedString(1276644309) & Val(LinkFilterBox.Text), False)
    End Sub
    ''' <summary>
    ''' While editing is off, this reloads the header and then calls ResetForNewRecord with False.
    ''' </summary>
    Private Sub RefreshIfIdle()
        If CanEdit = False Then
            LoadHeaderInfo()
            ResetForNewRecord(False)
        End If
    End Sub
    ''' <summary>
    ''' Builds the one-line header summary from the row keyed by FilterTimerBox. It leaves the
    ''' header empty when no row comes back.
    ''' </summary>
    Private Sub LoadHeaderInfo()
        Dim rst As Recordset = Nothing
        Dim db As BaseDadosX = AppSession.GetDatabase()
        If db.TBExecutaSql(StringResources.GetCachedString(1275732952) & Val(FilterTimerBox.Text), rst, "", True, String.Empty, False) > 0 Then
            ' The two dates are formatted through NewLateBinding.LateGet on the Formatacao type
            ' with a Nothing instance, so a shared member named by the resource string is called
            ' at run time with format 3.
            HeaderInfoText.Text = StringResources.GetCachedString(1275732098) & rst.Value(StringResources.GetCachedString(1276645214)) & StringResources.GetCachedString(1276641359) _
                & Val(rst.Value(StringResources.GetCachedString(1276685264))) & StringResources.GetCachedString(1276644587) & StringResources.GetCachedString(1276644135) _
                & StringResources.GetCachedString(1275732115) _
                & NewLateBinding.LateGet(Nothing, GetType(Formatacao), StringResources.GetCachedString(1276830220), New Object() {rst.Value(StringResources.GetCachedString(1276822729)), CType(3, Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing) _
                & StringResources.GetCachedString(1276641789) & StringResources.GetCachedString(1275732192) _
                & NewLateBinding.LateGet(Nothing, GetType(Formatacao), StringResources.GetCachedString(1276830220), New Object() {rst.Value(StringResources.GetCachedString(1276848150)), CType(3, Formatacao.FormatoDatas)}, Nothing, Nothing, Nothing)
        Else
            HeaderInfoText.Text = String.Empty
        End If
        rst = Nothing
    End Sub
    ''' <summary>
    ''' Both reads use the same filter on FilterNameBox. The second value is trimmed, uppercased and
    ''' prefixed before it becomes the label caption.
    ''' </summary>
    Private Sub LookupDisplayName(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FilterCodeText.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & FilterNameBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)
        SearchNameLabel.Text = StringResources.GetCachedString(1275732209) & UCase(Trim(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276843879), StringResources.GetCachedString(1276685106), StringResources.GetCachedString(1276648071) & FilterNameBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)))
    End Sub
    ''' <summary>
    ''' With semDialogo True, no message or dialog is shown and every row left after filtering is
    ''' copied into ItemsGrid. With False, the user confirms the selection in frmSelecionar first.
    ''' </summary>
    Private Sub OpenSelectionDialog(ByVal semDialogo As Boolean)
        Dim frm As New frmSelecionar
        With frm
            .Hide()
            Dim db As BaseDadosX = AppSession.GetDatabase()
            ' PassarSQL returns whether the query produced rows. DetailDescriptionBox is parsed
            ' with ValExStr before it goes into the SQL text.
            Dim encontrou As Boolean = .PassarSQL(db, StringResources.GetCachedString(1275732179) & Numeros.ValExStr(DetailDescriptionBox.Text, True) _
                                & StringResources.GetCachedString(1275732384) & FilterNameBox.Text.Replace("'", "''") _
                                & StringResources.GetCachedString(1275732240) & Val(FilterTimerBox.Text) _
                                & StringResources.GetCachedString(1275735795) & Val(AutoSearchTextBox.Text) _
                                & StringResources.GetCachedString(1275735993) & Val(FilterTimerBox.Text) _
                                & StringResources.GetCachedString(1275735857), False)
            AppSession.SetDatabase(db)
            ' With no rows, the helper form is disposed and ItemsGrid is left untouched. The
            ' warning appears only in dialog mode.
            If encontrou = False Then
                If Not semDialogo Then Geral.MsgBox(StringResources.GetCachedString(1275735837), MsgBoxStyle.Exclamation, String.Empty)
                frm.Dispose()
                frm = Nothing
                Exit Sub
            End If
            .ConfiguraForm(StringResources.GetCachedString(1275735899), StringResources.GetCachedString(1275735228), False, True)
            ' When the session setting equals 1, each row is first passed to FillSelectionGrid and
            ' then rows that AccountingRules reports as inactive are removed.
            If Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1275728523), StringResources.GetCachedString(1275735084))) = 1 Then
                For k As Integer = 0 To .TotalLinhas - 1
                    FillSelectionGrid(frm, .DadosSelecao(k, 1), Numeros.ValEx(.DadosSelecao(k, 4), 0))
                Next k
                ' Rows are removed from the last index down, so a removal never shifts rows not
                ' yet visited. Going upward from row 2 of 5 would skip the row that moves into
                ' index 2.
                For i As Integer = (.TotalLinhas - 1) To 0 Step -1
                    If AccountingRules.IsActiveRecord(.DadosSelecao(i, 1)) = False Then .GridSelecao.RemoveRow(i)
                Next
            End If
            ' All rows are marked before the dialog opens, so the silent mode keeps every
            ' remaining row and the dialog starts with everything selected.
            .cmdMarcarTodos_Click(Nothing, Nothing)
            If semDialogo = False Then
                .ShowDialog()
                ' A cancelled dialog disposes the form and exits before the grid is cleared.
                If Not .Ok Then frm.Dispose() : frm = Nothing : Exit Sub
            End If
        End With
        ' Input is disabled, a wait cursor is shown and redraw is suspended while the grid is
        ' rebuilt; all three are restored at the end.
        Me.Enabled = False
        Forms.Cursor(Cursors.WaitCursor, Nothing)
        ItemsGrid.AutoRedraw = False
        ' The grid is cleared first, so the selection replaces its contents rather than adding to
        ' them.
        ItemsGrid.ClearRows()
        With frm
            For i As Integer = 0 To .TotalLinhas - 1
                ' Only marked rows are copied. Selection columns 1 and 4 go to grid columns 0 and
                ' 4.
                If .LinhaMarcada(i) Then
                    Dim ii As Integer = ItemsGrid.AddRow()
                    ItemsGrid.TextMatrix(ii, 0) = .DadosSelecao(i, 1)
                    ItemsGrid.TextMatrix(ii, 4) = .DadosSelecao(i, 4)
                    ' Column 7 is checked when the selection's last column holds non-blank text. A
                    ' value of " " trims to empty and stays unchecked.
                    Dim marcado As Boolean = Not .DadosSelecao(i, .GridSelecao.Cols - 1).Trim.Length = 0
                    ItemsGrid.CellChecked(ii, 7) = marcado
                End If
            Next i
        End With
        frm.Dispose()
        frm = Nothing
        ItemsGrid.AutoRedraw = True
        Me.Enabled = True
        Forms.Cursor(Nothing, Nothing)
    End Sub
    Private Sub EditNotes(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The control goes through an Object variable for the helper call and is assigned back
        ' afterwards. DirectCast throws if anything other than a NORRARA.Visual.TextBox comes back,
        ' and a Nothing result leaves SearchTextBox set to Nothing.
        Dim campob As Object = SearchTextBox
        FormStateHelpers.ShowLookupDialog(StringResources.GetCachedString(1276646155), campob, "", String.Empty, AddressSearchForm.FieldSlot.Alfanumerico, String.Empty)
        SearchTextBox = DirectCast(campob, NORRARA.Visual.TextBox)
    End Sub
    ''' <summary>
    ''' Shows the description for the numeric value of SearchTextBox. Text that is not numeric looks
    ''' up code 0.
    ''' </summary>
    Private Sub LookupDescriptionNumber(ByVal sender As System.Object, ByVal e As System.EventArgs)
        IdTextBox.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276650351), StringResources.GetCachedString(1276694838), StringResources.GetCachedString(1276644309) & Val(SearchTextBox.Text), False)
    End Sub
    ''' <summary>
    ''' The default RecordEditForm7 instance goes through a local variable to ShowOrActivateForm and
    ''' is assigned back afterwards, so the default instance refers to whatever form frm holds after
    ''' the call.
    ''' </summary>
    Public Sub OnSearchLinkClicked(ByVal sender As Object, ByVal link As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Dim frm As Form = My.Forms.RecordEditForm7
        Dim letras As Boolean = False
        Dim numeros As Boolean = False
        Dim acentos As Boolean = True
        Dim espaco As Boolean = True
        Dim titulo As String = StringResources.GetCachedString(1276646155)
        Dim tamanho As Integer = 0
        Dim mudar_dialogresult As DialogResult = DialogResult.None
        Dim resultado As Boolean = FormStateHelpers.ShowOrActivateForm(frm, letras, numeros, acentos, espaco, titulo, tamanho, mudar_dialogresult)
        My.Forms.RecordEditForm7 = frm
        ' The notes box of that form is filled from SearchTextBox only when the helper returns
        ' True.
        If resultado = True Then
            My.Forms.RecordEditForm7.NotesTextBox.Text = SearchTextBox.Text
        End If
    End Sub
    ''' <summary>
    ''' UpdateFieldVisibility runs first and UpdateDetailVisibility plus RefreshFields run last, so
    ''' every branch ends with the dependent controls refreshed.
    ''' </summary>
    Private Sub ApplyTabVisibility()
        UpdateFieldVisibility()
        Dim rst As Recordset = Nothing
        Select Case Val(SearchTypeList.Text)
            ' Types 1 and 2 show HistoryTab at position 2, hide the creditor controls and clear
            ' the creditor code. FilterTextBox is then filled from the row matching
            ' SearchFilterBox.
            Case 2, 1
                Forms.ExibeTab(MainTabs, HistoryTab, 2)
                If Val(SearchTypeList.Text) = 1 Then
                    SecondaryLinkLabel.Text = StringResources.GetCachedString(1275735052)
                Else
                    SecondaryLinkLabel.Text = StringResources.GetCachedString(1276857294)
                End If
                PrimaryLinkLabel.Text = StringResources.GetCachedString(1275735139)
                QuaternaryLinkLabel.Visible = False
                CreditorCodeText.Visible = False
                CreditorCodeText.Enabled = False
                CreditorCodeText.Text = String.Empty
                FilterQuickButton.Visible = False
                FilterValueText.Visible = False
                Dim db As BaseDadosX = AppSession.GetDatabase()
                If db.TBExecutaSql(StringResources.GetCachedString(1275735163) & SearchFilterBox.Text.Replace("'", "''") & StringResources.GetCachedString(1275735328), rst, "", True, String.Empty, False) > 0 Then
                    FilterTextBox.Text = rst.Value(StringResources.GetCachedString(1276682548))
                Else
                    FilterTextBox.Text = String.Empty
                End If
                rst = Nothing
            ' Any other type hides HistoryTab. The creditor controls are shown only when the
            ' filter text matches a record whose flag column is not 1.
            Case Else
                Forms.OcultaTab(MainTabs, HistoryTab)
                SecondaryLinkLabel.Text = StringResources.GetCachedString(1276857294)
                PrimaryLinkLabel.Text = StringResources.GetCachedString(1276825204)
                ' Or evaluates both operands, so both database reads always run here. Either a
                ' flag of 1 or a missing record selects the hidden-creditor layout.
                If Val(AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1275731182), StringResources.GetCachedString(1276758107), StringResources.GetCachedString(1276648071) & SearchFilterBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), False)) = 1 Or Not AppSession.GetDatabase().TBRegistroExiste(StringResources.GetCachedString(1276758107), StringResources.GetCachedString(1276648071) & SearchFilterBox.Text.Replace("'", "''") & StringResources.GetCachedString(1276645316), True, StringResources.GetCachedString(1276682617)) Then
                    QuaternaryLinkLabel.Visible = False
                    CreditorCodeText.Visible = False
                    CreditorCodeText.Enabled = False
                    CreditorCodeText.Text = String.Empty
                    FilterQuickButton.Visible = False
                    FilterValueText.Visible = False
                    Dim db As BaseDadosX = AppSession.GetDatabase()
                    If db.TBExecutaSql(StringResources.GetCachedString(1275735163) & SearchFilterBox.Text.Replace("'", "''") & StringResources.GetCachedString(1275735328), rst, "", True, String.Empty, False) > 0 Then
                        FilterTextBox.Text = rst.Value(StringResources.GetCachedString(1276682548))
                    Else
                        FilterTextBox.Text = String.Empty
                    End If
                    rst = Nothing
                Else
                    ' In this branch the creditor controls are shown and CreditorCodeText is
                    ' filled from the matching row, or cleared when no row comes back.
                    QuaternaryLinkLabel.Visible = True
                    CreditorCodeText.Visible = True
                    CreditorCodeText.Enabled = True
                    FilterQuickButton.Visible = True
                    FilterValueText.Visible = True
                    PrimaryLinkLabel.Text = StringResources.GetCachedString(1276645170)
                    Dim db As BaseDadosX = AppSession.GetDatabase()
                    If db.TBExecutaSql(StringResources.GetCachedString(1275735316) & SearchFilterBox.Text.Replace("'", "''") & StringResources.GetCachedString(1275735382), rst, "", True, String.Empty, False) > 0 Then
                        CreditorCodeText.Text = rst.Value(StringResources.GetCachedString(1276685353))
                    Else
                        CreditorCodeText.Text = String.Empty
                    End If
                    rst = Nothing
                End If
        End Select
        UpdateDetailVisibility()
        RefreshFields(DetailStatusList, New EventArgs)
    End Sub
    ''' <summary>
    ''' Opens the selection silently only when the status value is 1 or 2, DetailStatusList is
    ''' enabled and the session setting equals 1. AndAlso stops at the first false condition after
    ''' the parenthesised Or.
    ''' </summary>
    Private Sub TryOpenSelection()
        If (Val(DetailStatusList.Text) = 1 Or Val(DetailStatusList.Text) = 2) AndAlso DetailStatusList.Enabled AndAlso Val(AppSession.Session.FieldValues.ReadValue(StringResources.GetCachedString(1275728523), StringResources.GetCachedString(1275728533))) = 1 Then
            OpenSelectionDialog(True)
        End If
    End Sub
    ''' <summary>
    ''' Shows the name for the numeric value of SecondaryCodeText. This uses the same column and key
    ''' form as the other lookups, but reads from its own table.
    ''' </summary>
    Private Sub LookupSecondaryName(ByVal sender As System.Object, ByVal e As System.EventArgs)
        LinkCodeText.Text = AppSession.GetDatabase().TBLerCampoTabela(StringResources.GetCachedString(1276645214), StringResources.GetCachedString(1276671940), StringResources.GetCachedString(1276644309) & Val(SecondaryCodeText.Text), False)
    End Sub
End Class
